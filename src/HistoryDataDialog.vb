' Shows one device's logged rows and that device's alarms for a time range in two grids, lets the
' user delete selected or all rows from the database, and exports both grids to Excel workbooks.
' DBConnection must be set before setDataSource, and setDataSource must run before the form loads.
' setDataSource keeps the adapters and tables, and the delete handlers reuse them to refill the
' grids after deleting. The device name is the table name of its readings and also the Device
' value in the shared alarm table. It is kept in Label_devName for the deletes.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Public Class HistoryDataDialog
    ''' <summary>
    ''' Must be assigned by the caller before setDataSource. Every query and delete in the form runs
    ''' on it, and nothing here opens or closes it.
    ''' </summary>
    Public DBConnection As OleDbConnection
    ''' <summary>
    ''' Adapter and table for the device's readings, kept after setDataSource so the delete handlers
    ''' can clear dt and re-run the same range query through Fill.
    ''' </summary>
    Dim adapter As OleDbDataAdapter
    Dim dt As DataTable
    ''' <summary>
    ''' Adapter and table for the device's alarms. The adapter keeps its device parameter, so a
    ''' later Fill repeats the same filtered query.
    ''' </summary>
    Dim adapter_alarm As OleDbDataAdapter
    Dim dt_alarm As DataTable
    ''' <summary>
    ''' Loads both grids for one device and one time range. Each query fails on its own, so one grid
    ''' can fill while the other is emptied. The name goes into the SQL text as a bracketed table
    ''' name.
    ''' </summary>
    Public Sub setDataSource(ByVal name As String, ByVal fromTime As DateTime, ByVal toTime As DateTime)
        Label_devName.Text = name

        ' Both range ends are exclusive. Times are written as Access date literals, e.g.
        ' #2020/01/05 08:30:00#, with "/" and ":" whatever the culture, and rows come back oldest first.
        Dim SQL As String = "SELECT * FROM [" & name & "] where [Date_time] >#" & fromTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# AND [Date_time] <#" & toTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# order by [Date_time]"

        Try
            adapter = New OleDbDataAdapter(SQL, DBConnection)
            dt = New System.Data.DataTable("users")
            adapter.Fill(dt)
            Me.DataGridView_history.DataSource = dt


            Dim SQLCmd As OleDbCommand = New OleDbCommand(SQL, DBConnection)
            Dim SQLDataReader As OleDbDataReader = SQLCmd.ExecuteReader()
            SQLDataReader.Read()
            SQLDataReader.Close()

        Catch ex As Exception
            ' A failed query leaves the grid empty, with no columns, and is told.
            Me.DataGridView_history.DataSource = Nothing
            MessageBox.Show(ex.Message, "error")
        End Try

        ' Same range as the readings query, narrowed to this device. OleDb binds ? parameters by
        ' position, so the parameter's name plays no part in matching; only the order of the
        ' AddWithValue calls counts.
        Dim SQL_alarm As String = "SELECT * FROM [alarm] where [Date_time] >#" & fromTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# AND [Date_time] <#" & toTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# AND [Device] = ? order by [Date_time]"

        Try
            adapter_alarm = New OleDbDataAdapter(SQL_alarm, DBConnection)
            adapter_alarm.SelectCommand.Parameters.AddWithValue("@Device", name)
            dt_alarm = New System.Data.DataTable("alarm")
            adapter_alarm.Fill(dt_alarm)
            Me.DataGridView_history_alarm.DataSource = dt_alarm


            Dim SQLCmd_alarm As OleDbCommand = New OleDbCommand(SQL_alarm, DBConnection)
            SQLCmd_alarm.Parameters.AddWithValue("@Device", name)
            Dim SQLDataReader_alarm As OleDbDataReader = SQLCmd_alarm.ExecuteReader()
            SQLDataReader_alarm.Read()
            SQLDataReader_alarm.Close()

        Catch ex As Exception
            Me.DataGridView_history_alarm.DataSource = Nothing
            MessageBox.Show(ex.Message, "error")
        End Try


    End Sub

    ''' <summary>
    ''' Formats the grids only and reads no data.
    ''' </summary>
    Private Sub HistoryDataDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        DataGridView_history.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_history.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Column 0 is taken to be the timestamp in both grids. The grids get their columns from
        ' setDataSource, which must run before Load; a grid whose query failed has none.
        If DataGridView_history.Columns.Count > 0 Then
            DataGridView_history.Columns.Item(0).DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
            DataGridView_history.Columns.Item(0).Width = 150
        End If

        If DataGridView_history_alarm.Columns.Count > 0 Then
            DataGridView_history_alarm.Columns.Item(0).DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
            DataGridView_history_alarm.Columns.Item(0).Width = 150
        End If

        DataGridView_history_alarm.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_history_alarm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    ''' <summary>
    ''' Deletes the selected alarm rows first and then the selected reading rows, and refills each
    ''' grid from the database after its loop. The first failing delete in a grid ends that grid's
    ''' loop with one message. Rows already deleted stay deleted, and the refill still runs.
    ''' </summary>
    Private Sub Button_del_selected_Click(sender As Object, e As EventArgs) Handles Button_del_selected.Click
        If DataGridView_history_alarm.SelectedRows.Count > 0 Or DataGridView_history.SelectedRows.Count > 0 Then
            If MsgBox("Are you sure to delete selection?", vbOKCancel, "Hint") <> vbOK Then Exit Sub
        Else
            ' With nothing selected, the message is shown and both loops below run zero times, so
            ' only the button text changes.
            MessageBox.Show("Please select data!")
        End If
        Button_del_selected.Text = "deleting.."

        Dim count = DataGridView_history_alarm.SelectedRows.Count
        If count > 0 Then
            For i = 0 To count - 1
                Try
                    ' An alarm row is matched by its device (cell 1) and timestamp (cell 0), both
                    ' passed as parameters. Every stored alarm with that same pair is removed, not
                    ' just the one shown.
                    Dim SQL As String = "delete * from [alarm] where [Device] =? AND [Date_time] =?"
                    Dim SQLCmd As OleDbCommand = New OleDbCommand(SQL, DBConnection)
                    SQLCmd.Parameters.AddWithValue("@Device", Me.DataGridView_history_alarm.SelectedRows(i).Cells(1).Value.ToString)
                    SQLCmd.Parameters.AddWithValue("@Date_time", Me.DataGridView_history_alarm.SelectedRows(i).Cells(0).Value)
                    SQLCmd.ExecuteNonQuery()
                Catch ex As Exception
                    MessageBox.Show("delete fail!")
                    Exit For
                End Try
            Next
            dt_alarm.Clear()
            adapter_alarm.Fill(dt_alarm)
        End If


        count = DataGridView_history.SelectedRows.Count
        If count > 0 Then
            For i = 0 To count - 1
                Try
                    ' A reading row is matched only by its timestamp in cell 0, in the table named
                    ' by the label. Every row of that table with the same timestamp is removed.
                    Dim SQL As String = "delete * from [" & Label_devName.Text & "] where [Date_time] =?"
                    Dim SQLCmd As OleDbCommand = New OleDbCommand(SQL, DBConnection)
                    SQLCmd.Parameters.AddWithValue("@Date_time", Me.DataGridView_history.SelectedRows(i).Cells(0).Value)
                    SQLCmd.ExecuteNonQuery()
                Catch ex As Exception
                    MessageBox.Show("delete fail!")
                    Exit For
                End Try
            Next
            dt.Clear()
            adapter.Fill(dt)
        End If

        Button_del_selected.Text = "Delete Selection"
    End Sub

    ''' <summary>
    ''' Selects every row of both grids and deletes them one at a time, using the same per-row
    ''' statements as Button_del_selected_Click but doing the readings first and then the alarms.
    ''' </summary>
    Private Sub Button_del_all_Click(sender As Object, e As EventArgs) Handles Button_del_all.Click
        DataGridView_history_alarm.SelectAll()
        DataGridView_history.SelectAll()
        ' A grid counts as holding data only when it has more than one selected row.
        If DataGridView_history_alarm.SelectedRows.Count > 1 Or DataGridView_history.SelectedRows.Count > 1 Then
            If MsgBox("Are you sure to delete all data?", vbOKCancel, "Hint") <> vbOK Then Exit Sub
        Else
            MessageBox.Show("no data!")
        End If

        Button_del_all.Text = "deleting..."
        Dim count = DataGridView_history.SelectedRows.Count
        If count > 1 Then
            ' The loop starts at 1, so the row at SelectedRows(0) is not deleted. With 5 selected
            ' rows, indices 1 to 4 are.
            For i = 1 To count - 1
                Try
                    Dim SQL As String = "delete * from [" & Label_devName.Text & "] where [Date_time] =?"
                    Dim SQLCmd As OleDbCommand = New OleDbCommand(SQL, DBConnection)
                    SQLCmd.Parameters.AddWithValue("@Date_time", Me.DataGridView_history.SelectedRows(i).Cells(0).Value)
                    SQLCmd.ExecuteNonQuery()
                Catch ex As Exception
                    MessageBox.Show("delete fail!")
                    Exit For
                End Try
            Next
            dt.Clear()
            adapter.Fill(dt)
        End If

        count = DataGridView_history_alarm.SelectedRows.Count
        If count > 1 Then
            ' Same start at index 1 as the readings loop.
            For i = 1 To count - 1
                Try
                    Dim SQL As String = "delete * from [alarm] where [Device] =? AND [Date_time] =?"
                    Dim SQLCmd As OleDbCommand = New OleDbCommand(SQL, DBConnection)
                    SQLCmd.Parameters.AddWithValue("@Device", Me.DataGridView_history_alarm.SelectedRows(i).Cells(1).Value.ToString)
                    SQLCmd.Parameters.AddWithValue("@Date_time", Me.DataGridView_history_alarm.SelectedRows(i).Cells(0).Value)
                    SQLCmd.ExecuteNonQuery()
                Catch ex As Exception
                    MessageBox.Show("delete fail!")
                    Exit For
                End Try
            Next
            dt_alarm.Clear()
            adapter_alarm.Fill(dt_alarm)
        End If

        Button_del_all.Text = "Delete All"
    End Sub

    ''' <summary>
    ''' Writes the readings grid to one workbook and, when the alarm grid has rows, the alarm grid
    ''' to a second one, driving Excel through COM interop.
    ''' </summary>
    Private Sub Button_save_Click(sender As Object, e As EventArgs) Handles Button_save.Click
        ' RowCount includes the grid's last row, which the copy loops skip, so a count under 2
        ' means nothing to write. The readings file is written whenever either grid passes this
        ' check, even if it then holds only headers.
        If DataGridView_history.RowCount < 2 And DataGridView_history_alarm.RowCount < 2 Then
            MessageBox.Show("no data!")
            Exit Sub
        End If

        '初始化保存文件对话框
        SaveFileDialog_export.Filter = "XLS文件|*.xls"
        '保存文件路径
        If SaveFileDialog_export.ShowDialog <> DialogResult.OK Then
            Return
        End If
        Button_save.Text = "exporting.."
        Dim i As Integer
        Dim j As Integer

        Dim oMissing As Object = System.Reflection.Missing.Value
        Dim xDoc As Excel.Application = Nothing
        Try

            Dim xBook As Excel.Workbook
            Dim xSheet As Excel.Worksheet

            ' A new Excel instance is started for each export and quit at the end.
            xDoc = New Excel.Application
            xBook = xDoc.Workbooks.Add(True)
            xSheet = xBook.Sheets("sheet1")

            ' Column 1, the timestamp, is made wider than the next four.
            xSheet.Cells(1, 1).ColumnWidth = 24

            xSheet.Cells(1, 2).ColumnWidth = 12
            xSheet.Cells(1, 3).ColumnWidth = 12
            xSheet.Cells(1, 4).ColumnWidth = 12
            xSheet.Cells(1, 5).ColumnWidth = 12

            ' Row 1 gets the grid's header texts. Excel cells are 1-based, so grid column j-1 goes
            ' to sheet column j.
            For j = 1 To DataGridView_history.Columns.Count
                xSheet.Cells(1, j) = DataGridView_history.Columns(j - 1).HeaderText
            Next

            ' The date format and the centering cover exactly the written area: header row 1 plus
            ' sheet rows 2 to RowCount.
            xSheet.Range(xSheet.Cells(2, 1), xSheet.Cells(DataGridView_history.RowCount, 1)).NumberFormat = "yyyy-MM-dd HH:mm:ss"
            xSheet.Range(xSheet.Cells(1, 1), xSheet.Cells(DataGridView_history.RowCount, DataGridView_history.Columns.Count)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            ' Grid row i goes to sheet row i+2 as text. With RowCount 4, grid rows 0 to 2 fill
            ' sheet rows 2 to 4, and the grid's last row is left out.
            For i = 0 To DataGridView_history.RowCount - 2
                For j = 0 To DataGridView_history.ColumnCount - 1
                    xSheet.Cells(i + 2, j + 1) = DataGridView_history.Item(j, i).Value.ToString
                Next
            Next

            ' The chosen name gives two files: "log.xls" becomes "log_data.xls" and
            ' "log_alarm.xls" ("log.XLS" likewise). Replace changes every ".xls" in the full path.
            xSheet.SaveAs(Replace(SaveFileDialog_export.FileName, ".xls", "_data.xls", Compare:=CompareMethod.Text))
            xBook.Close()

            If DataGridView_history_alarm.RowCount >= 2 Then
                ' Releases the first workbook's COM references before a second workbook is added
                ' to the same Excel instance.
                releaseObject(xBook)
                releaseObject(xSheet)
                xBook = xDoc.Workbooks.Add(True)
                xSheet = xBook.Sheets("sheet1")

                xSheet.Cells(1, 1).ColumnWidth = 24

                ' Column 3 is widened on the alarm sheet.
                xSheet.Cells(1, 3).ColumnWidth = 20

                For j = 1 To DataGridView_history_alarm.Columns.Count
                    xSheet.Cells(1, j) = DataGridView_history_alarm.Columns(j - 1).HeaderText
                Next
                xSheet.Range(xSheet.Cells(2, 1), xSheet.Cells(DataGridView_history_alarm.RowCount, 1)).NumberFormat = "yyyy-MM-dd HH:mm:ss"
                xSheet.Range(xSheet.Cells(1, 1), xSheet.Cells(DataGridView_history_alarm.RowCount, DataGridView_history_alarm.Columns.Count)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                For i = 0 To DataGridView_history_alarm.RowCount - 2
                    For j = 0 To DataGridView_history_alarm.ColumnCount - 1
                        xSheet.Cells(i + 2, j + 1) = DataGridView_history_alarm.Item(j, i).Value.ToString
                    Next
                Next

                xSheet.SaveAs(Replace(SaveFileDialog_export.FileName, ".xls", "_alarm.xls", Compare:=CompareMethod.Text))
                xBook.Close()
            End If

            ' Excel is quit before the references are released. xBook and xSheet refer to the last
            ' workbook that was made.
            xDoc.Quit()
            releaseObject(xDoc)
            releaseObject(xBook)
            releaseObject(xSheet)
            MessageBox.Show("export excel!")
        Catch ex As Exception
            ' Excel is ended on the error path too.
            If xDoc IsNot Nothing Then xDoc.Quit()
            releaseObject(xDoc)
            MessageBox.Show("export fail!")
        End Try
        Button_save.Text = "Export Excel"
    End Sub
    ''' <summary>
    ''' Releases one COM reference and forces a garbage collection. A failed release is ignored, and
    ''' GC.Collect runs either way.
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
