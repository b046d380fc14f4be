' Switches the temperature chart between live readings and stored history, edits the scan time
' window and scan speed, saves the chart as a JPEG, and persists settings to Settings.ini in the
' startup folder. History comes from OleDb tables, one per device and named after it, queried by a
' Date_time range; each row becomes a chart point of (OLE date, value). IsDisplayHistoryCurve
' holds the mode, and displayXValue/displayYValue keep the trackbar positions from entering
' history so leaving it can restore them. Settings go through GetINI/WriteINI, and loadSettings
' reads back what saveSettings and the scan dialogs wrote, then triggers a connect with the
' restored port and baud rate.
Imports System.Data.OleDb
Imports System.IO.Ports

Partial Public Class MainForm

    ''' <summary>
    ''' Acts as a toggle. In history mode it rebuilds the live layout and axes. Otherwise it asks
    ''' for a device, or all devices, plus a time range and temperature limits, then loads the
    ''' matching rows and sizes both axes to that range.
    ''' </summary>
    Private Sub ToolStripButton_history_curve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_history_curve.Click
        If IsDisplayHistoryCurve Then
            IsDisplayHistoryCurve = False
            ToolStripButton_history_curve.Text = "Check History"
            Label_history_now.Text = "Check:"
            Button_history_nor.Text = "History"
            ' Live mode shows the device panel and hides the history panels. This mirrors the
            ' visibility set when history mode is entered.
            Panel_dev.Visible = True
            Panel_history.Visible = False
            Panel_text_history.Visible = False
            TableLayoutPanel_dev.Visible = True
            TableLayoutPanel_history.Visible = False
            Panel_curve_now.Visible = True
            Panel_curve_history.Visible = False
            ' These positions were saved when history mode was entered, so the live chart comes
            ' back with the same scale settings.
            TrackBar_scan_interval.Value = displayXValue
            TrackBar_temp.Value = displayYValue
            ' Setting Value in code does not raise Scroll, so the handlers are called directly to
            ' re-apply the restored positions.
            TrackBar_scan_interval_Scroll(Nothing, Nothing)
            TrackBar_temp_Scroll(Nothing, Nothing)
            ' The AddX call matches the current interval unit, so the window is totalIntervalCount
            ' times currentInterval in that unit.
            If currentIntervalType = DataVisualization.Charting.DateTimeIntervalType.Seconds Then
                ' The live X window always spans 8 intervals. For example, an interval of 5 in
                ' Minutes gives a 40-minute window starting at displayFromDatetime.
                displayToDatetime = displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval)
            ElseIf currentIntervalType = DataVisualization.Charting.DateTimeIntervalType.Minutes Then
                displayToDatetime = displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval)
            ElseIf currentIntervalType = DataVisualization.Charting.DateTimeIntervalType.Hours Then
                displayToDatetime = displayFromDatetime.AddHours(totalIntervalCount * currentInterval)
            ElseIf currentIntervalType = DataVisualization.Charting.DateTimeIntervalType.Days Then
                displayToDatetime = displayFromDatetime.AddDays(totalIntervalCount * currentInterval)
            Else
                ' Any other interval type is treated as minutes.
                displayToDatetime = displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval)
            End If
            Chart_temp.ChartAreas("Default").AxisX.IntervalType = currentIntervalType
            Chart_temp.ChartAreas("Default").AxisX.Interval = currentInterval
            ' Chart DateTime axes are stored as doubles, so the window bounds are converted with
            ' ToOADate.
            Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
            Chart_temp.ChartAreas("Default").AxisX.Maximum = displayToDatetime.ToOADate()

            Chart_temp.ChartAreas("Default").AxisY.Interval = displayTempInterval
            ' The Y range is built the same way as the X range. For example, a start of 20, an
            ' interval of 5 and a count of 4 give a maximum of 40.
            displayToTemp = displayFromTemp + displayTempInterval * displayTempIntervalCount
            Chart_temp.ChartAreas("Default").AxisY.Minimum = displayFromTemp
            Chart_temp.ChartAreas("Default").AxisY.Maximum = displayToTemp

            ' The history series are removed first so that refreshTempChartSeries rebuilds only
            ' the live ones.
            Chart_temp.Series.Clear()
            refreshTempChartSeries()
        Else
            ' The dialog gets the shared connection before it is shown.
            Dialog_history_curve.DBConnection = DBConnection
            If Dialog_history_curve.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim devName = Dialog_history_curve.devName
                ' All-devices branch: each row of the devices table adds one series, with column 0
                ' used as both the legend entry and the table name.
                If Dialog_history_curve.CheckBox_all.Checked Then
                    Dim commandText As String = "SELECT * FROM [devices]"
                    Try
                        Dim dataAdapter = New OleDbDataAdapter(commandText, DBConnection)
                        Dim dataTableAllDev As DataTable = New DataTable("devices")
                        dataAdapter.Fill(dataTableAllDev)
                        Dim totalRowCount As Integer = dataTableAllDev.Rows.Count
                        If totalRowCount > 0 Then
                            Dim devIndex As Integer
                            historyDevCount = 0

                            ' TableLayoutPanel_dev stays visible here, next to the history table.
                            Panel_dev.Visible = False
                            Panel_history.Visible = True
                            Panel_text_history.Visible = True
                            TableLayoutPanel_dev.Visible = True
                            TableLayoutPanel_history.Visible = True

                            ' The chart series, the parallel colour, control and series lists, and
                            ' the history table are all cleared together, so their indices start
                            ' at 0 again for this load.
                            Chart_temp.Series.Clear()
                            history_dev_color_r_list.Clear()
                            history_dev_color_g_list.Clear()
                            history_dev_color_b_list.Clear()
                            history_control_dev_list.Clear()
                            history_control_color_list.Clear()
                            history_control_check_list.Clear()
                            history_temp_series_list.Clear()
                            TableLayoutPanel_history.Controls.Clear()

                            Dim hasData As Boolean = False
                            For devIndex = 0 To totalRowCount - 1 Step 1
                                AddHistoryDev(dataTableAllDev.Rows(devIndex)(0))
                                ' Any "]" is removed from the device name so it cannot close the
                                ' bracketed table identifier. The dates use the invariant culture
                                ' inside # delimiters, both bounds are exclusive, and the rows are
                                ' ordered by time.
                                commandText = "SELECT * FROM [" & Replace(CStr(dataTableAllDev.Rows(devIndex)(0)), "]", "") & "] where [Date_time] >#" & Dialog_history_curve.fromDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# AND [Date_time] <#" & Dialog_history_curve.toDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "#" & " order by [Date_time]"
                                ' A failed query for one device, such as a missing table, is
                                ' swallowed so the other devices still load.
                                Try
                                    dataAdapter = New OleDbDataAdapter(commandText, DBConnection)
                                    Dim dataTableHistory As DataTable = New DataTable("users")
                                    dataAdapter.Fill(dataTableHistory)
                                    Dim totalHistoryRowCount As Integer = dataTableHistory.Rows.Count
                                    If totalHistoryRowCount > 0 Then
                                        hasData = True
                                        Dim historyIndex As Integer
                                        For historyIndex = 0 To totalHistoryRowCount - 1 Step 1
                                            ' Column 0 is the timestamp, converted to an OLE date
                                            ' for X, and column 1 is the plotted value. The call
                                            ' is late-bound on the row's Object value.
                                            history_temp_series_list(historyDevCount - 1).Points.AddXY(dataTableHistory.Rows(historyIndex)(0).ToOADate(), dataTableHistory.Rows(historyIndex)(1))
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                            ' The switch to history mode happens even when no device returned
                            ' rows; hasData is only checked after the axes are set.
                            IsDisplayHistoryCurve = True
                            Label_history_now.Text = "Return:"
                            Button_history_nor.Text = "Current"
                            ToolStripButton_history_curve.Text = "Return Current"
                            Panel_curve_now.Visible = True
                            Panel_curve_history.Visible = True
                            displayXValue = TrackBar_scan_interval.Value
                            displayYValue = TrackBar_temp.Value
                            displayHistoryFromDatetime = Dialog_history_curve.fromDateTime
                            Dim historyToDatetime As DateTime = Dialog_history_curve.toDateTime
                            ' The pickers take only the date parts. Hours and minutes go to the
                            ' text boxes, and seconds are not shown anywhere.
                            DateTimePicker_from.Value = displayHistoryFromDatetime.Date
                            DateTimePicker_to.Value = historyToDatetime.Date
                            TextBox_hour_from.Text = displayHistoryFromDatetime.Hour.ToString()
                            TextBox_minute_from.Text = displayHistoryFromDatetime.Minute.ToString()
                            TextBox_hour_to.Text = historyToDatetime.Hour.ToString()
                            TextBox_minute_to.Text = historyToDatetime.Minute.ToString()

                            TextBox_curve_high_limit.Text = Dialog_history_curve.highTempLimit.ToString()
                            TextBox_curve_low_limit.Text = Dialog_history_curve.lowTempLimit.ToString()
                            Button_refresh_curve.Text = "Refresh"
                            ' The axis unit is the largest unit with at least 8 steps in the span,
                            ' and the interval is that count divided by 8. For example, 3 days 5
                            ' hours gives 77 hours, so Hours with an interval of 77 \ 8 = 9.
                            Dim historySpan As TimeSpan = historyToDatetime - displayHistoryFromDatetime
                            If historySpan.Days >= 8 Then
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Days
                                Chart_temp.ChartAreas("Default").AxisX.Interval = historySpan.Days \ 8
                            ElseIf historySpan.Days * 24 + historySpan.Hours >= 8 Then
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd HH:mm"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Hours
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Days * 24 + historySpan.Hours) \ 8
                            ElseIf historySpan.Hours * 60 + historySpan.Minutes >= 8 Then
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Minutes
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Hours * 60 + historySpan.Minutes) \ 8
                            ElseIf historySpan.Minutes * 60 + historySpan.Seconds >= 8 Then
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Seconds
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Minutes * 60 + historySpan.Seconds) \ 8
                            Else
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Seconds
                                Chart_temp.ChartAreas("Default").AxisX.Interval = 1
                            End If
                            Chart_temp.ChartAreas("Default").AxisX.Minimum = displayHistoryFromDatetime.ToOADate()
                            Chart_temp.ChartAreas("Default").AxisX.Maximum = historyToDatetime.ToOADate()
                            ' The Y axis aims for about 5 steps. For example, limits of 0 and 42
                            ' give 42 \ 5 = 8. A range of 5 or less uses a step of 1.
                            If Dialog_history_curve.highTempLimit - Dialog_history_curve.lowTempLimit > 5 Then
                                Chart_temp.ChartAreas("Default").AxisY.Interval = (Dialog_history_curve.highTempLimit - Dialog_history_curve.lowTempLimit) \ 5
                            Else
                                Chart_temp.ChartAreas("Default").AxisY.Interval = 1
                            End If
                            Chart_temp.ChartAreas("Default").AxisY.Minimum = Dialog_history_curve.lowTempLimit
                            Chart_temp.ChartAreas("Default").AxisY.Maximum = Dialog_history_curve.highTempLimit
                            ' The empty history view, with its axes already set, stays on screen
                            ' after this message.
                            If hasData = False Then
                                MessageBox.Show(devName & " has no data during this time!")
                                Return
                            End If
                        Else
                            ' The devices table has no rows, so nothing was cleared and the mode
                            ' does not change.
                            MessageBox.Show(devName & " has no history data!")
                        End If
                    Catch ex As Exception
                        ' Reached when the devices table itself cannot be read. Errors for
                        ' individual device tables are caught inside the loop.
                        MessageBox.Show(devName & " has no history data!")
                    End Try
                Else
                    ' Same query shape as the all-devices loop, but only for the device chosen in
                    ' the dialog.
                    Dim commandText As String = "SELECT * FROM [" & Replace(devName, "]", "") & "] where [Date_time] >#" & Dialog_history_curve.fromDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# AND [Date_time] <#" & Dialog_history_curve.toDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "#" & " order by [Date_time]"
                    Try
                        Dim dataAdapter = New OleDbDataAdapter(commandText, DBConnection)
                        Dim dataTableHistory As DataTable = New DataTable("users")
                        dataAdapter.Fill(dataTableHistory)
                        Dim totalRowCount As Integer = dataTableHistory.Rows.Count

                        ' Unlike the all-devices branch, this one switches to history mode only
                        ' when rows exist. With no rows, the live view is left as it was.
                        If totalRowCount > 0 Then
                            IsDisplayHistoryCurve = True
                            ToolStripButton_history_curve.Text = "Return Current"
                            Label_history_now.Text = "Return:"
                            Button_history_nor.Text = "Current"
                            Panel_curve_now.Visible = True
                            Panel_curve_history.Visible = True
                            displayXValue = TrackBar_scan_interval.Value
                            displayYValue = TrackBar_temp.Value

                            Chart_temp.Series.Clear()
                            ' A single blue line series named after the device replaces whatever
                            ' the chart held.
                            Dim series1 = New DataVisualization.Charting.Series(devName)
                            series1.ChartType = DataVisualization.Charting.SeriesChartType.Line
                            series1.BorderWidth = 2
                            series1.Color = Color.Blue
                            ' Time tells the chart to read the OLE-date X values as times.
                            series1.XValueType = DataVisualization.Charting.ChartValueType.Time
                            series1.IsValueShownAsLabel = False
                            Chart_temp.Series.Add(series1)

                            Dim index As Integer
                            For index = 0 To totalRowCount - 1 Step 1
                                series1.Points.AddXY(dataTableHistory.Rows(index)(0).ToOADate(), dataTableHistory.Rows(index)(1))
                            Next

                            displayHistoryFromDatetime = Dialog_history_curve.fromDateTime
                            Dim historyToDatetime As DateTime = Dialog_history_curve.toDateTime
                            DateTimePicker_from.Value = displayHistoryFromDatetime.Date
                            DateTimePicker_to.Value = historyToDatetime.Date
                            TextBox_hour_from.Text = displayHistoryFromDatetime.Hour.ToString()
                            TextBox_minute_from.Text = displayHistoryFromDatetime.Minute.ToString()
                            TextBox_hour_to.Text = historyToDatetime.Hour.ToString()
                            TextBox_minute_to.Text = historyToDatetime.Minute.ToString()

                            TextBox_curve_high_limit.Text = Dialog_history_curve.highTempLimit.ToString()
                            TextBox_curve_low_limit.Text = Dialog_history_curve.lowTempLimit.ToString()
                            Button_refresh_curve.Text = "Refresh"
                            Dim historySpan As TimeSpan = historyToDatetime - displayHistoryFromDatetime
                            If historySpan.Days >= 8 Then
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Days
                                Chart_temp.ChartAreas("Default").AxisX.Interval = historySpan.Days \ 8
                            ElseIf historySpan.Days * 24 + historySpan.Hours >= 8 Then
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd HH:mm"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Hours
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Days * 24 + historySpan.Hours) \ 8
                            ElseIf historySpan.Hours * 60 + historySpan.Minutes >= 8 Then
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Minutes
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Hours * 60 + historySpan.Minutes) \ 8
                            ElseIf historySpan.Minutes * 60 + historySpan.Seconds >= 8 Then
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Seconds
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Minutes * 60 + historySpan.Seconds) \ 8
                            Else
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Seconds
                                Chart_temp.ChartAreas("Default").AxisX.Interval = 1
                            End If
                            Chart_temp.ChartAreas("Default").AxisX.Minimum = displayHistoryFromDatetime.ToOADate()
                            Chart_temp.ChartAreas("Default").AxisX.Maximum = historyToDatetime.ToOADate()
                            If Dialog_history_curve.highTempLimit - Dialog_history_curve.lowTempLimit > 5 Then
                                Chart_temp.ChartAreas("Default").AxisY.Interval = (Dialog_history_curve.highTempLimit - Dialog_history_curve.lowTempLimit) \ 5
                            Else
                                Chart_temp.ChartAreas("Default").AxisY.Interval = 1
                            End If
                            Chart_temp.ChartAreas("Default").AxisY.Minimum = Dialog_history_curve.lowTempLimit
                            Chart_temp.ChartAreas("Default").AxisY.Maximum = Dialog_history_curve.highTempLimit
                        Else
                            ' The query worked but returned no rows in the range.
                            MessageBox.Show("Device " & devName & " has no data during this time!")
                        End If
                    Catch ex As Exception
                        MessageBox.Show(devName & " has no history data!")
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen scan window in memory and in the INI file. loadSettings reads it back with
    ''' DateTime.Parse.
    ''' </summary>
    Private Sub ToolStripButton_scan_time_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_scan_time.Click
        If Dialog_scan_time.ShowDialog() = Windows.Forms.DialogResult.OK Then
            scanFromDatetime = Dialog_scan_time.fromDateTime
            scanToDatetime = Dialog_scan_time.toDateTime
            Dim iniPath As String = Application.StartupPath & "\Settings.ini"
            ' The yyyy-MM-dd HH:mm:ss text is formatted with the current culture here and parsed
            ' back with the current culture in loadSettings.
            WriteINI("Settings", "scanFromTime", scanFromDatetime.ToString("yyyy-MM-dd HH:mm:ss"), iniPath)
            WriteINI("Settings", "scanToTime", scanToDatetime.ToString("yyyy-MM-dd HH:mm:ss"), iniPath)
            setStatusStrip("Set success！")
        End If
    End Sub

    ''' <summary>
    ''' Saves the raw count and its unit for the dialog, and also the total in seconds. loadSettings
    ''' reads only the seconds total, scanInterval.
    ''' </summary>
    Private Sub ToolStripButton_scan_speed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_scan_speed.Click
        If ScanSpeedDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim num As Integer = ScanSpeedDialog.interval
            Dim iniPath As String = Application.StartupPath & "\Settings.ini"
            ' The Integer count is implicitly converted to a String for the INI value.
            WriteINI("Settings", "scan_speed_interval", num, iniPath)
            If ScanSpeedDialog.RadioButton_scan_interval_day.Checked Then
                WriteINI("Settings", "scan_speed_type", "day", iniPath)
                ' Each larger unit multiplies by one more factor. For example, "minute" with 5
                ' stores 5 * 60, and "second" stores the count unchanged.
                scanInterval = num * 24 * 60 * 60
            ElseIf ScanSpeedDialog.RadioButton_scan_interval_hour.Checked Then
                ' For example, 2 hours gives 2 * 60 * 60 = 7200 seconds.
                WriteINI("Settings", "scan_speed_type", "hour", iniPath)
                scanInterval = num * 60 * 60
            ElseIf ScanSpeedDialog.RadioButton_scan_interval_minute.Checked Then
                WriteINI("Settings", "scan_speed_type", "minute", iniPath)
                scanInterval = num * 60
            Else
                WriteINI("Settings", "scan_speed_type", "second", iniPath)
                scanInterval = num
            End If
            ' This stored total is what loadSettings restores into scanInterval.
            WriteINI("Settings", "scanInterval", scanInterval, iniPath)
            setStatusStrip("set success!")
        End If
    End Sub

    ''' <summary>
    ''' Exports the current chart, live or history, as a JPEG at the chosen path.
    ''' </summary>
    Private Sub ToolStripButton_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_print.Click
        SaveFileDialog_chart.Filter = "JPEG文件|*.jpg"
        If Windows.Forms.DialogResult.OK = SaveFileDialog_chart.ShowDialog() Then
            Chart_temp.SaveImage(SaveFileDialog_chart.FileName, Windows.Forms.DataVisualization.Charting.ChartImageFormat.Jpeg)
            setStatusStrip("save success!")
        End If
    End Sub

    Private Sub closeDev()
        If devCount > 0 Then
            Dim devIndex As Integer
            For devIndex = 0 To devCount - 1 Step 1
                If is_dev_open(devIndex) = True Then
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' On confirmation, settings are saved first and then CloseAllDev is set. The handler does not
    ''' close the form itself.
    ''' </summary>
    Private Sub ToolStripButton_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_exit.Click
        If vbOK = MsgBox("Are you sure to quit?", MsgBoxStyle.OkCancel, "Hint") Then
            saveSettings()
            CloseAllDev = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the port, baud rate and device count, then one devAddrN/devNameN pair per index.
    ''' Exceptions are swallowed so exiting still goes ahead. Keys left over from an earlier, larger
    ''' save stay in the file, but loadSettings reads only devCount pairs.
    ''' </summary>
    Private Sub saveSettings()
        Try
            Dim iniPath As String = Application.StartupPath & "\Settings.ini"
            WriteINI("Settings", "portName", portName, iniPath)
            WriteINI("Settings", "baudRate", baudRate, iniPath)
            WriteINI("Settings", "devCount", devCount, iniPath)
            If devCount > 0 Then
                Dim devIndex As Integer
                For devIndex = 0 To devCount - 1 Step 1
                    ' dev_addr_list and control_dev_list are parallel and share an index. The name
                    ' comes from the control's current Text.
                    WriteINI("Settings", "devAddr" & devIndex.ToString(), dev_addr_list(devIndex).ToString(), iniPath)
                    WriteINI("Settings", "devName" & devIndex.ToString(), control_dev_list(devIndex).Text, iniPath)
                Next
            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' The steps run in order: port and baud rate, the connect click, scan interval, scan window,
    ''' then devices. The connect click comes after port and baud are set so that it uses the
    ''' restored values.
    ''' </summary>
    Private Sub loadSettings()
        Dim iniPath As String = Application.StartupPath & "\Settings.ini"

        '串口号
        portName = GetINI("Settings", "portName", "", iniPath)
        '波特率
        Dim num As String = GetINI("Settings", "baudRate", "", iniPath)
        ' An empty string means no saved value. If the saved text is not among the combo items,
        ' IndexOf returns -1 and the selection is cleared.
        If num <> "" Then
            baudRate = Integer.Parse(num)
            ComSettingDialog.ComboBox_baudrate.SelectedIndex = ComSettingDialog.ComboBox_baudrate.Items.IndexOf(num)
        End If

        'com
        Dim portArray As String() = SerialPort.GetPortNames()
        ' The ordinal sort keeps the list order stable between runs. It places COM10 before COM2.
        Array.Sort(portArray)
        ComSettingDialog.ComboBox_com.Items.AddRange(portArray)
        If portName <> "" Then
            ' A saved port that is no longer present gives index -1, so nothing is selected.
            ComSettingDialog.ComboBox_com.SelectedIndex = ComSettingDialog.ComboBox_com.Items.IndexOf(portName)
        Else
            '默认选项置到第一项
            ComSettingDialog.ComboBox_com.SelectedIndex = If(ComSettingDialog.ComboBox_com.Items.Count > 0, 0, -1)
            ' With no saved port, the first available one is adopted and written back, so later
            ' runs find a saved value.
            If ComSettingDialog.ComboBox_com.SelectedIndex = 0 Then
                portName = ComSettingDialog.ComboBox_com.Text
                WriteINI("Settings", "portName", portName, iniPath)
            End If
        End If
        ' After selection, the combo text takes over as the baud rate used for connecting.
        baudRate = Integer.Parse(ComSettingDialog.ComboBox_baudrate.Text)
        ' Runs the connect button's handler just as a user click would.
        ToolStripButton_connect.PerformClick()

        '扫描间隔
        Dim interval As String = GetINI("Settings", "scanInterval", "", iniPath)
        ' A missing value, or one of zero or less, falls back to DefaultScanInterval.
        If interval <> "" Then
            scanInterval = Integer.Parse(interval)
            If scanInterval <= 0 Then
                scanInterval = DefaultScanInterval
            End If
        Else
            scanInterval = DefaultScanInterval
        End If
        Dim scanFromDateString As String = GetINI("Settings", "scanFromTime", "", iniPath)
        Dim scanEndDateString As String = GetINI("Settings", "scanToTime", "", iniPath)
        ' The Boolean default is passed as a String parameter, so it becomes "True", and CBool
        ' converts the text back.
        ScanAllTime = CBool(GetINI("Settings", "ScanAllTime", True, iniPath))
        ' Both values must be present. Parsing into temporaries first means the fields change only
        ' if both parse; otherwise the current values stay.
        If scanFromDateString <> "" And scanEndDateString <> "" Then
            Try
                Dim tempScanFromDatetime As DateTime = DateTime.Parse(scanFromDateString)
                Dim tempScanEndDatetime As DateTime = DateTime.Parse(scanEndDateString)
                scanFromDatetime = tempScanFromDatetime
                scanToDatetime = tempScanEndDatetime
            Catch ex As Exception
            End Try
        End If
        Dim devCountText As String = GetINI("Settings", "devCount", "", iniPath)
        If devCountText <> "" Then
            Dim devCountNum As Integer = Integer.Parse(devCountText)
            If devCountNum > 0 Then
                ' devCount is reset before the saved devices are re-added. Entries with an empty
                ' address, address 0 or an empty name are skipped.
                devCount = 0
                Dim devIndex As Integer
                For devIndex = 0 To devCountNum - 1 Step 1
                    Dim devAddrText As String = GetINI("Settings", "devAddr" & devIndex.ToString(), "", iniPath)
                    Dim devName As String = GetINI("Settings", "devName" & devIndex.ToString(), "", iniPath)
                    If devAddrText <> "" Then
                        ' Byte.Parse limits the address to 0–255 before it is widened to Integer.
                        Dim devAddrNum As Integer = Byte.Parse(devAddrText)
                        If devAddrNum > 0 Then
                            If devName <> "" Then
                                AddDev(devAddrNum, devName)
                                ' After the loop, the add-device dialog's address control holds
                                ' the last loaded address.
                                Dialog_add_dev.NumericUpDown_addr.Value = devAddrNum
                            End If
                        End If
                    End If
                Next
                ' The first device is preselected only when at least one entry was loaded.
                If devCount > 0 Then
                    ComboBox_choose_scene_dev.SelectedIndex = 0
                End If
            Else
                Timer_delay.Enabled = True
            End If
        Else
            Timer_delay.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' 读取INI文件指定的KEY的内容
    ''' </summary>
    ''' <param name="Section">键所在的节名[]</param>
    ''' <param name="AppName">要读取的键</param>
    ''' <param name="lpDefault">读取失败时的默认值</param>
    ''' <param name="FileName">INI文件完整路径，如：D:\Project\WindowsApplication1\bin\Debug\update.ini</param>
    ''' <returns></returns>
    Public Function GetINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        ' LSet pads the unset string to 256 spaces as the output buffer. The API writes the value
        ' followed by Chr(0), and Left keeps the text before it. For example, "COM3" puts the null
        ' at position 5, so Left takes 4 characters. Longer values are cut to fit the buffer.
        Dim lpReturnedString As String
        lpReturnedString = LSet(lpReturnedString, 256)
        GetPrivateProfileString(Section, AppName, lpDefault, lpReturnedString, Len(lpReturnedString), FileName)
        GetINI = Strings.Left(lpReturnedString, InStr(lpReturnedString, Chr(0)) - 1)
    End Function
    ''' <summary>
    ''' 向INI文件写入字符串
    ''' </summary>
    ''' <param name="Section">段落，也就是[]内的名称 </param>
    ''' <param name="AppName">键名</param>
    ''' <param name="lpDefault">键值 </param>
    ''' <param name="FileName">INI文件完整路径，如：D:\Project\WindowsApplication1\bin\Debug\update.ini</param>
    ''' <returns></returns>
    Public Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        ' Returns the WritePrivateProfileString result, where zero means failure. The parameter
        ' named lpDefault is written as the key's value.
        WriteINI = WritePrivateProfileString(Section, AppName, lpDefault, FileName)
    End Function

End Class
