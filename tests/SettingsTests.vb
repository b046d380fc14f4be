''' <summary>
''' Settings kept in Settings.ini (kernel32 stand-in) across starts: the port, the devices, Curve Setting,
''' Scan Speed and Factory Data, each shown by quitting and starting the program again.
''' </summary>
<Collection("Program")>
Public Class SettingsTests
    ''' <summary>
    ''' Shared with the other classes of the "Program" collection, so settings changed here are
    ''' restored from a saved copy of Settings.ini.
    ''' </summary>
    Private ReadOnly program As Program

    Public Sub New(program As Program)
        Me.program = program
    End Sub

    <Fact>
    Public Sub ComSettingChoosesThePortAndSeriesSavesItAtOnce()
        ' The first listed port that is not the simulator's. First throws if the simulator's port
        ' is the only one listed.
        Dim other = App.Run(Function() CType(App.GetValue(App.DefaultForm("ComSettingDialog"), "ComboBox_com"), ComboBox).Items.Cast(Of String)().First(Function(p) p <> program.Sim.Port))
        ChoosePort("ToolStripMenuItem_com_setting", other)
        ' After the menu pick, the in-memory field holds the other port while Settings.ini still
        ' names the simulator's port.
        Assert.Equal(other, App.M("portName"))
        Assert.Equal(program.Sim.Port, App.IniValue("portName"))
        ChoosePort("ToolStripButton_setting", program.Sim.Port)
        Assert.Equal(program.Sim.Port, App.M("portName"))
        Assert.Equal(program.Sim.Port, App.IniValue("portName"))
    End Sub

    <Fact>
    Public Sub PortDevicesAndDialogSettingsSurviveARestart()
        ' Copy of Settings.ini, written back at the end so later tests see the original settings.
        Dim saved = File.ReadAllLines(App.IniPath)
        ' A window from yesterday at 08:15 to today at 20:45, chosen so the hours, minutes and
        ' date can be checked after the restart.
        Dim from = DateTime.Today.AddDays(-1).AddHours(8).AddMinutes(15), [to] = DateTime.Today.AddHours(20).AddMinutes(45)
        ' Setting > Curve Setting: a scan window.
        Dim d = CurveTests.Open("ToolStripMenuItem_scan_time", "CurveDisplayDialog")
        App.Run(Sub() CType(App.GetValue(d, "RadioButton_curve_display_set"), RadioButton).Checked = True)
        CurveTests.SetTimes(d, from, [to])
        CurveTests.Press(d)
        CurveTests.Gone(d)
        ' Setting > Scan Speed: 3 minutes a step of the curve's time axis.
        d = CurveTests.Open("ToolStripMenuItem_scan_speed", "ScanSpeedDialog")
        App.SetText(d, "TextBox_scan_interval", "3")
        App.Run(Sub() CType(App.GetValue(d, "RadioButton_scan_interval_minute"), RadioButton).Checked = True)
        CurveTests.Press(d)
        CurveTests.Gone(d)
        Assert.Equal(3.0, App.Run(Function() CDbl(CurveTests.Axis("AxisX").Interval)))
        ' A 24-minute span of the time axis is 8 steps of the 3-minute interval.
        Assert.Equal(24.0, App.Run(Function() CurveTests.Span(CurveTests.Axis("AxisX")).TotalMinutes), 3)
        ' Setting > Factory Data (engineer): PID mode.
        UserHelpTests.Engineer()
        d = CurveTests.Open("ToolStripMenuItem_factory", "FactorySettingDialog")
        App.Run(Sub() CType(App.GetValue(d, "RadioButton_pid"), RadioButton).Checked = True)
        App.SetText(d, "TextBox_heat_temperature", "4")
        App.SetText(d, "TextBox_fan_work_time", "7")
        CurveTests.Press(d)
        Assert.Equal("Set success！", App.Answer())
        CurveTests.Press(d, "Cancel_Button")
        CurveTests.Gone(d)
        ' Com > Setting, then Quit: the port and the devices are written by the quit itself.
        ChoosePort("ToolStripMenuItem_com_setting", program.Sim.Port)
        ' Removes the device, port and baud lines. The checks after the quit can then pass only if
        ' the quit writes them again.
        File.WriteAllLines(App.IniPath, File.ReadAllLines(App.IniPath).Where(Function(l) Not (l.StartsWith("dev") OrElse l.StartsWith("portName") OrElse l.StartsWith("baudRate"))))
        Assert.True(App.Quit())
        ' Expected keys and values in the same order: the port, 9600 baud, two devices at
        ' addresses 1 and 2.
        Assert.Equal({program.Sim.Port, "9600", "2", "1", "Dev1", "2", "Dev2"},
                     {"portName", "baudRate", "devCount", "devAddr0", "devName0", "devAddr1", "devName1"}.Select(Function(k) App.IniValue(k)))

        App.Start()
        Dim com = App.DefaultForm("ComSettingDialog")
        Assert.Equal({program.Sim.Port, "9600"}, App.Run(Function() {CType(App.GetValue(com, "ComboBox_com"), ComboBox).Text, CType(App.GetValue(com, "ComboBox_baudrate"), ComboBox).Text}))
        Assert.Equal({"Dev1", "Dev2"}, App.Run(Function() CType(App.M("ComboBox_choose_scene_dev"), ComboBox).Items.Cast(Of String)().ToArray()))
        Assert.Equal({CByte(1), CByte(2)}, App.Run(Function() CType(App.M("dev_addr_list"), List(Of Byte)).ToArray()))
        App.WaitUntil(Function() CType(App.M("TextBox_site_temperature"), TextBox).Text = "25.3", "a reading of Dev1")
        ' A saved curve window means the program does not store every reading.
        Assert.False(CBool(App.M("ScanAllTime")))
        d = CurveTests.Open("ToolStripMenuItem_scan_time", "CurveDisplayDialog")
        ' The hours and minutes come back as two-digit text, and the date as yesterday's.
        Assert.Equal({"True", "08", "15", "20", "45", from.Date.ToString("d")},
                     App.Run(Function() {CType(App.GetValue(d, "RadioButton_curve_display_set"), RadioButton).Checked.ToString(),
                                         CType(App.GetValue(d, "TextBox_hour_from"), TextBox).Text, CType(App.GetValue(d, "TextBox_minute_from"), TextBox).Text,
                                         CType(App.GetValue(d, "TextBox_hour_to"), TextBox).Text, CType(App.GetValue(d, "TextBox_minute_to"), TextBox).Text,
                                         CType(App.GetValue(d, "DateTimePicker_from"), DateTimePicker).Value.Date.ToString("d")}))
        ' Back to "All time", which stores every reading again.
        App.Run(Sub() CType(App.GetValue(d, "RadioButton_curve_display_now"), RadioButton).Checked = True)
        CurveTests.Press(d)
        CurveTests.Gone(d)
        ' Choosing "All time" sets the flag again at once.
        Assert.True(CBool(App.M("ScanAllTime")))
        d = CurveTests.Open("ToolStripMenuItem_scan_speed", "ScanSpeedDialog")
        Assert.Equal({"3", "True"}, App.Run(Function() {CType(App.GetValue(d, "TextBox_scan_interval"), TextBox).Text, CType(App.GetValue(d, "RadioButton_scan_interval_minute"), RadioButton).Checked.ToString()}))
        CurveTests.Press(d, "Cancel_Button")
        CurveTests.Gone(d)
        UserHelpTests.Engineer()
        d = CurveTests.Open("ToolStripMenuItem_factory", "FactorySettingDialog")
        ' The heating temperature comes back with one decimal ("4.0") and the fan time as typed.
        Assert.Equal({"True", "4.0", "7"}, App.Run(Function() {CType(App.GetValue(d, "RadioButton_pid"), RadioButton).Checked.ToString(),
                                                             CType(App.GetValue(d, "TextBox_heat_temperature"), TextBox).Text, CType(App.GetValue(d, "TextBox_fan_work_time"), TextBox).Text}))
        CurveTests.Press(d, "Cancel_Button")
        CurveTests.Gone(d)
        ' Returns to the technician before Settings.ini is restored.
        UserHelpTests.Technician()
        File.WriteAllLines(App.IniPath, saved)
    End Sub

    <Fact>
    Public Sub WithNoDevicesSavedTheStartOffersToAddOne()
        Dim saved = File.ReadAllLines(App.IniPath)
        ' The program quits before the file is edited, because the quit itself writes the devices
        ' (see the previous test).
        Assert.True(App.Quit())
        File.WriteAllLines(App.IniPath, saved.Where(Function(l) Not l.StartsWith("dev")))
        App.Start()
        ' Waits up to 10 s, since the dialog appears during the restart.
        Dim d = App.WaitForm("Dialog_add_dev", 10000)
        Assert.True(App.Run(Function() CType(App.GetValue(d, "Label_nodev"), Label).Visible))
        ' The dialog offers "TEA-1" as the first name, replaced below by Dev1.
        Assert.Equal("TEA-1", App.Run(Function() CType(App.GetValue(d, "TextBox_dev_name"), TextBox).Text))
        ' The user adds Dev1 there, and Dev2 by Device > Add.
        App.SetText(d, "TextBox_dev_name", "Dev1")
        CurveTests.Press(d)
        CurveTests.Gone(d)
        d = CurveTests.Open("ToolStripMenuItem_add", "Dialog_add_dev")
        App.SetText(d, "TextBox_dev_name", "Dev2")
        CurveTests.Press(d)
        CurveTests.Gone(d)
        ' The two added devices get addresses 1 and 2 in the order added.
        Assert.Equal({CByte(1), CByte(2)}, App.Run(Function() CType(App.M("dev_addr_list"), List(Of Byte)).ToArray()))
        App.WaitUntil(Function() CType(App.M("TextBox_site_temperature"), TextBox).Text = "25.3", "a reading of Dev1")
        File.WriteAllLines(App.IniPath, saved)
    End Sub

    <Fact>
    Public Sub FactoryDataIsForTheEngineerChecksItsRangesAndReopensInTheSavedMode()
        Dim saved = File.ReadAllLines(App.IniPath)
        ' As the technician the menu item answers with a refusal and opens nothing.
        App.Click("ToolStripMenuItem_factory")
        Assert.Equal("Please switch user!", App.Answer())
        UserHelpTests.Engineer()
        Dim d = CurveTests.Open("ToolStripMenuItem_factory", "FactorySettingDialog")
        App.Run(Sub() CType(App.GetValue(d, "RadioButton_freeze"), RadioButton).Checked = True)
        App.SetText(d, "TextBox_freeze_temperature", "60")
        ' 60 is outside the 15–55 cooling range.
        Assert.Equal("the cooling temperature scope is 15C to 55C", CurveTests.Refusal(d))
        ' Bidirectional takes the cooling checks, then the heating checks.
        App.Run(Sub() CType(App.GetValue(d, "RadioButton_heatandcool"), RadioButton).Checked = True)
        ' The cooling value is still 60, so bidirectional mode also refuses on the cooling check
        ' first.
        Assert.Equal("the cooling temperature scope is 15C to 55C", CurveTests.Refusal(d))
        App.SetText(d, "TextBox_freeze_temperature", "29")
        ' Each row gives the heating temperature, heating sensitivity, fan time and expected
        ' refusal. 16 is above 15, and 15 + 15 = 30 is not below 30. In the last row 5 + 10 = 15
        ' passes, so the fan time 31 is what gets refused.
        For Each c In {({"16", "10", "5", "the heating temperature is -10C to 15C"}),
                       ({"15", "15", "5", "the heating temperature add the heating sensitivity must be less than 30C"}),
                       ({"5", "10", "31", "the exhausting fan rotation duration scope is 1 minite to 30 minites"})}
            App.SetText(d, "TextBox_heat_temperature", c(0))
            App.SetText(d, "TextBox_heat_sensitivity", c(1))
            App.SetText(d, "TextBox_fan_work_time", c(2))
            Assert.Equal(c(3), CurveTests.Refusal(d))
        Next
        ' 5 lies inside 1–30 minutes, so every check passes.
        App.SetText(d, "TextBox_fan_work_time", "5")
        CurveTests.Press(d)
        Assert.Equal("Set success！", App.Answer())
        ' 29 is saved as "29.0".
        Assert.Equal("29.0", App.IniValue("freeze_temp"))
        CurveTests.Press(d, "Cancel_Button")
        CurveTests.Gone(d)
        d = CurveTests.Open("ToolStripMenuItem_factory", "FactorySettingDialog")
        ' The dialog reopens in the mode that was saved, bidirectional.
        Assert.True(App.Run(Function() CType(App.GetValue(d, "RadioButton_heatandcool"), RadioButton).Checked))
        CurveTests.Press(d, "Cancel_Button")
        CurveTests.Gone(d)
        UserHelpTests.Technician()
        File.WriteAllLines(App.IniPath, saved)
    End Sub

    ''' <summary>Com > Setting (menu) or Series (toolbar): ComSettingDialog with a port chosen.</summary>
    Private Shared Sub ChoosePort(control As String, port As String)
        Dim d = CurveTests.Open(control, "ComSettingDialog")
        App.Run(Sub()
                    Dim ports = CType(App.GetValue(d, "ComboBox_com"), ComboBox)
                    ' IndexOf gives -1 for a port that is not listed, which leaves nothing
                    ' selected.
                    ports.SelectedIndex = ports.Items.IndexOf(port)
                End Sub)
        CurveTests.Press(d)
        CurveTests.Gone(d)
    End Sub
End Class
