' Keeps the main form's monitored devices in step and drives their periodic work. Each device sits
' at one index shared by many parallel lists, a column of the device table, a chart series, a tree
' node and a scene-combo entry. Adding a device appends to all of them, and deleting one removes
' that same index everywhere and shifts the later table columns left. A repeating timer tick
' counts down each device's simulation time, refreshes the simulation controls, polls the first
' connected device once every scanInterval ticks and slides the live chart window forward. History
' devices get their own table columns and series, with colours kept apart by a distance test.
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shutdown handling, the simulation countdown and the simulation display run on every tick.
    ''' Polling and chart scrolling run only once scanTimerIndex has reached scanInterval.
    ''' </summary>
    Private Sub Timer_get_data_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_get_data.Tick
        ' Counted on every tick, including ticks that leave early further down, so a poll falls
        ' due after scanInterval ticks whatever else happened.
        scanTimerIndex += 1

        Dim i, devIndex As Integer
        Dim hasSimulatingDev As Boolean
        ' While all devices are being closed, the login form is closed once no connected device is
        ' left simulating. This loop stops at most one device per tick, and only when the send
        ' channel is idle, so closing several simulating devices takes several ticks. The rest of
        ' the tick still runs afterwards.
        If CloseAllDev = True Then
            ' With the port closed nothing can be sent to stop a simulation, so the login form is
            ' closed at once and the rest of the tick is skipped.
            If comm.IsOpen = False Then
                LoginForm.Close()
                Return
            End If
            If devCount > 0 Then
                'auto stop all Simulation
                hasSimulatingDev = False
                For i = 0 To devCount - 1
                    ' The close dialog is shown and hasSimulatingDev set even while the channel is
                    ' busy. In that case the loop moves on to the next device, and the stop is
                    ' tried again on a later tick.
                    If is_dev_simulating(i) = True And is_dev_connect_ok(i) Then
                        hasSimulatingDev = True
                        CloseDevDialog.Label_name.Text = control_dev_list.Item(i).Text
                        CloseDevDialog.Show()
                        If tSendCtl.status = COM_SEND_STATUS.IDLE Then
                            closeDevIndex = i
                            stopSimulate(i)
                            Exit For
                        End If
                    End If
                Next
                If hasSimulatingDev = False Then LoginForm.Close()
            Else
                LoginForm.Close()
            End If
        End If

        'auto stop a device's simulation when its 30 min rest time has run out
        If devCount > 0 Then
            ' Worked countdown: at 1 minute 0 seconds, one tick gives 0:59, then 59 more ticks
            ' reach 0:00, and the stop is requested on the tick after that if the channel is idle.
            ' A device that is not simulating, whose simulation address no longer matches, or that
            ' is disconnected, is put back to DEV_SIMULATE_MINUTE:00. So a lost connection
            ' restarts the full time.
            For devIndex = 0 To devCount - 1
                If is_dev_simulating(devIndex) = True Then
                    ' A simulation is tied to the address it was started on. If the device's
                    ' address has changed, the simulating flag is cleared here without any stop
                    ' being sent.
                    If dev_simulate_addr(devIndex) = dev_addr_list(devIndex) Then
                        If is_dev_connect_ok(devIndex) Then
                            If dev_simulate_rest_second(devIndex) = 0 Then
                                If dev_simulate_rest_min(devIndex) = 0 Then
                                    'stop simulate this dev,do only one dev one timer
                                    If tSendCtl.status = COM_SEND_STATUS.IDLE Then
                                        stopSimulate(devIndex)
                                        AutoStopSimulation = True
                                        autostopSimulateIndex = devIndex
                                    End If
                                Else
                                    dev_simulate_rest_min(devIndex) -= 1
                                    dev_simulate_rest_second(devIndex) = 59
                                End If
                            Else
                                dev_simulate_rest_second(devIndex) -= 1
                            End If
                        Else
                            ' A disconnected device keeps its simulating flag, but its clock goes
                            ' back to the full time.
                            dev_simulate_rest_second(devIndex) = 0
                            dev_simulate_rest_min(devIndex) = DEV_SIMULATE_MINUTE
                        End If
                    Else
                        is_dev_simulating(devIndex) = False
                        dev_simulate_rest_min(devIndex) = DEV_SIMULATE_MINUTE
                        dev_simulate_rest_second(devIndex) = 0
                    End If
                Else
                    dev_simulate_rest_min(devIndex) = DEV_SIMULATE_MINUTE
                    dev_simulate_rest_second(devIndex) = 0
                End If
            Next
        End If

        'display selected dev's simulation info
        If (devCount > 0 And selectedSceneIndex >= 0) Then
            If is_dev_connect_ok(selectedSceneIndex) Then
                If is_dev_simulating(selectedSceneIndex) Then
                    Button_set_fake_temp.Enabled = True
                    Button_simulate.Text = "Stop"
                Else
                    Button_simulate.Text = "Start"
                    Button_set_fake_temp.Enabled = False
                End If
                ' D2 pads to two digits, so 5 minutes shows as "05".
                TextBox_simulate_rest_minute.Text = dev_simulate_rest_min(selectedSceneIndex).ToString("D2")
                TextBox_simulate_rest_second.Text = dev_simulate_rest_second(selectedSceneIndex).ToString("D2")
            Else
                ' For a disconnected device the fixed text "30" and "00" is shown instead of the
                ' stored counters.
                Button_simulate.Text = "Start"
                Button_set_fake_temp.Enabled = False
                TextBox_simulate_rest_minute.Text = "30"
                TextBox_simulate_rest_second.Text = "00"
            End If
        End If

        'Get Simultaion Status from Scene page
        If simulateStatusChanged = True Then
            simulateStatusChanged = False
            If simulateStatus = True Then
                simulateStatus = False
                Button_simulate.Text = "Start"
                Timer_simulate.Enabled = False
                TextBox_simulate_rest_minute.Text = DEV_SIMULATE_MINUTE
                TextBox_simulate_rest_second.Text = "00"
            Else
                simulateStatus = True
                Button_simulate.Text = "Stop"
                Timer_simulate.Enabled = True
                TextBox_simulate_rest_minute.Text = DEV_SIMULATE_MINUTE
                TextBox_simulate_rest_second.Text = "00"
            End If
        End If


        'get data every scanInterval
        If scanTimerIndex < scanInterval Then Exit Sub
        If comm.IsOpen = False Then Exit Sub
        scanTimerIndex = 0

        ' A new polling round starts only while currentScanIndex is 0. Any other value makes the
        ' tick skip both polling and chart scrolling.
        If currentScanIndex <> 0 Then Exit Sub

        ' Any exception from polling or scrolling is discarded. The tick then ends and the timer
        ' keeps running.
        Try
            If devCount > 0 Then
                If tSendCtl.status = COM_SEND_STATUS.IDLE Then
                    ' The first connected device found is polled, and its index and address are
                    ' stored in the shared fields before getData is called. For example, with
                    ' connection flags False, True, True, device 1 is polled.
                    For i = currentScanIndex To devCount - 1
                        If is_dev_connect_ok(i) Then
                            currentScanIndex = i
                            currentScanAddr = dev_addr_list(currentScanIndex)
                            getData(currentScanAddr)
                            Exit For
                        End If
                    Next
                End If

                ' While a history curve or a user-chosen time range is on screen, the axis is left
                ' alone so that range stays visible.
                If IsDisplayHistoryCurve = True Then Exit Sub
                If IsDisplayUserTime = True Then Exit Sub

                Dim now_datetime As DateTime = DateTime.Now()
                Dim fillto_datetime As DateTime

                ' The visible window starts at displayFromDatetime and is totalIntervalCount ×
                ' currentInterval units wide. While now lies past its end, both edges step forward
                ' one interval. Example in seconds, with interval 5, count 12, start 10:00:00 and
                ' now 10:01:07: the end 10:01:00 moves the start to 10:00:05; the end 10:01:05
                ' moves it to 10:00:10; the end 10:01:10 then stops the loop. Axis limits are OLE
                ' dates, matching the series' time X values.
                If currentIntervalType = DateTimeIntervalType.Seconds Then

                    While now_datetime > displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval)
                        displayFromDatetime = displayFromDatetime.AddSeconds(currentInterval)
                        fillto_datetime = displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End While

                    If now_datetime > displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval) Then
                        displayFromDatetime = displayFromDatetime.AddSeconds(currentInterval)
                        fillto_datetime = displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End If


                ElseIf currentIntervalType = DateTimeIntervalType.Minutes Then

                    While now_datetime > displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval)
                        displayFromDatetime = displayFromDatetime.AddMinutes(currentInterval)
                        fillto_datetime = displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End While

                    If now_datetime > displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval) Then
                        displayFromDatetime = displayFromDatetime.AddMinutes(currentInterval)
                        fillto_datetime = displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End If

                ElseIf currentIntervalType = DateTimeIntervalType.Hours Then

                    While now_datetime > displayFromDatetime.AddHours(totalIntervalCount * currentInterval)
                        displayFromDatetime = displayFromDatetime.AddHours(currentInterval)
                        fillto_datetime = displayFromDatetime.AddHours(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End While

                    If now_datetime > displayFromDatetime.AddHours(totalIntervalCount * currentInterval) Then
                        displayFromDatetime = displayFromDatetime.AddHours(currentInterval)
                        fillto_datetime = displayFromDatetime.AddHours(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End If


                ElseIf currentIntervalType = DateTimeIntervalType.Days Then

                    While now_datetime > displayFromDatetime.AddDays(totalIntervalCount * currentInterval)
                        displayFromDatetime = displayFromDatetime.AddDays(currentInterval)
                        fillto_datetime = displayFromDatetime.AddDays(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End While

                    If now_datetime > displayFromDatetime.AddDays(totalIntervalCount * currentInterval) Then
                        displayFromDatetime = displayFromDatetime.AddDays(currentInterval)
                        fillto_datetime = displayFromDatetime.AddDays(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End If

                Else

                    ' Any interval type other than seconds, minutes, hours or days scrolls in
                    ' seconds.
                    While now_datetime > displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval)
                        displayFromDatetime = displayFromDatetime.AddSeconds(currentInterval)
                        fillto_datetime = displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End While

                    If now_datetime > displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval) Then
                        displayFromDatetime = displayFromDatetime.AddSeconds(currentInterval)
                        fillto_datetime = displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval)
                        displayToDatetime = fillto_datetime
                        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                        Chart_temp.ChartAreas("Default").AxisX.Maximum = fillto_datetime.ToOADate()
                    End If

                End If

            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Shows the history-curve dialog; its result is not acted on here.
    ''' </summary>
    Private Sub Button_history_curve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        If Dialog_history_curve.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
    End Sub
    ''' <summary>
    ''' On OK the chart shows the fixed range picked in the dialog, with gridlines every 6 hours.
    ''' Setting currentIntervalType to Hours also makes the tick's scrolling step in hours.
    ''' </summary>
    Private Sub Button_scan_time_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Dialog_scan_time.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim fromDate As System.DateTime = Dialog_scan_time.fromDateTime
            Dim toDate As System.DateTime = Dialog_scan_time.toDateTime
            Chart_temp.ChartAreas("Default").AxisX.Minimum = fromDate.ToOADate()
            Chart_temp.ChartAreas("Default").AxisX.Maximum = toDate.ToOADate()
            currentIntervalType = DateTimeIntervalType.Hours
            Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours
            Chart_temp.ChartAreas("Default").AxisX.Interval = 6

        End If
    End Sub

    ''' <summary>
    ''' Removes the device at index, which must be valid in every per-device list. devCount is
    ''' lowered first, so from here on it is both the new count and the column number of the old
    ''' last device. The work runs in this order: selection and UI lists, alarm bookkeeping, the
    ''' parallel lists, the table columns, then the reset for an empty list.
    ''' </summary>
    Private Sub DelDev(ByVal index As Integer)
        Dim devName As String
        Dim i, alarmRowCount As Integer
        devCount -= 1



        ' Moving the scene selection to entry 0 before the item goes keeps the combo from holding
        ' an entry that is about to vanish.
        If devCount > 0 Then
            If index = selectedSceneIndex Then
                ComboBox_choose_scene_dev.SelectedIndex = 0
            End If
        End If

        devName = control_dev_list(index).Text
        ' The series is removed only if the chart holds one named after the device.
        ' temp_series_list holds that series object at the same index.
        If Chart_temp.Series.FindByName(devName) Is Nothing Then
        Else
            Chart_temp.Series.Remove(temp_series_list(index))
        End If

        ' The tree's device nodes and the scene-combo entries use the same index as the device
        ' lists.
        TreeView_dev.Nodes(0).Nodes.RemoveAt(index)
        ComboBox_choose_scene_dev.Items.RemoveAt(index)

        ' If the deleted device was the selected one, the selection falls back to the first
        ' remaining device. Otherwise it takes whatever position the combo reports after the
        ' removal.
        If devCount > 0 Then
            If index = selectedSceneIndex Then
                selectedSceneIndex = 0
                ComboBox_choose_scene_dev.SelectedIndex = selectedSceneIndex
            Else
                selectedSceneIndex = ComboBox_choose_scene_dev.SelectedIndex
            End If
        End If

        ' Entry 0 of the alarm combo is not a device: entry k+1 belongs to
        ' alarm_dev_index_list(k). That is why the code uses the -1 and +1 offsets.
        If is_dev_alarm(index) = True Then
            If selectedAlarmIndex > 0 Then
                If alarm_dev_index_list(selectedAlarmIndex - 1) = index Then
                    selectedAlarmIndex = 0
                    ComboBox_choose_alarm_dev.SelectedIndex = selectedAlarmIndex
                End If
            End If

            For i = 0 To alarmDevCount - 1
                If alarm_dev_index_list(i) = index Then
                    alarmDevCount -= 1
                    alarm_dev_index_list.RemoveAt(i)
                    ComboBox_choose_alarm_dev.Items.RemoveAt(i + 1)
                    Exit For
                End If
            Next

            ' Grid rows are walked from last to first, so removing a row never shifts rows not yet
            ' checked. Row 0 is emptied rather than removed, and so is any row whose removal
            ' throws.
            alarmRowCount = DataGridView_alarm.RowCount
            If alarmRowCount > 0 Then
                i = alarmRowCount - 1

                While i >= 0
                    If DataGridView_alarm.Rows(i).Cells(0).Value = devName Then
                        If i = 0 Then
                            DataGridView_alarm.Rows(i).Cells(0).Value = Nothing
                            DataGridView_alarm.Rows(i).Cells(1).Value = Nothing
                            DataGridView_alarm.Rows(i).Cells(2).Value = Nothing
                        Else
                            Try
                                DataGridView_alarm.Rows.RemoveAt(i)
                            Catch ex As Exception
                                DataGridView_alarm.Rows(i).Cells(0).Value = Nothing
                                DataGridView_alarm.Rows(i).Cells(1).Value = Nothing
                                DataGridView_alarm.Rows(i).Cells(2).Value = Nothing
                            End Try
                        End If
                    End If
                    i -= 1
                End While
            End If

        End If
        ' Stored device indices above the deleted one drop by one, and this runs even for a device
        ' that was not alarming. Example with devices 0 to 3 and alarm list {1, 3}: deleting
        ' device 1 removes its entry, leaving {3}, which becomes {2}.
        For i = 0 To alarmDevCount - 1
            If alarm_dev_index_list(i) > index Then alarm_dev_index_list(i) -= 1
        Next


        ' The device's five cells, disposed once the table below has let go of them.
        Dim cells() As Control = {control_dev_list(index), control_temp_list(index), control_color_list(index), control_check_list(index), control_alarm_list(index)}
        ' Every per-device list loses the same index so they all stay aligned. Any per-device list
        ' that AddDev appends to also has to be removed here.
        dev_addr_list.RemoveAt(index)
        control_dev_list.RemoveAt(index)
        control_temp_list.RemoveAt(index)
        control_color_list.RemoveAt(index)
        control_check_list.RemoveAt(index)
        control_alarm_list.RemoveAt(index)
        temp_series_list.RemoveAt(index)

        is_dev_open.RemoveAt(index)
        is_dev_alarm.RemoveAt(index)
        is_dev_simulating.RemoveAt(index)
        is_dev_connect_ok.RemoveAt(index)
        dev_simulate_rest_min.RemoveAt(index)
        dev_simulate_rest_second.RemoveAt(index)
        dev_simulate_addr.RemoveAt(index)
        dev_simulate_temp.RemoveAt(index)
        dev_alarm_event_list.RemoveAt(index)
        dev_alarm_time_list.RemoveAt(index)
        dev_retry_count_list.RemoveAt(index)
        dev_color_r_list.RemoveAt(index)
        dev_color_g_list.RemoveAt(index)
        dev_color_b_list.RemoveAt(index)

        ' Each column from index+1 to the old last moves one place left; each pass first removes
        ' whatever sits in column i. Example with 3 devices, deleting index 0: devCount becomes 2;
        ' pass 0 drops the deleted cells and moves column 1 to column 0; pass 1 moves column 2 to
        ' column 1.
        If index < devCount Then
            For i = index To devCount - 1
                TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(i, 0))
                TableLayoutPanel_dev.Controls.Add(TableLayoutPanel_dev.GetControlFromPosition(i + 1, 0), i, 0)
                TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(i, 1))
                TableLayoutPanel_dev.Controls.Add(TableLayoutPanel_dev.GetControlFromPosition(i + 1, 1), i, 1)
                TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(i, 2))
                TableLayoutPanel_dev.Controls.Add(TableLayoutPanel_dev.GetControlFromPosition(i + 1, 2), i, 2)
                TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(i, 3))
                TableLayoutPanel_dev.Controls.Add(TableLayoutPanel_dev.GetControlFromPosition(i + 1, 3), i, 3)
                TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(i, 4))
                TableLayoutPanel_dev.Controls.Add(TableLayoutPanel_dev.GetControlFromPosition(i + 1, 4), i, 4)
            Next
        End If
        ' This clears the old last column. If the deleted device was last, the loop above was
        ' skipped and these calls take its cells out. Otherwise the shift has already emptied that
        ' column. ColumnCount then shrinks to the new count.
        TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(devCount, 0))
        TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(devCount, 1))
        TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(devCount, 2))
        TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(devCount, 3))
        TableLayoutPanel_dev.Controls.Remove(TableLayoutPanel_dev.GetControlFromPosition(devCount, 4))
        TableLayoutPanel_dev.ColumnCount = devCount
        For Each cell As Control In cells
            cell.Dispose()
        Next

        ' With no devices left, the scene selection becomes -1, Timer_delay is started, all
        ' readings are cleared, every lamp turns green and every alarm flag is cleared.
        If devCount = 0 Then
            ComboBox_choose_scene_dev.SelectedIndex = -1
            selectedSceneIndex = -1
            ComboBox_choose_scene_dev.Text = "Choose Scene Device"
            Timer_delay.Enabled = True
            TextBox_site_temperature.Text = ""
            TextBox_env_temperature.Text = ""
            TextBox_internal_fan_speed.Text = ""
            TextBox_external_fan_speed.Text = ""
            TextBox_hardware_version.Text = ""
            TextBox_software_version.Text = ""
            TextBox_freeze_temperature.Text = ""
            TextBox_freeze_sensitivity.Text = ""
            TextBox_heat_temperature.Text = ""
            TextBox_heat_sensitivity.Text = ""
            TextBox_fan_work_time.Text = ""
            TextBox_fan_work_interval.Text = ""
            TextBox_high_temp_limit.Text = ""
            TextBox_low_temp_limit.Text = ""
            TextBox_real_temp.Text = ""

            PictureBox_alarm_control_hightemp.Image = greenLamp
            PictureBox_alarm_control_lowtemp.Image = greenLamp
            PictureBox_alarm_control_open.Image = greenLamp
            PictureBox_alarm_control_sensor_open.Image = greenLamp
            PictureBox_alarm_control_sensor_short.Image = greenLamp
            PictureBox_alarm_control_short.Image = greenLamp
            PictureBox_alarm_door.Image = greenLamp
            PictureBox_alarm_env_sensor_open.Image = greenLamp
            PictureBox_alarm_env_sensor_short.Image = greenLamp
            PictureBox_alarm_ex_fan_speed.Image = greenLamp
            PictureBox_alarm_ex_fan_stop.Image = greenLamp
            PictureBox_alarm_hydrogen_fan_stop.Image = greenLamp
            PictureBox_alarm_int_fan_speed.Image = greenLamp
            PictureBox_alarm_int_fan_stop.Image = greenLamp
            PictureBox_alarm_lackvol.Image = greenLamp
            PictureBox_alarm_overvol.Image = greenLamp
            PictureBox_alarm_smoke.Image = greenLamp
            PictureBox_alarm_vibrate.Image = greenLamp
            PictureBox_alarm_water.Image = greenLamp

            alarm_lackvol = False
            alarm_overvol = False
            alarm_intfan_speed = False
            alarm_intfan_stop = False
            alarm_extfan_speed = False
            alarm_extfan_stop = False
            alarm_hydrogen_fan_stop = False
            alarm_controller_open = False
            alarm_controller_short = False
            alarm_intsensor_open = False
            alarm_intsensor_short = False
            alarm_extsensor_open = False
            alarm_extsensor_short = False
            alarm_water = False
            alarm_door = False
            alarm_smoke = False
            alarm_vibrate = False
            alarm_high_temp = False
            alarm_low_temp = False

        End If


    End Sub

    ''' <summary>
    ''' Adds a history column and chart series for devName. Rnd returns a value from 0 up to but not
    ''' including 1, so each colour channel is an integer from 0 to 254.
    ''' </summary>
    Private Sub AddHistoryDev(ByVal devName As String)


        Dim cellHeight, i As Integer

        Dim r_color As Integer = Int(255 * Rnd()) 'generate R Byte
        Dim g_color As Integer = Int(255 * Rnd()) 'generate G Byte
        Dim b_color As Integer = Int(255 * Rnd()) 'generate B Byte
        Dim isColorRepeat As Boolean
        Dim redraws As Integer = 0
        ' The count goes up first, so historyDevCount - 1 is the new column. The colour check then
        ' compares against entries 0 to historyDevCount - 2, which are all the earlier colours.
        historyDevCount += 1
        TableLayoutPanel_history.ColumnCount = historyDevCount


        If historyDevCount > 1 Then
            isColorRepeat = True
            ' A new colour is drawn until it is at least 101 away from every existing history
            ' colour, and the check starts again from the first colour after each redraw. With
            ' many devices no such colour may be left, so the 1000th draw is kept as it is.
            While isColorRepeat AndAlso redraws < 1000
                isColorRepeat = False
                For i = 0 To historyDevCount - 2
                    If compareRGB(r_color, g_color, b_color, history_dev_color_r_list(i), history_dev_color_g_list(i), history_dev_color_b_list(i)) = True Then
                        r_color = Int(255 * Rnd()) 'generate R Byte
                        g_color = Int(255 * Rnd()) 'generate G Byte
                        b_color = Int(255 * Rnd()) 'generate B Byte
                        isColorRepeat = True
                        redraws += 1
                        Exit For
                    End If
                Next
                If isColorRepeat = False Then
                    Exit While
                End If
            End While
        End If
        history_dev_color_r_list.Add(r_color)
        history_dev_color_g_list.Add(g_color)
        history_dev_color_b_list.Add(b_color)

        Dim displayColor As Color = System.Drawing.Color.FromArgb(r_color, g_color, b_color)
        ' CInt rounds to the nearest integer, with ties going to even. A height of 150 over 4 rows
        ' gives 37.5, which rounds to 38.
        cellHeight = CInt(TableLayoutPanel_history.Height / TableLayoutPanel_history.RowCount)

        Dim tl_label_1 As New Label
        ' Unlike the other controls, the history colour control has a fixed size of 40 by 30
        ' rather than the cell size.
        Dim tc_color_1 As New Control_color(Me, 40, 30, displayColor)
        tc_color_1.setComponentPercent(38, 62)
        tc_color_1.setHistoryMode(True)
        Dim cb_1 As New Control_check(Me, ControlItemWidth, cellHeight)
        cb_1.setHistoryMode(True)

        tl_label_1.Text = devName
        tl_label_1.Width = ControlItemWidth
        tl_label_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        history_control_dev_list.Add(tl_label_1)
        history_control_color_list.Add(tc_color_1)
        history_control_check_list.Add(cb_1)

        TableLayoutPanel_history.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel_history.Controls.Add(tl_label_1, historyDevCount - 1, 0)
        TableLayoutPanel_history.Controls.Add(tc_color_1, historyDevCount - 1, 1)
        TableLayoutPanel_history.Controls.Add(cb_1, historyDevCount - 1, 2)

        TableLayoutPanel_history.ColumnStyles(historyDevCount - 1).SizeType = SizeType.Absolute
        TableLayoutPanel_history.ColumnStyles(historyDevCount - 1).Width = ControlItemWidth

        ' The series colour is read back from the colour control's buttonColor. The same series
        ' object goes both into history_temp_series_list and onto the chart.
        Dim series1 As New Series(devName)
        series1.ChartType = SeriesChartType.Line
        series1.BorderWidth = 2
        series1.Color = tc_color_1.buttonColor
        series1.XValueType = ChartValueType.Time
        series1.IsValueShownAsLabel = False
        series1.IsVisibleInLegend = False
        history_temp_series_list.Add(series1)
        Chart_temp.Series.Add(series1)
    End Sub
    ''' <summary>
    ''' Appends a new device at index devCount - 1 in every per-device list and adds a column at the
    ''' right of the device table. The device starts connected and not simulating, with the full
    ''' countdown. Its simulation address is set to devAddr, so the countdown's address check passes
    ''' once a simulation starts. Colours are random, with no distance check against other devices.
    ''' </summary>
    Private Sub AddDev(ByVal devAddr As Byte, ByVal devName As String)

        Dim cellHeight As Integer
        devCount += 1

        ComboBox_choose_scene_dev.Items.Add(devName)
        TableLayoutPanel_dev.ColumnCount = devCount
        is_dev_open.Add(False)
        is_dev_alarm.Add(False)
        is_dev_simulating.Add(False)
        ' Because it starts marked connected, the new device can be picked by the next polling
        ' round.
        is_dev_connect_ok.Add(True)
        dev_simulate_rest_min.Add(DEV_SIMULATE_MINUTE)
        dev_simulate_rest_second.Add(0)
        dev_simulate_addr.Add(devAddr)
        dev_simulate_temp.Add(0)
        dev_retry_count_list.Add(0)

        Dim r_color As Integer = Int(255 * Rnd()) 'generate R Byte
        Dim g_color As Integer = Int(255 * Rnd()) 'generate G Byte
        Dim b_color As Integer = Int(255 * Rnd()) 'generate B Byte


        dev_color_r_list.Add(r_color)
        dev_color_g_list.Add(g_color)
        dev_color_b_list.Add(b_color)

        Dim displayColor As Color = System.Drawing.Color.FromArgb(r_color, g_color, b_color)
        dev_alarm_event_list.Add(New List(Of String))
        dev_alarm_time_list.Add(New List(Of String))

        ' CInt rounds to the nearest integer, with ties going to even: a height of 150 over 5 rows
        ' gives exactly 30.
        cellHeight = CInt(TableLayoutPanel_dev.Height / TableLayoutPanel_dev.RowCount)

        Dim tl_label_1 As New Label
        Dim tc_temp_1 As New Control_temp(ControlItemWidth, cellHeight)
        Dim tc_color_1 As New Control_color(Me, ControlItemWidth, cellHeight, displayColor)
        Dim cb_1 As New Control_check(Me, ControlItemWidth, cellHeight)
        Dim ca_1 As New Control_alarm(ControlItemWidth, cellHeight)

        tl_label_1.Text = devName
        tl_label_1.Width = ControlItemWidth
        tl_label_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' The temperature control starts out displaying 20.
        tc_temp_1.setTemperature(20)

        dev_addr_list.Add(devAddr)
        control_dev_list.Add(tl_label_1)
        control_temp_list.Add(tc_temp_1)
        control_color_list.Add(tc_color_1)
        control_check_list.Add(cb_1)
        control_alarm_list.Add(ca_1)

        TableLayoutPanel_dev.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel_dev.Controls.Add(tl_label_1, devCount - 1, 0)
        TableLayoutPanel_dev.Controls.Add(tc_temp_1, devCount - 1, 1)
        TableLayoutPanel_dev.Controls.Add(tc_color_1, devCount - 1, 2)
        TableLayoutPanel_dev.Controls.Add(cb_1, devCount - 1, 3)
        TableLayoutPanel_dev.Controls.Add(ca_1, devCount - 1, 4)
        TableLayoutPanel_dev.ColumnStyles(devCount - 1).SizeType = SizeType.Absolute
        TableLayoutPanel_dev.ColumnStyles(devCount - 1).Width = ControlItemWidth

        Dim series1 As New Series(devName)
        series1.ChartType = SeriesChartType.Line
        series1.BorderWidth = 2
        series1.Color = tc_color_1.buttonColor
        series1.XValueType = ChartValueType.Time
        series1.IsValueShownAsLabel = False
        series1.IsVisibleInLegend = False
        temp_series_list.Add(series1)
        Chart_temp.Series.Add(series1)


        'TreeView_dev
        Dim treenode_dev As New TreeNode
        treenode_dev.Text = devName
        ' The node's Name holds the address as text, so address 12 becomes "12".
        treenode_dev.Name = devAddr.ToString
        TreeView_dev.Nodes(0).Nodes.Add(treenode_dev)
        TreeView_dev.ExpandAll()

        ' The device name is passed as a parameter. Any failure of the insert is ignored, and the
        ' device stays added in memory.
        If DBConnected = True Then
            Dim sql As New StringBuilder
            Dim cmd As System.Data.OleDb.OleDbCommand
            sql.Append("INSERT INTO [devices]([Device]) ")
            sql.Append(" VALUES(?)")
            cmd = New System.Data.OleDb.OleDbCommand(sql.ToString, DBConnection)
            cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter)
            cmd.Parameters(0).Value = devName

            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If

        'a table name cannot be a parameter; a closing bracket would end the quoted name
        If DBConnected = True AndAlso InStr(devName, "]") = 0 Then
            Dim sql As String
            Dim cmd As System.Data.OleDb.OleDbCommand
            sql = "CREATE TABLE [" & devName & "](Date_time datetime NOT NULL, Int_Temperature float NOT NULL,Ext_Temperature float,Int_Fan_Speed integer,Ext_Fan_Speed integer, PRIMARY KEY (Date_time))"
            cmd = New System.Data.OleDb.OleDbCommand(sql, DBConnection)

            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

        ' Only the first device added is selected automatically; later additions leave the current
        ' selection as it is.
        If devCount = 1 Then
            ComboBox_choose_scene_dev.SelectedIndex = 0
        End If


    End Sub

    ''' <summary>
    ''' Returns True when two colours are too close, meaning their straight-line RGB distance is
    ''' under 101. For example, (0,0,0) and (58,58,58) give √10092 ≈ 100.5, which is too close.
    ''' (0,0,0) and (60,60,60) give √10800 ≈ 103.9, which counts as distinct.
    ''' </summary>
    Private Function compareRGB(ByVal ar As Integer, ByVal ag As Integer, ByVal ab As Integer, _
                                ByVal br As Integer, ByVal bg As Integer, ByVal bb As Integer)
        Dim dif_r, dif_g, dif_b As Integer
        dif_r = ar - br
        dif_g = ag - bg
        dif_b = ab - bb
        If Math.Sqrt(dif_r * dif_r + dif_g * dif_g + dif_b * dif_b) < 101 Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
