''' <summary>
''' Lets the user edit temperature-control parameters and saves them to the "Settings" section of an
''' INI file through MainForm.WriteINI, reading them back with MainForm.GetINI. On load it reads
''' every key, fills empty ones with built-in defaults, picks the mode radio button, and wires all
''' nine text boxes to a handler that marks unsaved edits by changing the OK button text to "Set*".
''' The OK handler checks the fields in a fixed order, stops at the first bad one with a message
''' box, and writes the values. The cooling and heating pairs are written as each value passes; the
''' remaining keys are written only at the end. Four identical CheckedChanged handlers lay out the
''' fields for the checked mode, and the default button resets the boxes and then saves through the
''' OK handler.
''' </summary>
Public Class FactorySettingDialog
    ''' <summary>
    ''' Full path of the INI file next to the running executable; every GetINI and WriteINI call in
    ''' this class uses this one file.
    ''' </summary>
    Dim path As String = Application.StartupPath & "\Settings.ini"

    ''' <summary>
    ''' Checks the form and saves it, stopping with a message at the first bad field. The dialog
    ''' stays open after a successful save. Each cooling and heating value is written as soon as it
    ''' passes. A later failure therefore leaves those keys already updated in the file, while the
    ''' mode flags, fan, alarm and simulation keys stay unchanged.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '获取制冷工作模式下的停止控制温度
        Dim str_freeze_temp As String = TextBox_freeze_temperature.Text.Trim()
        Dim cooling_TEMP As Single
        '获取制加热工作模式下的停止控制温度
        Dim str_heat_temp As String = TextBox_heat_temperature.Text.Trim()
        Dim heating_TEMP As Single
        '获取制冷工作模式下的温度控制灵敏度
        Dim str_freeze_sensitivity As String = TextBox_freeze_sensitivity.Text.Trim()
        Dim cooling_sensitivity As Single
        '获取制加热工作模式下的温度控制灵敏度
        Dim str_heat_sensitivity As String = TextBox_heat_sensitivity.Text.Trim()
        Dim heating_sensitivity As Single
        '获取抽风风机工作时长
        Dim str_fan_work_time As String = TextBox_fan_work_time.Text.Trim()
        Dim fan_work_time As Byte
        '获取抽风风机工作周期
        Dim str_fan_work_interval As String = TextBox_fan_work_interval.Text.Trim()
        Dim fan_work_interval As Byte
        '获取高温报警点
        Dim str_temp_alarm_up As String = TextBox_high_temp_limit.Text.Trim()
        Dim high_temp_alarm As Byte
        '获取低温报警点
        Dim str_temp_alarm_down As String = TextBox_low_temp_limit.Text.Trim()
        ' SByte so the low alarm can hold negative values; the range check below narrows the
        ' allowed -128 to 127 down to -15 to 10.
        Dim low_temp_alarm As SByte
        '模拟温度
        Dim str_temp_simulate As String = TextBox_fake_temp.Text.Trim()
        Dim simulate_temp As Single

        ' Every mode but heating takes the cooling checks, and every mode but cooling the heating
        ' checks below, so bidirectional and PID take both.
        If Not RadioButton_heat.Checked Then '制冷模式下
            ' An empty box gets the "Hint" caption and an unparsable one gets "warning", so a
            ' maintainer can tell the two cases apart from the message.
            If str_freeze_temp = "" Then
                MessageBox.Show("Please enter the cooling temperature!", "Hint")
                Exit Sub
            ElseIf Not Single.TryParse(str_freeze_temp, 0) Then
                MessageBox.Show("Please correct the cooling temperature!", "warning")
                Exit Sub
            End If
            cooling_TEMP = Single.Parse(str_freeze_temp)
            ' Bounds are inclusive: 15 and 55 are accepted, while 14.9 and 55.1 are rejected.
            If cooling_TEMP > 55 Or cooling_TEMP < 15 Then
                MessageBox.Show("the cooling temperature scope is 15C to 55C", "warning")
                Exit Sub
            End If
            ' Written before the cooling sensitivity is checked, so a rejected sensitivity still
            ' leaves the new temperature saved.
            MainForm.WriteINI("Settings", "freeze_temp", cooling_TEMP.ToString("f1"), path)

            If str_freeze_sensitivity = "" Then
                MessageBox.Show("Please enter the cooling sensitivity!", "Hint")
                Exit Sub
            ElseIf Not Single.TryParse(str_freeze_sensitivity, 0) Then
                MessageBox.Show("Please correct the cooling sensitivity!", "warning")
                Exit Sub
            End If
            cooling_sensitivity = Single.Parse(str_freeze_sensitivity)
            ' Zero is allowed; only negative values are refused.
            If cooling_sensitivity < 0 Then
                MessageBox.Show("Please correct the cooling sensitivity!", "warning")
                Exit Sub
            End If
            ' The gap between temperature and sensitivity must be more than 10. For example, 30 -
            ' 5 = 25 passes, but 20 - 10 = 10 is rejected because equality fails. At the lowest
            ' allowed temperature of 15, the sensitivity must be under 5.
            If cooling_TEMP - cooling_sensitivity <= 10 Then
                MessageBox.Show("the cooling temperature must be bigger than the cooling sensitivity more than 10C!")
                Exit Sub
            End If
            MainForm.WriteINI("Settings", "freeze_sensitivity", cooling_sensitivity.ToString("f1"), path)
        End If
        ' Skipped in cooling-only mode. heat_temp and heat_sensitivity then keep their earlier
        ' values in the file, even though the disabled heat boxes still hold text.
        If Not RadioButton_freeze.Checked Then '制热模式下
            If str_heat_temp = "" Then
                MessageBox.Show("Please enter the heating temperature!", "Hint")
                Exit Sub
            ElseIf Not Single.TryParse(str_heat_temp, 0) Then
                MessageBox.Show("Please correct the heating temperature!", "warning")
                Exit Sub
            End If
            heating_TEMP = Single.Parse(str_heat_temp)
            ' Inclusive range of -10 to 15. The cooling range of 15 to 55 and this heating range
            ' meet at 15.
            If heating_TEMP > 15 Or heating_TEMP < -10 Then
                MessageBox.Show("the heating temperature is -10C to 15C", "warning")
                Exit Sub
            End If
            ' Written before the heating sensitivity is checked, the same way as the cooling
            ' temperature.
            MainForm.WriteINI("Settings", "heat_temp", heating_TEMP.ToString("f1"), path)

            If str_heat_sensitivity = "" Then
                MessageBox.Show("Please enter the heating sensitivity!", "Hint")
                Exit Sub
            ElseIf Not Single.TryParse(str_heat_sensitivity, 0) Then
                MessageBox.Show("Please correct the heating sensitivity!", "warning")
                Exit Sub
            End If
            heating_sensitivity = Single.Parse(str_heat_sensitivity)
            If heating_sensitivity < 0 Then
                MessageBox.Show("Please correct the heating sensitivity!", "warning")
                Exit Sub
            End If
            ' The sum must stay below 30. For example, 5 + 10 = 15 passes, but 15 + 15 = 30 is
            ' rejected. At the top heating temperature of 15, the sensitivity must be under 15.
            If heating_TEMP + heating_sensitivity >= 30 Then
                MessageBox.Show("the heating temperature add the heating sensitivity must be less than 30C")
                Exit Sub
            End If
            MainForm.WriteINI("Settings", "heat_sensitivity", heating_sensitivity.ToString("f1"), path)
        End If

        ' From here on the checks run in every mode. Byte parsing rejects negatives, decimals and
        ' anything above 255, so "-1" or "2.5" gets the "correct" message rather than the range
        ' message.
        If str_fan_work_time = "" Then
            MessageBox.Show("Please enter the exhausting fan rotation duration!", "Hint")
            Exit Sub
        ElseIf Not Byte.TryParse(str_fan_work_time, 0) Then
            MessageBox.Show("Please correct the exhausting fan rotation duration!", "warning")
            Exit Sub
        End If
        fan_work_time = Byte.Parse(str_fan_work_time)
        ' Accepted range is 1 to 30. Zero passes Byte parsing and is refused here.
        If fan_work_time > 30 Or fan_work_time < 1 Then
            MessageBox.Show("the exhausting fan rotation duration scope is 1 minite to 30 minites", "warning")
            Exit Sub
        End If
        If str_fan_work_interval = "" Then
            MessageBox.Show("Please enter the exhausting fan rotation interval?", "Hint")
            Exit Sub
        ElseIf Not Byte.TryParse(str_fan_work_interval, 0) Then
            MessageBox.Show("Please correct the exhausting fan rotation interval?", "warning")
            Exit Sub
        End If
        fan_work_interval = Byte.Parse(str_fan_work_interval)
        ' Accepted range is 1 to 24; as above, zero is caught here rather than by parsing.
        If fan_work_interval > 24 Or fan_work_interval < 1 Then
            MessageBox.Show("the exhausting fan rotation interval scope is 1 hour to 24 hours?", "warning")
            Exit Sub
        End If
        ' The low alarm is checked before the high alarm, so when both are bad the low-alarm
        ' message appears first.
        If str_temp_alarm_down = "" Then
            MessageBox.Show("Please enter the low temperature alarm point!", "Hint")
            Exit Sub
        ElseIf Not SByte.TryParse(str_temp_alarm_down, 0) Then
            MessageBox.Show("Please correct the low temperature alarm point!", "warning")
            Exit Sub
        End If
        low_temp_alarm = SByte.Parse(str_temp_alarm_down)
        If low_temp_alarm > 10 Or low_temp_alarm < -15 Then
            MessageBox.Show("low temperature alarm scope is -15C to 10C", "warning")
            Exit Sub
        End If
        If str_temp_alarm_up = "" Then
            MessageBox.Show("Please enter the high temperature alarm point!", "Hint")
            Exit Sub
        ElseIf Not Byte.TryParse(str_temp_alarm_up, 0) Then
            MessageBox.Show("Please correct the high temperature alarm point!", "warning")
            Exit Sub
        End If
        high_temp_alarm = Byte.Parse(str_temp_alarm_up)
        If high_temp_alarm > 55 Or high_temp_alarm < 30 Then
            MessageBox.Show("high temperature alarm scope is 30C to 55C", "warning")
            Exit Sub
        End If

        ' Checked after the alarms and, like the temperatures, written with one decimal place.
        If str_temp_simulate = "" Then
            MessageBox.Show("Please enter the simulation temperature!", "Hint")
            Exit Sub
        ElseIf Not Single.TryParse(str_temp_simulate, 0) Then
            MessageBox.Show("Please correct the simulation temperature!", "warning")
            Exit Sub
        End If
        simulate_temp = Single.Parse(str_temp_simulate)
        If simulate_temp > 60 Or simulate_temp < -40 Then
            MessageBox.Show("the simulation temperature scope is -40C to 60C!", "warning")
            Exit Sub
        End If

        '模拟温度范围 -40C ~ 60C 。

        If RadioButton_freeze.Checked = True Then '制冷模式下
            MainForm.WriteINI("Settings", "freeze_mode", True, path)
            MainForm.WriteINI("Settings", "heat_mode", False, path)
            MainForm.WriteINI("Settings", "both_mode", False, path)
            MainForm.WriteINI("Settings", "pid_mode", False, path)
        ElseIf RadioButton_heat.Checked = True Then '制热模式下
            MainForm.WriteINI("Settings", "freeze_mode", False, path)
            MainForm.WriteINI("Settings", "heat_mode", True, path)
            MainForm.WriteINI("Settings", "both_mode", False, path)
            MainForm.WriteINI("Settings", "pid_mode", False, path)
        ElseIf RadioButton_heatandcool.Checked = True Then '制冷-制热 双向模式下
            MainForm.WriteINI("Settings", "freeze_mode", False, path)
            MainForm.WriteINI("Settings", "heat_mode", False, path)
            MainForm.WriteINI("Settings", "both_mode", True, path)
            MainForm.WriteINI("Settings", "pid_mode", False, path)
        ElseIf RadioButton_pid.Checked = True Then 'PID控制模式下
            MainForm.WriteINI("Settings", "freeze_mode", False, path)
            MainForm.WriteINI("Settings", "heat_mode", False, path)
            MainForm.WriteINI("Settings", "both_mode", False, path)
            MainForm.WriteINI("Settings", "pid_mode", True, path)
        End If
        ' These five keys are written only after every check above has passed, so they are saved
        ' together or not at all. Byte and SByte values are written as plain integers, such as 5
        ' or -5. The simulation temperature uses one decimal place, so 30 becomes "30.0".
        MainForm.WriteINI("Settings", "fan_work_time", fan_work_time.ToString(), path)
        MainForm.WriteINI("Settings", "fan_work_interval", fan_work_interval.ToString(), path)
        MainForm.WriteINI("Settings", "low_temp_alarm", low_temp_alarm.ToString(), path)
        MainForm.WriteINI("Settings", "high_temp_alarm", high_temp_alarm.ToString(), path)
        MainForm.WriteINI("Settings", "simulate_temp", simulate_temp.ToString("f1"), path)

        ' Clears the unsaved marker that the TextChanged and CheckedChanged handlers set.
        OK_Button.Text = "Set"
        MessageBox.Show("Set success！")

    End Sub

    ''' <summary>
    ''' Closes with DialogResult.Cancel without touching the file; values saved by an earlier OK
    ''' click stay saved.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lays out the fields for whichever mode button is checked, no matter which button raised the
    ''' event. CheckedChanged fires on both the button being cleared and the one being set, so the
    ''' final layout always matches the newly checked mode. The same body appears in all four mode
    ''' handlers, so a layout change must be made in each.
    ''' </summary>
    Private Sub RadioButton_freeze_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton_freeze.CheckedChanged
        If RadioButton_freeze.Checked = True Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Enabled = True
            ' In cooling mode the heat boxes stay visible but disabled, which matches the OK
            ' handler skipping their checks in this mode.
            TextBox_heat_temperature.Enabled = False
            TextBox_heat_sensitivity.Enabled = False
            TextBox_freeze_sensitivity.Visible = True
            TextBox_heat_temperature.Visible = True
            TextBox_heat_sensitivity.Visible = True
            Label_cool_sensitivity.Visible = True
            Label_heat_sensitivity.Visible = True
            Label_heat_temp.Visible = True
            Label_cool_temp.Text = "Temperature(C):"
        ElseIf RadioButton_heat.Checked = True Then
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
        ElseIf RadioButton_heatandcool.Checked = True Then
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
        ElseIf RadioButton_pid.Checked = True Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Visible = False
            TextBox_heat_temperature.Visible = False
            TextBox_heat_sensitivity.Visible = False
            Label_cool_sensitivity.Visible = False
            Label_heat_sensitivity.Visible = False
            Label_heat_temp.Visible = False
            Label_cool_temp.Text = "Temperature:"
        End If
        ' Any mode change marks the form as having unsaved edits.
        OK_Button.Text = "Set*"
    End Sub


    ''' <summary>
    ''' Attaches the change markers first, then fills the controls from the file. Each assignment
    ''' below therefore fires param_text_changed or a CheckedChanged handler and sets "Set*". The
    ''' final line resets the button to "Set", so a freshly loaded form shows as saved.
    ''' </summary>
    Private Sub FactorySettingDialog_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim str_freeze_temp As String
        Dim str_freeze_sensitivity As String
        Dim str_heat_temp As String
        Dim str_heat_sensitivity As String
        Dim str_fan_work_time As String
        Dim str_fan_work_interval As String
        Dim str_temp_alarm_up As String
        Dim str_temp_alarm_down As String
        Dim str_simulate_temp As String

        AddHandler TextBox_freeze_temperature.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_freeze_sensitivity.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_heat_temperature.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_heat_sensitivity.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_high_temp_limit.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_low_temp_limit.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_fan_work_time.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_fan_work_interval.TextChanged, AddressOf param_text_changed
        AddHandler TextBox_fake_temp.TextChanged, AddressOf param_text_changed

        ' The flags are tested in the order freeze, heat, PID, and the first that reads as true
        ' wins. When none does, the bidirectional button is checked.
        If MainForm.GetINI("Settings", "freeze_mode", True, path) Then
            RadioButton_freeze.Checked = True
            RadioButton_heat.Checked = False
        ElseIf MainForm.GetINI("Settings", "heat_mode", True, path) Then
            RadioButton_freeze.Checked = False
            RadioButton_heat.Checked = True
        ElseIf MainForm.GetINI("Settings", "pid_mode", True, path) Then
            RadioButton_pid.Checked = True
        Else
            RadioButton_heatandcool.Checked = True
        End If

        str_freeze_temp = MainForm.GetINI("Settings", "freeze_temp", "", path)
        str_freeze_sensitivity = MainForm.GetINI("Settings", "freeze_sensitivity", "", path)
        str_heat_temp = MainForm.GetINI("Settings", "heat_temp", "", path)
        str_heat_sensitivity = MainForm.GetINI("Settings", "heat_sensitivity", "", path)

        str_temp_alarm_down = MainForm.GetINI("Settings", "low_temp_alarm", "", path)
        str_temp_alarm_up = MainForm.GetINI("Settings", "high_temp_alarm", "", path)
        str_fan_work_time = MainForm.GetINI("Settings", "fan_work_time", "", path)
        str_fan_work_interval = MainForm.GetINI("Settings", "fan_work_interval", "", path)
        str_simulate_temp = MainForm.GetINI("Settings", "simulate_temp", "", path)
        '将各个设置显示在相应的控件上
        If str_freeze_temp = "" Then
            TextBox_freeze_temperature.Text = "30"
        Else
            TextBox_freeze_temperature.Text = str_freeze_temp
        End If
        If str_freeze_sensitivity = "" Then
            TextBox_freeze_sensitivity.Text = "5"
        Else
            TextBox_freeze_sensitivity.Text = str_freeze_sensitivity
        End If
        If str_heat_temp = "" Then
            TextBox_heat_temperature.Text = "5"
        Else
            TextBox_heat_temperature.Text = str_heat_temp
        End If
        If str_heat_sensitivity = "" Then
            TextBox_heat_sensitivity.Text = "10"
        Else
            TextBox_heat_sensitivity.Text = str_heat_sensitivity
        End If
        If str_fan_work_time = "" Then
            TextBox_fan_work_time.Text = "5"
        Else
            TextBox_fan_work_time.Text = str_fan_work_time
        End If
        If str_fan_work_interval = "" Then
            TextBox_fan_work_interval.Text = "24"
        Else
            TextBox_fan_work_interval.Text = str_fan_work_interval
        End If
        If str_temp_alarm_up = "" Then
            TextBox_high_temp_limit.Text = "40"
        Else
            TextBox_high_temp_limit.Text = str_temp_alarm_up
        End If
        If str_temp_alarm_down = "" Then
            TextBox_low_temp_limit.Text = "0"
        Else
            TextBox_low_temp_limit.Text = str_temp_alarm_down
        End If

        If str_simulate_temp = "" Then
            TextBox_fake_temp.Text = "30"
        Else
            TextBox_fake_temp.Text = str_simulate_temp
        End If

        OK_Button.Text = "Set"

    End Sub

    ''' <summary>
    ''' Shared TextChanged handler for all nine parameter boxes, attached in the load handler. The
    ''' trailing asterisk on the OK button marks edits that are not yet saved.
    ''' </summary>
    Private Sub param_text_changed(sender As System.Object, e As System.EventArgs)
        OK_Button.Text = "Set*"
    End Sub

    ''' <summary>
    ''' Asks for confirmation first; choosing Cancel leaves every field as it was.
    ''' </summary>
    Private Sub Button_default_Click(sender As System.Object, e As System.EventArgs) Handles Button_default.Click
        If MsgBox("Are you sure to recover the current parameters  to default values?", MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then
            ' Each assignment fires param_text_changed. The save at the end resets the button text
            ' once it succeeds.
            TextBox_freeze_temperature.Text = "30"
            TextBox_freeze_sensitivity.Text = "5"
            TextBox_heat_temperature.Text = "5"
            TextBox_heat_sensitivity.Text = "10"
            TextBox_fan_work_time.Text = "5"
            TextBox_fan_work_interval.Text = "24"
            TextBox_high_temp_limit.Text = "40"
            TextBox_low_temp_limit.Text = "0"
            TextBox_fake_temp.Text = "30"
            RadioButton_heatandcool.Checked = True    '默认双向控制
            ' Saves through the same validation as a manual click. The defaults pass:
            ' bidirectional takes the cooling checks (30 - 5 = 25 > 10) and the heating checks
            ' (5 + 10 = 15 < 30), fan time 5 and interval
            ' 24 are in range, alarms 0 and 40 are in range, and the simulation temperature 30
            ' lies within -40 to 60.
            OK_Button.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Same layout logic as the cooling handler, raised when the bidirectional button is set or
    ''' cleared.
    ''' </summary>
    Private Sub RadioButton_heatandcool_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton_heatandcool.CheckedChanged
        If RadioButton_freeze.Checked = True Then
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
        ElseIf RadioButton_heat.Checked = True Then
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
        ElseIf RadioButton_heatandcool.Checked = True Then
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
        ElseIf RadioButton_pid.Checked = True Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Visible = False
            TextBox_heat_temperature.Visible = False
            TextBox_heat_sensitivity.Visible = False
            Label_cool_sensitivity.Visible = False
            Label_heat_sensitivity.Visible = False
            Label_heat_temp.Visible = False
            Label_cool_temp.Text = "Temperature:"
        End If
        OK_Button.Text = "Set*"
    End Sub

    ''' <summary>
    ''' Raised for the heat button both when it becomes checked and when it is cleared; when it is
    ''' cleared, the branch for the newly checked button runs.
    ''' </summary>
    Private Sub RadioButton_heat_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton_heat.CheckedChanged
        If RadioButton_freeze.Checked = True Then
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
        ElseIf RadioButton_heat.Checked = True Then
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
        ElseIf RadioButton_heatandcool.Checked = True Then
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
        ElseIf RadioButton_pid.Checked = True Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Visible = False
            TextBox_heat_temperature.Visible = False
            TextBox_heat_sensitivity.Visible = False
            Label_cool_sensitivity.Visible = False
            Label_heat_sensitivity.Visible = False
            Label_heat_temp.Visible = False
            Label_cool_temp.Text = "Temperature:"
        End If
        OK_Button.Text = "Set*"
    End Sub

    ''' <summary>
    ''' In PID mode the heat fields are hidden, yet the OK handler still checks and writes them
    ''' because PID is neither the heat nor the cooling button.
    ''' </summary>
    Private Sub RadioButton_pid_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton_pid.CheckedChanged
        If RadioButton_freeze.Checked = True Then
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
        ElseIf RadioButton_heat.Checked = True Then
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
        ElseIf RadioButton_heatandcool.Checked = True Then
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
        ElseIf RadioButton_pid.Checked = True Then
            TextBox_freeze_temperature.Enabled = True
            TextBox_freeze_sensitivity.Visible = False
            TextBox_heat_temperature.Visible = False
            TextBox_heat_sensitivity.Visible = False
            Label_cool_sensitivity.Visible = False
            Label_heat_sensitivity.Visible = False
            Label_heat_temp.Visible = False
            Label_cool_temp.Text = "Temperature:"
        End If
        OK_Button.Text = "Set*"
    End Sub

End Class
