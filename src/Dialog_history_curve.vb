' Collects a device, a time range and a temperature band for a history curve, and hands them back
' through public fields. On load it fills the device list from the devices table through
' DBConnection, so the caller must set that connection before showing the form. The OK handler
' checks the inputs in a fixed order and stops at the first failure with a message box. It sets
' DialogResult to OK only when every check passes, so the public fields are meaningful only after
' an OK result.
Imports System.Data.OleDb

Public Class Dialog_history_curve

    ''' <summary>
    ''' Set only by the OK handler, from the two date pickers combined with the typed hours and
    ''' minutes.
    ''' </summary>
    Public fromDateTime As DateTime
    Public toDateTime As DateTime
    ''' <summary>
    ''' Holds the combo box text, or "All" when the all box is ticked.
    ''' </summary>
    Public devName As String = "" '设备名称

    ''' <summary>
    ''' The OK handler guarantees lowTempLimit is strictly below highTempLimit whenever the dialog
    ''' returns OK.
    ''' </summary>
    Public lowTempLimit As Integer 'the lower limit temp
    Public highTempLimit As Integer 'the high limit temp

    ''' <summary>
    ''' Must be assigned before the form loads, because the Load handler queries it.
    ''' </summary>
    Public DBConnection As OleDbConnection
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim fromTime, fromHourStr, fromMinuteStr, toTime, toHourStr, toMinuteStr, highLimitStr, lowLimitStr As String
        Dim toHour, toMinute, fromHour, fromMinute As Integer

        fromHourStr = TextBox_hour_from.Text.Trim()
        fromMinuteStr = TextBox_minute_from.Text.Trim()
        toHourStr = TextBox_hour_to.Text.Trim()
        toMinuteStr = TextBox_minute_to.Text.Trim()
        highLimitStr = TextBox_curve_high_limit.Text.Trim()
        lowLimitStr = TextBox_curve_low_limit.Text.Trim()

        ' The combo text is tested before the all box is applied. Ticking the box already puts
        ' "All" in the combo, so this test passes in that case too.
        devName = ComboBox_name.Text
        If (devName = "") Then
            MessageBox.Show("Please choose a device!", "warning")
            Return
        End If
        If (CheckBox_all.Checked = True) Then
            devName = "All"
        End If

        If (fromHourStr = "") Then
            MessageBox.Show("please input the from hour!", "error")
            Return
        End If
        If (fromMinuteStr = "") Then
            MessageBox.Show("please input the from minute!", "error")
            Return
        End If
        If (toHourStr = "") Then
            MessageBox.Show("please input the to hour!", "error")
            Return
        End If
        If (toMinuteStr = "") Then
            MessageBox.Show("please input the to minute!", "error")
            Return
        End If

        If (highLimitStr = "") Then
            MessageBox.Show("Please enter the upper limit temperatrue!", "Hint")
            Return
        End If
        ' TryParse only tests the text, and its result is discarded. Parse then does the actual
        ' conversion.
        If (Integer.TryParse(highLimitStr, Nothing) = False) Then
            MessageBox.Show("Please correct the upper limit temperatrue!", "Hint")
            Return
        End If
        Me.highTempLimit = Integer.Parse(highLimitStr)

        If (lowLimitStr = "") Then
            MessageBox.Show("Please enter the lower limit temperatrue!", "Hint")
            Return
        End If
        If (Integer.TryParse(lowLimitStr, Nothing) = False) Then
            MessageBox.Show("Please correct the lower limit temperatrue!", "Hint")
            Return
        End If
        Me.lowTempLimit = Integer.Parse(lowLimitStr)

        ' Equal limits are refused too, so 20 and 20 fails.
        If (Me.lowTempLimit >= Me.highTempLimit) Then
            MessageBox.Show("the upper limit temperatrue must be higher than the lower limit temperature!", "Hint")
            Return
        End If

        If (Integer.TryParse(fromHourStr, Nothing) = False) Then
            MessageBox.Show("please input the right from hour!", "error")
            Return
        End If
        fromHour = Integer.Parse(fromHourStr)
        ' Only the upper bound is checked here, before the date string is built.
        If (fromHour > 23) Then
            MessageBox.Show("please input the right from hour(0,23)!", "error")
            Return
        End If

        If (Integer.TryParse(fromMinuteStr, Nothing) = False) Then
            MessageBox.Show("please input the right from minute!", "error")
            Return
        End If
        fromMinute = Integer.Parse(fromMinuteStr)
        If (fromMinute > 59) Then
            MessageBox.Show("please input the right from minute(0,59)!", "error")
            Return
        End If

        If (Integer.TryParse(toHourStr, Nothing) = False) Then
            MessageBox.Show("please input the right to hour!", "error")
            Return
        End If
        toHour = Integer.Parse(toHourStr)
        If (toHour > 23) Then
            MessageBox.Show("please input the right to hour(0,23)!", "error")
            Return
        End If

        If (Integer.TryParse(toMinuteStr, Nothing) = False) Then
            MessageBox.Show("please input the right to minute!", "error")
            Return
        End If
        toMinute = Integer.Parse(toMinuteStr)
        If (toMinute > 59) Then
            MessageBox.Show("please input the right to minute(0,59)!", "error")
            Return
        End If

        ' The trimmed text, not the parsed numbers, goes into the string. A picked day with hour
        ' "9" and minute "5" gives "yyyy/MM/dd 9:5:00" with the picker's date filled in.
        fromTime = DateTimePicker_from.Value.Date.ToString("yyyy/MM/dd") & " " + fromHourStr + ":" + fromMinuteStr + ":00"
        toTime = DateTimePicker_to.Value.Date.ToString("yyyy/MM/dd") & " " + toHourStr + ":" + toMinuteStr + ":00"

        ' Any text the range checks let through but DateTime.Parse rejects ends here with a
        ' warning.
        Try
            fromDateTime = DateTime.Parse(fromTime)
            toDateTime = DateTime.Parse(toTime)
        Catch ex As Exception
            MessageBox.Show("date format error!", "warning")
            Return
        End Try

        ' Equal start and end times are refused, so the range always has positive length. Start
        ' and end come from separate pickers and may fall on different days.
        If (DateTime.Compare(fromDateTime, toDateTime) >= 0) Then
            MessageBox.Show("end time must be bigger than start time!", "warning")
            Return
        End If

        ' Setting DialogResult on a modal form already closes it, and Close makes that explicit.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each row's first column becomes a combo item, and the first item is preselected so OK has a
    ''' device by default.
    ''' </summary>
    Private Sub Dialog_history_curve_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim dbCmdStr As String
        Dim devAdapter As OleDbDataAdapter
        Dim devTable As DataTable
        Dim devCnt, numScan As Integer

        ComboBox_name.Items.Clear()
        dbCmdStr = "SELECT * FROM [devices]"
        ' Any database error is told and leaves the list empty, so OK will then ask for a
        ' device.
        Try
            devAdapter = New OleDbDataAdapter(dbCmdStr, DBConnection)
            devTable = New DataTable("devices")
            devAdapter.Fill(devTable)
            devCnt = devTable.Rows.Count
            If (devCnt > 0) Then
                For numScan = 0 To devCnt - 1
                    ComboBox_name.Items.Add(devTable.Rows(numScan).Item(0))
                    If (numScan = 0) Then
                        ComboBox_name.SelectedIndex = 0
                    End If
                Next

                ' Covers the all box being ticked before the form loads, since CheckedChanged does
                ' not fire for that.
                If (CheckBox_all.Checked = True) Then
                    ComboBox_name.Text = "All"
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "error")
        End Try
    End Sub

    Private Sub ComboBox_name_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_name.SelectedIndexChanged

    End Sub

    Private Sub CheckBox_all_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_all.CheckedChanged
        ' When the box is unticked, the text goes back to the selected device. With no selection
        ' it is emptied, so OK will ask for a device.
        If (CheckBox_all.Checked = True) Then
            ComboBox_name.Text = "All"
        Else
            If (ComboBox_name.SelectedIndex >= 0) Then
                ' Items returns an Object, which Visual Basic converts to the String the Text
                ' property needs.
                ComboBox_name.Text = ComboBox_name.Items(ComboBox_name.SelectedIndex)
            Else
                ComboBox_name.Text = ""
            End If
        End If
    End Sub
End Class
