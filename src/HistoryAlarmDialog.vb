' Shows alarm history rows from an OLE DB alarm table in a grid, lets the user delete the selected
' rows or all rows, and exports the grid to an Excel workbook. setDataSource builds the query for
' a time window, limited to one device when asked. It fills a shared DataTable through a shared
' adapter and binds it to the grid. The delete handlers remove rows by matching Device and
' Date_time, then refill that same DataTable through the same adapter, so setDataSource must have
' run first. The export handler drives Excel through COM interop and passes each COM object to
' releaseObject.
Imports System.Data.OleDb

''' <summary>
''' history alarm
''' </summary>
Public Class HistoryAlarmDialog

    ''' <summary>
    ''' Set by the caller before setDataSource. The reader there and every delete command run on it,
    ''' and executing an OleDbCommand needs it open.
    ''' </summary>
    Public DBConnection As OleDbConnection
    Private isAllDev As Boolean = False

    Private myreader As OleDbDataReader
    Private sql As String
    ''' <summary>
    ''' adapter and dt are created in setDataSource and reused by both delete handlers. Those
    ''' handlers refill dt with the adapter's unchanged query and parameter to refresh the grid
    ''' after deleting.
    ''' </summary>
    Private adapter As OleDbDataAdapter
    Private dt As DataTable
    Private cmd As OleDbCommand

    ''' <summary>
    ''' This must run before the form is shown, because the Load handler formats Columns(0) of the
    ''' bound columns; a failed query leaves none.
    ''' </summary>
    Public Sub setDataSource(ByVal alldev As Boolean, ByVal name As String, ByVal fromTime As DateTime, ByVal toTime As DateTime)
        Label_devName.Text = name
        isAllDev = alldev
        If alldev = True Then ''set datasource            
            ' The bounds are exclusive, and the dates go inside # delimiters as Access date
            ' literals in yyyy/MM/dd order, with "/" and ":" whatever the culture.
            sql = "SELECT * FROM [alarm] where [Date_time] >#" + fromTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) + "# AND [Date_time] <#" + toTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) + "# order by [Date_time]"
        Else
            ' OLE DB binds ? markers by position, not by name, so the single Device parameter
            ' added below fills this marker whatever it is called.
            sql = "SELECT * FROM [alarm] where [Date_time] >#" + fromTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) + "# AND [Date_time] <#" + toTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) + "# AND [Device] = ? order by [Date_time]"
        End If
        Try
            adapter = New OleDbDataAdapter(sql, DBConnection)
            ' A Nothing name is sent as an empty string, so the query then matches only rows whose
            ' Device is empty.
            If Not alldev Then adapter.SelectCommand.Parameters.AddWithValue("@Device", If(name, ""))
            dt = New DataTable("alarm")
            adapter.Fill(dt)
            DataGridView_history.DataSource = dt
            'set  command                                       
            cmd = New OleDbCommand(sql, DBConnection)
            If Not alldev Then cmd.Parameters.AddWithValue("@Device", If(name, ""))
            myreader = cmd.ExecuteReader
            myreader.Read()
            myreader.Close()
        Catch ex As Exception
            ' A failed query leaves the grid empty, with no columns, and is told.
            DataGridView_history.DataSource = Nothing
            MessageBox.Show(ex.Message, "error")
        End Try
    End Sub

    Private Sub HistoryAlarmDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView_history.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        If DataGridView_history.Columns.Count > 0 Then
            ' Column 0 is treated as the timestamp here and in the delete handlers, which read
            ' Date_time from Cells(0) and Device from Cells(1). This relies on the column order
            ' that SELECT * returns from the alarm table.
            DataGridView_history.Columns(0).DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
            DataGridView_history.Columns(0).Width = 150
        End If
        DataGridView_history.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub


    Private Sub Button_del_selected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_del_selected.Click
        Dim num As Integer = DataGridView_history.SelectedRows.Count
        If num > 0 Then
            If MsgBox("Are you sure to delete selection?", MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then
                Button_del_selected.Text = "deleting.."
                For i As Integer = 0 To num - 1
                    Dim deleteSql As String
                    Dim deleteCmd As OleDbCommand
                    Try
                        ' Parameters are added Device first, then Date_time, to match the order of
                        ' the ? markers, since OLE DB ignores their names. Every row with that
                        ' device and that exact timestamp is deleted, so duplicates go together.
                        deleteSql = "delete * from [alarm] where [Device] = ? AND [Date_time] = ?"
                        deleteCmd = New OleDbCommand(deleteSql, DBConnection)
                        deleteCmd.Parameters.AddWithValue("@Device", DataGridView_history.SelectedRows(i).Cells(1).Value.ToString)
                        deleteCmd.Parameters.AddWithValue("@Date_time", DataGridView_history.SelectedRows(i).Cells(0).Value)
                        deleteCmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MessageBox.Show("delete fail!")
                        ' A failure stops the loop, but rows deleted before it stay deleted and
                        ' the grid is still refreshed below.
                        Exit For
                    End Try
                Next
                ' Clear followed by Fill re-runs the original time-window query, so the grid shows
                ' what remains in the table.
                dt.Clear()
                adapter.Fill(dt)
                Button_del_selected.Text = "Delete Selection"
            End If
        Else
            MessageBox.Show("Please select data!")
        End If

    End Sub

    Private Sub Button_del_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_del_all.Click
        DataGridView_history.SelectAll()
        Dim num As Integer = DataGridView_history.SelectedRows.Count
        ' SelectAll selects every row, and the loop below walks SelectedRows indexes 1 through
        ' num-1. With num at 1 or less nothing is deleted and the user is told there is no data.
        If num > 1 Then
            If MsgBox("Are you sure to delete all data?", MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then
                Button_del_all.Text = "deleting..."
                For i As Integer = 1 To num - 1
                    Dim deleteSql As String
                    Dim deleteCmd As OleDbCommand
                    Try
                        deleteSql = "delete * from [alarm] where [Device] = ? AND [Date_time] = ?"
                        deleteCmd = New OleDbCommand(deleteSql, DBConnection)
                        deleteCmd.Parameters.AddWithValue("@Device", DataGridView_history.SelectedRows(i).Cells(1).Value.ToString)
                        deleteCmd.Parameters.AddWithValue("@Date_time", DataGridView_history.SelectedRows(i).Cells(0).Value)
                        deleteCmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MessageBox.Show("delete fail!")
                        Exit For
                    End Try
                Next
                dt.Clear()
                adapter.Fill(dt)
                Button_del_all.Text = "Delete All"
            End If
        Else
            MessageBox.Show("no data!")
        End If
    End Sub

    Private Sub Button_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_save.Click
        ' The export loop writes grid rows 0 through RowCount-2, so a count under 2 leaves nothing
        ' to write.
        If DataGridView_history.RowCount < 2 Then
            MessageBox.Show("no data!")
            Return
        End If
        SaveFileDialog_export.Filter = "XLS文件|*.xls"
        If SaveFileDialog_export.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Return
        End If
        Button_save.Text = "exporting.."
        Dim i As Integer
        Dim j As Integer
        Dim oMissing As Object = System.Reflection.Missing.Value
        Dim oExcel As Microsoft.Office.Interop.Excel.Application = Nothing

        Try
            oExcel = New Microsoft.Office.Interop.Excel.Application
            Dim oBooks As Microsoft.Office.Interop.Excel.Workbooks
            Dim oBook As Microsoft.Office.Interop.Excel.Workbook
            Dim oSheets As Microsoft.Office.Interop.Excel.Sheets
            Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet

            oBooks = oExcel.Workbooks
            oBook = oBooks.Add(True)
            oSheets = oBook.Sheets
            oSheet = CType(oSheets("sheet1"), Microsoft.Office.Interop.Excel.Worksheet)
            ' Widths are set only for columns 1 and 3, which widens the timestamp column; the
            ' other columns keep Excel's default width.
            oSheet.Cells(1, 1).ColumnWidth = 24
            oSheet.Cells(1, 3).ColumnWidth = 20
            'generate head
            For i = 1 To DataGridView_history.Columns.Count
                oSheet.Cells(1, i) = DataGridView_history.Columns(i - 1).HeaderText
            Next
            'set time format
            oSheet.Range(oSheet.Cells(2, 1), oSheet.Cells(DataGridView_history.RowCount, 1)).NumberFormat = "yyyy-MM-dd HH:mm:ss"
            oSheet.Range(oSheet.Cells(1, 1), oSheet.Cells(DataGridView_history.RowCount, DataGridView_history.Columns.Count)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            ' Grid row i goes to sheet row i+2, below the header. With RowCount 5, grid rows 0 to
            ' 3 fill sheet rows 2 to 5, the same rows the time format above covers.
            For i = 0 To DataGridView_history.RowCount - 2
                For j = 0 To DataGridView_history.ColumnCount - 1
                    ' Values are written as text. Database nulls arrive as DBNull, whose ToString
                    ' is empty, so they become blank cells.
                    oSheet.Cells(i + 2, j + 1) = DataGridView_history.Item(j, i).Value.ToString()
                Next
            Next
            oSheet.SaveAs(SaveFileDialog_export.FileName, oMissing, oMissing, oMissing, oMissing, oMissing, oMissing, oMissing, oMissing, oMissing)
            oBook.Close(oMissing, oMissing, oMissing)
            ' Excel is quit before its references are released, and releaseObject then runs once
            ' for each COM object, each call forcing a garbage collection.
            oExcel.Quit()
            releaseObject(oExcel)
            releaseObject(oBooks)
            releaseObject(oBook)
            releaseObject(oSheets)
            releaseObject(oSheet)
            MessageBox.Show("export excel!")
        Catch ex As Exception
            ' Excel is ended on the error path too.
            If oExcel IsNot Nothing Then oExcel.Quit()
            releaseObject(oExcel)
            MessageBox.Show("export fail!")
        End Try
        Button_save.Text = "Export Excel"
    End Sub

    ''' <summary>
    ''' ReleaseComObject drops the runtime callable wrapper's hold on the COM object. Any failure is
    ''' swallowed, and GC.Collect runs in Finally on every call, whether the release succeeded or
    ''' not.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

End Class
