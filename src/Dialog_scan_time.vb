''' <summary>
''' A modal dialog that picks a date-time range, with dates from two date pickers and hours and
''' minutes from four text boxes. On load it pre-fills those controls from the scanFromTime and
''' scanToTime entries of Settings.ini in the startup folder, read through MainForm.GetINI. On OK it
''' checks each box for emptiness, number format and upper bound, then checks ordering. It then
''' builds two date strings, parses them into the public fromDateTime and toDateTime fields and
''' closes with DialogResult.OK. Callers read those fields only after an OK result, since Cancel
''' leaves them untouched.
''' </summary>
Public Class Dialog_scan_time
    Public fromDateTime As Date
    Public toDateTime As Date
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim fromTime As String
        Dim toTime As String
        Dim fromHour As Integer
        Dim fromMinute As Integer
        Dim toHour As Integer
        Dim toMinute As Integer
        ' Trimming means padded input such as " 7 " passes both the emptiness checks and the
        ' parse.
        Dim fromHourStr As String = TextBox_hour_from.Text.Trim
        Dim fromMinuteStr As String = TextBox_minute_from.Text.Trim
        Dim toHourStr As String = TextBox_hour_to.Text.Trim
        Dim toMinuteStr As String = TextBox_minute_to.Text.Trim
        ' The empty checks run in field order, so only the first missing box is reported and the
        ' dialog stays open for correction.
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
        Dim tmpNum As Integer = 0
        ' Only the upper bound is checked, so "24" is rejected while "23" is accepted.
        If Not Integer.TryParse(fromHourStr, tmpNum) Then
            MessageBox.Show("please input the right from hour!", "error")
            Return
        Else
            fromHour = Integer.Parse(fromHourStr)
            If fromHour > 23 Then
                MessageBox.Show("please input the right from hour(0,23)!", "error")
                Return
            End If
        End If
        tmpNum = 0
        If Not Integer.TryParse(fromMinuteStr, tmpNum) Then
            MessageBox.Show("please input the right from minute!", "error")
            Return
        Else
            fromMinute = Integer.Parse(fromMinuteStr)
            If fromMinute > 59 Then
                MessageBox.Show("please input the right from minute(0,59)!", "error")
                Return
            End If
        End If
        tmpNum = 0
        If Not Integer.TryParse(toHourStr, tmpNum) Then
            MessageBox.Show("please input the right to hour!", "error")
            Return
        Else
            toHour = Integer.Parse(toHourStr)
            If toHour > 23 Then
                MessageBox.Show("please input the right to hour(0,23)!", "error")
                Return
            End If
        End If
        tmpNum = 0
        If Not Integer.TryParse(toMinuteStr, tmpNum) Then
            MessageBox.Show("please input the right to minute!", "error")
            Return
        Else
            toMinute = Integer.Parse(toMinuteStr)
            If toMinute > 59 Then
                MessageBox.Show("please input the right to minute(0,59)!", "error")
                Return
            End If
        End If
        ' Compares time of day only, so these two checks apply when both dates are the same day.
        If DateTimePicker_from.Value.Date = DateTimePicker_to.Value.Date Then
            ' For example, 10:30 to 10:15 on one day passes this hour test (10 = 10), but the
            ' minute test below rejects it because 30 > 15; 9:50 to 10:05 passes both.
            If fromHour > toHour Then
                MessageBox.Show("from hour larger than to hour!", "error")
                Return
            End If
            If fromHour = toHour And fromMinute > toMinute Then
                MessageBox.Show("from minute larger than to minute!", "error")
                Return
            End If
        End If
        ' The trimmed text is spliced in, not the parsed integers, so hour "07" and minute "5"
        ' give the date followed by " 07:5:00".
        fromTime = DateTimePicker_from.Value.Date.ToString("yyyy/MM/dd") + " " + fromHourStr + ":" + fromMinuteStr + ":00"
        toTime = DateTimePicker_to.Value.Date.ToString("yyyy/MM/dd") + " " + toHourStr + ":" + toMinuteStr + ":00"
        Try
            ' If only the second parse fails, fromDateTime has already been overwritten even
            ' though the dialog stays open.
            fromDateTime = Date.Parse(fromTime)
            toDateTime = Date.Parse(toTime)
        Catch ex As Exception
            MessageBox.Show("date format error!", "warning")
            Return
        End Try

        ' This catches later days before earlier ones, which the same-day checks skip; equal start
        ' and end times pass because Compare returns 0.
        If Date.Compare(fromDateTime, toDateTime) > 0 Then
            MessageBox.Show("end time must be bigger than start time!", "warning")
            Return
        End If
        ' Setting DialogResult is how the caller of ShowDialog learns the fields hold a validated
        ' range.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog_scan_time_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim filename = Application.StartupPath + "\" + "Settings.ini"
        Dim scanFromTimeStr As String = MainForm.GetINI("Settings", "scanFromTime", "", filename)
        Dim scanToTimeStr As String = MainForm.GetINI("Settings", "scanToTime", "", filename)
        ' Both keys must be present; with either one missing, the controls keep their initial
        ' values.
        If scanFromTimeStr <> "" And scanToTimeStr <> "" Then
            ' Any parse or assignment failure is swallowed, which can leave the controls only
            ' partly filled.
            Try
                Dim scanFromTime As Date = Date.Parse(scanFromTimeStr)
                Dim scanToTime As Date = Date.Parse(scanToTimeStr)
                DateTimePicker_from.Value = scanFromTime
                DateTimePicker_to.Value = scanToTime
                ' "HH" gives the 24-hour, two-digit hour, matching the 0–23 range OK accepts;
                ' 14:05 yields "14" and "05".
                TextBox_hour_from.Text = scanFromTime.ToString("HH")
                TextBox_minute_from.Text = scanFromTime.ToString("mm")
                TextBox_hour_to.Text = scanToTime.ToString("HH")
                TextBox_minute_to.Text = scanToTime.ToString("mm")
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
