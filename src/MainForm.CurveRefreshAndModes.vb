' Plots stored temperature history on Chart_temp for a typed time window, restores control
' parameters from Settings.ini, and rearranges the parameter fields to match the selected control
' mode. The refresh handler checks the typed hours, minutes and Y limits, builds start and end
' times from the two date pickers, queries either one device table or every table listed in
' [devices] through DBConnection, and then scales both chart axes to the window. The reset handler
' picks a mode and parameter texts from Settings.ini, falling back to built-in defaults, and then
' clicks Button_set_param in code so the values take the same path as a manual set. Three
' CheckedChanged handlers share one layout body that reads all four mode buttons, shows, enables
' or hides the temperature and sensitivity fields, and flags the Set button. The structures at the
' top describe fixed-size records whose buffers are sized by PKG_ALL_SIZE and PKG_DATA_MAXSIZE.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Delegate type for any function that takes a RadioButton and returns a Boolean, so such a
    ''' function can be passed around or invoked through a delegate.
    ''' </summary>
    Public Delegate Function GetRadioStatus(ByVal radio As RadioButton) As Boolean
    ''' <summary>
    ''' Delegate type for any function that takes a ComboBox and returns an Integer.
    ''' </summary>
    Public Delegate Function GetComboBoxIndex(ByVal combo As ComboBox) As Integer

    ''' <summary>
    ''' Record with two byte flags, three 16-bit counters and a byte buffer.
    ''' </summary>
    Structure COM_RCV_CONTROL
        Dim status As Byte
        Dim time_out_flag As Byte
        Dim time_out As UInt16
        Dim count As UInt16
        Dim end_count As UInt16 '备份到了buff的长度
        ''' <summary>
        ''' The attribute fixes the upper bound at PKG_ALL_SIZE - 1, so the buffer holds
        ''' PKG_ALL_SIZE bytes, but it does not allocate the array; data stays Nothing until it is
        ''' created.
        ''' </summary>
        <VBFixedArray(PKG_ALL_SIZE - 1)> _
        Dim data() As Byte
    End Structure
    ''' <summary>
    ''' Same layout as COM_RCV_CONTROL up to count, then a one-byte param and an Integer retryCount
    ''' in place of end_count, followed by a buffer with the same fixed bound.
    ''' </summary>
    Structure COM_SEND_CONTROL
        Dim status As Byte
        Dim time_out_flag As Byte
        Dim time_out As UInt16
        Dim count As UInt16
        Dim param As Byte
        Dim retryCount As Integer
        <VBFixedArray(PKG_ALL_SIZE - 1)> _
        Dim data() As Byte
    End Structure

    ''' <summary>
    ''' Request record declared as start flag, QuestHeader, 16-bit checksum and end flag, followed
    ''' by a payload declared for PKG_DATA_MAXSIZE bytes.
    ''' </summary>
    Structure PKG_Quest
        Dim start_flag As Byte
        Dim header As QuestHeader
        Dim checksum As UInt16
        Dim end_flag As Byte
        <VBFixedArray(PKG_DATA_MAXSIZE - 1)> _
        Dim data() As Byte
    End Structure

    ''' <summary>
    ''' Every failed check shows a message box and returns before any chart or form state is
    ''' touched, so the chart keeps its previous contents and display mode.
    ''' </summary>
    Private Sub Button_refresh_curve_Click(sender As Object, e As EventArgs) Handles Button_refresh_curve.Click
        ' Text is trimmed so input made only of spaces counts as empty below.
        Dim fromHour As String = TextBox_hour_from.Text.Trim
        Dim fromMinute As String = TextBox_minute_from.Text.Trim
        Dim toHour As String = TextBox_hour_to.Text.Trim
        Dim toMinute As String = TextBox_minute_to.Text.Trim
        Dim curveHighLimit As String = TextBox_curve_high_limit.Text.Trim
        Dim curveLowLimit As String = TextBox_curve_low_limit.Text.Trim

        ' Empty checks run first so the parse checks below only see non-empty text; the from pair
        ' is checked before the to pair, hour before minute, and only the first problem is
        ' reported.
        If fromHour = "" Then
            MessageBox.Show("please input the from hour!", "error")
            Return
        ElseIf fromMinute = "" Then
            MessageBox.Show("please input the from minute!", "error")
            Return
        End If

        If toHour = "" Then
            MessageBox.Show("please input the to hour!", "error")
            Return
        ElseIf toMinute = "" Then
            MessageBox.Show("please input the to minute!", "error")
            Return
        End If

        ' TryParse only tests the text; its result is discarded and Integer.Parse reads the same
        ' text again, which cannot fail at this point. The check enforces the upper bound of 23.
        If Not Integer.TryParse(fromHour, 0) Then
            MessageBox.Show("please input the right from hour!", "error")
            Return
        Else
            Dim f_h As Integer = Integer.Parse(fromHour)
            If f_h > 23 Then
                MessageBox.Show("please input the right from hour(0,23)!", "error")
                Return
            End If
        End If

        ' Same pattern for minutes, with an upper bound of 59.
        If Not Integer.TryParse(fromMinute, 0) Then
            MessageBox.Show("please input the right from minute!", "error")
            Return
        Else
            Dim f_m As Integer = Integer.Parse(fromMinute)
            If f_m > 59 Then
                MessageBox.Show("please input the right from minute(0,59)!", "error")
                Return
            End If
        End If

        If Not Integer.TryParse(toHour, 0) Then
            MessageBox.Show("please input the right to hour!", "error")
            Return
        Else
            Dim t_h As Integer = Integer.Parse(toHour)
            If t_h > 23 Then
                MessageBox.Show("please input the right to hour(0,23)!", "error")
                Return
            End If
        End If

        If Not Integer.TryParse(toMinute, 0) Then
            MessageBox.Show("please input the right to minute!", "error")
            Return
        Else
            Dim t_m As Integer = Integer.Parse(toMinute)
            If t_m > 59 Then
                MessageBox.Show("please input the right to minute(0,59)!", "error")
                Return
            End If
        End If

        ' The Y limits are whole degrees; each must be present and an Integer, checked upper
        ' first, then lower.
        Dim highTempLimit As Integer

        If curveHighLimit = "" Then
            MessageBox.Show("Please enter the upper limit temperatrue!", "Hint")
            Return
        Else
            If Not Integer.TryParse(curveHighLimit, 0) Then
                MessageBox.Show("Please correct the upper limit temperatrue!", "Hint")
                Return
            Else
                highTempLimit = Integer.Parse(curveHighLimit)
            End If

        End If

        Dim lowTempLimit As Integer
        If curveLowLimit = "" Then
            MessageBox.Show("Please enter the lower limit temperatrue!", "Hint")
            Return
        Else
            If Not Integer.TryParse(curveLowLimit, 0) Then
                MessageBox.Show("Please correct the lower limit temperatrue!", "Hint")
                Return
            Else
                lowTempLimit = Integer.Parse(curveLowLimit)
            End If

        End If

        ' Equal limits are rejected too, which keeps highTempLimit - lowTempLimit at 1 or more for
        ' the Y interval calculation further down.
        If lowTempLimit >= highTempLimit Then
            MessageBox.Show("the upper limit temperatrue must be higher than the lower limit temperature!", "Hint")
            Return
        End If

        ' The date comes from the picker and the time from the typed text exactly as entered, with
        ' seconds fixed at 00; hour 7 and minute 5 give the time part 7:5:00. In the format string
        ' '/' stands for the current culture's date separator, and Date.Parse reads with that same
        ' culture.
        Dim dts As String = DateTimePicker_from.Value.Date.ToString("yyyy/MM/dd") & " " & fromHour & ":" & fromMinute & ":00"
        Dim dte As String = DateTimePicker_to.Value.Date.ToString("yyyy/MM/dd") & " " & toHour & ":" & toMinute & ":00"
        Dim curve_start_time As Date
        Dim curve_end_time As Date
        ' A parse failure of either text lands in this handler and aborts with a message.
        Try
            curve_start_time = Date.Parse(dts)
            curve_end_time = Date.Parse(dte)
        Catch ex As Exception
            MessageBox.Show("date format error!", "warning")
            Return
        End Try

        ' Equal times are rejected; because seconds are always 00, any accepted window is at least
        ' one whole minute long.
        If curve_start_time >= curve_end_time Then
            MessageBox.Show("end time must be bigger than start time!", "warning")
            Return
        End If

        ' devName and the all-devices choice are read from Dialog_history_curve, not from this
        ' form, so they hold whatever that dialog last had.
        Dim devName As String = Dialog_history_curve.devName
        Dim isDisplayAll As Boolean = Dialog_history_curve.CheckBox_all.Checked
        Dim cmdstr As String
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim rows As Integer
        Dim rows_devs As Integer
        ' All-devices mode draws into the existing series in history_temp_series_list;
        ' single-device mode clears every chart series and adds one new series.
        If isDisplayAll Then
            ' Each row of [devices] gives, in its first column, the name of the table that holds
            ' that device's readings.
            cmdstr = "SELECT * FROM [devices]"
            Try
                da = New OleDb.OleDbDataAdapter(cmdstr, DBConnection)
                dt = New DataTable("devices")
                da.Fill(dt)
                rows_devs = dt.Rows.Count
                If rows_devs > 0 Then
                    Dim hasData As Boolean = False
                    ' Row i of [devices] is paired with history_temp_series_list(i), so the list
                    ' must hold a series for each row; a missing entry throws at the Clear call,
                    ' outside the inner Try, and the outer handler then reports no history data.
                    For i As Integer = 0 To rows_devs - 1
                        ' Selects rows strictly after the start and strictly before the end,
                        ' oldest first; the times go into # date literals written with the
                        ' invariant culture, so the literal text does not depend on the machine's
                        ' date settings.
                        cmdstr = "SELECT * FROM [" & dt.Rows(i)(0) & "] where [Date_time] >#" & curve_start_time.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# AND [Date_time] <#" & curve_end_time.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# order by [Date_time]"
                        ' Points are cleared before the query, so a device whose query fails or
                        ' returns nothing shows no leftover points from an earlier window.
                        history_temp_series_list(i).Points.Clear()
                        ' A failing query for one device is swallowed by the empty Catch, and the
                        ' loop moves on to the next device.
                        Try
                            da = New OleDb.OleDbDataAdapter(cmdstr, DBConnection)
                            Dim user_dt As New DataTable("users")
                            da.Fill(user_dt)
                            rows = user_dt.Rows.Count
                            If rows > 0 Then
                                ' One device with at least one row is enough to switch the chart
                                ' to history mode; devices without rows keep empty series.
                                hasData = True
                                For j As Integer = 0 To rows - 1
                                    ' Column 0 is taken as the timestamp and converted to an OLE
                                    ' Automation date for X, and column 1 as the temperature for
                                    ' Y; this depends on the column order returned by SELECT *.
                                    history_temp_series_list(i).Points.AddXY(user_dt.Rows(j)(0).ToOADate(), user_dt.Rows(j)(1))
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    If hasData Then
                        '有一个数据有效就开始绘制
                        IsDisplayHistoryCurve = True
                        ' The mode flag, button texts and panels switch the form to history
                        ' display; they change only after data was found, so an empty window
                        ' leaves the previous mode in place.
                        Label_history_now.Text = "Return:"
                        Button_history_nor.Text = "Current"
                        Panel_curve_now.Visible = True
                        Panel_curve_history.Visible = True
                        ' The track bar positions at the moment history display starts are stored
                        ' in displayXValue and displayYValue.
                        displayXValue = TrackBar_scan_interval.Value
                        displayYValue = TrackBar_temp.Value
                        displayHistoryFromDatetime = curve_start_time
                        Button_refresh_curve.Text = "Refresh"

                        ' The X axis aims at about eight labels: the first unit (days, hours,
                        ' minutes, seconds) in which the span reaches 8 is chosen, and the span in
                        ' that unit is divided by 8 with integer division. For 3 days 5 hours,
                        ' Days is 3, so the hour branch gives 77 \ 8 = 9 hours per label; for 20
                        ' days the day branch gives 20 \ 8 = 2 days.
                        Dim historySpan As TimeSpan = curve_end_time - displayHistoryFromDatetime
                        If historySpan.Days >= 8 Then
                            Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd"
                            Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Days
                            Chart_temp.ChartAreas("Default").AxisX.Interval = historySpan.Days \ 8
                        ElseIf historySpan.Days * 24 + historySpan.Hours >= 8 Then
                            Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd HH:mm"
                            Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours
                            Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Days * 24 + historySpan.Hours) \ 8
                        ElseIf historySpan.Hours * 60 + historySpan.Minutes >= 8 Then
                            Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                            Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Minutes
                            Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Hours * 60 + historySpan.Minutes) \ 8
                        ElseIf historySpan.Minutes * 60 + historySpan.Seconds >= 8 Then
                            Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                            Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds
                            Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Minutes * 60 + historySpan.Seconds) \ 8
                        Else
                            ' Spans under 8 seconds get one label per second.
                            Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                            Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds
                            Chart_temp.ChartAreas("Default").AxisX.Interval = 1
                        End If
                        ' The X range is pinned to the requested window rather than to the data,
                        ' so gaps at either end stay visible.
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayHistoryFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = curve_end_time.ToOADate()
                        ' The Y axis aims at about five intervals: 0 to 40 gives 40 \ 5 = 8
                        ' degrees, while a range of 5 or less, such as 3 to 7, uses 1.
                        If highTempLimit - lowTempLimit > 5 Then
                            Chart_temp.ChartAreas("Default").AxisY.Interval = (highTempLimit - lowTempLimit) \ 5
                        Else
                            Chart_temp.ChartAreas("Default").AxisY.Interval = 1
                        End If

                        Chart_temp.ChartAreas("Default").AxisY.Minimum = lowTempLimit
                        Chart_temp.ChartAreas("Default").AxisY.Maximum = highTempLimit

                    Else
                        MessageBox.Show(devName & " has no data during this time!")
                    End If

                Else
                    ' Reached when [devices] has no rows; an exception anywhere in this branch,
                    ' including the query of the device list, shows the same message through the
                    ' Catch below.
                    MessageBox.Show(devName & " has no history data!")
                End If
            Catch ex As Exception
                MessageBox.Show(devName & " has no history data!")
            End Try
        Else
            ' Same window query as in all-devices mode, run against the table named by devName.
            cmdstr = "SELECT * FROM [" + devName + "] where [Date_time] >#" & curve_start_time.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# AND [Date_time] <#" & curve_end_time.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# order by [Date_time]"
            Try
                da = New OleDb.OleDbDataAdapter(cmdstr, DBConnection)
                Dim user_dt As New DataTable("users")
                da.Fill(user_dt)
                rows = user_dt.Rows.Count
                If rows > 0 Then
                    ' Form state is switched only once rows exist, as in the all-devices branch.
                    IsDisplayHistoryCurve = True
                    Label_history_now.Text = "Return:"
                    Button_history_nor.Text = "Current"
                    Panel_curve_now.Visible = True
                    Panel_curve_history.Visible = True
                    displayXValue = TrackBar_scan_interval.Value
                    displayYValue = TrackBar_temp.Value

                    ' Clearing removes every series currently on the chart before the single blue
                    ' line is added.
                    Chart_temp.Series.Clear()
                    Dim track_series As Series
                    track_series = New Series(devName)
                    track_series.ChartType = SeriesChartType.Line
                    track_series.BorderWidth = 2
                    track_series.Color = Color.Blue
                    ' X values are OLE Automation dates, and ChartValueType.Time makes the chart
                    ' treat them as times.
                    track_series.XValueType = ChartValueType.Time
                    track_series.IsValueShownAsLabel = False

                    Chart_temp.Series.Add(track_series)

                    Button_refresh_curve.Text = "Refresh"

                    ' Rows arrive ordered by Date_time, so points are added in time order.
                    For j As Integer = 0 To rows - 1
                        track_series.Points.AddXY(user_dt.Rows(j)(0).ToOADate(), user_dt.Rows(j)(1))
                    Next

                    ' From here the axis setup repeats the all-devices branch step for step, so a
                    ' change to one has to be made in both.
                    displayHistoryFromDatetime = curve_start_time
                    Dim historySpan As TimeSpan = curve_end_time - displayHistoryFromDatetime

                    If historySpan.Days >= 8 Then
                        Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd"
                        Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Days
                        Chart_temp.ChartAreas("Default").AxisX.Interval = historySpan.Days \ 8
                    ElseIf historySpan.Days * 24 + historySpan.Hours >= 8 Then
                        Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd HH:mm"
                        Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours
                        Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Days * 24 + historySpan.Hours) \ 8
                    ElseIf historySpan.Hours * 60 + historySpan.Minutes >= 8 Then
                        Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                        Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Minutes
                        Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Hours * 60 + historySpan.Minutes) \ 8
                    ElseIf historySpan.Minutes * 60 + historySpan.Seconds >= 8 Then
                        Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                        Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds
                        Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Minutes * 60 + historySpan.Seconds) \ 8
                    Else
                        Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                        Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds
                        Chart_temp.ChartAreas("Default").AxisX.Interval = 1
                    End If
                    Chart_temp.ChartAreas("Default").AxisX.Minimum = displayHistoryFromDatetime.ToOADate()
                    Chart_temp.ChartAreas("Default").AxisX.Maximum = curve_end_time.ToOADate()
                    If highTempLimit - lowTempLimit > 5 Then
                        Chart_temp.ChartAreas("Default").AxisY.Interval = (highTempLimit - lowTempLimit) \ 5
                    Else
                        Chart_temp.ChartAreas("Default").AxisY.Interval = 1
                    End If

                    Chart_temp.ChartAreas("Default").AxisY.Minimum = lowTempLimit
                    Chart_temp.ChartAreas("Default").AxisY.Maximum = highTempLimit

                Else
                    MessageBox.Show("Device " + devName + " has no data during this time!")
                End If
            Catch ex As Exception
                MessageBox.Show(devName & " has no history data!")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only an admin login opens the factory dialog; the dialog result is tested, but nothing
    ''' follows either outcome.
    ''' </summary>
    Private Sub ToolStripMenuItem_factory_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_factory.Click
        If Not LoginAsAdmin Then
            MessageBox.Show("Please switch user!")
            Return
        End If

        If FactorySettingDialog.ShowDialog() = DialogResult.OK Then

        End If
    End Sub

    ''' <summary>
    ''' After the admin check and a confirmation, restores the parameter fields from Settings.ini
    ''' and then applies them by clicking Button_set_param in code.
    ''' </summary>
    Private Sub Button_reset_param_Click(sender As Object, e As EventArgs) Handles Button_reset_param.Click
        If Not LoginAsAdmin Then
            MessageBox.Show("Please switch user!")
            Return
        End If

        If MsgBox("Are you sure to recover the current parameters  to default values?", MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then
            ' Settings.ini is looked up in the application's startup folder.
            Dim inilocation As String = Application.StartupPath & "\Settings.ini"

            ' Each GetINI result is used directly as the If condition, so it must convert to
            ' Boolean; the keys are tried in the order freeze, heat, pid, and heat-and-cool is
            ' chosen when none gives True. All four buttons are set explicitly so exactly one ends
            ' up checked, and the CheckedChanged handlers below then rearrange the fields.
            If GetINI("Settings", "freeze_mode", "True", inilocation) Then
                RadioButton_freeze.Checked = True
                RadioButton_heat.Checked = False
                RadioButton_heatandcool.Checked = False
                RadioButton_pid.Checked = False
            ElseIf GetINI("Settings", "heat_mode", "True", inilocation) Then
                RadioButton_freeze.Checked = False
                RadioButton_heat.Checked = True
                RadioButton_heatandcool.Checked = False
                RadioButton_pid.Checked = False
            ElseIf GetINI("Settings", "pid_mode", "True", inilocation) Then
                RadioButton_freeze.Checked = False
                RadioButton_heat.Checked = False
                RadioButton_heatandcool.Checked = False
                RadioButton_pid.Checked = True
            Else
                RadioButton_freeze.Checked = False
                RadioButton_heat.Checked = False
                RadioButton_heatandcool.Checked = True
                RadioButton_pid.Checked = False
            End If

            ' Each value is read as text; an empty result is replaced by the built-in default when
            ' the text boxes are filled below.
            Dim factory_freezeTemperature As String = GetINI("Settings", "freeze_temp", "", inilocation)
            Dim factory_freezeSensitivity As String = GetINI("Settings", "freeze_sensitivity", "", inilocation)
            Dim factory_heatTemperature As String = GetINI("Settings", "heat_temp", "", inilocation)
            Dim factory_heatSensitivity As String = GetINI("Settings", "heat_sensitivity", "", inilocation)
            Dim factory_LowTempLimit As String = GetINI("Settings", "low_temp_alarm", "", inilocation)
            Dim factory_HighTempLimit As String = GetINI("Settings", "high_temp_alarm", "", inilocation)
            Dim factory_FanWorkTime As String = GetINI("Settings", "fan_work_time", "", inilocation)
            Dim factory_FanWorkInterval As String = GetINI("Settings", "fan_work_interval", "", inilocation)
            Dim factory_SimulateTemp As String = GetINI("Settings", "simulate_temp", "", inilocation)

            ' Only an empty string triggers a default; a present but malformed value is copied
            ' into the box as it is and left to the Set handler.
            TextBox_freeze_temperature.Text = If(factory_freezeTemperature = "", "30", factory_freezeTemperature)
            TextBox_freeze_sensitivity.Text = If(factory_freezeSensitivity = "", "5", factory_freezeSensitivity)
            TextBox_heat_temperature.Text = If(factory_heatTemperature = "", "5", factory_heatTemperature)
            TextBox_heat_sensitivity.Text = If(factory_heatSensitivity = "", "10", factory_heatSensitivity)
            TextBox_fan_work_time.Text = If(factory_FanWorkTime = "", "5", factory_FanWorkTime)
            TextBox_fan_work_interval.Text = If(factory_FanWorkInterval = "", "24", factory_FanWorkInterval)
            TextBox_high_temp_limit.Text = If(factory_HighTempLimit = "", "40", factory_HighTempLimit)
            TextBox_low_temp_limit.Text = If(factory_LowTempLimit = "", "0", factory_LowTempLimit)

            TextBox_fake_temp.Text = If(factory_SimulateTemp = "", "30", factory_SimulateTemp)
            ' PerformClick runs the Set button's Click handler right away, so the restored values
            ' go through the same handler as a manual set.
            Button_set_param.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking of this button; it reads all four mode buttons instead
    ''' of the sender, so whichever handler fires, the layout matches the button that is checked
    ''' now. The pid and heat handlers repeat this body, so a change must be copied to all three.
    ''' </summary>
    Private Sub RadioButton_heatandcool_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_heatandcool.CheckedChanged
        ' Freeze mode: only the cooling fields take input; the heat fields stay visible but
        ' disabled.
        If RadioButton_freeze.Checked Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Enabled = True
            TextBox_heat_temperature.Enabled = False
            TextBox_heat_sensitivity.Enabled = False

            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True

            ' Visibility is switched back on in every non-PID branch because PID mode hides these
            ' fields.
            Label_cool_temp.Text = "Temperature(C):"

        ElseIf RadioButton_heat.Checked Then

            ' Heat mode: only the heat fields take input; the cooling fields stay visible but
            ' disabled.
            TextBox_freeze_temperature.Enabled = False
            TextBox_freeze_sensitivity.Enabled = False
            TextBox_heat_temperature.Enabled = True
            TextBox_heat_sensitivity.Enabled = True

            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True

            Label_cool_temp.Text = "Temperature(C):"

        ElseIf RadioButton_heatandcool.Checked Then
            ' Heat-and-cool mode enables all four fields.
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Enabled = True
            TextBox_heat_temperature.Enabled = True
            TextBox_heat_sensitivity.Enabled = True

            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True

            Label_cool_temp.Text = "Temperature(C):"

        ElseIf RadioButton_pid.Checked Then

            ' PID mode leaves only the freeze temperature box in view; the other boxes are hidden
            ' and keep whatever Enabled state the previous mode gave them.
            TextBox_freeze_temperature.Enabled = True

            TextBox_freeze_sensitivity.Visible = False
            TextBox_heat_temperature.Visible = False
            TextBox_heat_sensitivity.Visible = False
            Label_cool_sensitivity.Visible = False
            Label_heat_sensitivity.Visible = False
            Label_heat_temp.Visible = False

            ' The label drops the (C) unit in PID mode.
            Label_cool_temp.Text = "Temperature:"
        End If

        ' Set* flags the change on the Set button; this also runs on the mode switches made by the
        ' reset handler.
        Button_set_param.Text = "Set*"
    End Sub

    ''' <summary>
    ''' Same layout body as the heat-and-cool handler, wired to the PID button.
    ''' </summary>
    Private Sub RadioButton_pid_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_pid.CheckedChanged
        If RadioButton_freeze.Checked Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Enabled = True
            TextBox_heat_temperature.Enabled = False
            TextBox_heat_sensitivity.Enabled = False

            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True

            Label_cool_temp.Text = "Temperature(C):"

        ElseIf RadioButton_heat.Checked Then

            TextBox_freeze_temperature.Enabled = False
            TextBox_freeze_sensitivity.Enabled = False
            TextBox_heat_temperature.Enabled = True
            TextBox_heat_sensitivity.Enabled = True

            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True

            Label_cool_temp.Text = "Temperature(C):"

        ElseIf RadioButton_heatandcool.Checked Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Enabled = True
            TextBox_heat_temperature.Enabled = True
            TextBox_heat_sensitivity.Enabled = True

            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True

            Label_cool_temp.Text = "Temperature(C):"

        ElseIf RadioButton_pid.Checked Then

            ' PID branch, as in the heat-and-cool handler: only the freeze temperature box remains
            ' shown.
            TextBox_freeze_temperature.Enabled = True

            TextBox_freeze_sensitivity.Visible = False
            TextBox_heat_temperature.Visible = False
            TextBox_heat_sensitivity.Visible = False
            Label_cool_sensitivity.Visible = False
            Label_heat_sensitivity.Visible = False
            Label_heat_temp.Visible = False

            Label_cool_temp.Text = "Temperature:"
        End If

        ' Flags the Set button after any mode change on this button.
        Button_set_param.Text = "Set*"
    End Sub

    ''' <summary>
    ''' Same layout body again, wired to the heat button; it also runs when the heat button is
    ''' unchecked.
    ''' </summary>
    Private Sub RadioButton_heat_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_heat.CheckedChanged
        If RadioButton_freeze.Checked Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Enabled = True
            TextBox_heat_temperature.Enabled = False
            TextBox_heat_sensitivity.Enabled = False

            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True

            Label_cool_temp.Text = "Temperature(C):"

        ElseIf RadioButton_heat.Checked Then

            TextBox_freeze_temperature.Enabled = False
            TextBox_freeze_sensitivity.Enabled = False
            TextBox_heat_temperature.Enabled = True
            TextBox_heat_sensitivity.Enabled = True

            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True

            Label_cool_temp.Text = "Temperature(C):"

        ElseIf RadioButton_heatandcool.Checked Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Enabled = True
            TextBox_heat_temperature.Enabled = True
            TextBox_heat_sensitivity.Enabled = True

            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True

            Label_cool_temp.Text = "Temperature(C):"

        ElseIf RadioButton_pid.Checked Then

            ' PID branch, as above: the other boxes are hidden and keep their earlier Enabled
            ' values.
            TextBox_freeze_temperature.Enabled = True

            TextBox_freeze_sensitivity.Visible = False
            TextBox_heat_temperature.Visible = False
            TextBox_heat_sensitivity.Visible = False
            Label_cool_sensitivity.Visible = False
            Label_heat_sensitivity.Visible = False
            Label_heat_temp.Visible = False

            Label_cool_temp.Text = "Temperature:"
        End If

        ' Flags the Set button after any mode change on this button.
        Button_set_param.Text = "Set*"
    End Sub

End Class
