' Handles the main form's controls for the serial link and builds the framed ASCII requests sent
' to the devices on it. Every request goes through the one shared send slot, tSendCtl. A sender
' checks that the slot is IDLE and marks it BUSY. It then fills the slot's buffer with a start
' flag, the marshalled header, a length field, the payload, a checksum and an end flag, records
' its command in tSendCtl.param and writes the buffer. Timer_send_Tick resends that buffer while
' retryCount lasts, then takes the failure path chosen by the recorded command. On failure,
' polling moves from getData to getAlarm for the same device, and from getAlarm to getData for the
' next device still marked reachable.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Win32.SafeHandles

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables and shows the parameter boxes for the chosen mode. This handles only
    ''' RadioButton_freeze's event, so the ElseIf branches run when that event fires while freeze is
    ''' unchecked and another mode is checked. Freeze, heat and heat-and-cool show every box and
    ''' differ only in which pair can be edited. PID hides the sensitivity and heat fields, leaving
    ''' one temperature box, and drops "(C)" from its label.
    ''' </summary>
    Private Sub RadioButton_freeze_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_freeze.CheckedChanged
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
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Visible = False
            TextBox_heat_temperature.Visible = False
            TextBox_heat_sensitivity.Visible = False
            Label_cool_sensitivity.Visible = False
            Label_heat_sensitivity.Visible = False
            Label_heat_temp.Visible = False

            Label_cool_temp.Text = "Temperature:"
        End If

        ' Every path through this handler puts an asterisk on the Set button caption, including
        ' when no mode branch matched.
        Button_set_param.Text = "Set*"
    End Sub

    ''' <summary>
    ''' Closes nothing itself. After confirmation it saves settings and raises CloseAllDev, the flag
    ''' that Timer_send_Tick checks first when an open/close or simulation request runs out of
    ''' retries.
    ''' </summary>
    Private Sub ToolStripMenuItem_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_exit.Click
        If MsgBox("Are you sure to quit?", MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then
            saveSettings()
            Me.CloseAllDev = True
        End If

    End Sub

    ''' <summary>
    ''' Rescales the chart's time axis to the step picked on the track bar, from position 0 (1 s) to
    ''' position 10 (1 day). The window spans totalIntervalCount steps from the start time: at
    ''' position 3 (5 min) with a count of 12, the axis covers 12 × 5 = 60 minutes. currentInterval
    ''' and currentIntervalType keep the chosen step; a position outside 0–10 leaves both unchanged
    ''' and toDateTime at its default.
    ''' </summary>
    Private Sub TrackBar_scan_interval_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar_scan_interval.Scroll
        Dim fromDateTime As Date
        ' History mode measures from the history start time; live mode measures from the live
        ' display start.
        If Me.IsDisplayHistoryCurve Then
            fromDateTime = Me.displayHistoryFromDatetime
        Else
            fromDateTime = Me.displayFromDatetime
        End If
        Dim toDateTime As Date
        Select Case TrackBar_scan_interval.Value
            Case 0
                currentInterval = 1.0
                currentIntervalType = DateTimeIntervalType.Seconds
                Label_scan_interval.Text = "1sec"
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds
                toDateTime = fromDateTime.AddSeconds(totalIntervalCount * currentInterval)
            Case 1
                currentInterval = 10.0
                currentIntervalType = DateTimeIntervalType.Seconds
                Label_scan_interval.Text = "10sec"
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm:ss"
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds
                toDateTime = fromDateTime.AddSeconds(totalIntervalCount * currentInterval)
            Case 2
                currentInterval = 1.0
                currentIntervalType = DateTimeIntervalType.Minutes
                Label_scan_interval.Text = "1min"
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Minutes
                toDateTime = fromDateTime.AddMinutes(totalIntervalCount * currentInterval)
            Case 3
                currentInterval = 5.0
                currentIntervalType = DateTimeIntervalType.Minutes
                Label_scan_interval.Text = "5min"
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Minutes
                toDateTime = fromDateTime.AddMinutes(totalIntervalCount * currentInterval)
            Case 4
                currentInterval = 10.0
                Label_scan_interval.Text = "10min"
                currentIntervalType = DateTimeIntervalType.Minutes
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Minutes
                toDateTime = fromDateTime.AddMinutes(totalIntervalCount * currentInterval)
            Case 5
                currentInterval = 30.0
                Label_scan_interval.Text = "30min"
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                currentIntervalType = DateTimeIntervalType.Minutes
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Minutes
                toDateTime = fromDateTime.AddMinutes(totalIntervalCount * currentInterval)
            Case 6
                currentInterval = 1.0
                Label_scan_interval.Text = "1hour"
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                currentIntervalType = DateTimeIntervalType.Hours
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours
                toDateTime = fromDateTime.AddHours(totalIntervalCount * currentInterval)
            Case 7
                currentInterval = 2.0
                Label_scan_interval.Text = "2hour"
                currentIntervalType = DateTimeIntervalType.Hours
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours
                toDateTime = fromDateTime.AddHours(totalIntervalCount * currentInterval)
            Case 8
                currentInterval = 6.0
                Label_scan_interval.Text = "6hour"
                currentIntervalType = DateTimeIntervalType.Hours
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd HH:mm"
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours
                toDateTime = fromDateTime.AddHours(totalIntervalCount * currentInterval)
            Case 9
                currentInterval = 12.0
                Label_scan_interval.Text = "12hour"
                currentIntervalType = DateTimeIntervalType.Hours
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd HH:mm"
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours
                toDateTime = fromDateTime.AddHours(totalIntervalCount * currentInterval)
            Case 10
                currentInterval = 1.0
                Label_scan_interval.Text = "1day"
                currentIntervalType = DateTimeIntervalType.Days
                Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "MM/dd"
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Days
                toDateTime = fromDateTime.AddDays(totalIntervalCount * currentInterval)
        End Select
        ' Only the live window's end is stored; in history mode the computed end sets the axis and
        ' nothing else.
        If Not Me.IsDisplayHistoryCurve Then
            displayToDatetime = toDateTime
        End If

        ' The chart's date axis works in OLE Automation date numbers, so both bounds go through
        ' ToOADate. Interval counts in the IntervalType units set above, so 5 with Minutes puts a
        ' mark every five minutes.
        Chart_temp.ChartAreas("Default").AxisX.Minimum = fromDateTime.ToOADate
        Chart_temp.ChartAreas("Default").AxisX.Maximum = toDateTime.ToOADate
        Chart_temp.ChartAreas("Default").AxisX.Interval = currentInterval

    End Sub


    ''' <summary>
    ''' Only the port name is written to Settings.ini beside the executable; the baud rate from the
    ''' dialog is kept in memory only.
    ''' </summary>
    Private Sub ToolStripButton_setting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_setting.Click

        If ComSettingDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            portName = ComSettingDialog.portName
            baudRate = ComSettingDialog.baudRate
            Dim ini As String = Application.StartupPath + "\Settings.ini"
            WriteINI("Settings", "portName", portName, ini)
        End If

    End Sub
#Region "Main tool bar"

    ''' <summary>
    ''' Toggles the serial link. Closing logs a "communication disconnected" row and raises an alarm
    ''' for each device. Opening applies portName and baudRate first. Both paths then reach the
    ''' block that, when the port ended up open, marks every device reachable again, and the caption
    ''' update that follows the port's final state.
    ''' </summary>
    Private Sub ToolStripButton_connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_connect.Click
        Dim i As Integer
        Dim crtRecord As OleDbCommand

        Dim dt As Date
        Dim sql As StringBuilder
        ' With no port name chosen, nothing is toggled.
        If portName = "" Then
            MessageBox.Show("Please setting the serial port!", "Hint")
            Return

        End If
        ' comm.IsOpen decides the direction: an open port is closed, a closed one is opened.
        If comm.IsOpen Then
            comm.Close()
            If Me.devCount > 0 Then
                ' The database rows, the alarm events and the is_dev_alarm flags are all produced
                ' inside this DBConnected check, so with no database none of them happen here.
                If DBConnected Then
                    ' One timestamp is taken before the loop, so every device's row and alarm
                    ' carry the same time.
                    dt = Date.Now

                    sql = New StringBuilder
                    sql.Append("INSERT INTO [alarm]([Date_time],[Device],[Alarm]) ")
                    sql.Append(" VALUES(?,?,?)")
                    ' OleDb binds "?" placeholders by position, so parameters 0, 1 and 2 must
                    ' match Date_time, Device and Alarm in that order.
                    crtRecord = New OleDbCommand(sql.ToString, DBConnection)
                    crtRecord.Parameters.Add(New OleDbParameter())
                    crtRecord.Parameters.Add(New OleDbParameter())
                    crtRecord.Parameters.Add(New OleDbParameter())

                    ' The three parameters are created once and only their values change per
                    ' device. An insert failure is swallowed, so the alarm for that device and the
                    ' rest of the loop still run.
                    For i = 0 To devCount - 1
                        crtRecord.Parameters(0).Value = dt
                        crtRecord.Parameters(1).Value = control_dev_list(i).Text
                        crtRecord.Parameters(2).Value = "communication disconnected"
                        Try
                            crtRecord.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try

                        setAlarmEvent(i, control_dev_list(i).Text, dt.ToString("yyyy/MM/dd HH:mm:ss"), "communication disconnected!")
                        is_dev_alarm(i) = True
                    Next
                End If
            End If
            ' The lamp and label turn red after every close, whether or not any device is
            ' registered.
            Me.PictureBox_alarm_com.Image = Me.redLamp
            Me.Label_alarm_com.Text = "Disconnected"

        Else
            ' Port name and baud rate are applied on every open, so a new choice from the settings
            ' dialog takes effect on the next connect.
            comm.PortName = portName
            comm.BaudRate = baudRate
            Try
                comm.Open()
            Catch ex As Exception
                ' The port that failed to open is kept, with the handler and settings Load gave it.
                ' The next attempt sets PortName and BaudRate again.
                MessageBox.Show("open serial port error!")
            End Try
        End If
        ' Runs after either branch, but after a close the port is shut, so only a successful open
        ' gets past this check.
        If comm.IsOpen Then
            If Me.devCount > 0 Then
                ' Clears every device's failure state so polling treats all devices as reachable
                ' again. dev_retry_count_list is the counter Timer_send_Tick compares with
                ' MaxRetryCount.
                For i = 0 To devCount - 1
                    is_dev_connect_ok(i) = True
                    dev_retry_count_list(i) = 0
                Next
            End If
            ' The selected device was just marked reachable, so whenever a device is selected this
            ' clicks Button_read for it.
            If selectedSceneIndex >= 0 Then
                If is_dev_connect_ok(selectedSceneIndex) Then
                    Me.Button_read.PerformClick()
                End If
            End If


            Me.PictureBox_alarm_com.Image = Me.greenLamp
            Me.Label_alarm_com.Text = "Connected"
        End If

        ' is_com_open, both captions and the icon follow the port's actual state, so a failed open
        ' leaves them at "Connect".
        is_com_open = comm.IsOpen
        Me.ToolStripButton_connect.Text = If(comm.IsOpen, "Disconnect", "Connect")
        Me.ToolStripMenuItem_connect.Text = If(comm.IsOpen, "Disconnect", "Connect")
        Me.ToolStripButton_connect.Image = If(comm.IsOpen, onLamp, offLamp)

    End Sub

#End Region

    ''' <summary>
    ''' Sends an open or close command for the selected device when the Open button changes state:
    ''' param 0 when it becomes checked, 1 when it is cleared. If the send slot is busy, the request
    ''' goes to delayOperation instead of a frame being built.
    ''' </summary>
    Private Sub RadioButton_open_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_open.CheckedChanged
        ' Reverting the buttons below raises this event again; operateCanceled makes that one
        ' re-entry return without sending. Timer_send_Tick sets the same flag before it reverts
        ' the buttons after a failed send.
        If Me.operateCanceled Then
            Me.operateCanceled = False
            Return
        End If
        Dim param As Byte
        If Me.RadioButton_open.Checked Then

            ' When the open cannot be sent, the selection goes back to Close, with the flag set
            ' first so the reversion sends nothing.
            If Not comm.IsOpen Then
                MessageBox.Show("Please connect the device!")
                Me.operateCanceled = True
                Me.RadioButton_open.Checked = False
                Me.RadioButton_close.Checked = True
                Return
            End If
            If selectedSceneIndex < 0 Then
                MessageBox.Show("Please choose a device!")
                Me.operateCanceled = True
                Me.RadioButton_open.Checked = False
                Me.RadioButton_close.Checked = True
                Return
            End If
            If Not Me.is_dev_connect_ok(selectedSceneIndex) Then
                MessageBox.Show("Communication Error!")
                Me.operateCanceled = True
                Me.RadioButton_open.Checked = False
                Me.RadioButton_close.Checked = True
                Return
            End If
            is_dev_open(selectedSceneIndex) = False
            param = 0
        Else
            ' When clearing fails these checks, the buttons are left as they are.
            If Not comm.IsOpen Then
                MessageBox.Show("Please connect the device!")
                Return
            End If
            If selectedSceneIndex < 0 Then
                MessageBox.Show("Please choose a device!")
                Return
            End If
            If Not Me.is_dev_connect_ok(selectedSceneIndex) Then
                MessageBox.Show("Communication Error!")
                Return
            End If
            is_dev_open(selectedSceneIndex) = True
            param = 1
        End If
        Dim ptr As IntPtr
        Dim q_header As QuestHeader
        Dim header_bytes As Byte()
        Dim sum As UShort
        Dim b2, b3, b4, b5 As Byte
        Dim val As U16
        Dim list As List(Of Byte)
        Dim th_sum As Byte
        Dim size As Integer

        ' tSendCtl is the single send slot shared by all requests. A frame is built only when it
        ' is IDLE; otherwise the request is deferred below.
        If tSendCtl.status = COM_SEND_STATUS.IDLE Then
            tSendCtl.status = COM_SEND_STATUS.BUSY
            tSendCtl.data(0) = PKG_START_FLAG
            q_header = New QuestHeader
            q_header.addr = dev_addr_list(selectedSceneIndex)
            q_header.command = COMMAND_OPEN_CLOSE
            q_header.dev_type = PKG_DEV_TYPE
            q_header.version = PKG_COMMUNICATION_VERSION
            ' The header struct becomes bytes through unmanaged memory. StructureToPtr fills the
            ' fresh block (False because it holds nothing to release), Marshal.Copy reads it into
            ' header_bytes, and the block is freed at once.
            size = Marshal.SizeOf(q_header)
            ' Allocate unmanaged memory.
            ptr = Marshal.AllocHGlobal(size)
            Marshal.StructureToPtr(q_header, ptr, False)
            ReDim header_bytes(size - 1)
            Marshal.Copy(ptr, header_bytes, 0, size)
            Marshal.FreeHGlobal(ptr)
            ' The header bytes become ASCII characters; eight of them fill data(1) to data(8),
            ' right after the start flag.
            list = byteArrayToAscList(header_bytes, HEADER_LENGTH)
            Dim i As Integer
            For i = 0 To 7
                tSendCtl.data(1 + i) = list(i)
            Next
            tSendCtl.data(OFFSET_DATA) = byteToAsc(param >> 4)
            tSendCtl.data(OFFSET_DATA + 1) = byteToAsc(param And &HF)
            ' The length field holds the payload length, here 2 characters, as three nibbles: b3
            ' is the low nibble of the high byte, and b4 and b5 are the two nibbles of the low
            ' byte.
            val.value = 2
            b2 = 0
            b3 = (val.u8_1 And &HF)
            b4 = (val.u8_0 >> 4)
            b5 = (val.u8_0 And &HF)

            ' The check nibble makes the four length nibbles sum to 0 modulo 16. For length 2:
            ' 0+0+2 = 2, 2 Xor F = D, D+1 = E, and 0+0+2+E = 16.
            th_sum = 0
            th_sum = (b3 + b4) + b5
            th_sum = th_sum Xor &HF
            th_sum = th_sum + 1
            th_sum = th_sum And &HF


            ' The check nibble goes in data(9) and the three length nibbles in data(10) to
            ' data(12), each turned into an ASCII character by byteToAsc.
            tSendCtl.data(9) = byteToAsc(th_sum)
            tSendCtl.data(10) = byteToAsc(b3)
            tSendCtl.data(11) = byteToAsc(b4)
            tSendCtl.data(12) = byteToAsc(b5)

            tSendCtl.data(OFFSET_DATA) = byteToAsc(param >> 4)
            tSendCtl.data(OFFSET_DATA + 1) = byteToAsc(param And &HF)
            ' Start flag, 8 header characters, 4 length characters, 2 payload characters, 4
            ' checksum characters and the end flag make 20 bytes. getData derives its total from
            ' OFFSET_DATA instead.
            tSendCtl.count = 20
            ' The checksum adds data(1) through data(count - 6) into a 16-bit sum. That is every
            ' byte between the start flag and the checksum field.
            sum = 0
            Dim n As Integer
            For n = 1 To tSendCtl.count - 6
                sum = sum + tSendCtl.data(n)
            Next
            ' Inverting and adding 1 gives the two's complement of the sum: 0x0123 becomes 0xFEDC,
            ' then 0xFEDD. Only a zero sum makes the +1 overflow UShort; the catch then yields 0,
            ' which is also the two's complement of 0.
            sum = sum Xor &HFFFF
            Try
                sum = sum + 1
            Catch ex As Exception
                sum = 0
            End Try
            val.value = sum


            ' The four checksum nibbles go out from high to low, just before the end flag.
            tSendCtl.data(tSendCtl.count - 5) = byteToAsc(val.u8_1 >> 4)
            tSendCtl.data(tSendCtl.count - 4) = byteToAsc(val.u8_1 And &HF)
            tSendCtl.data(tSendCtl.count - 3) = byteToAsc(val.u8_0 >> 4)
            tSendCtl.data(tSendCtl.count - 2) = byteToAsc(val.u8_0 And &HF)
            tSendCtl.data(tSendCtl.count - 1) = PKG_END_FLAG
            ' time_out, time_out_flag and param let the send timer resend this buffer and, once
            ' retries run out, take the COMMAND_OPEN_CLOSE failure path.
            tSendCtl.status = COM_SEND_STATUS.BUSY
            tSendCtl.time_out = PKG_SEND_TIMEOUT
            tSendCtl.time_out_flag = 1
            tSendCtl.param = COMMAND_OPEN_CLOSE
            comm.Write(tSendCtl.data, 0, tSendCtl.count)


        Else
            ' With the slot busy, the open or close is handed to delayOperation according to the
            ' button's state at this moment.
            If Me.RadioButton_open.Checked Then
                Me.delayOperation(OPERATE_OPEN_DEV)
            Else
                Me.delayOperation(OPERATE_CLOSE_DEV)
            End If

        End If


    End Sub
#Region "serial communications"
    ''' <summary>
    ''' Runs the resend and give-up logic for the frame held in tSendCtl, calling com_read_init
    ''' first on every tick. While retryCount is above zero, it is decremented and the unchanged
    ''' buffer is written again. At zero the timer stops, and the branch for the recorded command
    ''' frees the slot with com_send_init and reports the failure.
    ''' </summary>
    Private Sub Timer_send_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_send.Tick

        com_read_init()
        If tSendCtl.retryCount = 0 Then
            Timer_send.Enabled = False
            ' A failure is matched to its cause in fixed order: closing all devices first, then a
            ' connection check, then the user's own radio-button click.
            If tSendCtl.param = COMMAND_OPEN_CLOSE Then

                com_send_init()
                If Me.CloseAllDev Then
                    Me.is_dev_open(closeDevIndex) = False
                    setStatusStrip("Device " + control_dev_list(closeDevIndex).Text + " close fail!")
                ElseIf Me.CheckDevConnect Then
                    Me.CheckDevConnect = False
                    setAlarmEvent(checkDevIndex, control_dev_list(checkDevIndex).Text, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), "Communication error, please reconnect!")

                Else
                    ' Set before the buttons are reverted, so the CheckedChanged this raises
                    ' returns without sending another command.
                    Me.operateCanceled = True
                    If Me.RadioButton_open.Checked Then
                        MessageBox.Show("Open fail!")
                        Me.RadioButton_open.Checked = False
                        Me.RadioButton_close.Checked = True
                    Else
                        MessageBox.Show("Close fail!")
                        Me.RadioButton_open.Checked = True
                        Me.RadioButton_close.Checked = False
                    End If
                End If

            ElseIf tSendCtl.param = COMMAND_SIMULATE_TEST Then

                com_send_init()
                If Me.CloseAllDev Then
                    Me.is_dev_simulating(closeDevIndex) = False
                    setStatusStrip("Device " + control_dev_list(closeDevIndex).Text + "stop simulation fail!")
                ElseIf Me.AutoStopSimulation Then
                    Me.AutoStopSimulation = False
                    setStatusStrip("Device " + control_dev_list(autostopSimulateIndex).Text + "stop simulation fail!")
                ElseIf Me.SetFakeTemp Then
                    Me.SetFakeTemp = False
                    setButtonEnable(Me.Button_set_fake_temp, True)
                    MessageBox.Show("set fail!")
                ElseIf Me.CheckDevConnect Then
                    Me.CheckDevConnect = False
                    ' This path checks checkDevIndex against devCount before raising the alarm;
                    ' the open/close path above does not.
                    If Me.devCount > checkDevIndex Then
                        setAlarmEvent(checkDevIndex, control_dev_list(checkDevIndex).Text, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), "Communication error, please reconnect!")
                    End If

                Else
                    ' is_dev_simulating for the selected device tells whether the failed request
                    ' was a stop or a start.
                    If Me.is_dev_simulating(selectedSceneIndex) Then
                        setStatusStrip("stop fail!")
                        MessageBox.Show("stop fail!")
                    Else
                        setStatusStrip("simulate fail!")
                        MessageBox.Show("simulate fail!")
                    End If

                End If


            ElseIf tSendCtl.param = COMMAND_GET_DATA Then

                com_send_init()

                ' When the scan index is past the device list, the slot is freed and nothing else
                ' is updated.
                If Me.currentScanIndex >= Me.devCount Then
                    Return
                End If
                ' dev_retry_count_list counts, per device, requests that used up all their
                ' resends, and it is reset when the port is opened. With a MaxRetryCount of 3, the
                ' fourth such failure drops the device.
                Me.dev_retry_count_list(currentScanIndex) += 1
                ' Dropping a device marks it unreachable and logs "COM Error" when a database is
                ' connected. It raises the alarm, turns the COM lamp red if that device is the one
                ' on screen, and restarts the scan from index 0.
                If Me.dev_retry_count_list(currentScanIndex) > MaxRetryCount Then
                    Me.is_dev_connect_ok(currentScanIndex) = False
                    Me.Timer_send.Enabled = False
                    Dim dt As Date
                    Dim crtRecord As OleDbCommand
                    Dim sql As StringBuilder
                    If DBConnected Then
                        dt = Date.Now
                        sql = New StringBuilder
                        sql.Append("INSERT INTO [alarm]([Date_time],[Device],[Alarm]) ")
                        sql.Append(" VALUES(?,?,?)")
                        crtRecord = New OleDbCommand(sql.ToString, DBConnection)
                        crtRecord.Parameters.Add(New OleDbParameter())
                        crtRecord.Parameters(0).Value = dt
                        crtRecord.Parameters.Add(New OleDbParameter())
                        crtRecord.Parameters.Add(New OleDbParameter())

                        crtRecord.Parameters(1).Value = control_dev_list(currentScanIndex).Text
                        crtRecord.Parameters(2).Value = "COM Error"
                        Try
                            crtRecord.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                    End If
                    setAlarmEvent(currentScanIndex, control_dev_list(currentScanIndex).Text, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), "Communication error, please reconnect!")

                    is_dev_alarm(currentScanIndex) = True
                    If currentScanIndex = selectedSceneIndex Then
                        Me.PictureBox_alarm_com.Image = Me.redLamp
                        Me.Label_alarm_com.Text = "COM Error"
                    End If

                    currentScanIndex = 0
                Else
                    ' Below the limit, the scan goes on to the alarm request for the same device.
                    Me.getAlarm(currentScanAddr)
                End If

            ElseIf tSendCtl.param = COMMAND_GET_ALARM Then
                com_send_init()


                If Me.currentScanIndex >= Me.devCount Then
                    Return
                End If
                ' Same drop rule as for a failed data request, except that the scan stops here
                ' after the drop.
                Me.dev_retry_count_list(currentScanIndex) += 1
                If Me.dev_retry_count_list(currentScanIndex) > MaxRetryCount Then
                    Me.is_dev_connect_ok(currentScanIndex) = False
                    Me.Timer_send.Enabled = False
                    Dim dt As Date
                    Dim crtRecord As OleDbCommand
                    Dim sql As StringBuilder
                    If DBConnected Then
                        dt = Date.Now
                        sql = New StringBuilder
                        sql.Append("INSERT INTO [alarm]([Date_time],[Device],[Alarm]) ")
                        sql.Append(" VALUES(?,?,?)")
                        crtRecord = New OleDbCommand(sql.ToString, DBConnection)
                        crtRecord.Parameters.Add(New OleDbParameter())
                        crtRecord.Parameters(0).Value = dt
                        crtRecord.Parameters.Add(New OleDbParameter())
                        crtRecord.Parameters.Add(New OleDbParameter())

                        crtRecord.Parameters(1).Value = control_dev_list(currentScanIndex).Text
                        crtRecord.Parameters(2).Value = "COM Error"
                        Try
                            crtRecord.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                    End If
                    setAlarmEvent(currentScanIndex, control_dev_list(currentScanIndex).Text, Date.Now.ToString("yyyy/MM/dd HH:mm:ss"), "Communication error, please reconnect!")

                    is_dev_alarm(currentScanIndex) = True
                    If currentScanIndex = selectedSceneIndex Then
                        Me.PictureBox_alarm_com.Image = Me.redLamp
                        Me.Label_alarm_com.Text = "COM Error"
                    End If

                    currentScanIndex = 0

                    Return
                End If
                ' After a failed alarm request, the scan moves to the next device still marked
                ' reachable and asks it for data. With 3 devices, index 0 and device 1
                ' unreachable, device 2 is polled next. If no later device is reachable, the index
                ' wraps to 0 and nothing is sent.
                currentScanIndex += 1
                If currentScanIndex < devCount Then
                    Dim index As Integer
                    For index = currentScanIndex To devCount - 1
                        If Me.is_dev_connect_ok(index) Then
                            currentScanIndex = index
                            currentScanAddr = dev_addr_list(currentScanIndex)
                            getData(currentScanAddr)
                            Return
                        End If
                    Next
                    currentScanIndex = 0
                Else
                    currentScanIndex = 0
                End If

            ElseIf tSendCtl.param = COMMAND_GET_PARAM Then
                ' Failed parameter reads, parameter writes and address writes free the slot,
                ' re-enable the button that started them where there is one, and show a message.
                com_send_init()
                setStatusStrip("get parameters fail!")
                setButtonEnable(Me.Button_read, True)
                MessageBox.Show("get parameters fail!")
            ElseIf tSendCtl.param = COMMAND_SET_PARAM Then
                com_send_init()

                setStatusStrip("set parameters fail!")
                setButtonEnable(Me.Button_set_param, True)
                MessageBox.Show("set parameters fail!")
            ElseIf tSendCtl.param = COMMAND_WRITE_ADDR Then
                com_send_init()
                setStatusStrip("write address fail!")
                MessageBox.Show("write address fail!")
            Else
                ' Any other recorded command only frees the slot.
                com_send_init()
            End If
        Else
            tSendCtl.retryCount -= 1

            If comm.IsOpen Then
                comm.Write(tSendCtl.data, 0, tSendCtl.count)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only calls com_read_init, the same call Timer_send_Tick makes at the start of every tick.
    ''' </summary>
    Private Sub Timer_receive_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_receive.Tick
        com_read_init()
    End Sub

    ''' <summary>
    ''' Sends a data request with no payload to the device at addr. It returns without sending when
    ''' the port is closed or the send slot is busy. Unlike the open/close handler it defers
    ''' nothing, so a busy slot drops this request.
    ''' </summary>
    Private Sub getData(ByVal addr As Byte)
        If Not comm.IsOpen Then
            Return
        End If
        Dim ptr As IntPtr
        Dim q_header As QuestHeader
        Dim header_bytes As Byte()
        Dim sum As UShort
        Dim b2, b3, b4, b5 As Byte
        Dim val As U16
        Dim list As List(Of Byte)
        Dim th_sum As Byte
        Dim size As Integer

        If tSendCtl.status = COM_SEND_STATUS.IDLE Then
            tSendCtl.status = COM_SEND_STATUS.BUSY
            tSendCtl.data(0) = PKG_START_FLAG
            q_header = New QuestHeader
            q_header.addr = addr
            q_header.command = COMMAND_GET_DATA
            q_header.dev_type = PKG_DEV_TYPE
            q_header.version = PKG_COMMUNICATION_VERSION
            size = Marshal.SizeOf(q_header)
            ' Allocate unmanaged memory.
            ptr = Marshal.AllocHGlobal(size)
            Marshal.StructureToPtr(q_header, ptr, False)
            ReDim header_bytes(size - 1)
            Marshal.Copy(ptr, header_bytes, 0, size)
            Marshal.FreeHGlobal(ptr)
            list = byteArrayToAscList(header_bytes, HEADER_LENGTH)
            Dim i As Integer
            For i = 0 To 7
                tSendCtl.data(1 + i) = list(i)
            Next
            ' A zero payload gives three zero nibbles. The check nibble is 0 Xor F = F, F+1 = 16,
            ' And F = 0, so the four nibbles still sum to 0 modulo 16.
            val.value = 0
            b2 = 0
            b3 = (val.u8_1 And &HF)
            b4 = (val.u8_0 >> 4)
            b5 = (val.u8_0 And &HF)

            th_sum = 0
            th_sum = (b3 + b4) + b5
            th_sum = th_sum Xor &HF
            th_sum = th_sum + 1
            th_sum = th_sum And &HF


            tSendCtl.data(9) = byteToAsc(th_sum)
            tSendCtl.data(10) = byteToAsc(b3)
            tSendCtl.data(11) = byteToAsc(b4)
            tSendCtl.data(12) = byteToAsc(b5)


            ' The frame size is the payload offset plus the payload length, 4 checksum characters
            ' and the end flag. With no payload, the checksum covers data(1) up to just before
            ' OFFSET_DATA.
            tSendCtl.count = OFFSET_DATA + val.value + 4 + 1
            sum = 0
            Dim n As Integer
            For n = 1 To tSendCtl.count - 6
                sum = sum + tSendCtl.data(n)
            Next
            sum = sum Xor &HFFFF
            ' As in the open/close frame, only a zero sum overflows here, and the catch gives the
            ' matching result, 0.
            Try
                sum = sum + 1
            Catch ex As Exception
                sum = 0
            End Try
            val.value = sum


            tSendCtl.data(tSendCtl.count - 5) = (byteToAsc(val.u8_1 >> 4))
            tSendCtl.data(tSendCtl.count - 4) = (byteToAsc(val.u8_1 And &HF))
            tSendCtl.data(tSendCtl.count - 3) = (byteToAsc(val.u8_0 >> 4))
            tSendCtl.data(tSendCtl.count - 2) = (byteToAsc(val.u8_0 And &HF))
            tSendCtl.data(tSendCtl.count - 1) = PKG_END_FLAG
            tSendCtl.status = COM_SEND_STATUS.BUSY
            tSendCtl.time_out = PKG_SEND_TIMEOUT
            tSendCtl.time_out_flag = 1
            ' Recording COMMAND_GET_DATA means that when the resends run out, Timer_send_Tick
            ' bumps this device's retry count and then calls getAlarm or drops the device.
            tSendCtl.param = COMMAND_GET_DATA
            comm.Write(tSendCtl.data, 0, tSendCtl.count)
        End If
    End Sub

#End Region

End Class
