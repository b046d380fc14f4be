Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'This part is to show the curve of each device or all devices on the one screen

    'history curves

    ''' <summary>
    ''' Switches between the live and history views. IsDisplayHistoryCurve picks the direction: True
    ''' returns to the live chart, False opens the history dialog and loads either one device or all
    ''' devices.
    ''' </summary>
    Private Sub Button_history_nor_Click(sender As System.Object, e As System.EventArgs) Handles Button_history_nor.Click
        If (IsDisplayHistoryCurve = True) Then      'if it is current curve 
            'change to current interface
            IsDisplayHistoryCurve = False           'Set history interface flag to false
            ToolStripButton_history_curve.Text = "Check History"
            Label_history_now.Text = "Check:"
            Button_history_nor.Text = "History"

            Panel_dev.Visible = True                'display command panel
            Panel_history.Visible = False           'do not display history panel
            Panel_text_history.Visible = False
            TableLayoutPanel_dev.Visible = True
            TableLayoutPanel_history.Visible = False

            Panel_curve_now.Visible = True          'display realtime curve 
            Panel_curve_history.Visible = False    'do not display history curve

            ' This branch runs only after a history view was entered, which saved both values, so
            ' the live scale comes back as it was. Each value must lie within its track bar's
            ' Minimum..Maximum or the assignment throws.
            TrackBar_scan_interval.Value = displayXValue   'restore the track bar of time unit when last time display from the current curve panel
            TrackBar_temp.Value = displayYValue           'restore the track bar of temperature unit when last time display from the current curve panel
            'track bar changed to update the upper and lower limit of temperature and timeline
            TrackBar_scan_interval_Scroll(Nothing, Nothing)        'refresh the time line 
            ' Called with Nothing for sender and e, so these handlers must not read either
            ' argument.
            TrackBar_temp_Scroll(Nothing, Nothing)                  'refresh the upper and lower temperature 

            'recover to real time interface 
            If (currentIntervalType = DateTimeIntervalType.Seconds) Then
                ' The live X axis spans 8 intervals of the current unit. Example: Minutes with
                ' interval 5 ends 40 minutes after displayFromDatetime.
                displayToDatetime = displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval) 'refresh the last scan time based on seconds
            ElseIf (currentIntervalType = DateTimeIntervalType.Minutes) Then
                displayToDatetime = displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval) 'refresh the last scan time based on minutes
            ElseIf (currentIntervalType = DateTimeIntervalType.Hours) Then
                displayToDatetime = displayFromDatetime.AddHours(totalIntervalCount * currentInterval) 'refresh the last scan time based on hours
            ElseIf (currentIntervalType = DateTimeIntervalType.Days) Then
                displayToDatetime = displayFromDatetime.AddDays(totalIntervalCount * currentInterval) 'refresh the last scan time based on days
            Else
                ' Any unit other than seconds, minutes, hours or days is treated as minutes.
                displayToDatetime = displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval) 'refresh the last scan time based on minutes
            End If

            ' The history view writes its axis settings straight to the chart and never assigns
            ' currentIntervalType or currentInterval, so these still hold the live settings here.
            Chart_temp.ChartAreas("Default").AxisX.IntervalType = currentIntervalType 'set x axis time unit, "seconds", "minutes", "hours" or "days"
            Chart_temp.ChartAreas("Default").AxisX.Interval = currentInterval           'set x axis range of the history curve 

            ' Chart date axes take OLE Automation dates (days as doubles), matching the X values
            ' of the series points.
            Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate() 'set start time of X axis
            Chart_temp.ChartAreas("Default").AxisX.Maximum = displayToDatetime.ToOADate()          'set End time of X axis

            Chart_temp.ChartAreas("Default").AxisY.Interval = displayTempInterval 'set temperature interval between each line
            ' The live Y axis always spans five steps above the low limit. Example: from 20 with
            ' interval 5 gives 45.
            displayToTemp = displayFromTemp + displayTempInterval * displayTempIntervalCount       'calculate the temperature upper limit
            Chart_temp.ChartAreas("Default").AxisY.Minimum = displayFromTemp 'set temperature lower limit of Y axis
            Chart_temp.ChartAreas("Default").AxisY.Maximum = displayToTemp   'set temperature upper limit of Y axis

            ' History series are removed first so that refreshTempChartSeries adds only the live
            ' ones.
            Chart_temp.Series.Clear()           'clear all the series from the curve
            refreshTempChartSeries()            'display temperature in the current curve which is finished time period as when entering this interface from history form

        Else            'from current interface to history interface

            ' Must be set before ShowDialog so the dialog has the connection while it is open.
            Dialog_history_curve.DBConnection = DBConnection                'set access database connection

            ' Any result other than OK leaves the current view as it is.
            If (Dialog_history_curve.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                Dim devName As String = Dialog_history_curve.devName
                If (Dialog_history_curve.CheckBox_all.Checked = True) Then      'display all the devices

                    ' Column 0 of each devices row is used as the name of that device's own
                    ' readings table.
                    Dim sqlCmd As String = "SELECT * FROM [devices]" 'Read Data from access devices table
                    Try
                        Dim ra As New OleDbDataAdapter(sqlCmd, DBConnection)
                        Dim dtDevices As New DataTable("devices")           'Read Data from access table devices
                        ra.Fill(dtDevices)                                  'fill data
                        Dim deviceRowCount As Integer = dtDevices.Rows.Count      'obtain the count of record 
                        ' With no device rows the view does not switch and only a message is
                        ' shown.
                        If (deviceRowCount > 0) Then
                            ' Reset together with the lists below. The points loop indexes
                            ' history_temp_series_list with historyDevCount - 1, so the count and
                            ' the list must start empty and grow together.
                            historyDevCount = 0 ' start dev sequense no form 0

                            'change to display all history curve
                            Panel_dev.Visible = False                   'do not show current command panel
                            Panel_history.Visible = True                'Display History Command Panel
                            Panel_text_history.Visible = True
                            TableLayoutPanel_dev.Visible = True
                            TableLayoutPanel_history.Visible = True

                            Chart_temp.Series.Clear()           'clear temperature display for each device

                            history_dev_color_r_list.Clear()       'clear the red color part of the device color which is selected by the user
                            history_dev_color_g_list.Clear()       'clear the green color part of the device color which is selected by the user
                            history_dev_color_b_list.Clear()       'clear the blue color part of the device color which is selected by the user

                            history_control_dev_list.Clear()       'clear dev name label which display on the panel 
                            history_control_color_list.Clear()        'clear color display control which can be clicked by the user on the panel 
                            history_control_check_list.Clear()        'clear color setting checking setting by the user is to be displayed in the curve
                            history_temp_series_list.Clear()        'clear temperature display for each device

                            ' Removes the per-device controls of the previous history load before
                            ' new ones are added.
                            TableLayoutPanel_history.Controls.Clear()   'clear all the controls of history curve panel

                            'history browsing is enabled
                            Dim hasData As Boolean = False      'default no data in the record
                            For devSequenceNo = 0 To deviceRowCount - 1        'read each devices
                                ' Must run before the points loop below. Points go into
                                ' history_temp_series_list(historyDevCount - 1), so this call must
                                ' leave this device's series as that entry.
                                AddHistoryDev(dtDevices.Rows(devSequenceNo)(0)) 'add corresponding control for the history curve setting 

                                'select the history data from the record for this device
                                sqlCmd = "SELECT * FROM [" & Replace(CStr(dtDevices.Rows(devSequenceNo)(0)), "]", "]]") & "] where [Date_time] >#" & Dialog_history_curve.fromDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# AND [Date_time] <#" & Dialog_history_curve.toDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# order by [Date_time]" 'Read Data from access devices table


                                ' The table name has ] escaped as ]] and the dates sit in #...#
                                ' literals. Both bounds are exclusive, so readings stamped exactly
                                ' at the from or to time are left out. A failure for one device is
                                ' caught inside the loop, so no points are added for it and the
                                ' next device is still read.
                                Try
                                    'read data from the devices record table
                                    ra = New OleDbDataAdapter(sqlCmd, DBConnection)
                                    Dim dtHistoryTemperature As New DataTable("users")           'Read Data from access table current user
                                    ra.Fill(dtHistoryTemperature) 'fill data
                                    Dim historyTemperatureCount As Integer = dtHistoryTemperature.Rows.Count      'obtain the count of record
                                    If (historyTemperatureCount > 0) Then       'if there is record, return true
                                        hasData = True              'if hasData=true means there is data of temperature and datetime during this time period
                                        ' display history data in the curve 
                                        For historyTemperatureNo = 0 To historyTemperatureCount - 1        'read each devices
                                            ' SELECT * is read by position, so column 0 must be
                                            ' the reading time (a Date) and column 1 the
                                            ' temperature. Rows come sorted by Date_time, so the
                                            ' line runs left to right.
                                            history_temp_series_list(historyDevCount - 1).Points.AddXY(dtHistoryTemperature.Rows(historyTemperatureNo)(0).ToOADate(), dtHistoryTemperature.Rows(historyTemperatureNo)(1))
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                            Next

                            'change to display history curve
                            IsDisplayHistoryCurve = True                'change to history curve display
                            Label_history_now.Text = "Return:"
                            Button_history_nor.Text = "Current"
                            ToolStripButton_history_curve.Text = "Return Current"

                            Panel_curve_now.Visible = True          'Set current curve panel visibel
                            Panel_curve_history.Visible = True     'Set history curve panel visible
                            ' Saved so that returning to the live view can restore the track bars.
                            displayXValue = TrackBar_scan_interval.Value 'save current X interval
                            displayYValue = TrackBar_temp.Value          'save current Y value
                            ' Only the start time is kept in a field; the end time is held in a
                            ' local variable.
                            displayHistoryFromDatetime = Dialog_history_curve.fromDateTime           'save the start time of history curve
                            Dim displayHistoryToDatetime As DateTime = Dialog_history_curve.toDateTime           'Save the end time of history curve 
                            ' The pickers hold only the date, and hour and minute go to the text
                            ' boxes, so the seconds of the range are not shown.
                            DateTimePicker_from.Value = displayHistoryFromDatetime.Date             'Set start time controls with date
                            DateTimePicker_to.Value = displayHistoryToDatetime.Date               'set end time control with date
                            TextBox_hour_from.Text = displayHistoryFromDatetime.Hour.ToString()     'Set start time controls with hour
                            TextBox_minute_from.Text = displayHistoryFromDatetime.Minute.ToString()   'Set start time controls with minute

                            TextBox_hour_to.Text = displayHistoryToDatetime.Hour.ToString()         'Set end time controls with hour
                            TextBox_minute_to.Text = displayHistoryToDatetime.Minute.ToString()      'Set end time controls with minute

                            TextBox_curve_high_limit.Text = Dialog_history_curve.highTempLimit.ToString() 'Set temperature upper limit in temperature controls
                            TextBox_curve_low_limit.Text = Dialog_history_curve.lowTempLimit.ToString()   'Set temperature lower limit in temperature controls
                            Button_refresh_curve.Text = "Refresh"                                 'Set current buttion name as "Refresh"
                            'set the interval based on the timespan between start time and end time , display 8 points on X axis
                            Dim historySpan As TimeSpan = displayHistoryToDatetime - displayHistoryFromDatetime
                            ' The X axis is cut into about 8 labelled steps, using the largest
                            ' unit that still gives at least 8 of them. \ is integer division, so
                            ' 20 days gives 2-day steps and the remainder is dropped.
                            If (historySpan.Days >= 8) Then    'if the day interval is biger than 8
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd" 'display MM/DD on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Days    'Set the X axis unit as "days"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = historySpan.Days \ 8             'calculate the interval based on the timespan between start time and end time , display 8 points on X axis
                            ElseIf (historySpan.Days * 24 + historySpan.Hours >= 8) Then 'if day interval is less than 8, then convert it into hours to compare it with 8, if the hour interval is biger than 8
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd HH:mm" 'display MM/DD HH:MM on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours  'Set the X axis unit as "hours"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Days * 24 + historySpan.Hours) \ 8 'calculate the interval based on the timespan between start time and end time , display 8 points on X axis
                            ElseIf (historySpan.Hours * 60 + historySpan.Minutes >= 8) Then 'if day and hour interval is less than 8, then convert it into minutes to compare it with 8
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm" 'display HH:MM on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Minutes 'Set the X axis unit as "minutes"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Hours * 60 + historySpan.Minutes) \ 8 'calculate the interval based on the timespan between start time and end time , display 8 points on X axis
                            ElseIf (historySpan.Minutes * 60 + historySpan.Seconds >= 8) Then 'if day, hour and minute interval is less than 8, then convert it into seconds to compare it with 8
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss" 'display HH:MM:SS on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds 'Set the X axis unit as "seconds"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Minutes * 60 + historySpan.Seconds) \ 8 'calculate the interval based on the timespan between start time and end time , display 8 points on X axis
                            Else
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss" 'display HH:MM:SS on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds 'Set the X axis unit as "seconds"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = 1
                            End If

                            Chart_temp.ChartAreas("Default").AxisX.Minimum = displayHistoryFromDatetime.ToOADate() 'set start time of X axis
                            Chart_temp.ChartAreas("Default").AxisX.Maximum = displayHistoryToDatetime.ToOADate()          'set End time of X axis

                            ' Steps of (high - low) \ 5 give six gridlines when the range divides
                            ' by 5; e.g. 0..50 gives 10 (0, 10, ..., 50). With 0..23 the step is
                            ' 4, so the last gridline is 20, below the 23 maximum. Ranges of 5 or
                            ' less use 1-degree steps.
                            If (Dialog_history_curve.highTempLimit - Dialog_history_curve.lowTempLimit > 5) Then    'if the temp interval is biger than 5
                                Chart_temp.ChartAreas("Default").AxisY.Interval = (Dialog_history_curve.highTempLimit - Dialog_history_curve.lowTempLimit) \ 5 'if the temp interval is biger than 5, display temp with 6 lines
                            Else
                                Chart_temp.ChartAreas("Default").AxisY.Interval = 1                                                                             'if the temp interval is less than 5, display temp with 1 deg as interval
                            End If
                            Chart_temp.ChartAreas("Default").AxisY.Minimum = Dialog_history_curve.lowTempLimit  'Set value for temperature lower limit
                            Chart_temp.ChartAreas("Default").AxisY.Maximum = Dialog_history_curve.highTempLimit 'Set value for temperature upper limit
                            ' Shown after the switch, so the empty history view stays on screen.
                            If (hasData = False) Then
                                MessageBox.Show(devName & " has no data during this time!")
                            End If
                        Else
                            MessageBox.Show(devName & " has no history data!")
                        End If
                    Catch ex As Exception
                        ' Reached for any error outside the per-device query loop, including
                        ' reading the devices table itself.
                        MessageBox.Show(devName & " has no history data!")
                        Exit Sub
                    End Try
                Else                'display only the curve of one device 

                    'For curve of only one device
                    Dim sqlCmd As String = "SELECT * FROM [" & Replace(devName, "]", "]]") & "] where [Date_time] >#" & Dialog_history_curve.fromDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# AND [Date_time] <#" & Dialog_history_curve.toDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) & "# order by [Date_time]" 'Read Data from access devices table
                    ' Same query shape as the all-devices path: ]] escaping, #...# dates,
                    ' exclusive bounds and sorting by Date_time.
                    Try
                        'read data from the devices record table
                        Dim ra As New OleDbDataAdapter(sqlCmd, DBConnection)
                        Dim dtHistoryTemperature As New DataTable("users")           'Read Data from access table current user
                        ra.Fill(dtHistoryTemperature) 'fill data
                        Dim historyTemperatureCount As Integer = dtHistoryTemperature.Rows.Count      'obtain the count of record

                        'if record for this device in this time period as users selected
                        If (historyTemperatureCount > 0) Then 'if the selected time period has record for this device
                            'Display history curve of the selected dev in the time period as users selected
                            IsDisplayHistoryCurve = True
                            ToolStripButton_history_curve.Text = "Return Current"
                            Label_history_now.Text = "Return:"
                            Button_history_nor.Text = "Current"

                            ' Unlike the all-devices path, this path leaves Panel_dev,
                            ' Panel_history and the history_* lists as they were.
                            Panel_curve_now.Visible = True          'Set current curve panel visible
                            Panel_curve_history.Visible = True     'Set history curve panel visible
                            displayXValue = TrackBar_scan_interval.Value 'save current X interval
                            displayYValue = TrackBar_temp.Value          'save current Y value

                            'do not display current temp of all devices, clear all the current temp on the curve
                            Chart_temp.Series.Clear()           'clear the history curve and real time curve

                            'add history curve of a device on the curve, which is selected by the users
                            Dim tempChartSeries = New Series(devName) 'set the series name
                            ' XValueType Time matches the X values, which are OLE Automation dates
                            ' from ToOADate.
                            tempChartSeries.ChartType = SeriesChartType.Line                 'Set series type
                            tempChartSeries.BorderWidth = 2
                            tempChartSeries.Color = Color.Blue                                         'Set series color 
                            tempChartSeries.XValueType = ChartValueType.Time                 'Set Value type of series as time 
                            tempChartSeries.IsValueShownAsLabel = False
                            Chart_temp.Series.Add(tempChartSeries)                           'Add series to chart
                            For rowIndex = 0 To historyTemperatureCount - 1
                                ' X is given as ToOADate so points line up with AxisX
                                ' Minimum/Maximum, which are also set in OADate.
                                tempChartSeries.Points.AddXY(dtHistoryTemperature.Rows(rowIndex)(0).ToOADate(), dtHistoryTemperature.Rows(rowIndex)(1))
                            Next

                            displayHistoryFromDatetime = Dialog_history_curve.fromDateTime           'save the start time of history curve
                            Dim displayHistoryToDatetime As DateTime = Dialog_history_curve.toDateTime           'Save the end time of history curve 
                            DateTimePicker_from.Value = displayHistoryFromDatetime.Date             'Set start time controls with date
                            DateTimePicker_to.Value = displayHistoryToDatetime.Date               'set end time control with date
                            TextBox_hour_from.Text = displayHistoryFromDatetime.Hour.ToString()     'Set start time controls with hour
                            TextBox_minute_from.Text = displayHistoryFromDatetime.Minute.ToString()   'Set start time controls with minute

                            TextBox_hour_to.Text = displayHistoryToDatetime.Hour.ToString()         'Set end time controls with hour
                            TextBox_minute_to.Text = displayHistoryToDatetime.Minute.ToString()      'Set end time controls with minute

                            TextBox_curve_high_limit.Text = Dialog_history_curve.highTempLimit.ToString() 'Set temperature upper limit in temperature controls
                            TextBox_curve_low_limit.Text = Dialog_history_curve.lowTempLimit.ToString()   'Set temperature lower limit in temperature controls
                            Button_refresh_curve.Text = "Refresh"                                 'Set current buttion name as "Refresh"

                            'set the interval based on the timespan between start time and end time , display 8 points on X axis
                            Dim historySpan As TimeSpan = displayHistoryToDatetime - displayHistoryFromDatetime
                            If (historySpan.Days >= 8) Then    'if the day interval is biger than 8
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd" 'display MM/DD on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Days    'Set the X axis unit as "days"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = historySpan.Days \ 8             'calculate the interval based on the timespan between start time and end time , display 8 points on X axis
                            ElseIf (historySpan.Days * 24 + historySpan.Hours >= 8) Then 'if day interval is less than 8, then convert it into hours to compare it with 8, if the hour interval is biger than 8
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd HH:mm" 'display MM/DD HH:MM on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours  'Set the X axis unit as "hours"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Days * 24 + historySpan.Hours) \ 8 'calculate the interval based on the timespan between start time and end time , display 8 points on X axis
                            ElseIf (historySpan.Hours * 60 + historySpan.Minutes >= 8) Then 'if day and hour interval is less than 8, then convert it into minutes to compare it with 8
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm" 'display HH:MM on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Minutes 'Set the X axis unit as "minutes"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Hours * 60 + historySpan.Minutes) \ 8 'calculate the interval based on the timespan between start time and end time , display 8 points on X axis
                            ElseIf (historySpan.Minutes * 60 + historySpan.Seconds >= 8) Then 'if day, hour and minute interval is less than 8, then convert it into seconds to compare it with 8
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss" 'display HH:MM:SS on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds 'Set the X axis unit as "seconds"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = (historySpan.Minutes * 60 + historySpan.Seconds) \ 8 'calculate the interval based on the timespan between start time and end time , display 8 points on X axis
                            Else
                                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss" 'display HH:MM:SS on X axis
                                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds 'Set the X axis unit as "seconds"
                                Chart_temp.ChartAreas("Default").AxisX.Interval = 1
                            End If

                            Chart_temp.ChartAreas("Default").AxisX.Minimum = displayHistoryFromDatetime.ToOADate() 'set start time of X axis
                            Chart_temp.ChartAreas("Default").AxisX.Maximum = displayHistoryToDatetime.ToOADate()          'set End time of X axis

                            If (Dialog_history_curve.highTempLimit - Dialog_history_curve.lowTempLimit > 5) Then    'if the temp interval is biger than 5
                                Chart_temp.ChartAreas("Default").AxisY.Interval = (Dialog_history_curve.highTempLimit - Dialog_history_curve.lowTempLimit) \ 5 'if the temp interval is biger than 5, display temp with 6 lines
                            Else
                                Chart_temp.ChartAreas("Default").AxisY.Interval = 1                                                                             'if the temp interval is less than 5, display temp with 1 deg as interval
                            End If
                            Chart_temp.ChartAreas("Default").AxisY.Minimum = Dialog_history_curve.lowTempLimit  'Set value for temperature lower limit
                            Chart_temp.ChartAreas("Default").AxisY.Maximum = Dialog_history_curve.highTempLimit 'Set value for temperature upper limit
                        Else    'No temp record for this device, need show the error message that this device in this time shot has no data
                            MessageBox.Show("Device " & devName & " has no data during this time!")
                        End If
                    Catch ex As Exception
                        MessageBox.Show(devName & " has no history data!")
                        Exit Sub
                    End Try
                End If
            End If
        End If
    End Sub


End Class
