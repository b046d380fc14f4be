' Runs the form's periodic work and several of its menu and combo-box handlers for monitored
' devices. Timer_loop_Tick is the hub. While the serial port is closed, it logs one disconnect and
' marks every device alarmed. While the port is open, it replays one queued operation whenever
' tSendCtl is IDLE, syncs the alarm-device list and the per-device alarm controls, redraws alarm
' lamps whose changed flag is set, and arms the receive and send timers. Requests made while the
' sender is BUSY are queued by delayOperation and later replayed against selectedSceneIndex, which
' is why changing the scene selection clears that queue. openDev builds a command frame in
' tSendCtl.data and writes it to comm, and the history handlers read DBConnection into a chart or
' a dialog.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks the history dialog for a device and time range, loads the matching rows and redraws
    ''' Chart_temp as a single point series. The visible X range is derived from the start time and
    ''' the current interval settings, not from the data's last timestamp.
    ''' </summary>
    Private Sub ToolStripMenuItem_history_curve_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The dialog is given the shared connection before it is shown, presumably so it can list
        ' the devices to choose from.
        Dialog_history_curve.DBConnection = DBConnection
        If (Dialog_history_curve.ShowDialog() = DialogResult.OK) Then
            Dim devName As String = Dialog_history_curve.devName
            ' The device name is used as a table name inside [ ] quoting, so any ']' is removed
            ' and cannot end the bracket early. A Nothing name becomes an empty string.
            Dim tableName As String = If(devName, "").Replace("]", "")
            ' Both bounds use the invariant culture with a fixed year/month/day and 24-hour
            ' pattern between # delimiters, so the query text does not depend on the user's
            ' regional settings. The bounds are exclusive and the rows are sorted by time.
            Dim querySelect As String = "SELECT * FROM [" + tableName + "] where [Date_time] >#" + Dialog_history_curve.fromDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) + "# AND [Date_time] <#" + Dialog_history_curve.toDateTime.ToString("yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo) + "# order by [Date_time]"
            Try
                ' Any failure from here on, including a table that does not exist for the chosen
                ' device, lands in the Catch and is reported as "no history data".
                Dim recordDc As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(querySelect, DBConnection)
                Dim recordDt As DataTable = New DataTable("users")
                ' The table name "users" has no effect on the query; Fill adds the result columns
                ' and rows to this empty table.
                recordDc.Fill(recordDt)
                ' With no rows the chart is left as it was and only a message is shown.
                Dim records As Int32 = recordDt.Rows.Count()
                If (records > 0) Then
                    ' These fields record that a history curve is on screen and save the two
                    ' trackbar positions at the moment it was drawn.
                    IsDisplayHistoryCurve = True
                    displayXValue = TrackBar_scan_interval.Value
                    displayYValue = TrackBar_temp.Value

                    ' Removing every series drops the live data, so only the history series
                    ' remains visible.
                    Chart_temp.Series.Clear()
                    Dim historySeries As Series = New Series("history")

                    ' Points are drawn without connecting lines. XValueType Time makes the axis
                    ' labels show times taken from OLE Automation date values.
                    historySeries.ChartType = SeriesChartType.Point
                    historySeries.BorderWidth = 2
                    historySeries.Color = Color.Blue
                    historySeries.XValueType = ChartValueType.Time
                    historySeries.IsValueShownAsLabel = False
                    Chart_temp.Series.Add(historySeries)

                    ' Each row becomes one point, so the chart holds as many points as the query
                    ' returned.
                    For i As Int32 = 0 To records - 1 Step 1
                        ' Column 0 must hold a DateTime, because ToOADate is called on it
                        ' late-bound, and column 1 gives the Y value. Any other type throws here
                        ' and is caught below.
                        historySeries.Points.AddXY(recordDt.Rows(i).Item(0).ToOADate(), recordDt.Rows(i).Item(1))
                    Next i

                    ' The window begins at the requested start time, not at the first returned
                    ' row.
                    displayFromDatetime = Dialog_history_curve.fromDateTime

                    ' The window length is totalIntervalCount × currentInterval in the current
                    ' unit. For example, in Minutes with a count of 10 and an interval of 5, the
                    ' window ends 50 minutes after the start.
                    Dim toDt As DateTime
                    If (currentIntervalType = DateTimeIntervalType.Seconds) Then
                        toDt = displayFromDatetime.AddSeconds(totalIntervalCount * currentInterval)
                    ElseIf (currentIntervalType = DateTimeIntervalType.Minutes) Then
                        toDt = displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval)
                    ElseIf (currentIntervalType = DateTimeIntervalType.Hours) Then
                        toDt = displayFromDatetime.AddHours(totalIntervalCount * currentInterval)
                    ElseIf (currentIntervalType = DateTimeIntervalType.Days) Then
                        toDt = displayFromDatetime.AddDays(totalIntervalCount * currentInterval)
                    Else
                        ' Any other interval type is treated as minutes.
                        toDt = displayFromDatetime.AddMinutes(totalIntervalCount * currentInterval)
                    End If

                    ' The axis limits are OLE Automation dates, so they match the X values added
                    ' above. Points outside the window stay in the series but fall outside the
                    ' visible range.
                    Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate()
                    Chart_temp.ChartAreas("Default").AxisX.Maximum = toDt.ToOADate()

                Else
                    ' No space comes before "has", so the device name runs straight into the word
                    ' in this message.
                    MessageBox.Show("Device " + devName + "has no data during this time!")
                End If
            Catch ex As Exception
                ' devName was set before the Try block, so it is available to this handler.
                MessageBox.Show(devName + " has no history data!")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Opens the source dialog to choose the device(s) and time range, then shows the alarm history
    ''' for that choice. Delete and save are enabled only for an admin login.
    ''' </summary>
    Private Sub ToolStripMenuItem_history_alarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_history_alarm.Click
        HistoryAlarmSourceDialog.DBConnection = DBConnection
        ' Nothing further happens unless the user confirms with OK.
        If (DialogResult.OK = HistoryAlarmSourceDialog.ShowDialog()) Then
            HistoryAlarmDialog.DBConnection = DBConnection
            ' The buttons are set on both branches, because the same dialog instance keeps its
            ' button state between uses.
            If (LoginAsAdmin) Then
                HistoryAlarmDialog.Button_del_selected.Enabled = True
                HistoryAlarmDialog.Button_del_all.Enabled = True
                HistoryAlarmDialog.Button_save.Enabled = True
            Else
                HistoryAlarmDialog.Button_del_selected.Enabled = False
                HistoryAlarmDialog.Button_del_all.Enabled = False
                HistoryAlarmDialog.Button_save.Enabled = False
            End If

            ' Passes whether all devices were chosen, the single device name and the time range.
            ' The dialog is expected to use the name only when "all" is unchecked.
            HistoryAlarmDialog.setDataSource(HistoryAlarmSourceDialog.CheckBox_all.Checked, HistoryAlarmSourceDialog.devName, HistoryAlarmSourceDialog.fromDateTime, HistoryAlarmSourceDialog.toDateTime)
            HistoryAlarmDialog.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Adds an operation id to the FIFO queue that Timer_loop_Tick drains one entry per tick while
    ''' the sender is idle. An id already waiting is not added again, so repeated requests collapse
    ''' into one pending replay.
    ''' </summary>
    Private Sub delayOperation(ByVal operate As Int32)
        ' The loop is a linear scan, which is fine because the queue holds at most one entry per
        ' distinct id.
        Dim opCount As Int32 = delay_operation_list.Count
        If (opCount > 0) Then
            For i As Int32 = 0 To opCount - 1 Step 1
                ' An exact match on the id means the operation is already pending, so the method
                ' returns.
                If delay_operation_list(i) = operate Then
                    Return
                End If
            Next i
        End If
        ' New ids go to the end, so operations replay in the order they were first requested.
        delay_operation_list.Add(operate)
    End Sub

    ''' <summary>
    ''' Empties the alarm grid and leaves only its uncommitted new row with blank cells. Unbinding
    ''' first lets the Rows collection be edited directly.
    ''' </summary>
    Private Sub cleanAlarmEvent()
        ' A bound grid does not allow direct row removal, so any data source is released before
        ' rows are touched.
        DataGridView_alarm.DataSource = Nothing
        ' RowCount includes the new-row placeholder. When it is 0 the method does nothing.
        Dim rows As Int32 = DataGridView_alarm.RowCount
        If (rows > 0) Then
            Try
                ' Removal runs from the bottom up, so deleting a row never shifts a row that has
                ' not been visited yet.
                For i As Int32 = rows - 1 To 0 Step -1
                    ' The placeholder new row cannot be removed and is skipped. It is the row that
                    ' remains as row 0.
                    If (Not DataGridView_alarm.Rows(i).IsNewRow) Then
                        DataGridView_alarm.Rows.Remove(DataGridView_alarm.Rows(i))
                    End If
                Next i
                ' Clears the three cells of the remaining row. This row is reused by the "all
                ' devices" fill, which writes into row 0 before inserting any rows.
                DataGridView_alarm.Item(0, 0).Value = Nothing
                DataGridView_alarm.Item(1, 0).Value = Nothing
                DataGridView_alarm.Item(2, 0).Value = Nothing
            Catch ex As Exception
                ' If removal throws partway through, row 0 is still cleared, so the top line never
                ' shows a stale event.
                DataGridView_alarm.Item(0, 0).Value = Nothing
                DataGridView_alarm.Item(1, 0).Value = Nothing
                DataGridView_alarm.Item(2, 0).Value = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the alarm grid for the chosen entry. Index 0 stands for all alarmed devices, and index
    ''' n ≥ 1 maps to alarm_dev_index_list(n − 1), matching the order in which Timer_loop_Tick adds
    ''' combo items.
    ''' </summary>
    Private Sub ComboBox_choose_alarm_dev_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_choose_alarm_dev.SelectedIndexChanged
        ' The selection is stored in a shared field before any early return.
        selectedAlarmIndex = ComboBox_choose_alarm_dev.SelectedIndex
        ' Focus is moved off the combo box to Button_read.
        Button_read.Focus()
        ' When the selection is cleared (−1), the grid is emptied and nothing is shown.
        If (selectedAlarmIndex < 0) Then
            cleanAlarmEvent()
            Return
        End If

        cleanAlarmEvent()
        ' The combo text is the device name shown in each row of the single-device view.
        Dim selectedText As String = ComboBox_choose_alarm_dev.Text
        If (selectedAlarmIndex >= 0) Then
            Dim eventCount As Int32
            ' For "all", each event goes into row 0 and later events push earlier rows down.
            If (selectedAlarmIndex = 0) Then ' chose all
                If (alarmDevCount > 0) Then

                    Dim totalCount As Int32 = 0
                    ' Devices are visited in the order they joined the alarm list. Rows from later
                    ' devices end up above those from earlier ones.
                    For i As Int32 = 0 To alarmDevCount - 1 Step 1
                        ' alarm_dev_index_list maps alarm-list positions to device indexes, which
                        ' are used for both the name and the event lists.
                        Dim index As Int32 = alarm_dev_index_list(i)
                        Dim devName As String = control_dev_list(index).Text
                        eventCount = dev_alarm_event_list(index).Count
                        If (eventCount > 0) Then
                            ' With three stored events [e0, e1, e2], j = 0 writes e2 into row 0, j
                            ' = 1 inserts and writes e1 above it, and j = 2 writes e0 on top. Each
                            ' device's block therefore reads e0, e1, e2 from top to bottom.
                            For j As Int32 = 0 To eventCount - 1 Step 1
                                ' The first event of all goes into the row left by
                                ' cleanAlarmEvent, so only later events need a new row inserted.
                                If (totalCount <> 0) Then
                                    DataGridView_alarm.Rows.Insert(0, 1)
                                End If
                                DataGridView_alarm.Item(0, 0).Value = devName
                                ' The time and event lists for a device are parallel, so the same
                                ' position gives the matching time and text.
                                DataGridView_alarm.Item(1, 0).Value = dev_alarm_time_list(index)(eventCount - 1 - j)
                                DataGridView_alarm.Item(2, 0).Value = dev_alarm_event_list(index)(eventCount - 1 - j)
                                totalCount += 1
                            Next j
                        End If
                    Next i

                End If
            Else ' chose a special device
                ' Offset by one because combo item 0 is the "all" entry.
                Dim index As Int32 = alarm_dev_index_list(selectedAlarmIndex - 1)
                eventCount = dev_alarm_event_list(index).Count
                If (eventCount > 0) Then
                    ' Sizing the grid once allocates every row before the cells are filled.
                    DataGridView_alarm.RowCount = eventCount
                    ' Row i gets stored element eventCount − 1 − i, so the last stored event is at
                    ' the top. With [e0, e1, e2] the rows read e2, e1, e0.
                    For i As Int32 = 0 To eventCount - 1 Step 1
                        DataGridView_alarm.Item(0, i).Value = selectedText
                        DataGridView_alarm.Item(1, i).Value = dev_alarm_time_list(index)(eventCount - 1 - i)
                        DataGridView_alarm.Item(2, i).Value = dev_alarm_event_list(index)(eventCount - 1 - i)
                    Next i
                End If
            End If
            Return
        End If

    End Sub

    ''' <summary>
    ''' Switches the detail panel to another device. It drops queued operations, resets every field,
    ''' lamp and alarm flag for the panel, syncs the open/close radio buttons with the device state,
    ''' and starts a parameter read when the link is up.
    ''' </summary>
    Private Sub ComboBox_choose_scene_dev_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_choose_scene_dev.SelectedIndexChanged
        ' Queued operations replay against selectedSceneIndex, so any left over would act on the
        ' newly selected device. They are discarded here.
        delay_operation_list.Clear()
        ' Everything below, and every later replay, uses this index.
        selectedSceneIndex = ComboBox_choose_scene_dev.SelectedIndex
        setButtonEnable(Button_set_param, True)
        setButtonEnable(Button_read, True)
        ' The device-specific display is skipped when nothing is selected or no devices exist.
        ' Both operands of And are always evaluated, which is harmless because both are simple
        ' comparisons.
        If ((selectedSceneIndex >= 0) And (devCount > 0)) Then
            If (is_dev_connect_ok(selectedSceneIndex) = True) Then
                PictureBox_alarm_com.Image = greenLamp
                Label_alarm_com.Text = "Connected"
            Else
                PictureBox_alarm_com.Image = redLamp
                Label_alarm_com.Text = "COM Error"
            End If

            ' Shows the device's stored simulated temperature with one decimal, so a value of
            ' 23.46 appears as "23.5".
            TextBox_fake_temp.Text = dev_simulate_temp(selectedSceneIndex).ToString("f1")
            Button_set_fake_temp.Text = "Set"
        End If

        ' Readings from the previous device are blanked until the new read returns.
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

        ' Every lamp starts green. Timer_loop_Tick turns a lamp red only after the matching alarm
        ' flag and its changed flag are set.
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

        ' Resetting the flags keeps one device's alarm state from carrying over to the next. The
        ' *_changed flags are left as they are.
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

        ' Makes the radio buttons match whether the selected device is open.
        If ((devCount > 0) And (selectedSceneIndex >= 0)) Then
            If (is_dev_open(selectedSceneIndex) = True) Then
                If (RadioButton_open.Checked = False) Then
                    ' operateCanceled is set before Checked changes, so it is already in place
                    ' when any CheckedChanged handler runs as a result.
                    operateCanceled = True
                    RadioButton_open.Checked = True
                    RadioButton_close.Checked = False
                End If
            Else
                If (RadioButton_open.Checked = True) Then
                    operateCanceled = True
                    RadioButton_open.Checked = False
                    RadioButton_close.Checked = True
                End If
            End If
        End If
        ' Focus moves to Button_read before it may be clicked programmatically.
        Button_read.Focus()
        ' A read is started only when the port is open and the device's last link state is good.
        ' Otherwise, a closed port overrides the link lamp set above with "Disconnected".
        If (comm.IsOpen) Then
            If ((selectedSceneIndex >= 0) AndAlso (is_dev_connect_ok(selectedSceneIndex) = True)) Then
                ' PerformClick runs the Read button's handler as if the user had clicked it.
                Button_read.PerformClick()
            End If
        Else
            PictureBox_alarm_com.Image = redLamp
            Label_alarm_com.Text = "Disconnected"
        End If
    End Sub

    ''' <summary>
    ''' Periodic driver for communication state and the UI. Each tick, with the port closed, it
    ''' handles the disconnect and returns early. With the port open it replays at most one queued
    ''' operation, syncs alarm lists and lamps, arms the timeout timers and applies a pending
    ''' address change.
    ''' </summary>
    Private Sub Timer_loop_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_loop.Tick
        ' When the port is closed, only the disconnect handling and the per-device alarm marking
        ' run. The rest of the tick is skipped.
        If (comm.IsOpen = False) Then ' If serial port not open
            ' is_com_open remembers the last seen port state, so the block below runs once per
            ' open-to-closed transition, not on every tick.
            If (is_com_open = True) Then ' If serial port was open
                ' The flag is cleared before the modal MessageBox below. Timer ticks that run
                ' while the box is open therefore do not log the disconnect a second time.
                is_com_open = False
                ' comm.IsOpen is False here, so these lines always produce "Connect" and offLamp.
                ' They keep the button and menu consistent with the port.
                ToolStripButton_connect.Text = If(comm.IsOpen, "Disconnect", "Connect")
                ToolStripMenuItem_connect.Text = If(comm.IsOpen, "Disconnect", "Connect")

                ToolStripButton_connect.Image = If(comm.IsOpen, onLamp, offLamp)

                ' Alarm rows are written only when devices exist and the database is connected.
                ' The lamp and label update depends only on devices existing.
                If (devCount > 0) Then
                    If (DBConnected = True) Then
                        Dim theTime = DateTime.Now
                        Dim sqlInsert As New StringBuilder
                        ' OleDb parameters are positional, so the three ? markers are bound in the
                        ' order they are added below.
                        sqlInsert.Append("INSERT INTO [alarm]([Date_time],[Device],[Alarm]) ")
                        sqlInsert.Append(" VALUES(?,?,?)")

                        ' One command object is reused for every device, with only the parameter
                        ' values changing.
                        Dim insertCommand As New OleDb.OleDbCommand(sqlInsert.ToString(), DBConnection)
                        ' The parameters are unnamed because OleDb matches them by position, not
                        ' by name.
                        insertCommand.Parameters.Add(New OleDb.OleDbParameter())
                        insertCommand.Parameters.Add(New OleDb.OleDbParameter())
                        insertCommand.Parameters.Add(New OleDb.OleDbParameter())
                        ' Every device gets the same timestamp, so one disconnect appears as one
                        ' moment in the alarm table.
                        For i As Int32 = 0 To devCount - 1 Step 1
                            insertCommand.Parameters(0).Value = theTime
                            insertCommand.Parameters(1).Value = control_dev_list(i).Text
                            insertCommand.Parameters(2).Value = "communication disconnected"
                            ' A failed insert for one device is ignored, so the remaining devices
                            ' are still logged and flagged.
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception

                            End Try
                            ' The in-memory alarm list gets the event even if the database insert
                            ' failed.
                            setAlarmEvent(i, control_dev_list(i).Text, theTime.ToString("yyyy/MM/dd HH:mm:ss"), "communication disconnected!")
                            ' Setting is_dev_alarm makes the alarm-list sync below add the device
                            ' to the alarm combo once the port is open again.
                            is_dev_alarm(i) = True
                        Next i
                    End If
                    PictureBox_alarm_com.Image = redLamp
                    Label_alarm_com.Text = "Disconnected"
                End If
                ' The message appears once per transition because of the flag cleared above.
                MessageBox.Show("Serial port communication error!")
            End If

            ' While the port stays closed, every device's alarm control is forced on each tick.
            ' setAlarm is called only when the state actually differs.
            If (devCount > 0) Then
                For i As Int32 = 0 To devCount - 1 Step 1
                    If control_alarm_list(i).getAlarm() <> True Then
                        control_alarm_list(i).setAlarm(True)
                    End If
                Next i
            End If

            ' The queue, lamps and timers are left untouched until the port is open again.
            Return
        End If

        ' Queued operations are replayed only when no command is awaiting a reply. Each tick
        ' handles at most one of them.
        If (tSendCtl.status = COM_SEND_STATUS.IDLE) Then
            Dim operationCount As Int32 = delay_operation_list.Count
            If (operationCount > 0) Then
                ' The head of the queue is removed before it runs. If the replayed call finds the
                ' sender busy and queues itself again, it goes to the back of the queue.
                Dim delayOperationId As Int32 = delay_operation_list(0)
                delay_operation_list.RemoveAt(0)

                ' Each id maps to the same action the user would trigger: a direct call or a
                ' button's PerformClick.
                Select Case (delayOperationId)
                    Case OPERATE_OPEN_DEV
                        ' Open, close, and the clicked buttons act on the device selected now, not
                        ' the one selected when the request was queued.
                        openDev(selectedSceneIndex)
                    Case OPERATE_CLOSE_DEV
                        closeDev(selectedSceneIndex)
                    Case OPERATE_GET_PARAM
                        Button_read.PerformClick()
                    Case OPERATE_SET_PARAM
                        Button_set_param.PerformClick()
                    Case OPERATE_SIMULATE
                        Button_simulate.PerformClick()
                    Case OPERATE_STOP_SIMULATE
                        stopSimulate(stopSimulateIndex)
                    Case OPERATE_START_SIMULATE
                        Button_set_fake_temp.PerformClick()
                    Case OPERATE_WRITE_ADDR
                        writeDevAddr()
                    ' Unknown ids are dropped silently.
                    Case Else

                End Select
            End If
        End If

        ' Keeps the alarm-device list and combo in step with is_dev_alarm, and syncs each device's
        ' alarm control.
        If (devCount > 0) Then
            For i As Int32 = 0 To devCount - 1 Step 1
                ' Devices only ever join the alarm list here. Clearing is_dev_alarm turns off the
                ' device's alarm control but keeps its combo entry.
                If (is_dev_alarm(i) = True) Then
                    ' A linear search keeps each device in alarm_dev_index_list at most once.
                    If (alarmDevCount > 0) Then
                        Dim alreadyHas As Boolean = False
                        For j As Int32 = 0 To alarmDevCount - 1 Step 1
                            If (alarm_dev_index_list(j) = i) Then
                                alreadyHas = True
                                Exit For
                            End If
                        Next j

                        ' alarmDevCount, the list and the combo are all extended together. This
                        ' keeps combo item n + 1 aligned with list entry n for the alarm combo
                        ' handler.
                        If (Not alreadyHas) Then
                            alarmDevCount += 1
                            alarm_dev_index_list.Add(i)
                            ComboBox_choose_alarm_dev.Items.Add(control_dev_list(i).Text)
                        End If
                    Else
                        ' When the count is 0, the list is cleared first so stale entries cannot
                        ' offset the new first entry.
                        alarmDevCount = 1
                        alarm_dev_index_list.Clear()
                        alarm_dev_index_list.Add(i)
                        ComboBox_choose_alarm_dev.Items.Add(control_dev_list(i).Text)
                    End If
                    ' setAlarm is called only on a change, to avoid redundant updates every tick.
                    If (control_alarm_list(i).getAlarm() <> True) Then
                        control_alarm_list(i).setAlarm(True)
                    End If
                Else
                    ' A device whose alarm flag is clear has its control switched off.
                    If (control_alarm_list(i).getAlarm = True) Then
                        control_alarm_list(i).setAlarm(False)
                    End If
                End If
            Next i
        End If

        ' Lamp redraws apply only to the selected device's panel. Each *_changed flag is consumed
        ' here, so a lamp is repainted once per change rather than on every tick.
        If (selectedSceneIndex >= 0) Then
            ' If the changed flag was set while no device was selected, it stays set and is
            ' applied once a device is selected.
            If (alarm_lackvol_changed = True) Then
                If (alarm_lackvol = True) Then
                    PictureBox_alarm_lackvol.Image = redLamp
                Else
                    PictureBox_alarm_lackvol.Image = greenLamp
                End If
                ' The flag is cleared only after the lamp shows the current value.
                alarm_lackvol_changed = False
            End If

            If (alarm_overvol_changed = True) Then
                If (alarm_overvol = True) Then
                    PictureBox_alarm_overvol.Image = redLamp
                Else
                    PictureBox_alarm_overvol.Image = greenLamp
                End If
                alarm_overvol_changed = False
            End If

            If (alarm_intfan_speed_changed = True) Then
                If (alarm_intfan_speed = True) Then
                    PictureBox_alarm_int_fan_speed.Image = redLamp
                Else
                    PictureBox_alarm_int_fan_speed.Image = greenLamp
                End If
                alarm_intfan_speed_changed = False
            End If

            If (alarm_intfan_stop_changed = True) Then
                If (alarm_intfan_stop = True) Then
                    PictureBox_alarm_int_fan_stop.Image = redLamp
                Else
                    PictureBox_alarm_int_fan_stop.Image = greenLamp
                End If
                alarm_intfan_stop_changed = False
            End If

            If (alarm_extfan_speed_changed = True) Then
                If (alarm_extfan_speed = True) Then
                    PictureBox_alarm_ex_fan_speed.Image = redLamp
                Else
                    PictureBox_alarm_ex_fan_speed.Image = greenLamp
                End If
                alarm_extfan_speed_changed = False
            End If

            If (alarm_extfan_stop_changed = True) Then
                If (alarm_extfan_stop = True) Then
                    PictureBox_alarm_ex_fan_stop.Image = redLamp
                Else
                    PictureBox_alarm_ex_fan_stop.Image = greenLamp
                End If
                alarm_extfan_stop_changed = False
            End If

            If (alarm_hydrogen_fan_stop_changed = True) Then
                If (alarm_hydrogen_fan_stop = True) Then
                    PictureBox_alarm_hydrogen_fan_stop.Image = redLamp
                Else
                    PictureBox_alarm_hydrogen_fan_stop.Image = greenLamp
                End If
                alarm_hydrogen_fan_stop_changed = False
            End If

            If (alarm_controller_open_changed = True) Then
                If (alarm_controller_open = True) Then
                    PictureBox_alarm_control_open.Image = redLamp
                Else
                    PictureBox_alarm_control_open.Image = greenLamp
                End If
                alarm_controller_open_changed = False
            End If

            If (alarm_controller_short_changed = True) Then
                If (alarm_controller_short = True) Then
                    PictureBox_alarm_control_short.Image = redLamp
                Else
                    PictureBox_alarm_control_short.Image = greenLamp
                End If
                alarm_controller_short_changed = False
            End If

            If (alarm_intsensor_open_changed = True) Then
                If (alarm_intsensor_open = True) Then
                    PictureBox_alarm_control_sensor_open.Image = redLamp
                Else
                    PictureBox_alarm_control_sensor_open.Image = greenLamp
                End If
                alarm_intsensor_open_changed = False
            End If

            If (alarm_intsensor_short_changed = True) Then
                If (alarm_intsensor_short = True) Then
                    PictureBox_alarm_control_sensor_short.Image = redLamp
                Else
                    PictureBox_alarm_control_sensor_short.Image = greenLamp
                End If
                alarm_intsensor_short_changed = False
            End If

            If (alarm_extsensor_open_changed = True) Then
                If (alarm_extsensor_open = True) Then
                    PictureBox_alarm_env_sensor_open.Image = redLamp
                Else
                    PictureBox_alarm_env_sensor_open.Image = greenLamp
                End If
                alarm_extsensor_open_changed = False
            End If

            If (alarm_extsensor_short_changed = True) Then
                If (alarm_extsensor_short = True) Then
                    PictureBox_alarm_env_sensor_short.Image = redLamp
                Else
                    PictureBox_alarm_env_sensor_short.Image = greenLamp
                End If
                alarm_extsensor_short_changed = False
            End If

            If (alarm_water_changed = True) Then
                If (alarm_water = True) Then
                    PictureBox_alarm_water.Image = redLamp
                Else
                    PictureBox_alarm_water.Image = greenLamp
                End If
                alarm_water_changed = False
            End If

            If (alarm_door_changed = True) Then
                If (alarm_door = True) Then
                    PictureBox_alarm_door.Image = redLamp
                Else
                    PictureBox_alarm_door.Image = greenLamp
                End If
                alarm_door_changed = False
            End If

            If (alarm_smoke_changed = True) Then
                If (alarm_smoke = True) Then
                    PictureBox_alarm_smoke.Image = redLamp
                Else
                    PictureBox_alarm_smoke.Image = greenLamp
                End If
                alarm_smoke_changed = False
            End If

            If (alarm_vibrate_changed = True) Then
                If (alarm_vibrate = True) Then
                    PictureBox_alarm_vibrate.Image = redLamp
                Else
                    PictureBox_alarm_vibrate.Image = greenLamp
                End If
                alarm_vibrate_changed = False
            End If

            If (alarm_high_temp_changed = True) Then
                If (alarm_high_temp = True) Then
                    PictureBox_alarm_control_hightemp.Image = redLamp
                Else
                    PictureBox_alarm_control_hightemp.Image = greenLamp
                End If
                alarm_high_temp_changed = False
            End If

            If (alarm_low_temp_changed = True) Then
                If (alarm_low_temp = True) Then
                    PictureBox_alarm_control_lowtemp.Image = redLamp
                Else
                    PictureBox_alarm_control_lowtemp.Image = greenLamp
                End If
                alarm_low_temp_changed = False
            End If
            ' The link lamp reads is_dev_connect_ok for the selected device rather than a separate
            ' alarm flag.
            If (alarm_com_changed = True) Then
                ' selectedSceneIndex is known to be at least 0 here because of the enclosing
                ' check.
                If (is_dev_connect_ok(selectedSceneIndex) = True) Then
                    PictureBox_alarm_com.Image = greenLamp
                    Label_alarm_com.Text = "Connected"
                Else
                    PictureBox_alarm_com.Image = redLamp
                    Label_alarm_com.Text = "COM Error"
                End If
                alarm_com_changed = False
            End If
        End If

        ' The receive timeout timer runs only while tRevCtl is waiting, as marked by time_out_flag
        ' = 1.
        If (tRevCtl.time_out_flag = 1) Then
            Timer_receive.Enabled = True
        Else
            Timer_receive.Enabled = False
        End If

        ' Setting time_out_flag to 1, as openDev does after writing, starts the send timeout on
        ' the next tick.
        If (tSendCtl.time_out_flag = 1) Then
            Timer_send.Interval = PKG_SEND_TIMEOUT ' 1S
            Timer_send.Enabled = True
            Timer_send.Start()
        Else
            Timer_send.Enabled = False
        End If

        ' The flag is consumed first, so a pending address change is handled only once.
        If (DevAddrChanged = True) Then
            DevAddrChanged = False
            ' AndAlso checks the index bound before the list is read. The old-value check makes
            ' sure the address has not changed again since the write was requested.
            If ((devCount > writeAddrIndex) AndAlso dev_addr_list(writeAddrIndex) = writeAddrOldValue) Then
                EditDev(writeAddrIndex, writeAddrNewValue, control_dev_list(writeAddrIndex).Text)
            End If
        End If

    End Sub

    '***************************************************************************
    ' Name:         openDev
    ' Function:     Send the open device command to the device.
    ' Input:        index    The device index.    
    '***************************************************************************
    Private Sub openDev(ByVal index As Int32)
        ' A status of IDLE means no command is awaiting a reply. Setting it to BUSY claims the sender,
        ' and while it is held a request is queued instead of being sent.
        If (tSendCtl.status = COM_SEND_STATUS.IDLE) Then
            ' This and the writes below fill the single shared tSendCtl buffer, so nothing else
            ' may use it until the reply or timeout frees the sender.
            tSendCtl.status = COM_SEND_STATUS.BUSY
            Dim cmdList As List(Of Byte)
            Dim sum As Byte = 0
            ' u16sum feeds the CRC nibble fields. u8_0 and u8_1 are the two bytes of its 16-bit
            ' value.
            Dim u16sum As U16 = New U16

            ' The command's data byte is 0 for this request.
            Dim send_value As Byte = 0

            ' The frame starts with the start flag in data(0). The header goes in data(1) to
            ' data(8), the CRC nibbles in data(9) to data(12), the checksum in data(15) to
            ' data(18) and the end flag in data(19).
            tSendCtl.data(0) = PKG_START_FLAG

            ' The header carries the target device address, the open/close command, the device
            ' type and the protocol version.
            Dim header As QuestHeader = New QuestHeader
            header.addr = dev_addr_list(index)
            header.command = COMMAND_OPEN_CLOSE
            header.dev_type = PKG_DEV_TYPE
            header.version = PKG_COMMUNICATION_VERSION

            ' The structure is marshalled to unmanaged memory and copied back out, which gives its
            ' raw bytes in memory layout order.
            Dim tmpSize As Int32 = Marshal.SizeOf(header)
            Dim tmpPoint As IntPtr = Marshal.AllocHGlobal(tmpSize)
            Marshal.StructureToPtr(header, tmpPoint, False)
            ' The byte array is sized to the marshalled size, so the copy below fills it exactly.
            Dim valueList(tmpSize - 1) As Byte
            Marshal.Copy(tmpPoint, valueList, 0, tmpSize)
            ' The unmanaged buffer is freed right after the copy, so nothing points to it
            ' afterwards.
            Marshal.FreeHGlobal(tmpPoint)

            ' The raw header bytes are converted to a list of ASCII characters, and only the first
            ' eight entries are copied into the frame.
            cmdList = byteArrayToAscList(valueList, HEADER_LENGTH)
            ' cmdList must have at least eight entries, or the loop throws.
            For i As Int32 = 0 To 7 Step 1
                tSendCtl.data(1 + i) = cmdList(i)
            Next i

            ' send_value is 0, so both data characters encode nibble 0. The high nibble comes
            ' first.
            tSendCtl.data(OFFSET_DATA) = byteToAsc(send_value >> 4)
            tSendCtl.data(OFFSET_DATA + 1) = byteToAsc(send_value And &HF)

            ' The CRC nibbles are taken from the fixed value in u16sum, not from the frame bytes.
            u16sum.value = 2

            Dim crc_low As Byte = 0

            Dim crc_middle As Byte = u16sum.u8_1 And &HF
            Dim crc_middle_high As Byte = u16sum.u8_0 >> 4
            Dim crc_high As Byte = u16sum.u8_0 And &HF

            ' The low CRC slot holds the 4-bit two's complement of the three other nibbles.
            sum = 0

            ' Worked case: if the three nibbles sum to 5, then 5 Xor &HF = 10, plus 1 gives 11,
            ' and And &HF keeps 11. Adding 5 + 11 gives 16, which is 0 in 4 bits.
            sum = crc_middle + crc_middle_high + crc_high
            sum = sum Xor &HF
            sum = sum + 1
            sum = sum And &HF

            ' Each nibble is written as one ASCII character through byteToAsc.
            tSendCtl.data(9) = byteToAsc(sum) ' CRC low
            tSendCtl.data(10) = byteToAsc(crc_middle) ' CRC middle low
            tSendCtl.data(11) = byteToAsc(crc_middle_high) ' CRC middle high
            tSendCtl.data(12) = byteToAsc(crc_high) 'CRC high

            ' The data characters are written to the same positions again with the same values.
            tSendCtl.data(OFFSET_DATA) = byteToAsc(send_value >> 4)
            tSendCtl.data(OFFSET_DATA + 1) = byteToAsc(send_value And &HF)

            ' Each frame has 20 bytes, and the positions below are counted back from this length.
            tSendCtl.count = 20

            Dim checksum As U16 = New U16
            Dim addSum As UInt16 = 0 ' Checksum result is 2 bytes.
            ' The checksum covers data(1) to data(14): every byte after the start flag and before
            ' the checksum field. Fourteen bytes of at most 255 each cannot overflow UInt16.
            For i As Int32 = 1 To tSendCtl.count - 6 Step 1
                addSum += tSendCtl.data(i)
            Next i

            ' Inverting and adding 1 gives the 16-bit two's complement. For a byte sum of &H0300
            ' the result is &HFD00, and &H0300 + &HFD00 wraps to 0.
            addSum = addSum Xor &HFFFF ' Checksum uses 2's complement.
            ' Only a sum of 0 makes addSum &HFFFF after the Xor, so that the +1 overflows UInt16
            ' and throws. Setting 0 in the Catch is the correct two's complement of 0.
            Try
                addSum = addSum + 1
            Catch ex As Exception

                addSum = 0
            End Try

            ' Loading the value into a U16 splits it into u8_0 and u8_1 for the nibble writes.
            checksum.value = addSum

            ' The checksum is sent as four ASCII nibbles: u8_1 high and low, then u8_0 high and
            ' low.
            tSendCtl.data(tSendCtl.count - 5) = byteToAsc(checksum.u8_1 >> 4)
            tSendCtl.data(tSendCtl.count - 4) = byteToAsc(checksum.u8_1 And &HF)
            tSendCtl.data(tSendCtl.count - 3) = byteToAsc(checksum.u8_0 >> 4)
            tSendCtl.data(tSendCtl.count - 2) = byteToAsc(checksum.u8_0 And &HF)
            ' The end flag takes the last position, data(count − 1), which is data(19).
            tSendCtl.data(tSendCtl.count - 1) = PKG_END_FLAG
            tSendCtl.time_out = PKG_SEND_TIMEOUT ' 1000ms = 1s 
            ' time_out_flag = 1 makes the next Timer_loop_Tick start Timer_send with the send
            ' timeout.
            tSendCtl.time_out_flag = 1
            ' param records which command is outstanding.
            tSendCtl.param = COMMAND_OPEN_CLOSE
            ' Exactly count bytes are sent, starting at data(0).
            comm.Write(tSendCtl.data, 0, tSendCtl.count)
        Else
            ' Queued as OPERATE_OPEN_DEV. Timer_loop replays it once the sender is free, against
            ' whichever device is selected at that moment.
            delayOperation(OPERATE_OPEN_DEV)
        End If
    End Sub

End Class
