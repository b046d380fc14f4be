' Menu, toolbar and button handlers of the main form that drive the serial link to addressed
' devices, the device list, chart ranges, INI settings and history views. Three senders (getParam,
' getAlarm, writeDevAddr) fill the shared tSendCtl.data buffer with one framed request and write
' it to comm. Each sends only while tSendCtl.status is IDLE, and marks it BUSY first. The connect
' handler opens or closes comm and, when closing with a database present, logs a disconnect alarm
' for each device. On opening, it resets each device's connection flags and triggers a parameter
' read through Button_read. The device, chart and setting handlers mostly show a dialog and apply
' its values only when it returns OK.
Imports System.IO.Ports
Imports System.Text
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Globalization
Imports System.IO.File
Imports System.Runtime.InteropServices
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Variables"

#Region "Database variable"
#End Region

#Region "General variable"
#End Region

#Region "Scan and Display"

    'this parameter is what we will search data from DB within this time slot, first showed in the form every time the program run

#End Region

#Region "COM,lamps"

#End Region

#Region "write address"
#End Region

#Region "scene"

#End Region


#End Region

#Region "New Variables"

#End Region

#Region "Controls"

#End Region

#Region "TEA Setup"

    ''' <summary>
    ''' Requests the selected device's parameters. It refuses with a message when the port is
    ''' closed, no device is selected or that device is flagged as not connected. The status strip
    ''' text is set before the busy check, so it shows even when the request is only handed to
    ''' delayOperation.
    ''' </summary>
    Private Sub getParam()
        If Not comm.IsOpen Then
            MessageBox.Show("Please connect the device!")
            Exit Sub
        End If

        If selectedSceneIndex < 0 Then
            MessageBox.Show("Please choose a device!")
            Exit Sub
        End If

        If Not is_dev_connect_ok(selectedSceneIndex) Then
            MessageBox.Show("communication error！")

            Exit Sub
        End If
        setStatusStrip("reading the parameters...")
        With tSendCtl
            If (.status = COM_SEND_STATUS.IDLE) Then
                .status = COM_SEND_STATUS.BUSY
                ' The read button is disabled only when a frame really goes out; none of these
                ' handlers turns it back on.
                setButtonEnable(Button_read, False)

                ' Frame layout: the start flag at 0, eight header characters at 1 to 8, four
                ' length characters at 9 to 12, the payload from OFFSET_DATA, then four check
                ' characters and PKG_END_FLAG last.
                .data(0) = PKG_START_FLAG
                Dim quest_header As New QuestHeader
                quest_header.addr = dev_addr_list(selectedSceneIndex)
                quest_header.command = COMMAND_GET_PARAM
                quest_header.dev_type = PKG_DEV_TYPE
                quest_header.version = PKG_COMMUNICATION_VERSION
                ' The header structure is marshalled into unmanaged memory and copied back out to
                ' get its raw bytes in declared layout; the block is freed right after the copy.
                Dim size As Integer = Marshal.SizeOf(quest_header)
                Dim pointer As IntPtr = Marshal.AllocHGlobal(size)
                Marshal.StructureToPtr(quest_header, pointer, False)
                Dim buffer(size - 1) As Byte
                Marshal.Copy(pointer, buffer, 0, size)
                Marshal.FreeHGlobal(pointer)
                ' Only the first eight entries of the converted list are used, so the list must
                ' hold at least eight or the loop below throws.
                Dim quest_header_list As List(Of Byte) = byteArrayToAscList(buffer, HEADER_LENGTH)
                For i As Integer = 0 To 7
                    .data(i + 1) = quest_header_list(i)
                Next

                ' The payload length, zero for this request, is split into three nibbles: the low
                ' nibble of u8_1 and the high and low nibbles of u8_0.
                Dim u16 As New U16
                u16.value = 0
                Dim u8_0, u8_1, u8_2, u8_3, checksum As Byte
                u8_0 = 0
                u8_1 = u16.u8_1 And &HF
                u8_2 = (u16.u8_0 >> 4)
                u8_3 = u16.u8_0 And &HF
                ' The length checksum is the negation of the three nibbles' sum modulo 16, so
                ' checksum plus nibbles is a multiple of 16. With nibbles 0, 0 and 2 the sum is 2,
                ' Xor &HF gives 13, plus one gives 14, and 14 + 2 = 16. With all zeros the result
                ' is 16 And &HF = 0.
                checksum = 0
                checksum = u8_1 + u8_2 + u8_3
                checksum = checksum Xor &HF
                checksum = checksum + 1
                checksum = checksum And &HF
                .data(9) = byteToAsc(checksum)
                .data(10) = byteToAsc(u8_1)
                .data(11) = byteToAsc(u8_2)
                .data(12) = byteToAsc(u8_3)

                ' Four check characters plus the end flag follow the payload; with a zero-length
                ' payload the frame is OFFSET_DATA + 5 characters long.
                .count = OFFSET_DATA + u16.value + 4 + 1

                ' The frame check is the 16-bit two's complement of the sum of every character
                ' from data(1) through the last payload character (index count - 6), leaving out
                ' the start flag. For example a sum of 768 (&H0300) Xor &HFFFF is &HFCFF, plus one
                ' &HFD00, so sum plus check is 65536.
                Dim add As UInt16 = 0
                For i As Integer = 1 To .count - 6
                    add = add + .data(i)
                Next
                add = add Xor &HFFFF
                ' Only a zero sum makes add &HFFFF here; adding one then overflows UInt16 and the
                ' catch stores 0, which is the same two's complement result.
                Try
                    add = add + 1
                Catch ex As Exception
                    add = 0
                End Try
                Dim value_t As New U16
                value_t.value = add
                ' The check goes out as four nibbles: the high nibble of u8_1, then its low
                ' nibble, then u8_0's high and low nibbles, each passed through byteToAsc.
                .data(.count - 5) = byteToAsc(((value_t.u8_1 >> 4) And &HF))
                .data(.count - 4) = byteToAsc(((value_t.u8_1) And &HF))
                .data(.count - 3) = byteToAsc(((value_t.u8_0 >> 4) And &HF))
                .data(.count - 2) = byteToAsc(((value_t.u8_0) And &HF))
                ' The terminator is 13 (carriage return), taken from PKG_END_FLAG.
                ' Changing that constant would change the terminator too.
                .data(.count - 1) = PKG_END_FLAG

                ' Timeout, its flag and the command are kept in tSendCtl next to the BUSY status.
                ' None of these handlers sets the status back to IDLE, so later sends wait until
                ' that happens.
                .time_out = PKG_SEND_TIMEOUT
                .time_out_flag = 1
                .param = COMMAND_GET_PARAM
                comm.Write(.data, 0, .count)
            Else
                ' When a send is already in progress, the request goes to delayOperation with its
                ' operation code instead of being dropped.
                delayOperation(OPERATE_GET_PARAM)
            End If
        End With

    End Sub
#End Region
#Region "Alarm"
    ''' <summary>
    ''' Requests the alarm state of the device at addr, building the frame the same way as getParam
    ''' with COMMAND_GET_ALARM and a zero-length payload. Unlike getParam it shows no message and
    ''' checks no per-device connection flag. When tSendCtl is busy it silently sends nothing.
    ''' </summary>
    Private Sub getAlarm(ByVal addr As Byte)
        If Not comm.IsOpen Then
            Exit Sub
        End If

        With tSendCtl
            If (.status = COM_SEND_STATUS.IDLE) Then
                .status = COM_SEND_STATUS.BUSY
                .data(0) = PKG_START_FLAG
                Dim quest_header As New QuestHeader
                quest_header.addr = addr
                quest_header.command = COMMAND_GET_ALARM
                quest_header.dev_type = PKG_DEV_TYPE
                quest_header.version = PKG_COMMUNICATION_VERSION
                Dim size As Integer = Marshal.SizeOf(quest_header)
                Dim pointer As IntPtr = Marshal.AllocHGlobal(size)
                Marshal.StructureToPtr(quest_header, pointer, False)
                Dim buffer(size - 1) As Byte
                Marshal.Copy(pointer, buffer, 0, size)
                Marshal.FreeHGlobal(pointer)
                Dim quest_header_list As List(Of Byte) = byteArrayToAscList(buffer, HEADER_LENGTH)
                For i As Integer = 0 To 7
                    .data(i + 1) = quest_header_list(i)
                Next

                Dim u16 As New U16
                u16.value = 0
                Dim u8_0, u8_1, u8_2, u8_3, checksum As Byte
                u8_0 = 0
                u8_1 = u16.u8_1 And &HF
                u8_2 = (u16.u8_0 >> 4)
                u8_3 = u16.u8_0 And &HF
                checksum = 0
                checksum = u8_1 + u8_2 + u8_3
                checksum = checksum Xor &HF
                checksum = checksum + 1
                checksum = checksum And &HF
                .data(9) = byteToAsc(checksum)
                .data(10) = byteToAsc(u8_1)
                .data(11) = byteToAsc(u8_2)
                .data(12) = byteToAsc(u8_3)

                .count = OFFSET_DATA + u16.value + 4 + 1

                Dim add As UInt16 = 0
                For i As Integer = 1 To .count - 6
                    add = add + .data(i)
                Next
                add = add Xor &HFFFF
                Try
                    add = add + 1
                Catch ex As Exception
                    add = 0
                End Try
                Dim value_t As New U16
                value_t.value = add
                .data(.count - 5) = byteToAsc(((value_t.u8_1 >> 4) And &HF))
                .data(.count - 4) = byteToAsc(((value_t.u8_1) And &HF))
                .data(.count - 3) = byteToAsc(((value_t.u8_0 >> 4) And &HF))
                .data(.count - 2) = byteToAsc(((value_t.u8_0) And &HF))
                .data(.count - 1) = PKG_END_FLAG
                .time_out = PKG_SEND_TIMEOUT
                .time_out_flag = 1
                .param = COMMAND_GET_ALARM
                comm.Write(.data, 0, .count)
            End If

        End With
    End Sub
#End Region

#Region "Button"

    ''' <summary>
    ''' Also reached through PerformClick in the connect handler right after the port opens.
    ''' </summary>
    Private Sub Button_read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_read.Click
        getParam()
    End Sub

#End Region

#Region "Write Address"

    ''' <summary>
    ''' Starts an address change for the selected device. The root node and an empty selection are
    ''' rejected, then the port and the device's connection flag are checked. The old address is
    ''' remembered so writeDevAddr can reach the device by it, and the new one is taken only if the
    ''' dialog returns OK.
    ''' </summary>
    Private Sub ToolStripButton_write_addr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_write_addr.Click

        If (TreeView_dev.SelectedNode Is Nothing) Then
            MessageBox.Show("Please choose a device!", "warning")
            Exit Sub
        End If

        If TreeView_dev.SelectedNode.Name = "dev_root_node" Then
            MessageBox.Show("Please choose a device!", "warning")
            Exit Sub
        End If

        If Not comm.IsOpen Then
            MessageBox.Show("Please connect the device!")
            Exit Sub
        End If
        ' The node's Index serves as the device index into dev_addr_list, control_dev_list and
        ' is_dev_connect_ok, so the tree's children must stay in the same order as those lists.
        Dim index As Integer = TreeView_dev.SelectedNode.Index
        If Not is_dev_connect_ok(index) Then
            MessageBox.Show("communication error！")
            Exit Sub
        End If
        writeAddrIndex = index
        writeAddrOldValue = dev_addr_list(index)
        WriteAddrDialog.index = index
        WriteAddrDialog.Label_dev_name.Text = control_dev_list(index).Text
        WriteAddrDialog.NumericUpDown_addr.Value = writeAddrOldValue
        If WriteAddrDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            writeAddrNewValue = WriteAddrDialog.NumericUpDown_addr.Value
            writeDevAddr()
        End If

    End Sub
    ''' <summary>
    ''' Sends the address-change request. The header carries writeAddrOldValue so the device still
    ''' at its current address receives it, and the two payload characters carry writeAddrNewValue
    ''' as high and low nibble.
    ''' </summary>
    Private Sub writeDevAddr()
        With tSendCtl
            If (.status = COM_SEND_STATUS.IDLE) Then
                .status = COM_SEND_STATUS.BUSY
                .data(0) = PKG_START_FLAG
                Dim quest_header As New QuestHeader
                quest_header.addr = writeAddrOldValue
                quest_header.command = COMMAND_WRITE_ADDR
                quest_header.dev_type = PKG_DEV_TYPE
                quest_header.version = PKG_COMMUNICATION_VERSION

                Dim size As Integer = Marshal.SizeOf(quest_header)
                Dim pointer As IntPtr = Marshal.AllocHGlobal(size)
                Marshal.StructureToPtr(quest_header, pointer, False)
                Dim buffer(size - 1) As Byte
                Marshal.Copy(pointer, buffer, 0, size)
                Marshal.FreeHGlobal(pointer)
                Dim quest_header_list As List(Of Byte) = byteArrayToAscList(buffer, HEADER_LENGTH)
                For i As Integer = 0 To 7
                    .data(i + 1) = quest_header_list(i)
                Next

                ' For example, new address 37 (&H25) is sent as nibble 2 followed by nibble 5.
                .data(OFFSET_DATA) = byteToAsc((writeAddrNewValue >> 4))
                .data(OFFSET_DATA + 1) = byteToAsc((writeAddrNewValue) And &HF)

                Dim u16 As New U16
                ' The length field is 2, matching the two payload characters written just above.
                u16.value = 2
                Dim u8_0, u8_1, u8_2, u8_3, checksum As Byte
                u8_0 = 0
                u8_1 = u16.u8_1 And &HF
                u8_2 = (u16.u8_0 >> 4)
                u8_3 = u16.u8_0 And &HF
                checksum = 0
                checksum = u8_1 + u8_2 + u8_3
                checksum = checksum Xor &HF
                checksum = checksum + 1
                checksum = checksum And &HF
                .data(9) = byteToAsc(checksum)
                .data(10) = byteToAsc(u8_1)
                .data(11) = byteToAsc(u8_2)
                .data(12) = byteToAsc(u8_3)
                ' count is fixed at 20 rather than computed, so the check characters sit at 15 to
                ' 18, the end flag at 19, and the summing loop covers data(1) to data(14). The
                ' payload at OFFSET_DATA and OFFSET_DATA + 1 has to fall inside that range to be
                ' covered by the check.
                .count = 20

                Dim add As UInt16 = 0
                For i As Integer = 1 To .count - 6
                    add = add + .data(i)
                Next
                add = add Xor &HFFFF
                Try
                    add = add + 1
                Catch ex As Exception
                    add = 0
                End Try
                Dim value_t As New U16
                value_t.value = add
                .data(.count - 5) = byteToAsc(((value_t.u8_1 >> 4) And &HF))
                .data(.count - 4) = byteToAsc(((value_t.u8_1) And &HF))
                .data(.count - 3) = byteToAsc(((value_t.u8_0 >> 4) And &HF))
                .data(.count - 2) = byteToAsc(((value_t.u8_0) And &HF))
                .data(.count - 1) = PKG_END_FLAG

                .time_out = PKG_SEND_TIMEOUT
                .time_out_flag = 1
                .param = COMMAND_WRITE_ADDR
                comm.Write(.data, 0, .count)
            Else
                ' While the write waits, writeAddrOldValue and writeAddrNewValue keep holding the
                ' values chosen in the dialog.
                delayOperation(OPERATE_WRITE_ADDR)
            End If
        End With
    End Sub


#End Region

#Region "Connection"
    ''' <summary>
    ''' Toggles the serial connection: a closed port is opened with the stored portName and
    ''' baudRate, and an open one is closed. The shared tail then reads comm.IsOpen. After a failed
    ''' open the lamp is left as it was and the buttons keep showing "Connect".
    ''' </summary>
    Private Sub ToolStripMenuItem_connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_connect.Click
        ' An empty portName means none was chosen in the port settings dialog, so nothing is
        ' opened.
        If (portName = "") Then
            MessageBox.Show("Please setting the serial port!", "Hint")
            Exit Sub
        End If

        If Not comm.IsOpen Then
            comm.PortName = portName
            comm.BaudRate = baudRate
            Try
                comm.Open()
            Catch ex As Exception
                ' After a failed Open, comm keeps the handler and settings Load gave it and its IsOpen
                ' is False, so the code below shows "Connect" again. portName and baudRate are
                ' applied afresh on the next attempt.
                MessageBox.Show("open serial port error!")
            End Try
        Else
            comm.Close()
            If devCount > 0 Then
                ' Alarm rows, setAlarmEvent and is_dev_alarm are only touched when a database
                ' connection exists. The lamp turns red whether or not a device is configured.
                If DBConnected Then
                    Dim date_time As DateTime = DateTime.Now
                    Dim insert_command As New StringBuilder
                    insert_command.Append("INSERT INTO [alarm]([Date_time],[Device],[Alarm]) ")
                    insert_command.Append(" VALUES(?,?,?)")
                    ' One command with three positional ? parameters is reused for every device.
                    ' OleDb binds them by order, so they map to Date_time, Device and Alarm in
                    ' that sequence, and all rows share one timestamp.
                    Dim command As New OleDbCommand(insert_command.ToString, DBConnection)
                    command.Parameters.Add(New OleDbParameter())
                    command.Parameters.Add(New OleDbParameter())
                    command.Parameters.Add(New OleDbParameter())
                    For i As Integer = 0 To devCount - 1
                        command.Parameters(0).Value = date_time
                        command.Parameters(1).Value = control_dev_list(i).Text
                        command.Parameters(2).Value = "communication disconnected"
                        ' A failed insert is swallowed, and the on-screen alarm and the
                        ' is_dev_alarm flag are still set for that device.
                        Try
                            command.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                        setAlarmEvent(i, control_dev_list(i).Text, date_time.ToString("yyyy/MM/dd HH:mm:ss"), "communication disconnected!")
                        is_dev_alarm(i) = True

                    Next
                End If
            End If
            PictureBox_alarm_com.Image = redLamp
            Label_alarm_com.Text = "Disconnected"
        End If

        ' After a successful open every device is marked connected and its retry count set to
        ' zero, so getParam's connection guard passes for the selected device right away.
        If comm.IsOpen Then
            If devCount > 0 Then
                For i As Integer = 0 To devCount - 1
                    is_dev_connect_ok(i) = True
                    dev_retry_count_list(i) = 0
                Next
            End If


            If selectedSceneIndex >= 0 Then
                If is_dev_connect_ok(selectedSceneIndex) Then

                    ' Since every flag was just set to True, this check passes for any selected
                    ' index below devCount, and the click runs getParam.
                    Button_read.PerformClick()
                End If
            End If

            PictureBox_alarm_com.Image = greenLamp
            Label_alarm_com.Text = "Connected"
        End If

        ' is_com_open mirrors the port state after either branch, including a failed open.
        is_com_open = comm.IsOpen

        ToolStripButton_connect.Text = If(comm.IsOpen, "Disconnect", "Connect")
        ToolStripMenuItem_connect.Text = If(comm.IsOpen, "Disconnect", "Connect")
        ToolStripButton_connect.Image = If(comm.IsOpen, onLamp, offLamp)
    End Sub

    ''' <summary>
    ''' Only stores the chosen port and rate. They are applied the next time the port is opened, not
    ''' to a port that is already open.
    ''' </summary>
    Private Sub ToolStripMenuItem_com_setting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_com_setting.Click
        If ComSettingDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            portName = ComSettingDialog.portName
            baudRate = ComSettingDialog.baudRate
        End If
    End Sub
#End Region

#Region "Device Management"
    ''' <summary>
    ''' Suggests an address one above the highest in use and the name "TEA-" plus that address. For
    ''' example, addresses 3, 7 and 5 give 8 and "TEA-8", and with no devices the address is 1. When
    ''' the highest address is &amp;HFE or more, the dialog keeps whatever value it held before.
    ''' Timer_delay is switched off on entry and not switched back on here.
    ''' </summary>
    Private Sub ToolStripMenuItem_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_add.Click

        Timer_delay.Enabled = False
        If devCount > 0 Then

            Dim max_addr As Byte = 0
            For i As Integer = 0 To devCount - 1
                If dev_addr_list(i) > max_addr Then
                    max_addr = dev_addr_list(i)
                End If
            Next
            If max_addr < &HFE Then
                Dialog_add_dev.NumericUpDown_addr.Value = max_addr + 1
            End If
        Else
            Dialog_add_dev.NumericUpDown_addr.Value = 1
        End If
        Dialog_add_dev.TextBox_dev_name.Text = "TEA-" + Dialog_add_dev.NumericUpDown_addr.Value.ToString
        Dialog_add_dev.Label_add.Visible = True
        Dialog_add_dev.Label_nodev.Visible = False
        If Dialog_add_dev.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AddDev(Dialog_add_dev.NumericUpDown_addr.Value, Dialog_add_dev.TextBox_dev_name.Text)
        End If
    End Sub
    Private Sub ToolStripMenuItem_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_edit.Click
        If (TreeView_dev.SelectedNode Is Nothing) Then
            MessageBox.Show("Please choose a device!", "warning")
            Exit Sub
        End If

        If TreeView_dev.SelectedNode.Name = "dev_root_node" Then
            MessageBox.Show("Please choose a device!", "warning")
            Exit Sub
        End If
        ' The node's Name holds the device address as text, so it is parsed with CDec; a
        ' non-numeric name would throw here.
        Dialog_edit_dev.NumericUpDown_addr.Value = CDec(TreeView_dev.SelectedNode.Name)
        Dialog_edit_dev.TextBox_dev_name.Text = TreeView_dev.SelectedNode.Text
        Dialog_edit_dev.index = TreeView_dev.SelectedNode.Index
        If Dialog_edit_dev.ShowDialog() = Windows.Forms.DialogResult.OK Then
            EditDev(TreeView_dev.SelectedNode.Index, Dialog_edit_dev.NumericUpDown_addr.Value, Dialog_edit_dev.TextBox_dev_name.Text)
        End If
        ' Clearing the selection afterwards means the next edit, delete or address write has to
        ' pick a device again.
        TreeView_dev.SelectedNode = Nothing

    End Sub
    Private Sub ToolStripMenuItem_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_del.Click
        If (TreeView_dev.SelectedNode Is Nothing) Then
            MessageBox.Show("Please choose a device!", "warning")
            Exit Sub
        End If

        If TreeView_dev.SelectedNode.Name = "dev_root_node" Then
            MessageBox.Show("Please choose a device!", "warning")
            Exit Sub
        End If
        ' The index is taken before the confirmation box, and the selection is cleared whether or
        ' not the user confirms.
        Dim index As Integer = TreeView_dev.SelectedNode.Index
        If MsgBox("Are you sure to delete " + TreeView_dev.SelectedNode.Text, MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then

            DelDev(index)
        End If
        TreeView_dev.SelectedNode = Nothing
    End Sub
#End Region

#Region "Query Setting"

    ''' <summary>
    ''' Applies the curve display dialog, with the same effect as the toolbar button's handler
    ''' below. When "now" is chosen only ScanAllTime is saved, so the INI keeps its earlier from and
    ''' to times while the fields in memory still take the dialog's values.
    ''' </summary>
    Private Sub ToolStripMenuItem_scan_time_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_scan_time.Click
        If CurveDisplayDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            scanFromDatetime = CurveDisplayDialog.fromDateTime
            scanToDatetime = CurveDisplayDialog.toDateTime
            Dim iniFile As String = Application.StartupPath + "\Settings.ini"
            ScanAllTime = CurveDisplayDialog.RadioButton_curve_display_now.Checked

            If CurveDisplayDialog.RadioButton_curve_display_now.Checked Then

                WriteINI("Settings", "ScanAllTime", True, iniFile)
            Else

                WriteINI("Settings", "ScanAllTime", False, iniFile)

                WriteINI("Settings", "scanFromTime", scanFromDatetime.ToString("yyyy-MM-dd HH:mm:ss"), iniFile)

                WriteINI("Settings", "scanToTime", scanToDatetime.ToString("yyyy-MM-dd HH:mm:ss"), iniFile)
            End If

            displayFromTemp = CurveDisplayDialog.fromTemp
            ' The Y axis spans a fixed number of steps above the chosen start; for example, a
            ' start of 20 with a step of 5 and 10 steps gives 70.
            displayToTemp = displayFromTemp + displayTempInterval * displayTempIntervalCount
            Chart_temp.ChartAreas("Default").AxisY.Minimum = displayFromTemp
            Chart_temp.ChartAreas("Default").AxisY.Maximum = displayToTemp

            setStatusStrip("set success!")
        End If
    End Sub
    ''' <summary>
    ''' Applies a new scan interval. The count and its unit are saved to Settings.ini, and the
    ''' chart's X axis is set to that unit and step and re-ranged from displayFromDatetime.
    ''' </summary>
    Private Sub ToolStripMenuItem_scan_speed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_scan_speed.Click
        If ScanSpeedDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim intervalNum As Integer = ScanSpeedDialog.interval
            currentInterval = intervalNum
            Dim toDateTime As New Date
            Dim iniFile As String = Application.StartupPath + "\Settings.ini"
            WriteINI("Settings", "scan_speed_interval", intervalNum, iniFile)
            If ScanSpeedDialog.RadioButton_scan_interval_day.Checked Then
                currentIntervalType = DateTimeIntervalType.Days
                WriteINI("Settings", "scan_speed_type", "day", iniFile)
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Days
                ' The X axis spans eight intervals from displayFromDatetime, e.g. interval 5 in
                ' minutes gives 40 minutes.
                toDateTime = displayFromDatetime.AddDays(totalIntervalCount * intervalNum)
            ElseIf ScanSpeedDialog.RadioButton_scan_interval_hour.Checked Then
                currentIntervalType = DateTimeIntervalType.Hours
                WriteINI("Settings", "scan_speed_type", "hour", iniFile)
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Hours
                toDateTime = displayFromDatetime.AddHours(totalIntervalCount * intervalNum)
            ElseIf ScanSpeedDialog.RadioButton_scan_interval_minute.Checked Then
                currentIntervalType = DateTimeIntervalType.Minutes
                WriteINI("Settings", "scan_speed_type", "minute", iniFile)
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Minutes
                toDateTime = displayFromDatetime.AddMinutes(totalIntervalCount * intervalNum)
            Else
                ' When none of day, hour or minute is checked, the unit falls back to seconds.
                currentIntervalType = DateTimeIntervalType.Seconds
                WriteINI("Settings", "scan_speed_type", "second", iniFile)
                Chart_temp.ChartAreas("Default").AxisX.IntervalType = DateTimeIntervalType.Seconds
                toDateTime = displayFromDatetime.AddSeconds(totalIntervalCount * intervalNum)
            End If
            displayToDatetime = toDateTime
            ' The chart's date axis works in OLE Automation date numbers, hence ToOADate for both
            ' ends.
            Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate
            Chart_temp.ChartAreas("Default").AxisX.Maximum = toDateTime.ToOADate
            ' Interval together with the IntervalType set above gives one grid step per scan
            ' interval.
            Chart_temp.ChartAreas("Default").AxisX.Interval = intervalNum
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the scan time menu handler, so a change to one should be mirrored in the
    ''' other.
    ''' </summary>
    Private Sub ToolStripButton_curve_display_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_curve_display.Click
        If CurveDisplayDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            scanFromDatetime = CurveDisplayDialog.fromDateTime
            scanToDatetime = CurveDisplayDialog.toDateTime
            Dim iniFile As String = Application.StartupPath + "\Settings.ini"
            ScanAllTime = CurveDisplayDialog.RadioButton_curve_display_now.Checked

            If CurveDisplayDialog.RadioButton_curve_display_now.Checked Then

                WriteINI("Settings", "ScanAllTime", True, iniFile)
            Else

                WriteINI("Settings", "ScanAllTime", False, iniFile)

                WriteINI("Settings", "scanFromTime", scanFromDatetime.ToString("yyyy-MM-dd HH:mm:ss"), iniFile)

                WriteINI("Settings", "scanToTime", scanToDatetime.ToString("yyyy-MM-dd HH:mm:ss"), iniFile)
            End If

            displayFromTemp = CurveDisplayDialog.fromTemp
            displayToTemp = displayFromTemp + displayTempInterval * displayTempIntervalCount
            Chart_temp.ChartAreas("Default").AxisY.Minimum = displayFromTemp
            Chart_temp.ChartAreas("Default").AxisY.Maximum = displayToTemp

            setStatusStrip("set success!")
        End If
    End Sub

#End Region

#Region "Password"
    ''' <summary>
    ''' The dialog performs the password change itself; this handler only reports success on OK.
    ''' </summary>
    Private Sub ToolStripMenuItem_password_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_password.Click
        If ChangePasswordDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            setStatusStrip("password changed sucess!")
        End If
    End Sub
#End Region

#Region "history data"
    ''' <summary>
    ''' Gives both history dialogs the same DBConnection, then opens the data view only if the
    ''' source dialog returns OK. The delete and save buttons are set in both branches, so they
    ''' follow LoginAsAdmin every time the view opens.
    ''' </summary>
    Private Sub ToolStripMenuItem_history_data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_history_data.Click

        HistoryDataSourceDialog.DBConnection = DBConnection
        If HistoryDataSourceDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            HistoryDataDialog.DBConnection = DBConnection
            If LoginAsAdmin Then
                HistoryDataDialog.Button_del_selected.Enabled = True
                HistoryDataDialog.Button_del_all.Enabled = True
                HistoryDataDialog.Button_save.Enabled = True
            Else

                HistoryDataDialog.Button_del_selected.Enabled = False
                HistoryDataDialog.Button_del_all.Enabled = False
                HistoryDataDialog.Button_save.Enabled = False
            End If
            HistoryDataDialog.setDataSource(HistoryDataSourceDialog.devName, HistoryDataSourceDialog.fromDateTime, HistoryDataSourceDialog.toDateTime)
            HistoryDataDialog.ShowDialog()
        End If
    End Sub

#End Region

End Class
