' Builds and sends serial command frames for the main form: one that stops a simulated test on a
' device, and one that writes a checked set of temperature, fan and alarm parameters. The file
' also has a few toolbar and device-list handlers. Both senders share the tSendCtl buffer and its
' status flag. A frame is built only while the status is IDLE, and the status is set to BUSY
' first; when the buffer is busy, the request goes to delayOperation instead. Each frame is the
' start flag, eight ASCII header characters, a four-character CKS/length field at data(9) to
' data(12), the ASCII payload from OFFSET_DATA, four FCS characters and the end flag, written to
' comm with the expected reply command and a timeout stored in tSendCtl.
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Data.OleDb


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sends COMMAND_SIMULATE_TEST with a stop flag of 1 and the device's simulated temperature to
    ''' the address at dev_simulate_addr(index); index must be valid for both dev_simulate_addr and
    ''' dev_simulate_temp.
    ''' </summary>
    Private Sub stopSimulate(index As Integer)
        If (tSendCtl.status = COM_SEND_STATUS.IDLE) Then
            ' The buffer is claimed before any byte is written so that no other sender builds into
            ' tSendCtl.data at the same time; nothing in this method sets the status back to IDLE.
            tSendCtl.status = COM_SEND_STATUS.BUSY
            Dim stop_flag As Byte = 1
            tSendCtl.data(0) = PKG_START_FLAG
            '==ADD the pack head ======================

            Dim header As QuestHeader = New QuestHeader()
            header.addr = dev_simulate_addr.Item(index)
            header.command = COMMAND_SIMULATE_TEST
            header.dev_type = PKG_DEV_TYPE
            header.version = PKG_COMMUNICATION_VERSION

            ' The header struct is copied through unmanaged memory to get its bytes, and the
            ' memory is freed right after the copy; the field order of QuestHeader therefore sets
            ' the byte order on the wire.
            Dim structSize As Integer = Marshal.SizeOf(header)
            Dim ptr As IntPtr = Marshal.AllocHGlobal(structSize)
            Marshal.StructureToPtr(header, ptr, False)
            Dim buff(structSize - 1) As Byte
            Marshal.Copy(ptr, buff, 0, structSize)
            Marshal.FreeHGlobal(ptr)

            ' byteArrayToAscList turns the header bytes into ASCII characters, and exactly eight
            ' of them go to data(1) through data(8), so the list must hold at least eight entries
            ' or requestList(i) throws.
            Dim requestList As List(Of Byte) = byteArrayToAscList(buff, HEADER_LENGTH)
            Dim i As Integer = 0
            While i <= 7
                tSendCtl.data(1 + i) = requestList(i)
                i = i + 1
            End While

            ' PARAM_COUNT * 2 is the payload length in ASCII characters: the stop flag and the two
            ' temperature bytes each take two nibble characters, filling OFFSET_DATA to
            ' OFFSET_DATA + 5.
            Const PARAM_COUNT As Integer = 3
            'Param 1 & 2
            Dim param_data As U16
            Dim param_sym As Boolean
            Dim value As Single = dev_simulate_temp.Item(index)
            ' The temperature is sent as sign and magnitude in tenths of a degree: the magnitude
            ' goes into the 16-bit value and the sign becomes a flag bit rather than two's
            ' complement.
            If value < 0 Then
                value = -value
                param_sym = True
            Else
                param_sym = False
            End If
            ' Example: -12.5 gives magnitude 125 (&H007D), the swap makes &H7D00 and the sign flag
            ' makes &H7D80, so the bytes sent are &H80 and then &H7D.
            param_data.value = value * 10
            param_data.value = param_data.value << 8 Or param_data.value >> 8
            ' After the swap the original high byte sits in the low eight bits, so &H80 sets the
            ' sign flag on the first byte sent, as the other drill frames do.
            If param_sym Then
                param_data.value = param_data.value Or &H80
            End If

            ' Each byte is split into its high and low nibble, and byteToAsc turns each nibble
            ' into one ASCII character, so the stop flag 1 goes out as the characters for nibbles
            ' 0 and 1.
            tSendCtl.data(OFFSET_DATA) = byteToAsc(stop_flag >> 4)
            tSendCtl.data(OFFSET_DATA + 1) = byteToAsc(stop_flag And &HF)
            tSendCtl.data(OFFSET_DATA + 2) = byteToAsc(param_data.u8_0 >> 4)
            tSendCtl.data(OFFSET_DATA + 3) = byteToAsc(param_data.u8_0 And &HF)
            tSendCtl.data(OFFSET_DATA + 4) = byteToAsc(param_data.u8_1 >> 4)
            tSendCtl.data(OFFSET_DATA + 5) = byteToAsc(param_data.u8_1 And &HF)

            '============Compute the CKS part=====================
            Dim datagram_len As U16
            ' The CKS field holds the payload length as three nibbles plus a check nibble chosen
            ' so that all four nibbles add up to a multiple of 16.
            datagram_len.value = PARAM_COUNT * 2
            Dim cks_head As Byte = &H0
            Dim cks_tail_0 As Byte = datagram_len.u8_1 And &HF
            Dim cks_tail_1 As Byte = datagram_len.u8_0 >> 4
            Dim cks_tail_2 As Byte = datagram_len.u8_0 And &HF
            Dim cks As Byte = 0
            ' Example with length 6: the length nibbles are 0, 0 and 6, the sum 6 XOR &HF is 9,
            ' plus 1 is 10, and 10 + 0 + 0 + 6 = 16. The final And &HF turns 16 into 0 when the
            ' sum is 0.
            cks = cks_tail_0 + cks_tail_1 + cks_tail_2
            cks = cks Xor &HF
            cks += 1
            cks = cks And &HF
            tSendCtl.data(9) = byteToAsc(cks)
            tSendCtl.data(10) = byteToAsc(cks_tail_0)
            tSendCtl.data(11) = byteToAsc(cks_tail_1)
            tSendCtl.data(12) = byteToAsc(cks_tail_2)

            ' count is the total number of characters in the frame, the fixed overhead in
            ' PKG_OTHER_LENGTH plus the payload characters; the FCS and end-flag positions below
            ' are counted back from it, so it must match what was written.
            tSendCtl.count = PKG_OTHER_LENGTH + PARAM_COUNT * 2

            '============Compute the FCS part=====================
            Dim fcs As UShort = 0
            Dim j As Integer
            ' The FCS sums every character after the start flag up to count - 6, which covers the
            ' header, the CKS field and the payload but not the four FCS positions or the end
            ' flag.
            For j = 1 To tSendCtl.count - 6
                fcs = fcs + tSendCtl.data(j)
            Next
            ' XOR with &HFFFF and then adding 1 gives the 16-bit two's complement of the sum, so
            ' the sum plus the FCS wraps to zero. The add overflows only when the sum was 0, and
            ' with overflow checking on it throws; the catch then sets 0, which is the wrapped
            ' result.
            fcs = fcs Xor &HFFFF
            Try
                fcs = fcs + 1
            Catch ex As Exception
                fcs = 0
            End Try
            Dim fcs_value As U16
            fcs_value.value = fcs
            ' The FCS goes out as four ASCII nibble characters, u8_1 first, and the end flag takes
            ' the last position.
            tSendCtl.data(tSendCtl.count - 5) = byteToAsc(fcs_value.u8_1 >> 4)
            tSendCtl.data(tSendCtl.count - 4) = byteToAsc(fcs_value.u8_1 And &HF)
            tSendCtl.data(tSendCtl.count - 3) = byteToAsc(fcs_value.u8_0 >> 4)
            tSendCtl.data(tSendCtl.count - 2) = byteToAsc(fcs_value.u8_0 And &HF)
            tSendCtl.data(tSendCtl.count - 1) = PKG_END_FLAG
            ' These fields arm the reply timeout and record COMMAND_SIMULATE_TEST as the command
            ' the reply must carry; they are set before the write so they apply to this frame.
            tSendCtl.time_out = PKG_SEND_TIMEOUT '? 1000ms
            tSendCtl.time_out_flag = 1
            tSendCtl.param = COMMAND_SIMULATE_TEST ' Expect command
            comm.Write(tSendCtl.data, 0, tSendCtl.count)

        Else
            ' delayOperation receives only the operation code, so the device index is kept in
            ' stopSimulateIndex for the deferred attempt.
            stopSimulateIndex = index
            delayOperation(OPERATE_STOP_SIMULATE)
        End If

    End Sub

    Private Sub Button_add_dev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When at least one device exists, the dialog is filled with the next address and a
        ' matching name, e.g. address 3 becomes 4 and "TEA-4"; with no devices the dialog keeps
        ' the values it already holds.
        If devCount > 0 Then
            Dialog_add_dev.NumericUpDown_addr.Value += 1
            Dialog_add_dev.TextBox_dev_name.Text = "TEA-" + Dialog_add_dev.NumericUpDown_addr.Value.ToString()
        End If
        If Dialog_add_dev.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The dialog's decimal address is converted to a Byte for AddDev, so it has to lie
            ' within 0 to 255.
            AddDev(Convert.ToByte(Dialog_add_dev.NumericUpDown_addr.Value), Dialog_add_dev.TextBox_dev_name.Text)
        End If

    End Sub

    Private Sub Button_del_dev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The handler stops when no node is selected, because SelectedNode is read below.
        If TreeView_dev.SelectedNode Is Nothing Then
            MessageBox.Show("Please choose a device!", "warning")
            Exit Sub
        End If
        ' The root node is handled on its own, so its Index is never passed to DelDev as a device
        ' position.
        If TreeView_dev.SelectedNode.Name = "dev_root_node" Then
            If MsgBox("Are you sure to delete all device?", vbOKCancel, "Hint") = vbOK Then

            End If
            TreeView_dev.SelectedNode = Nothing
            Exit Sub
        End If
        ' The node's position among its siblings is read before the confirmation box, and DelDev
        ' receives this position, not the node's name.
        Dim selected As Integer = TreeView_dev.SelectedNode.Index
        If MsgBox("Are you sure to delete " + TreeView_dev.SelectedNode.Text, vbOKCancel, "Hint") = vbOK Then
            DelDev(selected)
        End If
        ' Clearing the selection means the next delete must pick a node again instead of acting on
        ' one left from this click.
        TreeView_dev.SelectedNode = Nothing
    End Sub

    Private Sub Button_change_user_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Dialog_change_user.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' On OK only the label changes; this handler does not change LoginAsAdmin, which
            ' Button_set_param_Click checks.
            Label_user.Text = "Engineer"
        End If
    End Sub

    Private Sub Button_quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox("Are you sure to quit?", vbOKCancel, "Hint") = vbOK Then
            ' Confirming only raises the CloseAllDev flag; this handler closes no device, port or
            ' form.
            CloseAllDev = True

        End If
    End Sub

    ''' <summary>
    ''' Checks every parameter field, packs the values into a QUERY_PARAM struct and sends them with
    ''' COMMAND_SET_PARAM to the selected device. The button is disabled once the buffer is claimed,
    ''' and here only the failed checks enable it again.
    ''' </summary>
    Private Sub Button_set_param_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_set_param.Click
        If Not LoginAsAdmin Then
            MessageBox.Show("Please switch user!")
            Exit Sub
        End If
        If Not comm.IsOpen Then
            MessageBox.Show("Please connect the device!")
            Exit Sub
        End If
        If selectedSceneIndex < 0 Then
            MessageBox.Show("Please choose a device!")
            Exit Sub
        End If

        ' The checks run from login through port state to selection, so selectedSceneIndex is
        ' known to be non-negative before is_dev_connect_ok and dev_addr_list use it as an index.
        If Not is_dev_connect_ok(selectedSceneIndex) Then
            MessageBox.Show("Communication Error!")
            Exit Sub
        End If
        If (tSendCtl.status = COM_SEND_STATUS.IDLE) Then
            ' From here on the buffer is claimed and the button disabled, so every early exit
            ' below must set the status back to IDLE and enable the button; an exit that skipped
            ' this would leave every later send deferred.
            tSendCtl.status = COM_SEND_STATUS.BUSY
            Button_set_param.Enabled = False
            tSendCtl.data(0) = PKG_START_FLAG
            '===================header=========================
            Dim header As QuestHeader = New QuestHeader()
            header.addr = dev_addr_list.Item(selectedSceneIndex)
            header.command = COMMAND_SET_PARAM
            header.dev_type = PKG_DEV_TYPE
            header.version = PKG_COMMUNICATION_VERSION

            Dim structSize As Integer = Marshal.SizeOf(header)
            Dim ptr As IntPtr = Marshal.AllocHGlobal(structSize)
            Marshal.StructureToPtr(header, ptr, False)
            Dim buff(structSize - 1) As Byte
            Marshal.Copy(ptr, buff, 0, structSize)
            Marshal.FreeHGlobal(ptr)

            Dim requestList As List(Of Byte) = byteArrayToAscList(buff, HEADER_LENGTH)
            Dim i As Integer = 0
            While i <= 7
                tSendCtl.data(1 + i) = requestList(i)
                i = i + 1
            End While
            '===================Init action=========================
            Dim param_data As QUERY_PARAM = New QUERY_PARAM

            ' The mode is 0 for freeze, 1 for heat, 2 for heat-and-cool and 3 when none of these
            ' is checked. Mode 3 widens the cooling range, and mode 2 adds the combined check
            ' further down.
            If RadioButton_freeze.Checked = True Then
                param_data.mode = 0
            ElseIf RadioButton_heat.Checked = True Then
                param_data.mode = 1
            ElseIf RadioButton_heatandcool.Checked = True Then
                param_data.mode = 2
            Else
                param_data.mode = 3
            End If


            Dim freeze_temperature As Single
            Dim heat_temperature As Single

            Dim freeze_sensitivity As Single
            Dim heat_sensitivity As Single

            Dim fan_work_time As Byte
            Dim fan_work_interval As Byte

            Dim freeze_temp As String = TextBox_freeze_temperature.Text.Trim()
            Dim heat_temp As String = TextBox_heat_temperature.Text.Trim()

            Dim freeze_sens As String = TextBox_freeze_sensitivity.Text.Trim()
            Dim heat_sens As String = TextBox_heat_sensitivity.Text.Trim()

            Dim work_time As String = TextBox_fan_work_time.Text.Trim()
            Dim work_interval As String = TextBox_fan_work_interval.Text.Trim()

            Dim high_alarm As String = TextBox_high_temp_limit.Text.Trim()
            Dim low_alarm As String = TextBox_low_temp_limit.Text.Trim()

            '==============================deal with the cooling temperature
            Dim freeze_temp_sym As Boolean
            If freeze_temp = "" Then
                MessageBox.Show("Please enter the cooling temperature!", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Button_set_param.Enabled = True
                Exit Sub
            Else
                ' TryParse only tests the text, because its parsed value goes to a discarded
                ' temporary, and the value is parsed again with Parse below.
                If Not Single.TryParse(freeze_temp, 0) Then
                    MessageBox.Show("Please correct the cooling temperature!", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                freeze_temperature = Single.Parse(freeze_temp)
                'Here modify the required scope of the temperature-------------------------------------------------
                If param_data.mode = 3 Then
                    ' In mode 3 the cooling temperature may be -10 to 55 degrees, in the other
                    ' modes 15 to 55; both bounds are inclusive.
                    If freeze_temperature > 55 Or freeze_temperature < -10 Then
                        MessageBox.Show("the temperature scope is -10℃ to 55℃", "warning")
                        tSendCtl.status = COM_SEND_STATUS.IDLE
                        Button_set_param.Enabled = True
                        Exit Sub
                    End If
                Else
                    If freeze_temperature > 55 Or freeze_temperature < 15 Then
                        MessageBox.Show("the cooling temperature scope is 15℃ to 55℃", "warning")
                        tSendCtl.status = COM_SEND_STATUS.IDLE
                        Button_set_param.Enabled = True
                        Exit Sub
                    End If
                End If

                ' The sign is removed here for packing, which leaves the magnitude in
                ' freeze_temperature; the sensitivity block puts the sign back before its
                ' comparison, so that block must run after this one.
                If freeze_temperature < 0 Then
                    freeze_temperature = -freeze_temperature
                    freeze_temp_sym = True
                Else
                    freeze_temp_sym = False
                End If
                Dim freeze_temp_value As U16
                ' The packing is the same as in stopSimulate: 25.5 gives 255 (&H00FF), swapped to
                ' &HFF00 with no flag; -5 gives 50 (&H0032), swapped to &H3200 and flagged to
                ' &H3280.
                freeze_temp_value.value = freeze_temperature * 10
                freeze_temp_value.value = freeze_temp_value.value << 8 Or freeze_temp_value.value >> 8
                If freeze_temp_sym Then
                    freeze_temp_value.value = freeze_temp_value.value Or &H80
                End If
                param_data.freeze_temp = freeze_temp_value.value
            End If
            '============================Note:the high bit is the +/-===========================
            '==============================deal with the cooling sensitivity
            If freeze_sens = "" Then
                MessageBox.Show("Please enter the cooling sensitivity!", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Button_set_param.Enabled = True
                Exit Sub
            Else
                If Not Single.TryParse(freeze_sens, 0) Then
                    MessageBox.Show("Please correct the cooling sensitivity!", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                freeze_sensitivity = Single.Parse(freeze_sens)
                ' Sensitivities must not be negative and are packed without a sign flag, as
                ' byte-swapped tenths.
                If freeze_sensitivity < 0 Then
                    MessageBox.Show("Please correct the cooling sensitivity!", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                ' freeze_temperature was made positive above, so its sign is restored here;
                ' otherwise a negative mode-3 setpoint would be compared as positive.
                If freeze_temp_sym Then
                    freeze_temperature = -freeze_temperature
                End If
                ' Cooling temperature minus sensitivity must be above 10: 25 and 14 give 11 and
                ' pass, while 25 and 15 give exactly 10 and are rejected.
                If freeze_temperature - freeze_sensitivity <= 10 Then
                    MessageBox.Show("the cooling temperature must be bigger than the cooling sensitivity more than 10℃!")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                Dim freeze_sens_value As U16
                freeze_sens_value.value = freeze_sensitivity * 10
                freeze_sens_value.value = freeze_sens_value.value << 8 Or freeze_sens_value.value >> 8
                param_data.freeze_sensitivity = freeze_sens_value.value
            End If
            '==============================deal with the heating temperature
            Dim heat_temp_sym As Boolean
            If heat_temp = "" Then
                MessageBox.Show("Please enter the heating temperature!", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Button_set_param.Enabled = True
                Exit Sub
            Else
                If Not Single.TryParse(heat_temp, 0) Then
                    MessageBox.Show("Please correct the heating temperature!", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                heat_temperature = Single.Parse(heat_temp)
                ' The heating temperature may be -10 to 20 degrees inclusive in every mode.
                If heat_temperature > 20 Or heat_temperature < -10 Then
                    MessageBox.Show("the heating temperature is -10℃ to 20℃", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If

                If heat_temperature < 0 Then
                    heat_temperature = -heat_temperature
                    heat_temp_sym = True
                Else
                    heat_temp_sym = False
                End If
                Dim heat_temp_value As U16
                heat_temp_value.value = heat_temperature * 10
                heat_temp_value.value = heat_temp_value.value << 8 Or heat_temp_value.value >> 8
                If heat_temp_sym Then
                    heat_temp_value.value = heat_temp_value.value Or &H80
                End If
                param_data.heat_temp = heat_temp_value.value
            End If
            '==============================deal with the heating sensitivity
            If heat_sens = "" Then
                MessageBox.Show("Please enter the heating sensitivity!", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Button_set_param.Enabled = True
                Exit Sub
            Else
                If Not Single.TryParse(heat_sens, 0) Then
                    MessageBox.Show("Please correct the heating sensitivity!", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                heat_sensitivity = Single.Parse(heat_sens)
                If heat_sensitivity < 0 Then
                    MessageBox.Show("Please correct the heating sensitivity!", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                ' The sign is restored as for the cooling value, so both setpoints are signed
                ' again by the time of the mode 2 check.
                If heat_temp_sym Then
                    heat_temperature = -heat_temperature
                End If
                ' Heating temperature plus sensitivity must stay below 30: 20 + 9.9 passes and 20
                ' + 10 is rejected.
                If heat_temperature + heat_sensitivity >= 30 Then
                    MessageBox.Show("the heating temperature add the heating sensitivity must be less than 30℃")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                Dim heat_sens_value As U16
                heat_sens_value.value = heat_sensitivity * 10
                heat_sens_value.value = heat_sens_value.value << 8 Or heat_sens_value.value >> 8
                param_data.heat_sensitivity = heat_sens_value.value
            End If
            If param_data.mode = 2 Then
                ' Mode 2 needs a gap of more than 2 degrees between C - Sc and H + Sh: C = 30, Sc
                ' = 5, H = 20, Sh = 2 gives 25 - 22 = 3 and passes, while Sh = 3 gives exactly 2
                ' and fails.
                If freeze_temperature - freeze_sensitivity - (heat_temperature + heat_sensitivity) <= 2 Then
                    MessageBox.Show("Set of parameters required to meet the (C-Sc)-(H+Sh)>2℃")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
            End If
            '==============================deal with the exhaustinf fan rotation duration
            If work_time = "" Then
                MessageBox.Show("Please enter the exhausting fan rotation duration!", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Button_set_param.Enabled = True
                Exit Sub
            Else
                ' Byte.TryParse already rejects negatives, fractions and values above 255, so the
                ' check below only has to enforce 1 to 30 minutes.
                If Not Byte.TryParse(work_time, 0) Then
                    MessageBox.Show("Please correct the exhausting fan rotation duration!", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                fan_work_time = Byte.Parse(work_time)
                If fan_work_time > 30 Or fan_work_time < 1 Then
                    MessageBox.Show("the exhausting fan rotation duration scope is 1 minite to 30 minites", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                ' Fan values are stored as single bytes, with no scaling and no byte swap.
                param_data.fan_work_time = fan_work_time
            End If
            '==============================deal with the exhaustinf fan rotation interval
            If work_interval = "" Then
                MessageBox.Show("Please enter the exhausting fan rotation interval?", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Button_set_param.Enabled = True
                Exit Sub
            Else
                If Not Byte.TryParse(work_interval, 0) Then
                    MessageBox.Show("Please correct the exhausting fan rotation interval?", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                fan_work_interval = Byte.Parse(work_interval)

                If fan_work_interval > 24 Or fan_work_interval < 1 Then
                    MessageBox.Show("the exhausting fan rotation interval scope is 1 hour to 24 hours?", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                param_data.fan_work_interval = fan_work_interval
            End If
            '==============================deal with the low temperature alarm point
            Dim low_alarm_sym As Boolean
            Dim low_alarm_temper As SByte
            If low_alarm = "" Then
                MessageBox.Show("Please enter the low temperature alarm point!", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Button_set_param.Enabled = True
                Exit Sub
            Else
                ' SByte parsing accepts a minus sign and limits input to -128 to 127 before the
                ' -15 to 10 range check.
                If Not SByte.TryParse(low_alarm, 0) Then
                    MessageBox.Show("Please correct the low temperature alarm point!", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                low_alarm_temper = SByte.Parse(low_alarm)
                If low_alarm_temper > 10 Or low_alarm_temper < -15 Then
                    MessageBox.Show("low temperature alarm scope is -15℃ to 10℃", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                Dim low_alarm_temper_abs As Byte
                ' The low alarm is one sign-and-magnitude byte, not two's complement: -12 becomes
                ' 12 Or &H80 = &H8C, while 7 stays &H07.
                If low_alarm_temper < 0 Then
                    low_alarm_temper = -low_alarm_temper
                    low_alarm_sym = True
                    low_alarm_temper_abs = low_alarm_temper
                    low_alarm_temper_abs = low_alarm_temper_abs Or &H80
                Else
                    low_alarm_temper_abs = low_alarm_temper
                    low_alarm_sym = False
                End If
                param_data.low_temp_alarm = low_alarm_temper_abs
            End If
            '==============================deal with the high temperature alarm point
            Dim high_alarm_temper As Byte
            If high_alarm = "" Then
                MessageBox.Show("Please enter the high temperature alarm point!", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Button_set_param.Enabled = True
                Exit Sub
            Else
                ' The high alarm is parsed as an unsigned byte, so negative text fails here, and a
                ' value of 30 to 55 is stored unchanged.
                If Not Byte.TryParse(high_alarm, 0) Then
                    MessageBox.Show("Please correct the high temperature alarm point!", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                high_alarm_temper = Byte.Parse(high_alarm)
                If high_alarm_temper > 55 Or high_alarm_temper < 30 Then
                    MessageBox.Show("high temperature alarm scope is 30℃ to 55℃", "warning")
                    tSendCtl.status = COM_SEND_STATUS.IDLE
                    Button_set_param.Enabled = True
                    Exit Sub
                End If
                param_data.high_temp_alarm = high_alarm_temper
            End If
            '===================Pack all data of paramters=========================
            structSize = Marshal.SizeOf(param_data)
            ' The filled struct goes through the same copy-and-free as the header, so the field
            ' order of QUERY_PARAM sets the order of the values in the payload.
            ptr = Marshal.AllocHGlobal(structSize)
            Marshal.StructureToPtr(param_data, ptr, False)
            Dim buffer(structSize - 1) As Byte
            Marshal.Copy(ptr, buffer, 0, structSize)
            Marshal.FreeHGlobal(ptr)

            ' Exactly 30 ASCII characters are copied from OFFSET_DATA. This count,
            ' QUERY_PARAM_LENGTH and PARAM_COUNT = 15 below must agree, or the frame length and
            ' checksums will not cover the payload that was written.
            Dim dataAsciiList As List(Of Byte) = byteArrayToAscList(buffer, QUERY_PARAM_LENGTH)
            i = 0
            While i <= 29
                tSendCtl.data(OFFSET_DATA + i) = dataAsciiList(i)
                i += 1
            End While

            '============Compute the CKS part=====================
            Const PARAM_COUNT As Integer = 15
            Dim datagram_len As U16
            datagram_len.value = PARAM_COUNT * 2
            Dim cks_head As Byte = &H0
            ' A length of 30 (&H01E) gives length nibbles 0, 1 and 14. The sum 15 XOR &HF is 0,
            ' plus 1 gives a check nibble of 1, and 1 + 0 + 1 + 14 = 16.
            Dim cks_tail_0 As Byte = datagram_len.u8_1 And &HF
            Dim cks_tail_1 As Byte = datagram_len.u8_0 >> 4
            Dim cks_tail_2 As Byte = datagram_len.u8_0 And &HF
            Dim cks As Byte = 0
            cks = cks_tail_0 + cks_tail_1 + cks_tail_2
            cks = cks Xor &HF
            cks += 1
            cks = cks And &HF
            tSendCtl.data(9) = byteToAsc(cks)
            tSendCtl.data(10) = byteToAsc(cks_tail_0)
            tSendCtl.data(11) = byteToAsc(cks_tail_1)
            tSendCtl.data(12) = byteToAsc(cks_tail_2)

            ' count adds the fixed frame overhead to the 30 payload characters, and the FCS below
            ' sums data(1) through data(count - 6).
            tSendCtl.count = PKG_OTHER_LENGTH + PARAM_COUNT * 2

            '============Compute the FCS part=====================
            Dim fcs As UShort = 0
            Dim j As Integer
            For j = 1 To tSendCtl.count - 6
                fcs = fcs + tSendCtl.data(j)
            Next
            ' This is the same two's-complement FCS as in stopSimulate, where the catch yields 0
            ' when the sum was 0.
            fcs = fcs Xor &HFFFF
            Try
                fcs = fcs + 1
            Catch ex As Exception
                fcs = 0
            End Try
            Dim fcs_value As U16
            fcs_value.value = fcs
            tSendCtl.data(tSendCtl.count - 5) = byteToAsc(fcs_value.u8_1 >> 4)
            tSendCtl.data(tSendCtl.count - 4) = byteToAsc(fcs_value.u8_1 And &HF)
            tSendCtl.data(tSendCtl.count - 3) = byteToAsc(fcs_value.u8_0 >> 4)
            tSendCtl.data(tSendCtl.count - 2) = byteToAsc(fcs_value.u8_0 And &HF)
            tSendCtl.data(tSendCtl.count - 1) = PKG_END_FLAG
            tSendCtl.status = COM_SEND_STATUS.BUSY
            tSendCtl.time_out = PKG_SEND_TIMEOUT 'wait for 1000ms
            tSendCtl.time_out_flag = 1
            ' The reply must carry COMMAND_SET_PARAM; the timeout fields are armed just before the
            ' write so that they apply to this frame.
            tSendCtl.param = COMMAND_SET_PARAM ' Expect command


            setStatusStrip("setting the parameters...")
            comm.Write(tSendCtl.data, 0, tSendCtl.count)


        Else
            ' When another frame is in flight, the request is deferred before any field is read or
            ' checked, and the button is not disabled in this branch.
            delayOperation(OPERATE_SET_PARAM)

            Exit Sub
        End If
    End Sub

    Private Sub Tab_ALL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tab_ALL.SelectedIndexChanged

        ' The print and curve toolbar buttons are hidden on the first tab and shown on every other
        ' tab.
        If Me.Tab_ALL.SelectedIndex = 0 Then
            ToolStripButton_print.Visible = False
            ToolStripButton_curve_display.Visible = False
            ToolStripButton_history_curve.Visible = False
        Else
            ToolStripButton_print.Visible = True
            ToolStripButton_curve_display.Visible = True
            ToolStripButton_history_curve.Visible = True
        End If
    End Sub

End Class
