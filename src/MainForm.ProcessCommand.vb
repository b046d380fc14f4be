' Handles one fully received reply frame from a device on the serial link. It checks the trailing
' checksum and end flag, marshals the converted payload into header and payload structures, and
' then acts on the reply according to tSendCtl.param, the command that was last sent. Handling
' updates shared form state (is_dev_open, is_dev_simulating, is_dev_alarm and the alarm_* flags
' with their _changed partners), writes control text, feeds the chart and inserts rows through
' DBConnection. Data and alarm replies form a polling cycle: a data reply calls getAlarm for the
' same address, and an alarm reply advances currentScanIndex and calls getData for the next
' connected device. The failure exits and each command branch call com_read_init before returning.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Expects tRevCtl.data to hold the frame with its last stored byte at end_count - 1. Position
    ''' 0 is left out of the checksum, which covers data(1) through data(end_count - 6). The four
    ''' checksum characters sit at end_count - 5 to end_count - 2, and the end flag sits at
    ''' end_count - 1.
    ''' </summary>
    Private Sub process_command()
        'receive command
        tRevCtl.status = COM_STATUS_RCV_END

        'checksum
        Dim c As U16
        ' The expected checksum is the two's complement of the 16-bit sum of the covered bytes.
        Dim checksum As UInt16 = 0

        ' If end_count is 6 or less, the loop body never runs and the sum stays 0.
        For i = 1 To tRevCtl.end_count - 6
            checksum = checksum + tRevCtl.data(i)
        Next
        ' XOR with &HFFFF flips all 16 bits, and the +1 below completes the two's complement: a
        ' sum of &H0123 becomes &HFEDC, then &HFEDD.
        checksum = checksum Xor &HFFFF
        ' Only &HFFFF (a sum of 0) overflows on +1. VB's overflow check then throws, and the catch
        ' yields 0, which is the value 16-bit wraparound would give.
        Try
            checksum = checksum + 1
        Catch ex As Exception
            checksum = 0
        End Try
        Try
            ' Each checksum byte is sent as two characters. ascToByte's result for the first is
            ' shifted into the high four bits and the second is added as the low four, so nibble
            ' values 1,2 then 3,4 give &H12 into c.u8_1 and &H34 into c.u8_0. The two bytes are
            ' then compared through c.value.
            c.u8_1 = (ascToByte(tRevCtl.data(tRevCtl.end_count - 5)) << 4) + ascToByte(tRevCtl.data(tRevCtl.end_count - 4))
            c.u8_0 = (ascToByte(tRevCtl.data(tRevCtl.end_count - 3)) << 4) + ascToByte(tRevCtl.data(tRevCtl.end_count - 2))
            ' On a mismatch, both the computed and received values are shown as four hex digits,
            ' reception is reset, and nothing in the frame is used.
            If checksum <> c.value Then
                setStatusStrip("checksum:" + checksum.ToString("X4") + " checksum_data:" + c.value.ToString("X4"))
                com_read_init()
                Exit Sub
            End If
        Catch ex As Exception 'end of frame error
            ' Any exception raised while decoding the trailer is reported by its message, and the
            ' frame is dropped the same way as a mismatch.
            setStatusStrip(ex.Message)
            com_read_init()
            Exit Sub
        End Try

        'answer
        Dim clist As List(Of Byte) = ascArrayToByteList(tRevCtl.data, 1, 8)

        ' Converted bytes starting after position 0 are copied into unmanaged memory and read back
        ' as a ResponseHeader. Marshal.Copy moves exactly Marshal.SizeOf(ResponseHeader) bytes, so
        ' clist must hold at least that many or the copy throws. The buffer can be freed right
        ' after PtrToStructure because the fields are already in the managed structure.
        Dim resp_header As ResponseHeader
        Dim sz As Integer = Marshal.SizeOf(resp_header)
        Dim ptr As IntPtr = Marshal.AllocHGlobal(sz)
        Marshal.Copy(clist.ToArray(), 0, ptr, sz)
        resp_header = Marshal.PtrToStructure(ptr, GetType(ResponseHeader))
        Marshal.FreeHGlobal(ptr)

        ' The byte before end_count must equal PKG_END_FLAG. Otherwise nothing in the frame is
        ' acted on.
        If tRevCtl.data(tRevCtl.end_count - 1) <> PKG_END_FLAG Then
            ' The end flag is checked only after the checksum and header parse. The message shows
            ' the byte at count - 1 in hex.
            setStatusStrip("End Flag Error:" + tRevCtl.data(tRevCtl.count - 1).ToString("X2"))
            com_read_init()
            Exit Sub
        End If

        ' result comes from the reply header. Only RESULT_OK leads into command handling; any
        ' other value ends in the status report at the bottom.
        Dim result As Byte = resp_header.result
        If result = RESULT_OK Then
            ' The reply is interpreted by the command last sent (tSendCtl.param); the header
            ' fields other than result are not consulted.
            If tSendCtl.param = COMMAND_OPEN_CLOSE Then 'control on off
                com_read_init()
                ' With CloseAllDev set, the toggle applies to closeDevIndex; otherwise it applies
                ' to the selected scene. The open flag is inverted, not set from the reply, so it
                ' mirrors the device only while each successful reply answers exactly one toggle
                ' request.
                If CloseAllDev = True Then
                    If is_dev_open(closeDevIndex) Then
                        ' No status text is shown on this path, unlike the single-scene path
                        ' below.
                        is_dev_open(closeDevIndex) = False
                    Else
                        is_dev_open(closeDevIndex) = True
                    End If
                    com_send_init()
                    ' A device that is opened or closed has any running simulation stopped through
                    ' stopSimulate, after com_send_init has run.
                    If is_dev_simulating(closeDevIndex) Then
                        stopSimulate(closeDevIndex)
                    End If
                Else
                    ' A selectedSceneIndex outside is_dev_open's range would throw here, so this
                    ' path relies on a scene being selected.
                    If is_dev_open(selectedSceneIndex) Then
                        is_dev_open(selectedSceneIndex) = False
                        setStatusStrip("Close Sucessful!")
                    Else
                        is_dev_open(selectedSceneIndex) = True
                        setStatusStrip("Open Sucessfun!")
                    End If
                    com_send_init()
                    If is_dev_simulating(selectedSceneIndex) Then
                        stopSimulate(selectedSceneIndex)
                    End If
                End If
            ElseIf tSendCtl.param = COMMAND_GET_DATA Then 'get data
                ' A data reply must end at exactly 36 stored characters. Any other length is
                ' reported (showing count) and the frame is dropped.
                If tRevCtl.end_count <> 36 Then 'data len error
                    setStatusStrip("get data: data length error count=" + tRevCtl.count.ToString())
                    com_read_init()
                    Exit Sub
                End If
                Dim data As New QUERY_DATA
                ' The payload starts at OFFSET_DATA. The unmanaged buffer is sized by
                ' Marshal.SizeOf(QUERY_DATA) and filled with l.Count bytes.
                Dim l As List(Of Byte) = ascArrayToByteList(tRevCtl.data, OFFSET_DATA, PKG_OTHER_LENGTH)
                sz = Marshal.SizeOf(data)
                ptr = Marshal.AllocHGlobal(sz)
                Marshal.Copy(l.ToArray(), 0, ptr, l.Count)
                data = Marshal.PtrToStructure(ptr, GetType(MainForm.QUERY_DATA))
                Marshal.FreeHGlobal(ptr)

                Dim env_temp As Byte = data.env_temp
                Dim hardware_ver As Byte = data.hardware_ver
                Dim software_ver As Byte = data.software_ver
                Dim site_temp As U16
                Dim intfan_speed As U16
                Dim extfan_speed As U16
                Dim site_negative As Boolean

                ' The three 16-bit fields are loaded through value so that their bytes can be
                ' tested and swapped separately below.
                site_temp.value = data.site_temp
                intfan_speed.value = data.intfan_speed
                extfan_speed.value = data.extfan_speed

                ' The site temperature is sign-magnitude in tenths of a degree. Bit 7 of u8_0 is
                ' the sign; it is recorded and cleared before the bytes are put in order.
                If (site_temp.u8_0 And &H80) <> 0 Then
                    site_negative = True
                Else
                    site_negative = False
                End If
                site_temp.u8_0 = (site_temp.u8_0 And &H7F)

                ' Swaps the two bytes of the 16-bit value. Shifts on unsigned types drop bits that
                ' leave the width, so this cannot overflow.
                site_temp.value = ((site_temp.value >> 8) Or (site_temp.value << 8))
                ' Dividing by ten gives degrees, so 253 becomes 25.3; the sign is still held
                ' separately in site_negative.
                Dim real_site_temp As Single = (site_temp.value / 10.0)
                Dim env_negative As Boolean

                ' The environment temperature is a single sign-magnitude byte in whole degrees:
                ' &H85 sets env_negative and leaves 5, shown as "-5".
                If ((env_temp And &H80)) Then
                    env_negative = True
                Else
                    env_negative = False
                End If
                env_temp = (env_temp And &H7F)
                Dim real_env_temp As Single = env_temp
                ' Only real_env_temp carries the sign as a number. It feeds the database row,
                ' while the text box builds its own "-" prefix from env_negative.
                If env_negative Then real_env_temp = -real_env_temp
                ' Fan speeds are plain unsigned 16-bit values that are only byte-swapped: &HDC05
                ' as read becomes &H05DC = 1500.
                intfan_speed.value = (intfan_speed.value << 8) Or (intfan_speed.value >> 8)
                extfan_speed.value = (extfan_speed.value << 8) Or (extfan_speed.value >> 8)
                ' Versions use only the low four bits plus one, so a byte &H12 displays as "V3.0".
                hardware_ver = hardware_ver And &HF
                hardware_ver = hardware_ver + 1
                software_ver = software_ver And &HF
                software_ver = software_ver + 1

                ' Text boxes are updated only when the polled address belongs to the scene
                ' selected in the UI; a selectedSceneIndex below 0 skips this.
                If selectedSceneIndex >= 0 AndAlso currentScanAddr = dev_addr_list(selectedSceneIndex) Then
                    setText(TextBox_site_temperature, If(site_negative = True, "-", "") + real_site_temp.ToString("f1"))
                    setText(TextBox_real_temp, If(site_negative = True, "-", "") + real_site_temp.ToString("f1"))
                    ' env_temp is already masked to seven bits, so the prefix from env_negative is
                    ' the only sign shown.
                    setText(TextBox_env_temperature, If(env_negative = True, "-", "") + env_temp.ToString())
                    setText(TextBox_internal_fan_speed, intfan_speed.value.ToString())
                    setText(TextBox_external_fan_speed, extfan_speed.value.ToString())
                    setText(TextBox_hardware_version, "V" + hardware_ver.ToString() + ".0")
                    setText(TextBox_software_version, "V" + software_ver.ToString() + ".0")
                End If

                ' The chart point, the per-device temperature and the database row are kept for
                ' the device at currentScanIndex, and only while its address still matches the one
                ' polled.
                If currentScanAddr = dev_addr_list(currentScanIndex) Then
                    Dim datet As DateTime = DateTime.Now
                    'add chart point
                    setTemp(currentScanIndex, If(site_negative, "-", "") & real_site_temp.ToString("f1"))

                    ' The sign is applied to real_site_temp only after the text for the boxes and
                    ' setTemp has been built with its own "-" prefix; negating earlier would make
                    ' them show "--". The chart and the database get the signed number.
                    If site_negative Then real_site_temp = -real_site_temp
                    Try
                        ' A failure in putChartTemp is ignored, so the database insert and the
                        ' next poll still happen.
                        putChartTemp(datet.ToOADate(), real_site_temp)
                    Catch ex As Exception

                    End Try
                    'insert into database
                    If (ScanAllTime Or datet > scanFromDatetime And datet < scanToDatetime) AndAlso DBConnected Then
                        Dim builder As New System.Text.StringBuilder
                        ' Each device has its own table, named by its list control's text;
                        ' doubling any "]" keeps the name inside the bracket quotes. Values go in
                        ' through "?" placeholders, which OleDb binds by position, so the five
                        ' parameters must stay in the order of the column list.
                        builder.Append("INSERT INTO [" + control_dev_list(currentScanIndex).Text.Replace("]", "]]") + "]([Date_time],[Int_Temperature],[Ext_Temperature],[Int_Fan_Speed],[Ext_Fan_Speed]) ")
                        builder.Append(" VALUES(?,?,?,?,?)")
                        Dim insertCommand As New OleDbCommand(builder.ToString(), DBConnection)
                        insertCommand.Parameters.Add(New OleDbParameter())
                        insertCommand.Parameters.Add(New OleDbParameter())
                        insertCommand.Parameters.Add(New OleDbParameter())
                        insertCommand.Parameters.Add(New OleDbParameter())
                        insertCommand.Parameters.Add(New OleDbParameter())
                        insertCommand.Parameters(0).Value = datet
                        insertCommand.Parameters(1).Value = real_site_temp
                        insertCommand.Parameters(2).Value = real_env_temp
                        insertCommand.Parameters(3).Value = intfan_speed.value
                        insertCommand.Parameters(4).Value = extfan_speed.value
                        ' A failed insert is told on the status bar, and the poll continues.
                        Try
                            insertCommand.ExecuteNonQuery()
                        Catch ex As Exception
                            setStatusStrip("save data fail!")
                        End Try
                    End If
                End If

                ' Reception is reset and the next send is prepared before getAlarm asks the same
                ' device for its alarms. It is that alarm reply that moves the scan on to the next
                ' device.
                com_read_init()

                com_send_init()

                getAlarm(currentScanAddr)
            ElseIf tSendCtl.param = COMMAND_SET_PARAM Then 'set param
                com_read_init()
                ' A parameter write is acknowledged by restoring the set button's caption and
                ' enabling it again.
                setButtonText(Button_set_param, "Set")
                setStatusStrip("params set sucessful!")
                setButtonEnable(Button_set_param, True)
                com_send_init()
            ElseIf tSendCtl.param = COMMAND_WRITE_ADDR Then 'set address
                com_read_init()
                ' DevAddrChanged only records that an address write succeeded; the new address is
                ' not read from the reply.
                DevAddrChanged = True
                setStatusStrip("write address sucessful!")
                com_send_init()
            ElseIf tSendCtl.param = COMMAND_SIMULATE_TEST Then 'set device open or close

                com_read_init()
                ' Several requests share this acknowledgement and are told apart by flags checked
                ' in this order: AutoStopSimulation, CloseAllDev, CheckDevConnect, SetFakeTemp.
                ' With none set, it is a user toggle of simulation for the selected scene. Only
                ' the first matching flag is handled. AutoStopSimulation, CheckDevConnect and
                ' SetFakeTemp are cleared here, while CloseAllDev is left as it is.
                If AutoStopSimulation Then
                    If is_dev_simulating(autostopSimulateIndex) Then
                        is_dev_simulating(autostopSimulateIndex) = False
                    End If
                    AutoStopSimulation = False
                    com_send_init()
                ElseIf CloseAllDev = True Then
                    If is_dev_simulating(closeDevIndex) Then
                        is_dev_simulating(closeDevIndex) = False
                    End If
                    com_send_init()
                ElseIf CheckDevConnect = True Then
                    ' A reply to a connection check is what marks checkDevIndex as connected,
                    ' which makes it eligible for the polling loop at the end of this method. It
                    ' is also marked as not simulating.
                    CheckDevConnect = False
                    is_dev_connect_ok(checkDevIndex) = True
                    is_dev_simulating(checkDevIndex) = False
                    com_send_init()
                    ' If the checked device is the selected scene, its parameters are requested
                    ' right away and alarm_com_changed is raised.
                    If checkDevIndex = selectedSceneIndex Then
                        getParam()
                        alarm_com_changed = True
                    End If

                ElseIf SetFakeTemp = True Then
                    SetFakeTemp = False
                    ' The fake-temperature acknowledgement restores and re-enables its button.
                    setButtonText(Button_set_fake_temp, "Set")
                    setButtonEnable(Button_set_fake_temp, True)
                    setStatusStrip("set simulation temperature sucessful!")
                    com_send_init()
                Else

                    ' The toggle flips is_dev_simulating from its current value. Starting a
                    ' simulation sets the remaining-time boxes to 29 and 59.
                    setButtonText(Button_set_fake_temp, "Set")
                    If is_dev_simulating(selectedSceneIndex) Then
                        is_dev_simulating(selectedSceneIndex) = False
                        setStatusStrip("Stop Simulation!")
                    Else
                        is_dev_simulating(selectedSceneIndex) = True
                        setStatusStrip("Start Simulation!")
                        setText(TextBox_simulate_rest_minute, 29)
                        setText(TextBox_simulate_rest_second, 59)
                    End If
                    com_send_init()
                End If

            ElseIf tSendCtl.param = COMMAND_GET_PARAM Then 'get param
                ' A parameter reply must end at exactly 48 stored characters. Thirty bytes are
                ' converted from OFFSET_DATA and marshalled as QUERY_PARAM, using the same copy
                ' pattern as the header.
                If tRevCtl.end_count <> 48 Then 'data len error
                    setStatusStrip("get param:data length error count=" + tRevCtl.count.ToString())
                    com_read_init()
                    Exit Sub
                End If
                Dim params As New QUERY_PARAM

                Dim l As List(Of Byte) = ascArrayToByteList(tRevCtl.data, OFFSET_DATA, 30)
                sz = Marshal.SizeOf(params)
                ptr = Marshal.AllocHGlobal(sz)
                Marshal.Copy(l.ToArray(), 0, ptr, l.Count)
                params = Marshal.PtrToStructure(ptr, GetType(MainForm.QUERY_PARAM))
                Marshal.FreeHGlobal(ptr)

                Dim mode As Byte = params.mode
                Dim freeze_temp As UInt16 = params.freeze_temp
                Dim freeze_sensitivity As UInt16 = params.freeze_sensitivity
                Dim heat_temp As UInt16 = params.heat_temp
                Dim heat_sensitivity As UInt16 = params.heat_sensitivity
                Dim fan_work_time As Byte = params.fan_work_time
                Dim fan_work_interval As Byte = params.fan_work_interval
                Dim high_temp_alarm As Byte = params.high_temp_alarm
                Dim low_temp_alarm As Byte = params.low_temp_alarm
                Dim status As UInt16 = params.status

                ' status is tested without a byte swap; bit &H100 set means the device is closed.
                ' The open and close radios are changed only when they disagree with the reply,
                ' and operateCanceled is raised just before that change. is_dev_open for the
                ' selected scene is set from the reply either way.
                If (status And &H100) <> 0 Then
                    If getRadio(RadioButton_open) Then
                        operateCanceled = True
                        setRadio(RadioButton_open, False)
                        setRadio(RadioButton_close, True)
                    End If

                    is_dev_open(selectedSceneIndex) = False
                Else
                    If getRadio(RadioButton_open) = False Then
                        operateCanceled = True
                        setRadio(RadioButton_open, True)
                        setRadio(RadioButton_close, False)
                    End If

                    is_dev_open(selectedSceneIndex) = True
                End If

                ' Mode 0 selects freeze, 1 selects heat, 2 selects heat-and-cool, and any other
                ' value selects PID. Exactly one of the four radios ends up checked.
                If mode = 0 Then
                    setRadio(RadioButton_heat, False)
                    setRadio(RadioButton_freeze, True)
                    setRadio(RadioButton_heatandcool, False)
                    setRadio(RadioButton_pid, False)
                ElseIf mode = 1 Then
                    setRadio(RadioButton_heat, True)
                    setRadio(RadioButton_freeze, False)
                    setRadio(RadioButton_heatandcool, False)
                    setRadio(RadioButton_pid, False)
                ElseIf mode = 2 Then
                    setRadio(RadioButton_heat, False)
                    setRadio(RadioButton_freeze, False)
                    setRadio(RadioButton_heatandcool, True)
                    setRadio(RadioButton_pid, False)
                Else
                    setRadio(RadioButton_heat, False)
                    setRadio(RadioButton_freeze, False)
                    setRadio(RadioButton_heatandcool, False)
                    setRadio(RadioButton_pid, True)
                End If

                Dim freeze_negative As Boolean
                Dim real_freeze_temp As Single

                Dim heat_negative As Boolean
                Dim real_heat_temp As Single

                ' Uses the same sign-magnitude tenths format as the site temperature. The mask
                ' &HFF7F clears only bit 7 of the low byte, and then the swap puts the bytes in
                ' order. &HFA80 as read is masked to &HFA00, swapped to &H00FA = 250, and shown as
                ' "-25.0".
                If (freeze_temp And &H80) <> 0 Then
                    freeze_negative = True
                Else
                    freeze_negative = False
                End If
                freeze_temp = freeze_temp And &HFF7F
                freeze_temp = (((freeze_temp >> 8) And &HFF) Or ((freeze_temp << 8) And &HFF00))
                real_freeze_temp = (freeze_temp) / 10.0
                setText(TextBox_freeze_temperature, If(freeze_negative = True, "-", "") + real_freeze_temp.ToString("f1"))
                ' Sensitivities have no sign bit; they are only swapped and divided by ten, so
                ' &H0F00 as read becomes 15 and shows as "1.5".
                freeze_sensitivity = (((freeze_sensitivity >> 8) And &HFF) Or ((freeze_sensitivity << 8) And &HFF00))
                Dim real_freeze_sensitivity As Single = (freeze_sensitivity) / 10.0
                setText(TextBox_freeze_sensitivity, real_freeze_sensitivity.ToString("f1"))

                ' heat_temp is decoded exactly like freeze_temp.
                If (heat_temp And &H80) <> 0 Then
                    heat_negative = True
                Else
                    heat_negative = False
                End If
                heat_temp = heat_temp And &HFF7F
                heat_temp = (((heat_temp >> 8) And &HFF) Or ((heat_temp << 8) And &HFF00))
                real_heat_temp = (heat_temp) / 10.0
                setText(TextBox_heat_temperature, If(heat_negative = True, "-", "") + real_heat_temp.ToString("f1"))

                heat_sensitivity = (((heat_sensitivity >> 8) And &HFF) Or ((heat_sensitivity << 8) And &HFF00))
                Dim real_heat_sensitivity As Single = (heat_sensitivity) / 10.0
                setText(TextBox_heat_sensitivity, real_heat_sensitivity.ToString("f1"))
                ' Fan work time and interval are single bytes shown unchanged.
                setText(TextBox_fan_work_time, fan_work_time.ToString())
                setText(TextBox_fan_work_interval, fan_work_interval.ToString())


                Dim low_alarm_negative As Boolean
                Dim high_alarm_negative As Boolean

                ' Alarm limits are sign-magnitude whole degrees in one byte, like the environment
                ' temperature: &H85 shows as "-5" and &H32 as "50".
                If (high_temp_alarm And &H80) <> 0 Then
                    high_alarm_negative = True
                Else
                    high_alarm_negative = False
                End If
                high_temp_alarm = high_temp_alarm And &H7F

                setText(TextBox_high_temp_limit, If(high_alarm_negative = True, "-", "") + high_temp_alarm.ToString())

                If (low_temp_alarm And &H80) <> 0 Then
                    low_alarm_negative = True
                Else
                    low_alarm_negative = False
                End If
                low_temp_alarm = low_temp_alarm And &H7F

                setText(TextBox_low_temp_limit, If(low_alarm_negative = True, "-", "") + low_temp_alarm.ToString())

                ' Reading parameters ends by restoring the set button's caption and re-enabling
                ' the read button.
                com_read_init()
                setButtonText(Button_set_param, "Set")
                setStatusStrip("Read Params Sucessful!")
                setButtonEnable(Button_read, True)
                com_send_init()
            ElseIf tSendCtl.param = COMMAND_GET_ALARM Then

                ' An alarm reply must end at exactly 24 stored characters. Six bytes are converted
                ' from OFFSET_DATA and marshalled as QUERY_ALARM.
                If tRevCtl.end_count <> 24 Then 'data len error
                    setStatusStrip("get alarm:data length error count=" + tRevCtl.count.ToString())
                    com_read_init()
                    Exit Sub
                End If
                Dim alarm As New QUERY_ALARM

                Dim l As List(Of Byte) = ascArrayToByteList(tRevCtl.data, OFFSET_DATA, 6)
                sz = Marshal.SizeOf(alarm)
                ptr = Marshal.AllocHGlobal(sz)
                Marshal.Copy(l.ToArray(), 0, ptr, l.Count)
                alarm = Marshal.PtrToStructure(ptr, GetType(QUERY_ALARM))
                Marshal.FreeHGlobal(ptr)

                Dim alarm_control1 As Byte = alarm.alarm_control1
                Dim alarm_control2 As Byte = alarm.alarm_control2
                Dim alarm_temp As Byte = alarm.alarm_temp

                ' index is taken from selectedSceneIndex once, so the check and every flag update
                ' below use the same value.
                Dim index As Integer = selectedSceneIndex

                ' Any alarm bit raises the list marker for the scanned device. With no bits set,
                ' the marker clears only if the device is recorded as connected, so an unconnected
                ' device keeps showing an alarm.
                If alarm_control1 <> 0 Or alarm_control2 <> 0 Or alarm_temp <> 0 Then
                    is_dev_alarm(currentScanIndex) = True
                Else
                    If is_dev_connect_ok(currentScanIndex) = True Then
                        is_dev_alarm(currentScanIndex) = False
                    Else
                        is_dev_alarm(currentScanIndex) = True
                    End If

                End If

                ' These flags describe only the selected scene's device. Each is set from its bit,
                ' and its _changed partner is raised only on a transition between false and true.
                ' This method never clears a _changed flag, so a change stays recorded until other
                ' code resets it.
                If index >= 0 AndAlso currentScanAddr = dev_addr_list(index) Then
                    If (alarm_control1 And &H1) <> 0 Then
                        If alarm_lackvol = False Then
                            alarm_lackvol_changed = True
                        End If
                        alarm_lackvol = True
                    Else
                        If alarm_lackvol = True Then
                            alarm_lackvol_changed = True
                        End If
                        alarm_lackvol = False
                    End If
                    If (alarm_control1 And &H2) <> 0 Then
                        If alarm_overvol = False Then
                            alarm_overvol_changed = True
                        End If
                        alarm_overvol = True
                    Else
                        If alarm_overvol = True Then
                            alarm_overvol_changed = True
                        End If
                        alarm_overvol = False
                    End If
                    If (alarm_control1 And &H4) <> 0 Then
                        If alarm_intfan_speed = False Then
                            alarm_intfan_speed_changed = True
                        End If
                        alarm_intfan_speed = True
                    Else
                        If alarm_intfan_speed = True Then
                            alarm_intfan_speed_changed = True
                        End If
                        alarm_intfan_speed = False
                    End If
                    If (alarm_control1 And &H8) <> 0 Then
                        If alarm_intfan_stop = False Then
                            alarm_intfan_stop_changed = True
                        End If
                        alarm_intfan_stop = True
                    Else
                        If alarm_intfan_stop = True Then
                            alarm_intfan_stop_changed = True
                        End If
                        alarm_intfan_stop = False
                    End If
                    If (alarm_control1 And &H10) <> 0 Then
                        If alarm_extfan_speed = False Then
                            alarm_extfan_speed_changed = True
                        End If
                        alarm_extfan_speed = True
                    Else
                        If alarm_extfan_speed = True Then
                            alarm_extfan_speed_changed = True
                        End If
                        alarm_extfan_speed = False
                    End If
                    If (alarm_control1 And &H20) <> 0 Then
                        If alarm_extfan_stop = False Then
                            alarm_extfan_stop_changed = True
                        End If
                        alarm_extfan_stop = True
                    Else
                        If alarm_extfan_stop = True Then
                            alarm_extfan_stop_changed = True
                        End If
                        alarm_extfan_stop = False
                    End If
                    If (alarm_control1 And &H40) <> 0 Then
                        If alarm_hydrogen_fan_stop = False Then
                            alarm_hydrogen_fan_stop_changed = True
                        End If
                        alarm_hydrogen_fan_stop = True
                    Else
                        If alarm_hydrogen_fan_stop = True Then
                            alarm_hydrogen_fan_stop_changed = True
                        End If
                        alarm_hydrogen_fan_stop = False
                    End If
                    ' The low six bits of alarm_control2 drive the controller and sensor
                    ' open/short flags, in the same pattern.
                    If (alarm_control2 And &H1) <> 0 Then
                        If alarm_controller_open = False Then
                            alarm_controller_open_changed = True
                        End If
                        alarm_controller_open = True
                    Else
                        If alarm_controller_open = True Then
                            alarm_controller_open_changed = True
                        End If
                        alarm_controller_open = False
                    End If
                    If (alarm_control2 And &H2) <> 0 Then
                        If alarm_controller_short = False Then
                            alarm_controller_short_changed = True
                        End If
                        alarm_controller_short = True
                    Else
                        If alarm_controller_short = True Then
                            alarm_controller_short_changed = True
                        End If
                        alarm_controller_short = False
                    End If

                    If (alarm_control2 And &H4) <> 0 Then
                        If alarm_intsensor_open = False Then
                            alarm_intsensor_open_changed = True
                        End If
                        alarm_intsensor_open = True
                    Else
                        If alarm_intsensor_open = True Then
                            alarm_intsensor_open_changed = True
                        End If
                        alarm_intsensor_open = False
                    End If
                    If (alarm_control2 And &H8) <> 0 Then
                        If alarm_intsensor_short = False Then
                            alarm_intsensor_short_changed = True
                        End If
                        alarm_intsensor_short = True
                    Else
                        If alarm_intsensor_short = True Then
                            alarm_intsensor_short_changed = True
                        End If
                        alarm_intsensor_short = False
                    End If

                    If (alarm_control2 And &H10) <> 0 Then
                        If alarm_extsensor_open = False Then
                            alarm_extsensor_open_changed = True
                        End If
                        alarm_extsensor_open = True
                    Else
                        If alarm_extsensor_open = True Then
                            alarm_extsensor_open_changed = True
                        End If
                        alarm_extsensor_open = False
                    End If
                    If (alarm_control2 And &H20) <> 0 Then
                        If alarm_extsensor_short = False Then
                            alarm_extsensor_short_changed = True
                        End If
                        alarm_extsensor_short = True
                    Else
                        If alarm_extsensor_short = True Then
                            alarm_extsensor_short_changed = True
                        End If
                        alarm_extsensor_short = False
                    End If

                    ' The low six bits of alarm_temp drive the water, door, smoke, vibrate, high-
                    ' and low-temperature flags, in the same pattern.
                    If (alarm_temp And &H1) <> 0 Then
                        If alarm_water = False Then
                            alarm_water_changed = True
                        End If
                        alarm_water = True
                    Else
                        If alarm_water = True Then
                            alarm_water_changed = True
                        End If
                        alarm_water = False
                    End If
                    If (alarm_temp And &H2) <> 0 Then
                        If alarm_door = False Then
                            alarm_door_changed = True
                        End If
                        alarm_door = True
                    Else
                        If alarm_door = True Then
                            alarm_door_changed = True
                        End If
                        alarm_door = False
                    End If
                    If (alarm_temp And &H4) <> 0 Then
                        If alarm_smoke = False Then
                            alarm_smoke_changed = True
                        End If
                        alarm_smoke = True
                    Else
                        If alarm_smoke = True Then
                            alarm_smoke_changed = True
                        End If
                        alarm_smoke = False
                    End If
                    If (alarm_temp And &H8) <> 0 Then
                        If alarm_vibrate = False Then
                            alarm_vibrate_changed = True
                        End If
                        alarm_vibrate = True
                    Else
                        If alarm_vibrate = True Then
                            alarm_vibrate_changed = True
                        End If
                        alarm_vibrate = False
                    End If
                    If (alarm_temp And &H10) <> 0 Then
                        If alarm_high_temp = False Then
                            alarm_high_temp_changed = True
                        End If
                        alarm_high_temp = True
                    Else
                        If alarm_high_temp = True Then
                            alarm_high_temp_changed = True
                        End If
                        alarm_high_temp = False
                    End If
                    If (alarm_temp And &H20) <> 0 Then
                        If alarm_low_temp = False Then
                            alarm_low_temp_changed = True
                        End If
                        alarm_low_temp = True
                    Else
                        If alarm_low_temp = True Then
                            alarm_low_temp_changed = True
                        End If
                        alarm_low_temp = False
                    End If
                End If

                'ERROR_INNER_LACKVOL(1)
                'ERROR_INNER_OVERVOL(2)
                'ERROR_INNER_INTFAN_SPECIAL(4)
                'ERROR_INNER_INTFAN_STOP(8)
                'ERROR_INNER_EXTFAN_SPECIAL(16)
                'ERROR_INNER_EXTFAN_STOP(32)
                'ERROR_INNER_SWITCH(64)
                'ERROR_OUTER_CONTROLER_OPEN(1)
                'ERROR_OUTER_CONTROLER_SHORT(2)
                'ERROR_OUTER_INTSENSOR_OPEN(4)
                'ERROR_OUTER_INTSENSOR_SHORT(8)
                'ERROR_OUTER_EXTSENSOR_OPEN(16)
                'ERROR_OUTER_EXTSENSOR_SHORT(32)

                'SOAK_ERROR(1)
                'GATE_ERROR(2)
                'SMOKE_ERROR(4)
                'VIBRATE_ERROR(8)
                'H_TEMP_ERROR(16)
                'L_TEMP_ERROR(32)
                Dim datet As String

                ' One timestamp string and the scanned device's control text are used for every
                ' event from this reply. setAlarmEvent is called once for each set bit, whether or
                ' not that device is selected, so an alarm that stays set is logged again on every
                ' poll.
                datet = System.DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")
                Dim dev_name As String = control_dev_list(currentScanIndex).Text
                If (alarm_control1 And &H1) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("lack voltage alarm!"))
                End If
                If (alarm_control1 And &H2) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("over voltage alarm!"))
                End If
                If (alarm_control1 And &H4) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("interval fan speed error!"))
                End If
                If (alarm_control1 And &H8) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("interval fan stop!"))
                End If
                If (alarm_control1 And &H10) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("external fan speed error!"))
                End If
                If (alarm_control1 And &H20) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("external fan stop!"))
                End If
                If (alarm_control1 And &H40) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("exhasting fan stop!"))
                End If
                If (alarm_control2 And &H1) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("controller open!"))
                End If
                If (alarm_control2 And &H2) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("controller short!"))
                End If
                If (alarm_control2 And &H4) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("Interval Sensor Open!"))
                End If
                If (alarm_control2 And &H8) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("Interval Sensor Short!"))
                End If
                If (alarm_control2 And &H10) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("External Sensor Open!"))
                End If
                If (alarm_control2 And &H20) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("External Sensor Short!"))
                End If
                If (alarm_temp And &H1) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("Soak Alarm!"))
                End If
                If (alarm_temp And &H2) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("Gate Alarm!"))
                End If
                If (alarm_temp And &H4) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("Smoke Alarm!"))
                End If
                If (alarm_temp And &H8) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("Shock Alarm!"))
                End If
                If (alarm_temp And &H10) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("High Temperature Alarm!"))
                End If
                If (alarm_temp And &H20) <> 0 Then
                    setAlarmEvent(currentScanIndex, dev_name, datet, ("Low Temperature Alarm!"))
                End If

                ' Alarm rows use the same time-window and DBConnected test as the data rows, but
                ' go to the shared [alarm] table with the device name as a column.
                If currentScanAddr = dev_addr_list(currentScanIndex) Then
                    Dim alarm_time As DateTime = DateTime.Now
                    If (ScanAllTime Or alarm_time > scanFromDatetime And alarm_time < scanToDatetime) AndAlso DBConnected Then
                        Dim builder As New System.Text.StringBuilder
                        builder.Append("INSERT INTO [alarm]([Date_time],[Device],[Alarm]) ")
                        builder.Append(" VALUES(?,?,?)")
                        ' One command is reused: time and device are bound once, and only the
                        ' third parameter changes before each insert. Each insert's exception is
                        ' swallowed, so a failing row does not stop the later ones.
                        Dim insertCommand As New OleDbCommand(builder.ToString(), DBConnection)
                        insertCommand.Parameters.Add(New OleDbParameter())
                        insertCommand.Parameters.Add(New OleDbParameter())
                        insertCommand.Parameters.Add(New OleDbParameter())
                        insertCommand.Parameters(0).Value = alarm_time
                        insertCommand.Parameters(1).Value = control_dev_list(currentScanIndex).Text
                        If (alarm_control1 And &H1) <> 0 Then
                            insertCommand.Parameters(2).Value = "lack voltage alarm"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control1 And &H2) <> 0 Then
                            insertCommand.Parameters(2).Value = "over voltage alarm"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control1 And &H4) <> 0 Then
                            insertCommand.Parameters(2).Value = "interval fan speed error"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control1 And &H8) <> 0 Then
                            insertCommand.Parameters(2).Value = "interval fan stop"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control1 And &H10) <> 0 Then
                            insertCommand.Parameters(2).Value = "exterval fan speed error"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control1 And &H20) <> 0 Then
                            insertCommand.Parameters(2).Value = "exterval fan stop"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control1 And &H40) <> 0 Then
                            insertCommand.Parameters(2).Value = "exhasting fan stop"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control2 And &H1) <> 0 Then
                            insertCommand.Parameters(2).Value = "controller open"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control2 And &H2) <> 0 Then
                            insertCommand.Parameters(2).Value = "controller short"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control2 And &H4) <> 0 Then
                            insertCommand.Parameters(2).Value = "Interval Sensor Open"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control2 And &H8) <> 0 Then
                            insertCommand.Parameters(2).Value = "Interval Sensor Short"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control2 And &H10) <> 0 Then
                            insertCommand.Parameters(2).Value = "Exterval Sensor Open"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_control2 And &H20) <> 0 Then
                            insertCommand.Parameters(2).Value = "Exterval Sensor Short"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_temp And &H1) <> 0 Then
                            insertCommand.Parameters(2).Value = "Soak Alarm"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_temp And &H2) <> 0 Then
                            insertCommand.Parameters(2).Value = "Gate Alarm"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_temp And &H4) <> 0 Then
                            insertCommand.Parameters(2).Value = "Smoke Alarm"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_temp And &H8) <> 0 Then
                            insertCommand.Parameters(2).Value = "Shock Alarm"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_temp And &H10) <> 0 Then
                            insertCommand.Parameters(2).Value = "High Temperature Alarm"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                        If (alarm_temp And &H20) <> 0 Then
                            insertCommand.Parameters(2).Value = "Low Temperature Alarm"
                            Try
                                insertCommand.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If


                com_read_init()

                ' Once a device's alarm reply is handled, its retry count is reset and the scan
                ' moves past it.
                dev_retry_count_list(currentScanIndex) = 0
                currentScanIndex = currentScanIndex + 1

                com_send_init()

                'do one
                If currentScanIndex < devCount Then
                    For i = currentScanIndex To devCount - 1
                        If is_dev_connect_ok(i) Then
                            currentScanIndex = i
                            ' currentScanAddr is updated along with the index, so that the next
                            ' data reply can be matched against dev_addr_list at currentScanIndex.
                            currentScanAddr = dev_addr_list(currentScanIndex)
                            getData(currentScanAddr)
                            Exit Sub
                        End If
                    Next
                    currentScanIndex = 0
                Else
                    currentScanIndex = 0
                End If
            End If
        Else
            ' A non-OK result resets reception and shows the named result code, or the raw value
            ' as two hex digits when it matches none of the listed cases.
            com_read_init()
            Select Case result
                Case RESULT_FAIL_VER
                    setStatusStrip("Error:RESULT_FAIL_VER")
                Case RESULT_FAIL_CHKSUM
                    setStatusStrip("Error:RESULT_FAIL_CHKSUM")
                Case RESULT_FAIL_LCHKSUM
                    setStatusStrip("Error:RESULT_FAIL_LCHKSUM")
                Case RESULT_FAIL_COMMAND
                    setStatusStrip("Error:RESULT_FAIL_COMMAND")
                Case RESULT_FAIL_FORMAT
                    setStatusStrip("Error:RESULT_FAIL_FORMAT")
                Case RESULT_FAIL_DATA
                    setStatusStrip("Error:RESULT_FAIL_DATA")
                Case RESULT_FAIL_OTHER
                    setStatusStrip("Error:RESULT_FAIL_OTHER")
                Case Else
                    setStatusStrip("Error:" + result.ToString("X2"))
            End Select

        End If

    End Sub
End Class
