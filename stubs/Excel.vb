' Stand-in for Microsoft.Office.Interop.Excel (Excel driven through COM), which cannot be had here.
' It holds only what the export buttons of HistoryAlarmDialog and HistoryDataDialog call: a new
' workbook has one sheet, "Sheet1", that keeps the cells it is given, and Worksheet.SaveAs writes them
' to the named file as text, a row a line, cells separated by tabs. A text file has no formats or
' widths, so NumberFormat, HorizontalAlignment and ColumnWidth are only kept. These are not COM
' objects, so Marshal.ReleaseComObject refuses them (the callers catch that).
Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlHAlign
        xlHAlignCenter
    End Enum

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Sheets As New Sheets

        Public Sub Close(ByVal ParamArray unused() As Object)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly sheet1 As New Worksheet

        ''' <summary>
        ''' A sheet by its name, compared as Excel does without regard to case.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                If String.Equals(CStr(Index), "Sheet1", StringComparison.OrdinalIgnoreCase) Then
                    Return sheet1
                End If
                Throw New ArgumentException("No sheet named " & CStr(Index))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly values As New Dictionary(Of (Integer, Integer), Object)

        ''' <summary>
        ''' All cells, counted from row 1 and column 1: Cells(row, column) is one cell.
        ''' </summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1)
            End Get
        End Property

        ''' <summary>
        ''' The block from Cell1 to Cell2, known by its top left cell.
        ''' </summary>
        Public ReadOnly Property Range(ByVal Cell1 As Range, ByVal Cell2 As Range) As Range
            Get
                Return New Range(Me, Math.Min(Cell1.row, Cell2.row), Math.Min(Cell1.column, Cell2.column))
            End Get
        End Property

        Public Sub SaveAs(ByVal Filename As String, ByVal ParamArray unused() As Object)
            Dim lastRow As Integer = values.Keys.Select(Function(k) k.Item1).DefaultIfEmpty(0).Max()
            Dim lastColumn As Integer = values.Keys.Select(Function(k) k.Item2).DefaultIfEmpty(0).Max()
            Dim lines As New List(Of String)
            For r As Integer = 1 To lastRow
                Dim fields(lastColumn - 1) As String
                For c As Integer = 1 To lastColumn
                    Dim value As Object = Nothing
                    values.TryGetValue((r, c), value)
                    fields(c - 1) = If(value Is Nothing, "", value.ToString())
                Next
                lines.Add(String.Join(vbTab, fields))
            Next
            ' UTF-8 with its mark, so that Excel reads names beyond ASCII right.
            IO.File.WriteAllLines(Filename, lines, Text.Encoding.UTF8)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Friend ReadOnly row, column As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer)
            Me.sheet = sheet
            Me.row = row
            Me.column = column
        End Sub

        Public Property NumberFormat As Object
        Public Property HorizontalAlignment As Object
        Public Property ColumnWidth As Object

        ''' <summary>
        ''' The cell RowIndex rows and ColumnIndex columns from this range's top left cell, counted
        ''' from 1; setting it keeps the value in that cell.
        ''' </summary>
        Default Public Property Item(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Object
            Get
                Return New Range(sheet, row + RowIndex - 1, column + ColumnIndex - 1)
            End Get
            Set(ByVal value As Object)
                sheet.values((row + RowIndex - 1, column + ColumnIndex - 1)) = value
            End Set
        End Property
    End Class

End Namespace
