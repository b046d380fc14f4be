' Dialog that asks the user for a device and a from/to time range, then hands them back through
' its public fields. On load it fills the device list from the [devices] table using DBConnection,
' so the caller must set that connection before showing the dialog. OK checks the inputs in order,
' builds both Date values and closes with DialogResult.OK only when every check passes. The caller
' should read fromDateTime, toDateTime and devName only after an OK result.
Imports System.Data.OleDb
Imports System.Math

Public Class HistoryDataSourceDialog
    Public fromDateTime As Date
    Public toDateTime As Date
    Public devName As String = ""
    ''' <summary>
    ''' Used only on load by the data adapter, which opens and closes a closed connection by itself
    ''' during Fill.
    ''' </summary>
    Public DBConnection As OleDbConnection

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim fromHour As String = Me.TextBox_hour_from.Text.Trim
        Dim fromMinute As String = Me.TextBox_minute_from.Text.Trim
        Dim toHour As String = Me.TextBox_hour_to.Text.Trim
        Dim toMinute As String = Me.TextBox_minute_to.Text.Trim
        '=========================================
        Me.devName = Me.ComboBox_name.Text
        If Me.devName = "" Then
            MessageBox.Show("Please choose a device!", "warning")
            Exit Sub
        End If
        If fromHour = "" Then
            MessageBox.Show("please input the from hour!", "error")
            Exit Sub
        End If
        If fromMinute = "" Then
            MessageBox.Show("please input the from minute!", "error")
            Exit Sub
        End If
        If toHour = "" Then
            MessageBox.Show("please input the to hour!", "error")
            Exit Sub
        End If
        If toMinute = "" Then
            MessageBox.Show("please input the to minute!", "error")
            Exit Sub
        End If
        ' TryParse is used only as a test, and Parse repeats the conversion once the text is known
        ' to be a number. Each check exits on failure, so only the first bad field gets a message.
        If Not Integer.TryParse(fromHour, Nothing) Then
            MessageBox.Show("please input the right from hour!", "error")
            Exit Sub
        End If
        Dim fh As Integer = Integer.Parse(fromHour)
        If fh > 23 Then
            MessageBox.Show("please input the right from hour(0,23)!", "error")
            Exit Sub
        End If
        If Not Integer.TryParse(fromMinute, Nothing) Then
            MessageBox.Show("please input the right from minute!", "error")
            Exit Sub
        End If
        Dim fm As Integer = Integer.Parse(fromMinute)
        If fm > 59 Then
            MessageBox.Show("please input the right from minute(0,59)!", "error")
            Exit Sub
        End If
        If Not Integer.TryParse(toHour, Nothing) Then
            MessageBox.Show("please input the right to hour!", "error")
            Exit Sub
        End If
        Dim th As Integer = Integer.Parse(toHour)
        If th > 23 Then
            MessageBox.Show("please input the right to hour(0,23)!", "error")
            Exit Sub
        End If
        If Not Integer.TryParse(toMinute, Nothing) Then
            MessageBox.Show("please input the right to minute!", "error")
            Exit Sub
        End If
        Dim tm As Integer = Integer.Parse(toMinute)
        If tm > 59 Then
            MessageBox.Show("please input the right to minute(0,59)!", "error")
            Exit Sub
        End If
        '=========================================
        Dim fromDateStr As String = Me.DateTimePicker_from.Value.Date.ToString("yyyy/MM/dd") & " " & fromHour & ":" & fromMinute & ":00"
        Dim toDateStr As String = Me.DateTimePicker_to.Value.Date.ToString("yyyy/MM/dd") & " " & toHour & ":" & toMinute & ":00"
        Try
            Me.fromDateTime = Date.Parse(fromDateStr)
            Me.toDateTime = Date.Parse(toDateStr)
        Catch ex As Exception
            MessageBox.Show("date format error!", "warning")
            Exit Sub
        End Try
        ' Equal times are rejected as well, so 10:00 to 10:00 on the same day fails.
        If Me.fromDateTime >= Me.toDateTime Then
            MessageBox.Show("end time must be bigger than start time!", "warning")
            Exit Sub
        End If

        ' Setting DialogResult is what tells a ShowDialog caller that the fields are ready to use.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel leaves devName as set by the last selection or OK attempt.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub HistoryDataSourceDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing first keeps a repeated load from listing the devices twice.
        Me.ComboBox_name.Items.Clear()
        '读取数据库 ,添加devices group
        Dim selectStr As String = "SELECT * FROM [devices]"
        ' If the query fails, the error is told and the list stays empty, so OK stops at the
        ' device check.
        Try
            Dim DBDataAdapter As New OleDbDataAdapter(selectStr, Me.DBConnection)
            Dim devTable As New DataTable("devices")
            DBDataAdapter.Fill(devTable)
            Dim devCount As Integer = devTable.Rows.Count
            If devCount > 0 Then
                For index As Integer = 0 To devCount - 1
                    ' Only the first column of each row becomes a list entry. Setting
                    ' SelectedIndex to 0 raises SelectedIndexChanged, which sets devName to the
                    ' first device.
                    Me.ComboBox_name.Items.Add(devTable.Rows(index)(0))
                    If index = 0 Then
                        Me.ComboBox_name.SelectedIndex = 0
                    End If
                Next
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "error")
        End Try
    End Sub

    Private Sub ComboBox_name_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_name.SelectedIndexChanged
        ' The index is -1 when nothing is selected, and this guard keeps the previous devName in
        ' that case.
        If Me.ComboBox_name.SelectedIndex >= 0 Then
            Me.devName = Me.ComboBox_name.Text
        End If
    End Sub
End Class
