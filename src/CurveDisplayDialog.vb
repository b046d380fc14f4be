''' <summary>
''' Collects a time window and a starting temperature for a curve display and hands them back to the
''' caller through public fields. On load it reads saved scan settings from Settings.ini in the
''' startup folder to preselect either the "now" mode or a set window with date, hour and minute
''' filled in. OK validates the window only when the set mode is chosen, then requires an integer
''' temperature in both modes. Any failure shows a message and returns, leaving the dialog open. The
''' caller should read the fields only after DialogResult is OK; in "now" mode the two DateTime
''' fields are not assigned by OK.
''' </summary>
Public Class CurveDisplayDialog
    Public fromDateTime As DateTime
    Public toDateTime As DateTime
    Public fromTemp As Integer

    ''' <summary>
    ''' Checks run in a fixed order (empty fields, then numeric range, then date parse, then
    ''' ordering), and the first failure shows its message and returns. DialogResult is set only
    ''' once every check has passed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If RadioButton_curve_display_set.Checked Then
            Dim fromHourStr As String
            Dim fromHour As Integer
            Dim fromMinuteStr As String
            Dim fromMinute As Integer
            Dim toHourStr As String
            Dim toHour As Integer
            Dim toMinuteStr As String
            Dim toMinute As Integer

            fromHourStr = TextBox_hour_from.Text.Trim()
            fromMinuteStr = TextBox_minute_from.Text.Trim()
            toHourStr = TextBox_hour_to.Text.Trim()
            toMinuteStr = TextBox_minute_to.Text.Trim()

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

            ' TryParse confirms that the text is an integer, so the Integer.Parse that follows
            ' cannot throw. Only the upper bound is tested: 24 is rejected and 23 passes.
            If Not Integer.TryParse(fromHourStr, 0) Then
                MessageBox.Show("please input the right from hour!", "error")
                Return
            End If
            fromHour = Integer.Parse(fromHourStr)
            If fromHour > 23 Then
                MessageBox.Show("please input the right from hour(0,23)!", "error")
                Return
            End If

            If Not Integer.TryParse(fromMinuteStr, 0) Then
                MessageBox.Show("please input the right from minute!", "error")
                Return
            End If
            fromMinute = Integer.Parse(fromMinuteStr)
            If fromMinute > 59 Then
                MessageBox.Show("please input the right from minute(0,59)!", "error")
                Return
            End If

            If Not Integer.TryParse(toHourStr, 0) Then
                MessageBox.Show("please input the right to hour!", "error")
                Return
            End If
            toHour = Integer.Parse(toHourStr)
            If toHour > 23 Then
                MessageBox.Show("please input the right to hour(0,23)!", "error")
                Return
            End If

            If Not Integer.TryParse(toMinuteStr, 0) Then
                MessageBox.Show("please input the right to minute!", "error")
                Return
            End If
            toMinute = Integer.Parse(toMinuteStr)
            If toMinute > 59 Then
                MessageBox.Show("please input the right to minute(0,59)!", "error")
                Return
            End If

            Dim fromDateTimeStr As String
            Dim toDateTimeStr As String
            ' The trimmed text the user typed, not the parsed integers, is joined onto the
            ' picker's date with seconds fixed at zero. A hour text of "07" and a minute text of
            ' "30" give the time part "07:30:00".
            fromDateTimeStr = DateTimePicker_from.Value.Date.ToString("yyyy/MM/dd") + " " + fromHourStr + ":" + fromMinuteStr + ":00"
            toDateTimeStr = DateTimePicker_to.Value.Date.ToString("yyyy/MM/dd") + " " + toHourStr + ":" + toMinuteStr + ":00"

            ' If DateTime.Parse rejects either string, the exception is caught and the dialog
            ' stays open, so neither field is relied on.
            Try
                fromDateTime = DateTime.Parse(fromDateTimeStr)
                toDateTime = DateTime.Parse(toDateTimeStr)
            Catch ex As Exception
                MessageBox.Show("date format error!", "warning")
                Return
            End Try

            ' Compare returns 0 for equal times, so a zero-length window is rejected as well. For
            ' example, 10:00 to 10:00 on the same day fails this check.
            If DateTime.Compare(fromDateTime, toDateTime) >= 0 Then
                MessageBox.Show("end time must be bigger than start time!", "warning")
                Return
            End If


        End If

        ' The temperature is required in both modes. It is read after the window checks, so a bad
        ' window is reported first.
        Dim fromTempStr As String
        fromTempStr = TextBox_temp.Text.Trim()
        If (fromTempStr = "") Then
            MessageBox.Show("请输入起初温度！")
            Return
        End If

        ' Integer.Parse throws on non-integer text such as "25.5". The catch turns that into a
        ' message and keeps the dialog open.
        Try
            fromTemp = Integer.Parse(fromTempStr)
        Catch ex As Exception
            MessageBox.Show("请输入正确的起初温度！")
            Return
        End Try

        ' Setting DialogResult before Close lets a caller using ShowDialog tell a confirmed result
        ' from a cancel.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The six time inputs are disabled while "now" is checked and enabled otherwise, so they can
    ''' only be edited in set mode.
    ''' </summary>
    Private Sub RadioButton_curve_display_now_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_curve_display_now.CheckedChanged
        If RadioButton_curve_display_now.Checked Then
            DateTimePicker_from.Enabled = False
            TextBox_hour_from.Enabled = False
            TextBox_minute_from.Enabled = False
            DateTimePicker_to.Enabled = False
            TextBox_hour_to.Enabled = False
            TextBox_minute_to.Enabled = False
        Else
            DateTimePicker_from.Enabled = True
            TextBox_hour_from.Enabled = True
            TextBox_minute_from.Enabled = True
            DateTimePicker_to.Enabled = True
            TextBox_hour_to.Enabled = True
            TextBox_minute_to.Enabled = True

        End If
    End Sub

    Private Sub CurveDisplayDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The settings file is looked up next to the executable, not in the working directory.
        Dim iniPath As String = Application.StartupPath & "\" & "Settings.ini"

        Dim scanFromTimeStr As String
        Dim scanToTimeStr As String
        Dim scanAllTime As Boolean

        scanFromTimeStr = MainForm.GetINI("Settings", "scanFromTime", "", iniPath)
        scanToTimeStr = MainForm.GetINI("Settings", "scanToTime", "", iniPath)
        ' True is passed as the default, so a missing key selects "now" mode.
        scanAllTime = MainForm.GetINI("Settings", "ScanAllTime", True, iniPath)

        ' Setting one radio button's Checked state fires the CheckedChanged handler above, which
        ' enables or disables the time inputs to match.
        If (scanAllTime) Then
            RadioButton_curve_display_now.Checked = True
            RadioButton_curve_display_set.Checked = False
        Else
            RadioButton_curve_display_now.Checked = False
            RadioButton_curve_display_set.Checked = True
            ' Both saved times must be present before anything is prefilled. If either parse or
            ' assignment throws, the empty catch leaves the remaining controls at their designer
            ' values.
            If (scanFromTimeStr <> "") And (scanToTimeStr <> "") Then
                Dim scanFromTime As DateTime
                Dim scanToTime As DateTime
                Try
                    scanFromTime = DateTime.Parse(scanFromTimeStr)
                    scanToTime = DateTime.Parse(scanToTimeStr)
                    DateTimePicker_from.Value = scanFromTime
                    DateTimePicker_to.Value = scanToTime
                    ' "HH" gives a two-digit 24-hour value and "mm" gives two-digit minutes. A
                    ' saved time of 9:05 shows as "09" and "05", which OK parses back to 9 and 5.
                    TextBox_hour_from.Text = scanFromTime.ToString("HH")
                    TextBox_minute_from.Text = scanFromTime.ToString("mm")
                    TextBox_hour_to.Text = scanToTime.ToString("HH")
                    TextBox_minute_to.Text = scanToTime.ToString("mm")
                Catch ex As Exception

                End Try

            End If

        End If

    End Sub

End Class
