' Builds command frames for the serial port `comm`, for closing a device and for setting a
' simulated temperature, and handles the menu, trackbar, text-change and timer events around them.
' A sender reserves the shared `tSendCtl` buffer by moving its status from IDLE to BUSY. It then
' writes a start flag, the header as ASCII hex, a checksummed length field, the data characters,
' four hex characters of a sum check and an end flag. Last, it records the timeout and command
' code and writes the frame. When the buffer is already BUSY, the request goes to
' `delayOperation`. Per-device lists are indexed in parallel, so one index must select the same
' device in each of them.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends an open/close command with data byte 1 to the device at position `index` in
    ''' `dev_addr_list`. The method returns right after `Write` and leaves status BUSY, so it never
    ''' waits for the reply.
    ''' </summary>
    Private Sub closeDev(ByVal index As Integer)
        Dim pData As IntPtr
        Dim structByte As Byte()
        Dim chk As Byte
        Dim c0, c1, c2, c3 As Byte
        Dim crc16 As UInt16
        Dim list_info As List(Of Byte)
        Dim value As U16
        Dim len As Integer
        Dim packinfo As QuestHeader

        Dim cmd_data As Byte

        ' status IDLE means no frame is awaiting a reply. Setting it to BUSY reserves the shared send
        ' buffer.
        If tSendCtl.status = COM_SEND_STATUS.IDLE Then
            tSendCtl.status = COM_SEND_STATUS.BUSY

            ' The data byte is sent as two ASCII hex characters, high nibble first.
            cmd_data = &H1
            tSendCtl.data(0) = PKG_START_FLAG

            packinfo = New QuestHeader()
            packinfo.addr = dev_addr_list.Item(index)
            packinfo.command = COMMAND_OPEN_CLOSE
            packinfo.dev_type = PKG_DEV_TYPE
            packinfo.version = PKG_COMMUNICATION_VERSION
            ' Copying the header through unmanaged memory gives its bytes in their marshalled
            ' layout. The memory is freed straight after the copy, and only the managed array is
            ' used from there on.
            len = Marshal.SizeOf(packinfo)
            pData = Marshal.AllocHGlobal(len)

            Marshal.StructureToPtr(packinfo, pData, False)
            ReDim structByte(len - 1)
            Marshal.Copy(pData, structByte, 0, len)
            Marshal.FreeHGlobal(pData)

            ' Only the first eight converted characters go into positions 1 to 8, right after the
            ' start flag.
            list_info = byteArrayToAscList(structByte, HEADER_LENGTH)
            For idx = 0 To 7
                tSendCtl.data(1 + idx) = list_info.Item(idx)
            Next

            tSendCtl.data(OFFSET_DATA) = byteToAsc(cmd_data >> 4)
            tSendCtl.data(OFFSET_DATA + 1) = byteToAsc(cmd_data And &HF)

            ' The length field counts data characters after `OFFSET_DATA`: here 2, the two command
            ' characters.
            value.value = 2
            c0 = 0
            c1 = value.u8_1 And &HF
            c2 = value.u8_0 >> 4
            c3 = value.u8_0 And &HF

            ' `chk` makes the four nibbles sum to 0 modulo 16. For nibbles 0, 0 and 2 the sum is
            ' 2, 2 Xor 15 = 13, plus 1 = 14, and 14 + 2 = 16.
            chk = 0
            chk = c1 + c2 + c3
            chk = chk Xor &HF
            chk = chk + 1
            chk = chk And &HF

            tSendCtl.data(9) = byteToAsc(chk)
            tSendCtl.data(10) = byteToAsc(c1)
            tSendCtl.data(11) = byteToAsc(c2)
            tSendCtl.data(12) = byteToAsc(c3)

            tSendCtl.data(OFFSET_DATA) = byteToAsc(cmd_data >> 4)
            tSendCtl.data(OFFSET_DATA + 1) = byteToAsc(cmd_data And &HF)

            ' Five characters follow the data: four check characters and the end flag.
            tSendCtl.count = OFFSET_DATA + 2 + 5
            crc16 = 0
            ' The check covers every byte from just after the start flag through the last data
            ' character.
            For i = 1 To tSendCtl.count - 6
                crc16 = crc16 + tSendCtl.data(i)
            Next
            ' Xor with &HFFFF plus one negates the sum modulo 65536. A sum of &H0123 gives &HFEDC
            ' + 1 = &HFEDD, and &H0123 + &HFEDD = &H10000. A sum of 0 gives &HFFFF, whose
            ' increment overflows, and the catch sets 0, which is its negation.
            crc16 = crc16 Xor &HFFFF
            Try
                crc16 = crc16 + 1
            Catch ex As Exception
                crc16 = 0
            End Try

            value.value = crc16
            tSendCtl.data(tSendCtl.count - 5) = byteToAsc(value.u8_1 >> 4)
            tSendCtl.data(tSendCtl.count - 4) = byteToAsc(value.u8_1 And &HF)
            tSendCtl.data(tSendCtl.count - 3) = byteToAsc(value.u8_0 >> 4)
            tSendCtl.data(tSendCtl.count - 2) = byteToAsc(value.u8_0 And &HF)
            tSendCtl.data(tSendCtl.count - 1) = PKG_END_FLAG

            tSendCtl.time_out = PKG_SEND_TIMEOUT
            tSendCtl.time_out_flag = 1
            ' param keeps the command code of the outstanding frame next to its PKG_SEND_TIMEOUT timeout.
            tSendCtl.param = COMMAND_OPEN_CLOSE

            comm.Write(tSendCtl.data, 0, tSendCtl.count)
        Else
            ' While another frame is outstanding, the close is handed to `delayOperation` so the
            ' buffer in flight is not overwritten.
            delayOperation(OPERATE_CLOSE_DEV)
        End If
    End Sub

    ''' <summary>
    ''' Checks the selection, the open port and the device's connection flag before it opens the
    ''' address dialog. The tree node's sibling index is used directly as the index into the device
    ''' lists.
    ''' </summary>
    Private Sub ToolStripMenuItem_write_addr_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem_write_addr.Click
        Dim index As Integer

        If TreeView_dev.SelectedNode Is Nothing Then
            MessageBox.Show("Please choose a device!", "warning")
            Return
        End If

        If TreeView_dev.SelectedNode.Name = "dev_root_node" Then
            MessageBox.Show("Please choose a device!", "warning")
            Return
        End If

        If comm.IsOpen = False Then
            MessageBox.Show("Please connect the device!")
            Return
        End If

        index = TreeView_dev.SelectedNode.Index
        If is_dev_connect_ok.Item(index) = False Then
            MessageBox.Show("communication error！")
            Return
        End If

        ' `writeDevAddr` takes no arguments, so these fields must hold the index and both
        ' addresses before it is called. Cancelling leaves `writeAddrNewValue` unchanged and sends
        ' nothing.
        writeAddrIndex = index
        writeAddrOldValue = dev_addr_list.Item(index)
        WriteAddrDialog.index = index
        WriteAddrDialog.Label_dev_name.Text = control_dev_list.Item(index).Text
        WriteAddrDialog.NumericUpDown_addr.Value = writeAddrOldValue

        If WriteAddrDialog.ShowDialog() = DialogResult.OK Then
            writeAddrNewValue = WriteAddrDialog.NumericUpDown_addr.Value
            writeDevAddr()
        End If
    End Sub

    Private Sub 用户手册ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 用户手册ToolStripMenuItem.Click
        UserHelpDialog.ShowDialog()
    End Sub

    Private Sub 关于赛伦ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 关于赛伦ToolStripMenuItem.Click
        AboutRenviniaDialog.ShowDialog()
    End Sub

    Private Sub 软件信息ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 软件信息ToolStripMenuItem.Click
        AboutVersionDialog.ShowDialog()
    End Sub

    Private Sub TrackBar_temp_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar_temp.Scroll
        ' Trackbar positions 1 to 5 select steps of 1, 2, 5, 10 and 20. Any other position keeps
        ' the previous step.
        Select Case TrackBar_temp.Value
            Case 1
                Label_temp_interval.Text = "1"
                displayTempInterval = 1
            Case 2
                Label_temp_interval.Text = "2"
                displayTempInterval = 2
            Case 3
                Label_temp_interval.Text = "5"
                displayTempInterval = 5
            Case 4
                Label_temp_interval.Text = "10"
                displayTempInterval = 10
            Case 5
                Label_temp_interval.Text = "20"
                displayTempInterval = 20
        End Select
        Chart_temp.ChartAreas("Default").AxisY.Interval = displayTempInterval
        ' The axis top follows from the step count. With `displayFromTemp` -20, step 5 and 10
        ' steps, the maximum is 30.
        displayToTemp = displayFromTemp + displayTempInterval * displayTempIntervalCount
        Chart_temp.ChartAreas("Default").AxisY.Minimum = displayFromTemp
        Chart_temp.ChartAreas("Default").AxisY.Maximum = displayToTemp
    End Sub

    ''' <summary>
    ''' Sends a simulate-test frame carrying a temperature from -40 to 60 inclusive to the selected
    ''' device. It records the target address and, once valid, the signed value in `dev_simulate_*`.
    ''' </summary>
    Private Sub Button_set_fake_temp_Click(sender As System.Object, e As System.EventArgs) Handles Button_set_fake_temp.Click

        Dim pData As IntPtr
        Dim structByte As Byte()
        Dim chk As Byte
        Dim c0, c1, c2, c3 As Byte
        Dim crc16 As UInt16
        Dim list_info As List(Of Byte)
        Dim value, temp_value As U16
        Dim len As Integer
        Dim packinfo As QuestHeader
        Dim isMinus As Boolean
        Dim fakeTemp As Single
        Dim temp As String
        Dim cmd_data As Byte
        If comm.IsOpen = False Then
            MessageBox.Show("Please connect the device!")
            Return
        End If

        If selectedSceneIndex < 0 Then
            MessageBox.Show("Please choose a device!")
            Return
        End If

        If Not is_dev_open.Item(selectedSceneIndex) Then
            MessageBox.Show("Please open the device!")
            Return
        End If

        ' The buffer is reserved and the button disabled before the input is checked, so every
        ' rejection below must set status back to IDLE and enable the button again.
        If tSendCtl.status = COM_SEND_STATUS.IDLE Then
            tSendCtl.status = COM_SEND_STATUS.BUSY
            setButtonEnable(Button_set_fake_temp, False)

            cmd_data = 0
            ' The simulate address is stored before the text is validated, so it is kept even when
            ' the input is later rejected.
            dev_simulate_addr.Item(selectedSceneIndex) = dev_addr_list.Item(selectedSceneIndex)
            tSendCtl.data(0) = PKG_START_FLAG

            packinfo = New QuestHeader()
            packinfo.addr = dev_addr_list.Item(selectedSceneIndex)
            packinfo.command = COMMAND_SIMULATE_TEST
            packinfo.dev_type = PKG_DEV_TYPE
            packinfo.version = PKG_COMMUNICATION_VERSION
            len = Marshal.SizeOf(packinfo)
            pData = Marshal.AllocHGlobal(len)

            Marshal.StructureToPtr(packinfo, pData, False)
            ReDim structByte(len - 1)
            Marshal.Copy(pData, structByte, 0, len)
            Marshal.FreeHGlobal(pData)

            list_info = byteArrayToAscList(structByte, HEADER_LENGTH)
            For idx = 0 To 7
                tSendCtl.data(1 + idx) = list_info.Item(idx)
            Next

            temp = TextBox_fake_temp.Text.Trim()
            If temp = "" Then
                MessageBox.Show("Please enter the simulation temperature!", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                setButtonEnable(Button_set_fake_temp, True)
                Return
            End If

            Dim num As Single = 0
            If Not Single.TryParse(temp, num) Then
                MessageBox.Show("Please correct the simulation temperature!", "warning")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                setButtonEnable(Button_set_fake_temp, True)
                Return
            End If

            ' Both parses use the current culture, so the second one succeeds once `TryParse` has.
            fakeTemp = Single.Parse(temp)
            If fakeTemp > 60 Or fakeTemp < -40 Then
                MessageBox.Show("the simulation temperature scope is -40C to 60C!", "warning")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                setButtonEnable(Button_set_fake_temp, True)
                Return
            End If

            ' The signed value is stored before the sign is split off for encoding.
            dev_simulate_temp.Item(selectedSceneIndex) = fakeTemp

            If fakeTemp < 0 Then
                fakeTemp = -fakeTemp
                isMinus = True
            Else
                isMinus = False
            End If

            ' The magnitude is sent in tenths, so 25.3 becomes 253 (&H00FD).
            temp_value.value = fakeTemp * 10
            ' Shifts bind tighter than `Or`, so this swaps the two bytes. The low eight bits now
            ' hold the original high byte, which is at most &H02 for magnitudes up to 600
            ' (&H0258). That leaves bit 7 free to carry the minus sign.
            temp_value.value = temp_value.value << 8 Or temp_value.value >> 8
            If isMinus Then
                temp_value.value = temp_value.value Or &H80
            End If

            tSendCtl.data(OFFSET_DATA) = byteToAsc(cmd_data >> 4)
            tSendCtl.data(OFFSET_DATA + 1) = byteToAsc(cmd_data And &HF)
            tSendCtl.data(15) = byteToAsc(temp_value.u8_0 >> 4)
            tSendCtl.data(16) = byteToAsc(temp_value.u8_0 And &HF)
            tSendCtl.data(17) = byteToAsc(temp_value.u8_1 >> 4)
            tSendCtl.data(18) = byteToAsc(temp_value.u8_1 And &HF)

            ' Six data characters: two for the command byte and four for the temperature word.
            value.value = 6
            c0 = 0
            c1 = value.u8_1 And &HF
            c2 = value.u8_0 >> 4
            c3 = value.u8_0 And &HF

            chk = 0
            chk = c1 + c2 + c3
            chk = chk Xor &HF
            chk = chk + 1
            chk = chk And &HF

            tSendCtl.data(9) = byteToAsc(chk)
            tSendCtl.data(10) = byteToAsc(c1)
            tSendCtl.data(11) = byteToAsc(c2)
            tSendCtl.data(12) = byteToAsc(c3)

            tSendCtl.count = OFFSET_DATA + 6 + 5 'header start end crc16
            crc16 = 0
            For i = 1 To tSendCtl.count - 6
                crc16 = crc16 + tSendCtl.data(i)
            Next
            crc16 = crc16 Xor &HFFFF
            Try
                crc16 = crc16 + 1
            Catch ex As Exception
                crc16 = 0
            End Try

            value.value = crc16
            tSendCtl.data(tSendCtl.count - 5) = byteToAsc(value.u8_1 >> 4)
            tSendCtl.data(tSendCtl.count - 4) = byteToAsc(value.u8_1 And &HF)
            tSendCtl.data(tSendCtl.count - 3) = byteToAsc(value.u8_0 >> 4)
            tSendCtl.data(tSendCtl.count - 2) = byteToAsc(value.u8_0 And &HF)
            tSendCtl.data(tSendCtl.count - 1) = PKG_END_FLAG

            tSendCtl.status = COM_SEND_STATUS.BUSY
            tSendCtl.time_out = PKG_SEND_TIMEOUT
            tSendCtl.time_out_flag = 1
            tSendCtl.param = COMMAND_SIMULATE_TEST

            setStatusStrip("setting the simulation temperature...")
            comm.Write(tSendCtl.data, 0, tSendCtl.count)
            ' `SetFakeTemp` is raised only after the frame has been written.
            SetFakeTemp = True
        Else
            ' On this path the button is not disabled, because the request is handed to
            ' `delayOperation`.
            delayOperation(OPERATE_START_SIMULATE)
        End If
    End Sub

    ''' <summary>
    ''' This handler has no `Handles` clause, so it runs only for controls attached with
    ''' `AddHandler`. It marks the Set button text with an asterisk.
    ''' </summary>
    Private Sub param_text_changed(sender As System.Object, e As System.EventArgs)
        Button_set_param.Text = "Set*"
    End Sub

    Private Sub history_text_changed(sender As System.Object, e As System.EventArgs)
        Button_refresh_curve.Text = "Refresh*"
    End Sub

    Private Sub TextBox_fake_temp_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_fake_temp.TextChanged
        Button_set_fake_temp.Text = "Set*"
    End Sub

    ''' <summary>
    ''' The timer is stopped first so it acts once per start. Otherwise it could tick again while
    ''' the modal dialog below is pumping messages. Each run resets the dialog to address 1 and the
    ''' name "TEA-1", and adds the device only on OK.
    ''' </summary>
    Private Sub Timer_delay_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_delay.Tick
        Timer_delay.Enabled = False
        Dialog_add_dev.Label_add.Visible = False
        Dialog_add_dev.Label_nodev.Visible = True
        Dialog_add_dev.NumericUpDown_addr.Value = 1
        Dialog_add_dev.TextBox_dev_name.Text = "TEA-1"
        If Dialog_add_dev.ShowDialog() = DialogResult.OK Then
            AddDev(Dialog_add_dev.NumericUpDown_addr.Value, Dialog_add_dev.TextBox_dev_name.Text)
        End If
    End Sub
End Class
