' Sets up the main window, its temperature chart, the local Access database and the serial port,
' then rebuilds framed packets arriving on the port and hands each complete one to
' process_command. Serial data arrives on a worker thread in comm_DataReceived, which gathers
' bytes in the shared tRevCtl buffer, checks a nibble checksum in the ASCII header, derives the
' frame length and dispatches once enough bytes are present. com_read_init returns that state to
' idle whenever a frame is rejected. The set and get helpers let code on other threads update
' controls, the chart, timers and the alarm grid by re-entering themselves through Me.Invoke.
' MainForm_Load must run first, since it allocates the packet buffers and sets the timer intervals
' from the state the init routines prepare.
Imports System.IO.Ports
Imports System.Text
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    Protected Overrides Sub WndProc(ByRef m As Message)
        ' A press or double-click on the caption (WM_NCLBUTTONDOWN &HA1, WM_NCLBUTTONDBLCLK &HA3 with
        ' WParam HTCAPTION = 2) is dropped, so the maximized window is neither moved nor restored.
        If (m.Msg = &HA1 Or m.Msg = &HA3) AndAlso m.WParam.ToInt32 = HTCAPTION Then
            Exit Sub
        End If
        ' Every other message, and caption hits other than those two, goes through normal form
        ' handling.
        MyBase.WndProc(m)
    End Sub

    Public Function DB_CnStr() As String
        ' Uses the Jet 4.0 provider on database.mdb under the startup folder; MainForm_Load uses
        ' the same string to open the file and, if opening fails, to create it.
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "./database.mdb"
    End Function

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Me.MaximizeBox = False
        Control.CheckForIllegalCrossThreadCalls = True

        ' The areas are cleared and a single one named "Default" is added, because every later
        ' axis setting looks it up by that name.
        Chart_temp.ChartAreas.Clear()
        Dim chartArea1 As New ChartArea("Default")
        Chart_temp.ChartAreas.Add(chartArea1)

        Chart_temp.ChartAreas("Default").BackColor = Color.FromName("GradientInactiveCaption")
        Chart_temp.ChartAreas("Default").BackGradientStyle = GradientStyle.HorizontalCenter
        Chart_temp.ChartAreas("Default").AxisX.IsMarginVisible = True
        Chart_temp.ChartAreas("Default").AxisX.IntervalAutoMode = IntervalAutoMode.FixedCount

        ' The X axis spans 8 minutes from displayFromDatetime in OLE Automation date units, with a
        ' label every minute.
        displayToDatetime = displayFromDatetime.AddMinutes(8)
        Chart_temp.ChartAreas("Default").AxisX.Minimum = displayFromDatetime.ToOADate
        Chart_temp.ChartAreas("Default").AxisX.Maximum = displayToDatetime.ToOADate

        Chart_temp.ChartAreas("Default").AxisY.Interval = displayTempInterval
        ' The top of the Y range comes from the start, step and step count; for example, a start
        ' of 0, an interval of 10 and a count of 5 give a range of 0 to 50 with a grid line every
        ' 10.
        displayToTemp = displayFromTemp + displayTempInterval * displayTempIntervalCount
        Chart_temp.ChartAreas("Default").AxisY.Minimum = displayFromTemp
        Chart_temp.ChartAreas("Default").AxisY.Maximum = displayToTemp
        ' The label spacing is kept in fields and then applied to the X axis below.
        currentIntervalType = DateTimeIntervalType.Minutes
        currentInterval = 1
        Chart_temp.ChartAreas("Default").AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Dot
        Chart_temp.ChartAreas("Default").AxisY.MajorGrid.LineDashStyle = ChartDashStyle.Dot

        Chart_temp.ChartAreas("Default").AxisX.IntervalType = currentIntervalType
        Chart_temp.ChartAreas("Default").AxisX.LabelStyle.Format = "HH:mm"
        Chart_temp.ChartAreas("Default").AxisX.Interval = currentInterval

        Chart_temp.Titles.Clear()
        Dim title As New Title("temp chart")
        title.Text = "temperature curve chart"

        Dim series As Series

        Chart_temp.Series.Clear()
        series = New Series("temp")
        series.ChartType = SeriesChartType.Line
        series.BorderWidth = 2
        series.Color = Color.Blue
        series.XValueType = ChartValueType.Time
        series.IsValueShownAsLabel = False

        ' Each dialog is handed this form through its mainForm field.
        Dialog_add_dev.mainForm = Me
        Dialog_edit_dev.mainForm = Me
        WriteAddrDialog.mainForm = Me

        DataGridView_alarm.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_alarm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' The lamp bitmaps are built once here and reused by setPicAlarm_invoke for the alarm
        ' (red) and normal (green) states.
        greenLamp = New Bitmap(My.Resources.green)
        redLamp = New Bitmap(My.Resources.red)
        offLamp = New Bitmap(My.Resources.connect)
        onLamp = New Bitmap(My.Resources.connected)

        DBConnection = New OleDbConnection()
        DBConnection.ConnectionString = DB_CnStr()

        Try
            ' A failed open falls through to creating the database file with an ADOX catalog made
            ' from its CLSID, then opening again; if that also fails, the error is shown,
            ' DBConnected is left unchanged, and the table creation below is skipped.
            DBConnection.Open()
            DBConnected = True
        Catch ex As Exception
            Try
                Dim guidCat As Guid = New Guid("00000602-0000-0010-8000-00AA006D2EA4")
                Dim adoxCat As ADOX.Catalog = Activator.CreateInstance(Type.GetTypeFromCLSID(guidCat))
                adoxCat.Create(DB_CnStr())
                DBConnection.Open()
                DBConnected = True
            Catch ex_inner As Exception
                MsgBox(ex_inner.Message)
            End Try
        End Try

        ' Lines written with WriteLine end in CR LF; DTR is raised and RTS is kept low.
        comm.NewLine = vbCrLf
        comm.RtsEnable = False
        comm.DtrEnable = True

        ' Both packet buffers hold PKG_DATA_MAXSIZE bytes (VB upper bounds are inclusive, hence
        ' the - 1); the receive path caps its writes at this length.
        tRevCtl.data = New Byte(PKG_DATA_MAXSIZE - 1) {}
        tSendCtl.data = New Byte(PKG_DATA_MAXSIZE - 1) {}

        ' The init routines must run before the timers are set, because the timer intervals are
        ' read from the time_out values they assign.
        com_read_init()
        com_send_init()

        Timer_send.Interval = tSendCtl.time_out
        Timer_receive.Interval = tRevCtl.time_out

        ' DataReceived fires on a worker thread whenever the port delivers bytes, so it is
        ' attached only after the buffers and receive state exist.
        AddHandler comm.DataReceived, AddressOf comm_DataReceived
        AddHandler TreeView_dev.DoubleClick, AddressOf treeview_DoubleClicked
        AddHandler TextBox_freeze_temperature.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_freeze_sensitivity.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_heat_temperature.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_heat_sensitivity.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_high_temp_limit.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_low_temp_limit.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_fan_work_time.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_fan_work_interval.TextChanged, AddressOf param_text_changed

        AddHandler TextBox_hour_from.TextChanged, AddressOf history_text_changed
        AddHandler TextBox_hour_to.TextChanged, AddressOf history_text_changed
        AddHandler TextBox_minute_from.TextChanged, AddressOf history_text_changed
        AddHandler TextBox_minute_to.TextChanged, AddressOf history_text_changed
        AddHandler TextBox_curve_high_limit.TextChanged, AddressOf history_text_changed
        AddHandler TextBox_curve_low_limit.TextChanged, AddressOf history_text_changed
        AddHandler DateTimePicker_from.ValueChanged, AddressOf history_text_changed
        AddHandler DateTimePicker_to.ValueChanged, AddressOf history_text_changed

        ' Each CREATE TABLE runs with its error swallowed, so on an existing database the failure
        ' is ignored and loading continues; devices is keyed on the device name, so a repeated
        ' name cannot be inserted, while alarm has no key.
        If DBConnected Then
            Dim sqlCreateCommand As String

            sqlCreateCommand = "CREATE TABLE [alarm](Date_time datetime NOT NULL, Device text NOT NULL, Alarm text NOT NULL)"

            Dim myCmd_alarm As OleDbCommand
            myCmd_alarm = New OleDbCommand(sqlCreateCommand, DBConnection)
            Try
                myCmd_alarm.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            sqlCreateCommand = "CREATE TABLE [devices](Device text NOT NULL,PRIMARY KEY (Device))"

            Dim myCmd_dev As OleDbCommand
            myCmd_dev = New OleDbCommand(sqlCreateCommand, DBConnection)
            Try
                myCmd_dev.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If


        Button_set_param.Text = "Set"
        Button_set_fake_temp.Text = "Set"
        ' loadSettings runs last, after every control, buffer and handler is in place.
        loadSettings()
    End Sub

    ''' <summary>
    ''' Like the other setters below, it re-enters itself through Me.Invoke when called off the UI
    ''' thread; Invoke waits until the UI thread has run it, so only the UI thread touches the
    ''' control.
    ''' </summary>
    Public Sub SettextBox_site_temp(ByVal str As String)
        If TextBox_site_temperature.InvokeRequired Then
            Dim d As New SettextBox_site_temp_invoke(AddressOf SettextBox_site_temp)
            Me.Invoke(d, New Object() {str})
        Else

            TextBox_site_temperature.Text = str

        End If
    End Sub

    ''' <summary>
    ''' This does no marshalling of its own, so it must already be running on the UI thread.
    ''' </summary>
    Public Function GetComboBoxIndex_invoke(ByVal combo As ComboBox) As Integer
        Return combo.SelectedIndex()
    End Function

    ''' <summary>
    ''' This does no marshalling, so the caller must be on the UI thread; enable shows the red lamp,
    ''' otherwise the green one.
    ''' </summary>
    Public Sub setPicAlarm_invoke(ByVal pic As PictureBox, ByVal enable As Boolean)
        If enable Then
            pic.Image = redLamp
        Else
            pic.Image = greenLamp
        End If
    End Sub

    ''' <summary>
    ''' Keeps two parallel lists per device index, one of alarm texts and one of their latest times,
    ''' and mirrors them in the grid (columns: device, time, text) with the newest row at the top. A
    ''' text already recorded for the device only refreshes its time and moves its grid row to row
    ''' 0. A new text is appended to both lists and shown only when the alarm view's selection
    ''' covers it.
    ''' </summary>
    Public Sub setAlarmEvent(ByVal index As Integer, ByVal devName As String, ByVal time As String, ByVal text As String)
        If DataGridView_alarm.InvokeRequired Then
            Dim d As New SetAlarmText(AddressOf setAlarmEvent)
            Me.Invoke(d, New Object() {index, devName, time, text})
        Else
            ' With no devices, the per-device lists are not consulted at all.
            If devCount <= 0 Then
                Return
            End If

            Dim history_count As Integer = dev_alarm_event_list(index).Count
            If history_count > 0 Then
                Dim i_his As Integer

                For i_his = 0 To history_count - 1 Step 1
                    ' Matching is on the exact text, so a repeated alarm updates its entry instead
                    ' of adding a second one.
                    If dev_alarm_event_list(index)(i_his) = text Then
                        Try
                            Dim dataRowCount As Integer = Me.DataGridView_alarm.RowCount()
                            If dataRowCount > 0 Then
                                Dim i As Integer
                                For i = 0 To dataRowCount - 1 Step 1
                                    ' The grid row is found by device name and text, and the first
                                    ' match wins.
                                    If Me.DataGridView_alarm.Rows(i).Cells(0).Value = devName And Me.DataGridView_alarm.Rows(i).Cells(2).Value = text Then
                                        ' Row 0 is already on top, so only its time changes; a
                                        ' middle row is removed and added again at the top with
                                        ' the new time.
                                        If i = 0 Then
                                            Me.DataGridView_alarm.Rows(i).Cells(1).Value = time
                                        ElseIf i = dataRowCount - 1 Then
                                            ' For the last row, the cells are blanked in place
                                            ' rather than removed, and a filled row is put at the
                                            ' top.
                                            Me.DataGridView_alarm(0, i).Value = Nothing
                                            Me.DataGridView_alarm(1, i).Value = Nothing
                                            Me.DataGridView_alarm(2, i).Value = Nothing
                                            Me.DataGridView_alarm.Rows.Insert(0, 1)
                                            Me.DataGridView_alarm(0, 0).Value = devName
                                            Me.DataGridView_alarm(1, 0).Value = time
                                            Me.DataGridView_alarm(2, 0).Value = text
                                        Else
                                            Me.DataGridView_alarm.Rows.RemoveAt(i)
                                            Me.DataGridView_alarm.Rows.Insert(0, 1)
                                            Me.DataGridView_alarm(0, 0).Value = devName
                                            Me.DataGridView_alarm(1, 0).Value = time
                                            Me.DataGridView_alarm(2, 0).Value = text
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If

                            ' The stored time is updated even when the grid update throws, so the
                            ' lists stay current whatever the grid shows.
                            dev_alarm_time_list(index)(i_his) = time
                        Catch ex As Exception
                            dev_alarm_time_list(index)(i_his) = time
                        End Try
                        ' Returning here skips the append and the display step below, because the
                        ' alarm is already listed.
                        Return
                    End If
                Next

                ' The event and its time are appended together so their positions stay paired by
                ' index.
                dev_alarm_event_list(index).Add(text)
                dev_alarm_time_list(index).Add(time)

            Else
                dev_alarm_event_list(index).Add(text)
                dev_alarm_time_list(index).Add(time)
            End If

            ' A selectedAlarmIndex below 0 adds no row and 0 always adds one; a value k above 0
            ' adds one only when the device at alarm_dev_index_list(k - 1) has the address being
            ' scanned. For example, 2 compares dev_addr_list(alarm_dev_index_list(1)) with
            ' currentScanAddr.
            If selectedAlarmIndex >= 0 Then
                Dim refresh_now As Boolean = False
                If selectedAlarmIndex > 0 Then
                    If currentScanAddr = dev_addr_list(alarm_dev_index_list(selectedAlarmIndex - 1)) Then
                        refresh_now = True
                    Else
                        refresh_now = False
                    End If
                End If

                If refresh_now Or selectedAlarmIndex = 0 Then
                    Dim rowCount As Integer = Me.DataGridView_alarm.RowCount
                    ' A single blank row is filled in place instead of inserting above it; the grid's
                    ' new row is not, as the values written there are not kept.
                    If rowCount = 1 Then
                        If Me.DataGridView_alarm(0, 0).Value = Nothing AndAlso Not Me.DataGridView_alarm.Rows(0).IsNewRow Then
                            Me.DataGridView_alarm(0, 0).Value = devName
                            Me.DataGridView_alarm(1, 0).Value = time
                            Me.DataGridView_alarm(2, 0).Value = text
                        Else
                            Me.DataGridView_alarm.Rows.Insert(0, 1)
                            Me.DataGridView_alarm(0, 0).Value = devName
                            Me.DataGridView_alarm(1, 0).Value = time
                            Me.DataGridView_alarm(2, 0).Value = text
                        End If
                    Else
                        Me.DataGridView_alarm.Rows.Insert(0, 1)
                        Me.DataGridView_alarm(0, 0).Value = devName
                        Me.DataGridView_alarm(1, 0).Value = time
                        Me.DataGridView_alarm(2, 0).Value = text
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub setText(ByVal textBox As TextBox, ByVal value As String)
        If textBox.InvokeRequired Then
            Dim d As New SetTextValue(AddressOf setText)
            Me.Invoke(d, New Object() {textBox, value})
        Else

            textBox.Text = value

        End If
    End Sub

    ''' <summary>
    ''' The bound check runs on the calling thread before any list access, so an index at or past
    ''' devCount is dropped.
    ''' </summary>
    Public Sub setTemp(ByVal index As Integer, ByVal value As String)
        If index >= devCount Then
            Return
        End If

        If control_temp_list(index).InvokeRequired Then
            Dim d As New SetTempValue(AddressOf setTemp)
            Me.Invoke(d, New Object() {index, value})
        Else
            control_temp_list(index).setTemperature(value)
        End If
    End Sub

    Public Sub setButtonText(ByVal button As Button, ByVal value As String)
        If button.InvokeRequired Then
            Dim d As New SetButton(AddressOf setButtonText)
            Me.Invoke(d, New Object() {button, value})
        Else
            button.Text = value
        End If
    End Sub

    Public Sub setButtonEnable(ByVal button As Button, ByVal enable As Boolean)
        If button.InvokeRequired Then
            Dim d As New SetButtonEnabled(AddressOf setButtonEnable)
            Me.Invoke(d, New Object() {button, enable})
        Else
            button.Enabled = enable
        End If
    End Sub

    Public Sub setStatusStrip(ByVal value As String)
        If StatusStrip1.InvokeRequired Then
            Dim d As New SetStatusStripText(AddressOf setStatusStrip)
            Me.Invoke(d, New Object() {value})
        Else
            ToolStripStatusLabel1.Text = value
        End If
    End Sub

    ''' <summary>
    ''' The point goes to the series at currentScanIndex, read when the call runs on the UI thread.
    ''' </summary>
    Public Sub putChartTemp(ByVal time As Double, ByVal value As Single)
        If Chart_temp.InvokeRequired Then
            Dim d As New SetChartTemp(AddressOf putChartTemp)
            Me.Invoke(d, New Object() {time, value})
        Else
            temp_series_list(currentScanIndex).Points.AddXY(time, value)
        End If
    End Sub

    Public Sub setRadio(ByVal radio As RadioButton, ByVal checked As Boolean)
        If radio.InvokeRequired Then
            Dim d As New SetRadioStatus(AddressOf setRadio)
            Me.Invoke(d, New Object() {radio, checked})
        Else
            radio.Checked = checked
        End If
    End Sub

    Public Function getRadio(ByVal radio As RadioButton) As Boolean
        If radio.InvokeRequired Then
            Dim d As New GetRadioStatus(AddressOf getRadio)
            Me.Invoke(d, New Object() {radio})
            Return radio.Checked
        Else
            Return radio.Checked
        End If
    End Function

    Public Sub setTimerStatus_invoke(ByVal timer As Timer, ByVal enable As Boolean)
        timer.Enabled = enable
    End Sub

    ''' <summary>
    ''' The timer intervals were fixed in MainForm_Load; this and SetTimer_rev only switch the send
    ''' and receive timers on or off, on the UI thread.
    ''' </summary>
    Public Sub SetTimer_send(ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetTimer_send_invoke(AddressOf SetTimer_send), enable)
        Else
            Timer_send.Enabled = enable
        End If
    End Sub

    Public Sub SetTimer_rev(ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetTimer_rev_invoke(AddressOf SetTimer_rev), enable)
        Else
            Timer_receive.Enabled = enable
        End If
    End Sub


    ''' <summary>
    ''' Maps one ASCII hex digit to its value in either case; for example, 'C' (67) and 'c' (99)
    ''' both give 12. Any other byte is read as 0.
    ''' </summary>
    Private Function ascToByte(ByVal asc As Byte) As Byte

        Dim value As Byte = 0

        If asc >= 48 And asc <= 57 Then '0~9
            value = asc - 48
        ElseIf asc >= 65 And asc <= 70 Then 'A~F
            value = asc - 65 + 10
        ElseIf asc >= 97 And asc <= 102 Then 'a~f
            value = asc - 97 + 10
        End If

        Return value

    End Function

    ''' <summary>
    ''' Turns a value from 0 to 15 into an upper-case digit; for example, 12 gives 65 + 2 = 67,
    ''' which is 'C'.
    ''' </summary>
    Private Function byteToAsc(ByVal value As Byte) As Byte

        If value < 10 Then
            value = value + 48
        Else
            value = 65 + value - 10
        End If

        Return value

    End Function

    ''' <summary>
    ''' Packs len ASCII hex digits, starting at index, into len / 2 bytes with the high digit first;
    ''' for example, "3C" gives &amp;H3C. Returns Nothing for a null array, a zero length or an odd
    ''' length.
    ''' </summary>
    Private Function ascArrayToByteList(ByVal ascArray As Byte(), ByVal index As Integer, ByVal len As Integer) As List(Of Byte)
        If ascArray Is Nothing Or len = 0 Then
            Return Nothing
        End If

        Dim byteList As New List(Of Byte)

        If len Mod 2 <> 0 Then
            Return Nothing
        End If

        For i As Integer = 0 To len - 2 Step 2
            Dim b As Byte
            b = ascToByte(ascArray(index + i)) << 4
            ' The low digit fills the low nibble that the shift left at zero, so the sum stays
            ' within a byte.
            b = b + (ascToByte(ascArray(index + i + 1)) And &HF)
            byteList.Add(b)
        Next

        Return byteList
    End Function

    ''' <summary>
    ''' Expands each of the first len bytes into two upper-case ASCII hex digits, high nibble first,
    ''' so the list is twice len long; adding 55 maps 10 to 15 onto 'A' to 'F'. For example,
    ''' &amp;H3C gives '3', 'C'. Returns Nothing for a null array or a zero len.
    ''' </summary>
    Private Function byteArrayToAscList(ByVal byteArray As Byte(), ByVal len As Integer) As List(Of Byte)
        If byteArray Is Nothing Or len = 0 Then
            Return Nothing
        End If

        Dim ascByteList As New List(Of Byte)


        For i As Integer = 0 To len - 1
            Dim high As Byte = byteArray(i) >> 4
            Dim low As Byte = byteArray(i) And &HF

            If high < 10 Then
                high += 48
            Else
                high += 55
            End If

            If low < 10 Then
                low += 48
            Else
                low += 55
            End If

            ascByteList.Add(high)
            ascByteList.Add(low)
        Next

        Return ascByteList
    End Function

    ''' <summary>
    ''' Returns the receiver to idle with an empty buffer; an end_count of 0 marks that the frame
    ''' length is not yet known, so the next chunk starts a fresh header search.
    ''' </summary>
    Private Sub com_read_init()

        tRevCtl.count = 0
        tRevCtl.end_count = 0
        tRevCtl.status = COM_STATUS_IDLE
        tRevCtl.time_out = PKG_REV_TIMEOUT
        tRevCtl.time_out_flag = 0
    End Sub

    ''' <summary>
    ''' Resets the receive side as com_read_init does, then the send side: idle status, the send
    ''' timeout and a retry count of 2.
    ''' </summary>
    Private Sub com_send_init()

        tRevCtl.count = 0
        tRevCtl.end_count = 0
        tRevCtl.status = COM_STATUS_IDLE
        tRevCtl.time_out = PKG_REV_TIMEOUT
        tRevCtl.time_out_flag = 0
        tSendCtl.status = COM_SEND_STATUS.IDLE
        tSendCtl.time_out = PKG_SEND_TIMEOUT
        tSendCtl.time_out_flag = 0
        tSendCtl.retryCount = 2

    End Sub

    ''' <summary>
    ''' Formats the first len bytes as two upper-case hex digits, each followed by a space; for
    ''' example, {&amp;H01, &amp;HAB} gives "01 AB " with a trailing space.
    ''' </summary>
    Public Function ByteArrayToString(ByVal ba As Byte(), ByVal len As Integer) As String
        Dim value As New StringBuilder
        For i As Integer = 0 To len - 1
            value.Append(ba(i).ToString("X2") & " ")
        Next

        Return value.ToString
    End Function

    ''' <summary>
    ''' A double-click on a device node selects the same position in the scene device combo;
    ''' node.Index is the position among its siblings, so the node order must match the combo order.
    ''' Clicks on empty space or on the root node do nothing.
    ''' </summary>
    Private Sub treeview_DoubleClicked(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim node As TreeNode = Nothing
        Dim index As Integer
        Dim point As Point = New Point(e.X, e.Y)
        node = Me.TreeView_dev.GetNodeAt(point)
        If node Is Nothing Then
            Return
        End If

        index = node.Index
        If index < 0 Then
            Return
        End If
        If node.Name = "dev_root_node" Then
            Return
        End If

        ComboBox_choose_scene_dev.SelectedIndex = index
    End Sub


    ''' <summary>
    ''' Runs on the serial port's worker thread each time bytes arrive, reading everything currently
    ''' buffered and feeding it into tRevCtl.
    ''' </summary>
    Private Sub comm_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        Dim n As Integer = comm.BytesToRead
        If n <= 0 Then
            Return
        End If

        ' The array has n + 1 slots because VB bounds are inclusive; only the first n are filled
        ' and used.
        Dim data As Byte() = New Byte(n) {}

        ' received_count totals every byte read, including bytes that are later discarded.
        received_count += n

        comm.Read(data, 0, n)

        ' An empty buffer means no frame has begun, so leading noise is dropped and copying starts
        ' at the header.
        If tRevCtl.count = 0 Then
            If tRevCtl.status = COM_STATUS_IDLE Then
                ' A lone start byte is accepted by itself, since the next byte may come in a later
                ' chunk; any other lone byte resets the receiver.
                If n = 1 Then
                    If data(0) = PKG_START_FLAG Then
                        tRevCtl.data(0) = data(0)
                        tRevCtl.count = 1
                        tRevCtl.status = COM_STATUS_RCV_START
                        Return
                    Else
                        com_read_init()
                        Return
                    End If
                Else
                    Dim find_head As Boolean = False
                    Dim head_index As Integer = 0
                    ' Scans for the two-byte header, PKG_START_FLAG followed by PKG_START2_FLAG;
                    ' for example, with a stray byte before the header, head_index is 1 and that
                    ' stray byte is discarded.
                    For i As Integer = 0 To n - 2 Step 1
                        If (data(i) = PKG_START_FLAG) And (data(i + 1) = PKG_START2_FLAG) Then
                            find_head = True
                            head_index = i
                            Exit For
                        End If
                    Next

                    If find_head Then
                        ' Copying stops at the buffer length, so an oversized chunk cannot overrun
                        ' tRevCtl.data.
                        For i As Integer = head_index To n - 1 Step 1
                            If tRevCtl.count >= tRevCtl.data.Length Then
                                Exit For
                            End If
                            tRevCtl.data(tRevCtl.count) = data(i)
                            tRevCtl.count += 1
                        Next
                        tRevCtl.status = COM_STATUS_RCV_START
                    Else
                        com_read_init()
                    End If
                End If
            End If
        Else
            ' Mid-frame, each chunk is appended whole, again capped at the buffer length.
            If tRevCtl.status = COM_STATUS_RCV_START Then
                For i As Integer = 0 To n - 1 Step 1
                    If tRevCtl.count >= tRevCtl.data.Length Then
                        Exit For
                    End If
                    tRevCtl.data(tRevCtl.count) = data(i)
                    tRevCtl.count += 1
                Next
            End If
        End If

        ' Once the length is known, process_command runs as soon as count reaches end_count; until
        ' then, the header is parsed after OFFSET_DATA bytes have arrived.
        If tRevCtl.status = COM_STATUS_RCV_START Then
            If tRevCtl.end_count > 0 Then
                If tRevCtl.end_count <= tRevCtl.count Then
                    process_command()
                End If
            Else
                If tRevCtl.count >= OFFSET_DATA Then
                    ' Header positions 9 to 12 hold four ASCII hex digits: a checksum digit
                    ' followed by three length digits.
                    Dim ck1 As Byte = ascToByte(tRevCtl.data(9))
                    Dim ck2 As Byte = ascToByte(tRevCtl.data(10))
                    Dim ck3 As Byte = ascToByte(tRevCtl.data(11))
                    Dim ck4 As Byte = ascToByte(tRevCtl.data(12))
                    ' The checksum is the two's complement of the sum of the length digits,
                    ' keeping only the low four bits. For example, digits 0, 1, 2 sum to 3, 3 Xor
                    ' F = 12, + 1 = 13, so position 9 must read 'D'; a mismatch drops the whole
                    ' frame.
                    Dim chksum As Byte = ck2 + ck3 + ck4
                    chksum = chksum And &HF
                    chksum = chksum Xor &HF
                    chksum = chksum + 1
                    chksum = chksum And &HF
                    If chksum <> ck1 Then
                        com_read_init()
                        Return
                    End If
                    ' ck3 and ck4 form low_byte and ck2 alone is high_byte; for example, digits 0,
                    ' 1, 2 give low_byte &H12 (18) and high_byte 0.
                    Dim low_byte As Byte = (ck3 << 4) + ck4
                    Dim high_byte As Byte = ck2
                    Dim f As New U16
                    f.u8_0 = low_byte
                    f.u8_1 = high_byte
                    ' A length above PKG_ALL_SIZE, or one whose full frame would not fit in the
                    ' buffer, is rejected and the receiver is reset.
                    If f.value > PKG_ALL_SIZE OrElse f.value + PKG_OTHER_LENGTH > tRevCtl.data.Length Then
                        com_read_init()
                        Return
                    End If


                    ' end_count is the full frame size, the data length plus PKG_OTHER_LENGTH; if
                    ' the buffer already holds it all, the frame is processed now, and otherwise
                    ' later chunks finish it at the check above.
                    tRevCtl.end_count = f.value + PKG_OTHER_LENGTH
                    If tRevCtl.end_count <= tRevCtl.count Then
                        process_command()
                    End If
                End If

            End If
        ElseIf tRevCtl.status = COM_STATUS_RCV_TIMEOUT Then
            ' A timeout or error status, set outside this routine, is cleared by the next arrival
            ' of bytes.
            com_read_init()
        ElseIf tRevCtl.status = COM_STATUS_RCV_ERR Then
            com_read_init()
        End If


    End Sub


End Class
