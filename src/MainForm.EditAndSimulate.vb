' Handles the main form's device maintenance and simulation commands. Editing a device renames its
' history table and its row in the devices table when a database is open. It then updates the
' parallel per-device lists, the alarm grid and combo boxes, the chart series and the tree node,
' all by one index. The chart-refresh methods find series by device name, so a rename must keep
' series names in step. The simulate button and the simulate timer share tSendCtl and only send
' when its status is IDLE. The simulate button builds a framed ASCII packet with a length nibble
' check and a 16-bit checksum, and writes it to the serial port.
Imports System.IO.Ports
Imports System.Data.OleDb
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form






    ''' <summary>
    ''' The index points into every per-device list, into the device's tree node under the root and
    ''' into its column of TableLayoutPanel_dev. A name change is applied to the database and the
    ''' alarm grid first. An address change resets the device's connection state. The display lists
    ''' are then set to the new values either way.
    ''' </summary>
    Private Sub EditDev(ByVal index As Integer, ByVal devAddr As Byte, ByVal devName As String)

        Dim devLabelStr As String = control_dev_list.Item(index).Text
        If devLabelStr <> devName Then
            ' Both names are placed inside square brackets in the SQL text, so each must be
            ' non-empty and free of brackets. Otherwise the history table is left under its old
            ' name.
            If DBConnected = True AndAlso IsBracketTableName(devName) AndAlso IsBracketTableName(devLabelStr) Then
                Dim createStr As String = "CREATE TABLE [" + devName + "](Date_time datetime NOT NULL, Temperature float NOT NULL, PRIMARY KEY (Date_time));"
                Dim renameStr As String = "select * into [" + devName + "] from [" + devLabelStr + "];"
                Dim deleteStr As String = "drop table [" + devLabelStr + "];"
                Dim oledbcmd_create As New OleDbCommand(createStr, DBConnection)
                Dim oledbcmd_rename As New OleDbCommand(renameStr, DBConnection)
                Dim oledbcmd_delete As New OleDbCommand(deleteStr, DBConnection)
                Try
                    ' SELECT INTO creates the new table and copies the rows in one step. The old
                    ' table is dropped only if that copy succeeded, because a failed copy jumps to
                    ' the Catch before the drop runs.
                    oledbcmd_rename.ExecuteNonQuery()
                    oledbcmd_delete.ExecuteNonQuery()
                Catch ex As Exception
                    MessageBox.Show("the history of " + devLabelStr + " is not moved to " + devName + "!", "warning")
                End Try

            End If

            ' The device list row is replaced by deleting the old name and inserting the new one,
            ' both as parameterized commands. Errors from either are swallowed, so a missing old
            ' row does not stop the insert.
            If DBConnected = True Then
                Dim del_strBud As New StringBuilder
                del_strBud.Append("delete * from [devices] where [Device] = ?")
                Dim oledb_del_cmd As New OleDbCommand(del_strBud.ToString, DBConnection)
                oledb_del_cmd.Parameters.Add(New OleDbParameter)
                oledb_del_cmd.Parameters(0).Value = devLabelStr
                Try
                    oledb_del_cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If

            If DBConnected = True Then
                Dim strBud As New StringBuilder
                strBud.Append("INSERT INTO [devices]([Device]) ")
                strBud.Append(" VALUES(?)")
                Dim oledbcmd As New OleDbCommand(strBud.ToString, DBConnection)
                oledbcmd.Parameters.Add(New OleDbParameter)
                oledbcmd.Parameters(0).Value = devName

                Try
                    oledbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If

            Dim alarmRowCount As Integer = DataGridView_alarm.RowCount
            Dim i As Integer
            If alarmRowCount > 0 Then
                For i = 0 To alarmRowCount - 1
                    ' Column 0 of the alarm grid holds the device name, so alarm rows stay
                    ' attached to the device after a rename.
                    If DataGridView_alarm.Rows.Item(i).Cells.Item(0).Value = devLabelStr Then
                        DataGridView_alarm.Rows.Item(i).Cells.Item(0).Value = devName
                    End If
                Next
            End If


        End If


        Dim devheight As Integer
        devheight = CInt(TableLayoutPanel_dev.Height / TableLayoutPanel_dev.RowCount)
        Dim label_dev As New Label
        label_dev.Text = devName
        label_dev.TextAlign = ContentAlignment.MiddleCenter

        ' A new address makes the old connection state meaningless. The device is marked closed,
        ' connection is assumed good and the retry count restarts at zero, so the simulate timer
        ' does not treat it as disconnected.
        If devAddr <> dev_addr_list.Item(index) Then

            dev_addr_list.Item(index) = devAddr
            dev_simulate_addr.Item(index) = devAddr

            is_dev_open.Item(index) = False
            is_dev_connect_ok.Item(index) = True
            dev_retry_count_list.Item(index) = 0


            ' If the open radio is on for the device shown in the scene panel, it is switched to
            ' close, and operateCanceled is set before the switch.
            If selectedSceneIndex = index AndAlso RadioButton_open.Checked = True Then
                operateCanceled = True
                RadioButton_open.Checked = False
                RadioButton_close.Checked = True
            End If

            If selectedSceneIndex = index Then
                PictureBox_alarm_com.Image = greenLamp
                Label_alarm_com.Text = "Connected"
            End If

        End If
        If devLabelStr <> devName Then
            If is_dev_alarm.Item(index) = True Then
                Dim i As Integer

                ' Alarm slot i shows as combo item i + 1, because item 0 is not tied to a device.
                ' The loop stops at the first slot mapped to this device index.
                For i = 0 To alarmDevCount - 1
                    If alarm_dev_index_list.Item(i) = index Then
                        ComboBox_choose_alarm_dev.Items.Item(i + 1) = devName
                        Exit For
                    End If
                Next
            End If


        End If


        dev_addr_list.Item(index) = devAddr
        control_dev_list.Item(index).Text = devName
        ComboBox_choose_scene_dev.Items.Item(index) = devName

        ' Row 0 of the panel holds one name label per device column.
        TableLayoutPanel_dev.GetControlFromPosition(index, 0).Text = devName

        ' The chart refresh methods look series up by device name, so the series must carry the
        ' new name or later lookups will miss it.
        temp_series_list.Item(index).Name = devName


        ' The tree node's Name stores the address as text, and the edit handlers read it back with
        ' CDec to fill the dialog.
        TreeView_dev.Nodes.Item(0).Nodes.Item(index).Name = devAddr.ToString
        TreeView_dev.Nodes.Item(0).Nodes.Item(index).Text = devName
        TreeView_dev.ExpandAll()

    End Sub

    ''' <summary>
    ''' Returns True only for a non-empty name with no '[' or ']'. Such a name can be wrapped in
    ''' brackets in SQL text without ending the bracket early. For example, "TEA-3" passes and "a]b"
    ''' fails.
    ''' </summary>
    Private Shared Function IsBracketTableName(ByVal name As String) As Boolean
        If name Is Nothing OrElse name.Length = 0 Then
            Return False
        End If
        Return name.IndexOfAny(New Char() {"["c, "]"c}) < 0
    End Function

    ''' <summary>
    ''' Brings the live chart in line with the check boxes: a checked device whose series is not on
    ''' the chart is added and coloured, and an unchecked device whose series is on the chart is
    ''' removed. The colour is set only when the series is added; refreshTempChartSeriesColor
    ''' reapplies it.
    ''' </summary>
    Public Sub refreshTempChartSeries()

        If devCount > 0 Then
            Dim i As Integer
            Dim device_name As String

            For i = 0 To devCount - 1
                device_name = control_dev_list.Item(i).Text

                If control_check_list.Item(i).checkStatus = True Then
                    If Chart_temp.Series.FindByName(device_name) Is Nothing Then
                        Chart_temp.Series.Add(temp_series_list.Item(i))
                        Chart_temp.Series.FindByName(device_name).Color = control_color_list.Item(i).buttonColor
                    End If
                Else
                    If Not Chart_temp.Series.FindByName(device_name) Is Nothing Then
                        Chart_temp.Series.Remove(temp_series_list.Item(i))
                    End If
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Same add/remove rule as refreshTempChartSeries, using the history device lists and
    ''' historyDevCount in place of the live ones.
    ''' </summary>
    Public Sub refreshHistoryTempChartSeries()
        If historyDevCount > 0 Then
            Dim i As Integer
            Dim device_name As String

            For i = 0 To historyDevCount - 1
                device_name = history_control_dev_list.Item(i).Text

                If history_control_check_list.Item(i).checkStatus = True Then
                    If Chart_temp.Series.FindByName(device_name) Is Nothing Then
                        Chart_temp.Series.Add(history_temp_series_list.Item(i))
                        Chart_temp.Series.FindByName(device_name).Color = history_control_color_list.Item(i).buttonColor
                    End If
                Else
                    If Not Chart_temp.Series.FindByName(device_name) Is Nothing Then
                        Chart_temp.Series.Remove(history_temp_series_list.Item(i))
                    End If
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Adds any missing series for checked devices, then sets the colour of every checked device's
    ''' series, so a colour button change takes effect even when the series is already shown.
    ''' Unchecked devices are not touched.
    ''' </summary>
    Public Sub refreshTempChartSeriesColor()

        Dim i As Integer
        Dim device_name As String

        For i = 0 To devCount - 1
            device_name = control_dev_list.Item(i).Text
            If control_check_list.Item(i).checkStatus = True Then
                If Chart_temp.Series.FindByName(device_name) Is Nothing Then
                    Chart_temp.Series.Add(temp_series_list.Item(i))
                End If
                Chart_temp.Series.FindByName(device_name).Color = control_color_list.Item(i).buttonColor
            End If

        Next



    End Sub
    ''' <summary>
    ''' History counterpart of refreshTempChartSeriesColor: checked history devices get their series
    ''' added if missing and recoloured every time.
    ''' </summary>
    Public Sub refreshHistoryTempChartSeriesColor()

        Dim i As Integer
        Dim device_name As String

        For i = 0 To historyDevCount - 1
            device_name = history_control_dev_list.Item(i).Text
            If history_control_check_list.Item(i).checkStatus = True Then
                If Chart_temp.Series.FindByName(device_name) Is Nothing Then
                    Chart_temp.Series.Add(history_temp_series_list.Item(i))
                End If
                Chart_temp.Series.FindByName(device_name).Color = history_control_color_list.Item(i).buttonColor
            End If

        Next

    End Sub

    Private Sub CheckBox_choose_all_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_choose_all.CheckedChanged
        ' Only the checking of the box acts. It clears the opposite box and sets every device
        ' check to True, so unchecking does nothing.
        If (CheckBox_choose_all.Checked = True) Then
            CheckBox_choose_allnot.Checked = False
            If devCount > 0 Then
                Dim i As Integer
                For i = 0 To devCount - 1
                    control_check_list.Item(i).checkStatus = True
                Next
            End If
        End If
    End Sub

    Private Sub CheckBox_choose_allnot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_choose_allnot.CheckedChanged

        ' Mirror of the choose-all handler: checking this box clears choose-all and sets every
        ' device check to False.
        If (CheckBox_choose_allnot.Checked = True) Then
            CheckBox_choose_all.Checked = False
            If devCount > 0 Then
                Dim i As Integer
                For i = 0 To devCount - 1
                    control_check_list.Item(i).checkStatus = False
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' True when another device already uses addr. excludeIndex is the index to skip, so an edited
    ''' device does not clash with itself; adding passes an index no device has.
    ''' </summary>
    Public Function checkDevAddr(ByVal addr As Byte, ByVal excludeIndex As Integer) As Boolean
        If devCount = 0 Then
            Return False
        End If
        Dim i As Integer
        For i = 0 To devCount - 1
            If dev_addr_list.Item(i) = addr And Not (i = excludeIndex) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' True when a device other than the one at excludeIndex already has this exact name. This
    ''' follows the same skip rule as checkDevAddr.
    ''' </summary>
    Public Function checkDevName(ByVal name As String, ByVal excludeIndex As Integer) As Boolean
        If devCount = 0 Then
            Return False
        End If
        Dim i As Integer
        For i = 0 To devCount - 1
            If control_dev_list.Item(i).Text = name And Not (i = excludeIndex) Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The close is cancelled in both branches, so this handler never lets the form close. On
        ' OK it saves settings and raises CloseAllDev.
        If MsgBox("Are you sure to quit?", MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then

            saveSettings()
            CloseAllDev = True
            e.Cancel = True

        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub Button_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If TreeView_dev.SelectedNode Is Nothing Then
            MessageBox.Show("Please choose a device!", "warning")
        Else
            ' The root node is not a device and its Name is not an address, so it is rejected
            ' before CDec.
            If TreeView_dev.SelectedNode.Name = "dev_root_node" Then
                MessageBox.Show("Please choose a device!", "warning")
            Else
                Dialog_edit_dev.NumericUpDown_addr.Value = CDec(TreeView_dev.SelectedNode.Name)
                Dialog_edit_dev.TextBox_dev_name.Text = TreeView_dev.SelectedNode.Text
                ' The node's position under the root is the same index used by the per-device
                ' lists that EditDev updates.
                Dialog_edit_dev.index = TreeView_dev.SelectedNode.Index
                If Dialog_edit_dev.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    EditDev(TreeView_dev.SelectedNode.Index, Dialog_edit_dev.NumericUpDown_addr.Value, Dialog_edit_dev.TextBox_dev_name.Text)
                End If
                TreeView_dev.SelectedNode = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Polls the devices marked as not connected one per tick, in rising index order, and stops the
    ''' simulation on each. checkDevIndex remembers the last one handled. For example, with devices
    ''' 1 and 3 down, the ticks pick 1, then 3, then find none above 3 and reset to -1, then pick 1
    ''' again.
    ''' </summary>
    Private Sub Timer_simulate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_simulate.Tick
        If comm.IsOpen = True And devCount > 0 Then
            Dim checkingDevFree As Boolean = False
            Dim i As Integer
            For i = 0 To devCount - 1
                ' A frame already in flight owns tSendCtl, so the tick gives up and does not reset
                ' checkDevIndex.
                If tSendCtl.status <> COM_SEND_STATUS.IDLE Then
                    Exit Sub
                End If
                If is_dev_connect_ok.Item(i) = False Then

                    If checkDevIndex < i Then
                        checkingDevFree = True
                        CheckDevConnect = True
                        checkDevIndex = i
                        stopSimulate(i)
                        Exit Sub
                    End If
                End If
            Next

            If checkingDevFree = False Then
                ' Reached only when no disconnected device lies beyond checkDevIndex, so the next
                ' tick starts again from the first device.
                checkDevIndex = -1

            End If
        End If

    End Sub

    Private Sub Button_simulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_simulate.Click

        ' The checks run in order: engineer login, open port, selected device, device opened. Each
        ' one stops with a message before tSendCtl is claimed.
        If LoginAsAdmin = False Then
            MessageBox.Show("Please switch user!")
            Exit Sub
        End If

        If comm.IsOpen = False Then
            MessageBox.Show("Please connect the device!")
            Exit Sub
        End If


        If selectedSceneIndex < 0 Then
            MessageBox.Show("Please choose a device!")
            Exit Sub
        End If

        If is_dev_open.Item(selectedSceneIndex) = False Then
            MessageBox.Show("Please open the device!")
            Exit Sub
        End If

        If tSendCtl.status = COM_SEND_STATUS.IDLE Then
            ' Claiming the sender here blocks the timer and other senders. Each validation exit
            ' below must set it back to IDLE or no further frame could be sent.
            tSendCtl.status = COM_SEND_STATUS.BUSY

            Dim prtStatus As Byte
            ' The first payload byte reports whether this device is already simulating: 1 if so, 0
            ' if not.
            If is_dev_simulating.Item(selectedSceneIndex) = True Then
                prtStatus = 1
            Else
                prtStatus = 0
            End If

            dev_simulate_addr.Item(selectedSceneIndex) = dev_addr_list.Item(selectedSceneIndex)

            tSendCtl.data(0) = PKG_START_FLAG

            Dim header As New QuestHeader

            '填充帧头
            header.addr = dev_addr_list.Item(selectedSceneIndex)
            header.command = COMMAND_SIMULATE_TEST
            header.dev_type = PKG_DEV_TYPE
            header.version = PKG_COMMUNICATION_VERSION

            ' The header struct is marshalled through an unmanaged buffer to get its bytes. The
            ' buffer is freed right after the copy.
            Dim Size As Integer = Marshal.SizeOf(header)
            Dim StructPtr As IntPtr = Marshal.AllocHGlobal(Size)
            Marshal.StructureToPtr(header, StructPtr, False)
            Dim byteArray(Size - 1) As Byte
            Marshal.Copy(StructPtr, byteArray, 0, Size)
            Marshal.FreeHGlobal(StructPtr)

            Dim asclist As List(Of Byte) = byteArrayToAscList(byteArray, HEADER_LENGTH)

            Dim i As Integer
            ' Frame bytes 1 to 8 take the first eight characters of the header's ASCII form. Byte
            ' 0 is the start flag.
            For i = 0 To 7
                tSendCtl.data(1 + i) = asclist.Item(i)

            Next

            Dim str_fake_temp As String = TextBox_fake_temp.Text.Trim
            If str_fake_temp = "" Then
                MessageBox.Show("Please enter the simulation temperature!", "Hint")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Exit Sub
            End If

            Dim num As Single = 0
            If Single.TryParse(str_fake_temp, num) = False Then
                MessageBox.Show("Please correct the simulation temperature!", "warning")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Exit Sub
            End If


            Dim fake_temp As Single = Single.Parse(str_fake_temp)
            ' Accepted range is -40 to 60 inclusive. Values outside it are refused before anything
            ' is written to the port.
            If fake_temp > 60 Or fake_temp < -40 Then
                MessageBox.Show("the simulation temperature scope is -40C to 60C!", "warning")
                tSendCtl.status = COM_SEND_STATUS.IDLE
                Exit Sub
            End If

            dev_simulate_temp.Item(selectedSceneIndex) = fake_temp


            Dim tempValue As U16
            ' Encodes the temperature as tenths with a sign flag. For example, -12.5 gives 125
            ' (&H007D), then &H7D00 after the byte swap, then &H7D80 with bit 7 set for negative.
            ' At most 600 (&H0258) becomes &H5802, so bit 7 of the low byte is otherwise always
            ' clear.
            Dim isNeg As Boolean = fake_temp < 0
            If fake_temp < 0 Then
                fake_temp = -fake_temp
            End If

            tempValue.value = CUShort(fake_temp * 10)
            tempValue.value = (tempValue.value << 8) Or (tempValue.value >> 8)

            If isNeg = True Then
                tempValue.value = tempValue.value Or 128
            End If


            ' The payload is six characters: two for the status byte and two for each temperature
            ' byte. Each nibble goes through byteToAsc, with the high nibble first.
            tSendCtl.data(OFFSET_DATA) = byteToAsc(prtStatus >> 4)
            tSendCtl.data(OFFSET_DATA + 1) = byteToAsc(prtStatus And 15)
            tSendCtl.data(OFFSET_DATA + 2) = byteToAsc(tempValue.u8_0 >> 4)
            tSendCtl.data(OFFSET_DATA + 3) = byteToAsc(tempValue.u8_0 And 15)
            tSendCtl.data(OFFSET_DATA + 4) = byteToAsc(tempValue.u8_1 >> 4)
            tSendCtl.data(OFFSET_DATA + 5) = byteToAsc(tempValue.u8_1 And 15)

            Dim param As U16
            ' 6 is the payload length in characters, sent as three nibbles.
            param.value = 6
            Dim u8_2 As Byte = 0
            Dim u8_1 As Byte = param.u8_1 And 15
            Dim u8_0 As Byte = param.u8_0 >> 4
            Dim u8_low As Byte = param.u8_0 And 15

            Dim ctl_DataLen As Byte = 0
            ' The check nibble is the two's complement of the nibble sum modulo 16. For example,
            ' if the nibbles sum to 6, then 6 Xor 15 = 9 and 9 + 1 = 10, and 6 + 10 = 16, which is
            ' 0 modulo 16.
            ctl_DataLen = u8_1 + u8_0 + u8_low

            ctl_DataLen = ctl_DataLen Xor 15
            ctl_DataLen = ctl_DataLen + 1
            ctl_DataLen = ctl_DataLen And 15

            tSendCtl.data(OFFSET_DATA - 4) = byteToAsc(ctl_DataLen)
            tSendCtl.data(OFFSET_DATA - 3) = byteToAsc(u8_1)
            tSendCtl.data(OFFSET_DATA - 2) = byteToAsc(u8_0)
            tSendCtl.data(OFFSET_DATA - 1) = byteToAsc(u8_low)
            ' 11 = 6 payload characters, 4 checksum characters and 1 end flag after OFFSET_DATA.
            tSendCtl.count = OFFSET_DATA + 11

            Dim sum As UInt16 = 0
            Dim j As Integer
            ' The sum covers data(1) through data(count - 6), the last payload character. The
            ' start flag and everything after the payload are left out.
            For j = 1 To tSendCtl.count - 6
                sum = sum + tSendCtl.data(j)
            Next
            ' Takes the two's complement of the sum. When the sum is 0, the inverse is &HFFFF, and
            ' adding 1 overflows UInt16; the Catch then gives 0, which is the wrapped result.
            sum = sum Xor &HFFFF
            Try
                sum = sum + 1
            Catch ex As Exception
                sum = 0
            End Try



            Dim u16_crc As U16
            u16_crc.value = sum

            ' The checksum goes out as four characters, from u8_1's high nibble down to u8_0's low
            ' nibble, just before the end flag.
            tSendCtl.data(tSendCtl.count - 5) = byteToAsc((u16_crc.u8_1 >> 4))
            tSendCtl.data(tSendCtl.count - 4) = byteToAsc((u16_crc.u8_1 And 15))
            tSendCtl.data(tSendCtl.count - 3) = byteToAsc((u16_crc.u8_0 >> 4))
            tSendCtl.data(tSendCtl.count - 2) = byteToAsc((u16_crc.u8_0 And 15))


            tSendCtl.data(tSendCtl.count - 1) = PKG_END_FLAG
            tSendCtl.status = COM_SEND_STATUS.BUSY
            tSendCtl.time_out = PKG_SEND_TIMEOUT
            tSendCtl.time_out_flag = 1
            tSendCtl.param = COMMAND_SIMULATE_TEST

            comm.Write(tSendCtl.data, 0, tSendCtl.count)

        Else
            ' When the sender is busy the request is handed to delayOperation and no frame is
            ' built.
            delayOperation(OPERATE_SIMULATE)
            Exit Sub
        End If

    End Sub

    Private Sub ToolStripButton_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripButton_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_add.Click

        ' The suggested address is one above the highest in use, and the name follows it. For
        ' example, addresses 3, 7 and 5 give 8 and "TEA-8". At 254 or more the dialog keeps its
        ' previous value, and with no devices it suggests 1.
        Timer_delay.Enabled = False

        If devCount > 0 Then
            Dim i As Integer
            Dim maxAddr As Byte = 0

            For i = 0 To devCount - 1
                If dev_addr_list.Item(i) > maxAddr Then
                    maxAddr = dev_addr_list.Item(i)
                End If
            Next

            If maxAddr < 254 Then

                Dialog_add_dev.NumericUpDown_addr.Value = maxAddr + 1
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

    Private Sub ToolStripButton_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripButton_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_edit.Click


        ' Same flow as Button_edit_Click: the root node is rejected, the node Name gives the
        ' address and the node position gives the index. The selection is cleared afterwards
        ' whatever the dialog result.
        If TreeView_dev.SelectedNode Is Nothing Then
            MessageBox.Show("Please choose a device!", "warning")
        Else
            If TreeView_dev.SelectedNode.Name = "dev_root_node" Then
                MessageBox.Show("Please choose a device!", "warning")
            Else
                Dialog_edit_dev.NumericUpDown_addr.Value = CDec(TreeView_dev.SelectedNode.Name)
                Dialog_edit_dev.TextBox_dev_name.Text = TreeView_dev.SelectedNode.Text
                Dialog_edit_dev.index = TreeView_dev.SelectedNode.Index
                If Dialog_edit_dev.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    EditDev(TreeView_dev.SelectedNode.Index, Dialog_edit_dev.NumericUpDown_addr.Value, Dialog_edit_dev.TextBox_dev_name.Text)
                End If
                TreeView_dev.SelectedNode = Nothing
            End If
        End If
    End Sub

    Private Sub ToolStripButton_user_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_user.Click

        ' Toggles the role: an engineer confirms to drop to technician, and a technician must pass
        ' the password dialog to become engineer. LoginAsAdmin gates simulation and the history
        ' delete and save buttons.
        If LoginAsAdmin = True Then
            If QuitAdminDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoginAsAdmin = False
                Label_user.Text = "Technician"
            End If

        Else
            Dialog_change_user.TextBox_password.Focus()
            If Dialog_change_user.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoginAsAdmin = True
                Label_user.Text = "Engineer"
            End If
        End If

    End Sub

    Private Sub ToolStripButton_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_del.Click
        If TreeView_dev.SelectedNode Is Nothing Then
            MessageBox.Show("Please choose a device!", "Hint")
            Exit Sub
        End If

        If TreeView_dev.SelectedNode.Name = "dev_root_node" Then
            MessageBox.Show("Please choose a device!", "Hint")
            Exit Sub
        End If

        ' The index is read before the confirmation box. The selection is cleared afterwards
        ' whether or not the device was deleted.
        Dim index As Integer = TreeView_dev.SelectedNode.Index
        If MsgBox("Are you sure to delete " + TreeView_dev.SelectedNode.Text, MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then

            DelDev(index)

        End If

        TreeView_dev.SelectedNode = Nothing

    End Sub

    Private Sub ToolStripButton_switch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_switch.Click
        ' Any tab other than 0 switches to 0, so only tab 0 leads to tab 1.
        If Tab_ALL.SelectedIndex = 0 Then
            Tab_ALL.SelectedIndex = 1
        Else
            Tab_ALL.SelectedIndex = 0
        End If

    End Sub


    Private Sub ToolStripButton_alarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_alarm.Click
        ' The source dialog picks the device and time range; the result dialog is only shown on
        ' OK. Both dialogs get the main connection. Delete and save buttons are enabled only for
        ' an engineer login.
        HistoryAlarmSourceDialog.DBConnection = DBConnection
        If HistoryAlarmSourceDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            HistoryAlarmDialog.DBConnection = DBConnection
            If LoginAsAdmin = True Then
                HistoryAlarmDialog.Button_del_selected.Enabled = True
                HistoryAlarmDialog.Button_del_all.Enabled = True
                HistoryAlarmDialog.Button_save.Enabled = True
            Else
                HistoryAlarmDialog.Button_del_selected.Enabled = False
                HistoryAlarmDialog.Button_del_all.Enabled = False
                HistoryAlarmDialog.Button_save.Enabled = False
            End If
            HistoryAlarmDialog.setDataSource(HistoryAlarmSourceDialog.CheckBox_all.Checked,
                                             HistoryAlarmSourceDialog.devName,
                                             HistoryAlarmSourceDialog.fromDateTime,
                                             HistoryAlarmSourceDialog.toDateTime)
            HistoryAlarmDialog.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripButton_history_data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_history_data.Click
        HistoryDataSourceDialog.DBConnection = DBConnection
        If HistoryDataSourceDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            HistoryDataDialog.DBConnection = DBConnection
            If LoginAsAdmin = True Then
                HistoryDataDialog.Button_del_selected.Enabled = True
                HistoryDataDialog.Button_del_all.Enabled = True
                HistoryDataDialog.Button_save.Enabled = True
            Else
                HistoryDataDialog.Button_del_selected.Enabled = False
                HistoryDataDialog.Button_del_all.Enabled = False
                HistoryDataDialog.Button_save.Enabled = False
            End If

            ' Same flow as the alarm history, except that setDataSource takes no "all devices"
            ' flag.
            HistoryDataDialog.setDataSource(HistoryDataSourceDialog.devName,
                                            HistoryDataSourceDialog.fromDateTime,
                                            HistoryDataSourceDialog.toDateTime)
            HistoryDataDialog.ShowDialog()
        End If
    End Sub

End Class
