''' <summary>
''' The jobs that talk to the controllers (the serial line): COM settings, connect and disconnect,
''' the scan with its alarms and "COM Error", open / close, read and set parameters, factory data
''' reset, the drill, write address and quitting while a device drills; then the rules they rest on.
''' </summary>
<Collection("Program")>
Public Class SerialTests
    ''' <summary>
    ''' Baseline parameter set. Tests that change Dev1's parameters send it back through Sim.Send
    ''' and then call ReadParams, so the form shows these values again for the next test.
    ''' </summary>
    Private Const DefaultParams As String = "param 1 0 30 5 -5 10 5 24 40 -5"
    ''' <summary>
    ''' Shared by every class in the "Program" collection, so each test starts from whatever the
    ''' previous one left. That is why the tests undo their changes in Finally blocks.
    ''' </summary>
    Private ReadOnly program As Program

    Public Sub New(program As Program)
        Me.program = program
    End Sub

    <Fact>
    Public Sub ComSettingsListThePortsAndSaveTheChoice()
        ' Blanks portName in Settings.ini before the dialog opens. The WaitUntil below can then
        ' only pass if pressing OK writes the chosen port.
        File.WriteAllLines(App.IniPath, File.ReadAllLines(App.IniPath).Select(Function(l) If(l.StartsWith("portName="), "portName=", l)))
        App.Click("ToolStripButton_setting")
        Dim dialog = App.WaitForm("ComSettingDialog")
        Dim combo = CType(App.GetValue(dialog, "ComboBox_com"), ComboBox)
        ' The item list is read on the UI thread through App.Run. The simulator's linked port must
        ' appear among the listed ports before it can be chosen.
        Assert.Contains(program.Sim.Port, App.Run(Function() combo.Items.Cast(Of String)().ToArray()))
        App.Run(Sub() combo.SelectedItem = program.Sim.Port)
        App.PressOk(dialog)
        App.WaitUntil(Function() App.IniValue("portName") = program.Sim.Port, "the port saved")
        ' Com > Setting: OK without a chosen port is refused.
        App.Click("ToolStripMenuItem_com_setting")
        ' combo still points at the box fetched at the first opening. Both openings therefore have
        ' to show the same form object for the next lines to act on this dialog.
        dialog = App.WaitForm("ComSettingDialog")
        App.Run(Sub() combo.SelectedIndex = -1)
        ' OK is posted rather than pressed because the refusal opens a message box. App.Answer
        ' then reads it.
        PostOk(dialog)
        Assert.Equal("Please choose a serial port!", App.Answer())
        ' Cancel closes the refused dialog. The simulator's port is then put back in the box, so
        ' the next opening starts with a valid choice.
        App.Run(Sub()
                    CType(App.GetValue(dialog, "Cancel_Button"), Button).PerformClick()
                    combo.SelectedItem = program.Sim.Port
                End Sub)
    End Sub

    <Fact>
    Public Sub DisconnectLogsAnAlarmPerDeviceAndConnectResumesTheScan()
        ' The alarm table keeps rows from earlier tests, so the counts are taken first and the
        ' assertions compare differences.
        Dim before = {AlarmCount("Dev1", "communication disconnected"), AlarmCount("Dev2", "communication disconnected")}
        ' The button is clicked only between scans with no request in flight. A disconnect during
        ' a request would add a failure path that this test does not expect.
        WhenIdle(Sub() CType(App.M("ToolStripButton_connect"), ToolStripButton).PerformClick())
        Assert.Equal({"Connect", "Disconnected"}, {TextOf("ToolStripButton_connect"), TextOf("Label_alarm_com")})
        ' Exactly one new "communication disconnected" row per device. For example, 3 and 5 before
        ' must become 4 and 6.
        Assert.Equal({before(0) + 1, before(1) + 1}, {AlarmCount("Dev1", "communication disconnected"), AlarmCount("Dev2", "communication disconnected")})
        ' Reconnects through the menu item rather than the toolbar button. The wait checks the
        ' menu item's own text, which must follow the same state.
        App.Click("ToolStripMenuItem_connect")
        App.WaitUntil(Function() TextOf("ToolStripMenuItem_connect") = "Disconnect" AndAlso TextOf("Label_alarm_com") = "Connected", "the port to open")
        ' "21026142" has the same form that the write-address test builds for address 2 ("2100"
        ' plus 2, then "6142"). Seeing it shows the poll of Dev2 is running again.
        program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21026142"), "the scan to resume")
    End Sub

    <Fact>
    Public Sub ALostPortIsReportedAndLogsAnAlarmPerDevice()
        Dim before = AlarmCount("Dev2", "communication disconnected")
        ' Closes the program's serial object directly by late binding, as if the port vanished.
        ' This takes the error path rather than the user's disconnect.
        WhenIdle(Sub() CallByName(App.M("comm"), "Close", CallType.Method))
        Assert.Equal("Serial port communication error!", App.Answer())
        Assert.Equal({"Connect", "Disconnected"}, {TextOf("ToolStripButton_connect"), TextOf("Label_alarm_com")})
        Assert.Equal(before + 1, AlarmCount("Dev2", "communication disconnected"))
        App.Click("ToolStripButton_connect")
        App.WaitUntil(Function() TextOf("ToolStripButton_connect") = "Disconnect", "the port to open")
    End Sub

    <Fact>
    Public Sub ScanShowsTheReadingsOfBothDevices()
        ' Only Dev2's reading is changed. Dev1 keeps its 25.3, so the test can show that the
        ' readings are kept apart per device.
        program.Sim.Send("temp 2 -7.5")
        Try
            ' The device table shows the value with the ℃ sign. Index 1 is Dev2, in the order of
            ' MainForm's per-device lists.
            App.WaitUntil(Function() TempCell(1) = "-7.5℃", "Dev2's reading in the device table")
            Assert.Equal(-7.5, LastPoint(1))
            Assert.Equal("25.3℃", TempCell(0))
            ' Compared to three decimal places because the chart stores the point as a Double.
            Assert.Equal(25.3, LastPoint(0), 3)
            ' The boxes show the selected device (Dev1) only.
            Assert.Equal({"25.3", "25.3", "20", "1500", "1200", "V2.0", "V3.0"},
                         {"TextBox_site_temperature", "TextBox_real_temp", "TextBox_env_temperature", "TextBox_internal_fan_speed",
                          "TextBox_external_fan_speed", "TextBox_hardware_version", "TextBox_software_version"}.Select(AddressOf TextOf))
            ' The Dev2 table must hold a row with both this internal value and an external value
            ' of -3, so the reading also reaches the database.
            Assert.Contains(Rows("SELECT * FROM [Dev2]"), Function(r) CDbl(r("Int_Temperature")) = -7.5 AndAlso CDbl(r("Ext_Temperature")) = -3)
        Finally
            ' Restores Dev2's usual reading even when an assertion above fails.
            program.Sim.Send("temp 2 -5.5")
        End Try
    End Sub

    <Fact>
    Public Sub AlarmsLightTheLampsAndAreListedAndLogged()
        Dim texts = {"lack voltage alarm", "Interval Sensor Open", "High Temperature Alarm"}
        Dim lamps = {"PictureBox_alarm_lackvol", "PictureBox_alarm_control_sensor_open", "PictureBox_alarm_control_hightemp"}
        Dim before = texts.Select(Function(t) AlarmCount("Dev1", t)).ToArray()
        program.Sim.Send("alarm 1 01 04 10")
        Try
            ' Is compares object references, so each lamp must hold the very image stored in the
            ' form's redLamp field, not an equal copy.
            App.WaitUntil(Function() lamps.All(Function(p) Lamp(p) Is App.GetValue(App.Main, "redLamp")), "the red lamps")
            ' A lamp outside the three raised alarms has to stay green.
            Assert.Same(App.M("greenLamp"), App.Run(Function() Lamp("PictureBox_alarm_overvol")))
            Assert.True(App.Run(Function() CType(Item("control_alarm_list", 0), SolroLor.Control_alarm).getAlarm()))
            Assert.Contains("Dev1", App.Run(Function() CType(App.GetValue(App.Main, "ComboBox_choose_alarm_dev"), ComboBox).Items.Cast(Of String)().ToArray()))
            ' The rows are written some time after the lamps change, so this waits until each text
            ' has grown past its own baseline.
            App.WaitUntil(Function() Enumerable.Range(0, 3).All(Function(i) AlarmCount("Dev1", texts(i)) > before(i)), "the alarm rows")
            ' Joins column 0 (device) and column 2 (alarm text) with "|". The grid shows each
            ' alarm text with "!" appended, as the check below expects.
            Dim grid = App.Run(Function() CType(App.GetValue(App.Main, "DataGridView_alarm"), DataGridView).Rows.Cast(Of DataGridViewRow)().
                                   Select(Function(r) r.Cells(0).Value & "|" & r.Cells(2).Value).ToArray())
            For Each t In texts
                Assert.Contains("Dev1|" & t & "!", grid)
            Next
            ' Clearing the alarms must turn all three lamps green again.
            program.Sim.Send("alarm 1 00 00 00")
            App.WaitUntil(Function() lamps.All(Function(p) Lamp(p) Is App.GetValue(App.Main, "greenLamp")), "the lamps back to green")
        Finally
            program.Sim.Send("alarm 1 00 00 00")
        End Try
    End Sub

    <Fact>
    Public Sub ASilentDeviceIsMarkedComErrorAndComesBackThroughTheProbe()
        Dim before = AlarmCount("Dev1", "COM Error")
        program.Sim.Send("silent 1")
        Try
            App.WaitUntil(Function() TextOf("Label_alarm_com") = "COM Error", "Dev1 marked COM Error")
            Assert.False(CBool(Item("is_dev_connect_ok", 0)))
            Assert.Equal(before + 1, AlarmCount("Dev1", "COM Error"))
            ' The log length is taken here so that the probe wait starts after the device is told
            ' to answer. Probes logged while it was silent then cannot match.
            Dim m = program.Sim.Lines().Length
            program.Sim.Send("answer 1")
            ' The timeout is 30 s rather than the default 15 s, and lines marked "silent" are
            ' skipped. The match must be a probe the simulator received while answering again.
            program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21016181") AndAlso Not l.EndsWith("silent"), "probe", 30000, m)
            App.WaitUntil(Function() TextOf("Label_alarm_com") = "Connected" AndAlso CBool(Item("is_dev_connect_ok", 0)), "Dev1 back")
            ' Same prefix form as the poll lines for address 1, so regular scanning of Dev1 has
            ' resumed.
            program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21016142"), "Dev1 scanned again")
        Finally
            ' Makes Dev1 answer again even if a wait above timed out.
            program.Sim.Send("answer 1")
        End Try
    End Sub

    <Fact>
    Public Sub OpenAndCloseSwitchTheSelectedDevice()
        Try
            App.Click("RadioButton_close")
            ' Compared whole, so any change to the close frame's bytes fails here.
            program.Sim.WaitLog(Function(l) l = "rx ~21016145E00201FD34", "the close frame")
            App.WaitUntil(Function() Not CBool(Item("is_dev_open", 0)), "Dev1 closed")
            ' Reads the parameters while Dev1 is closed. The simulator's reply must then carry the
            ' closed state.
            ReadParams()
            ' Looks only at the four characters from offset 42 of the reply the simulator sent for
            ' the read.
            Assert.Contains(program.Sim.Lines(), Function(l) l.StartsWith("tx ~21016100101E") AndAlso l.Substring(42, 4) = "0001")
            ' The close option must stay selected after the read, so the form takes the state from
            ' the device's reply.
            Assert.True(App.Run(Function() CType(App.M("RadioButton_close"), RadioButton).Checked))
        Finally
            ' Reopens Dev1 even on failure. The lines after the Finally check that the open frame
            ' went out and the flag came back.
            App.Click("RadioButton_open")
        End Try
        program.Sim.WaitLog(Function(l) l = "rx ~21016145E00200FD35", "the open frame")
        App.WaitUntil(Function() CBool(Item("is_dev_open", 0)), "Dev1 open")
    End Sub

    <Fact>
    Public Sub ReadShowsTheDeviceParameters()
        ' The eight numbers after the first two fields come back in ParamTexts order. Temperatures
        ' and sensitivities show one decimal, for example 3 becomes "3.0".
        program.Sim.Send("param 1 1 25 3 -7.5 4 6 12 45 -10")
        Try
            ReadParams()
            Assert.Equal({"25.0", "3.0", "-7.5", "4.0", "6", "12", "45", "-10"}, ParamTexts())
            Assert.True(App.Run(Function() CType(App.M("RadioButton_heat"), RadioButton).Checked))
        Finally
            program.Sim.Send(DefaultParams)
            ' Reads the defaults back so the text boxes match the device for the next test.
            ReadParams()
        End Try
    End Sub

    <Fact>
    Public Sub SetSendsTheParametersAndRefusesOneOutOfItsRange()
        ' Setting parameters is engineer-only (see the refusal test), so the job runs between two
        ' user switches.
        AsEngineer(Sub()
                       ' Reads first so every box holds the device's values and only the freezing
                       ' temperature differs in the frame sent.
                       ReadParams()
                       App.SetText(App.Main, "TextBox_freeze_temperature", "28")
                       App.Click("Button_set_param")
                       program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21016149101E000118003280320064051828850000"), "the parameters")
                       App.WaitUntil(Function() TextOf("ToolStripStatusLabel1") = "params set sucessful!", "the reply")
                       App.SetText(App.Main, "TextBox_high_temp_limit", "60")
                       ' Log length before the refused Set. The check below then looks only at
                       ' frames written after it.
                       Dim n = program.Sim.Lines().Length
                       App.Click("Button_set_param")
                       ' 60 is above the 30–55 range, so the form refuses before sending anything.
                       Assert.Equal("high temperature alarm scope is 30℃ to 55℃", App.Answer())
                       Assert.DoesNotContain(program.Sim.Lines().Skip(n), Function(l) l.StartsWith("rx ~21016149"))
                       ' Waits until Set is enabled and the send controller's status is 0, the
                       ' same idle test WhenIdle uses. The user switch and ReadParams that follow
                       ' would otherwise meet a request still in flight.
                       App.WaitUntil(Function() CType(App.GetValue(App.Main, "Button_set_param"), Button).Enabled AndAlso CInt(App.GetValue(App.GetValue(App.Main, "tSendCtl"), "status")) = 0, "Set to be free again")
                   End Sub)
        program.Sim.Send(DefaultParams)
        ReadParams()
    End Sub

    <Fact>
    Public Sub FactoryDataResetSendsTheSavedFactoryValues()
        AsEngineer(Sub()
                       App.Click("ToolStripMenuItem_factory")
                       Dim dialog = App.WaitForm("FactorySettingDialog")
                       ' The freezing option selects cooling mode, the mode named in the comment
                       ' above the frame check.
                       App.Run(Sub() CType(App.GetValue(dialog, "RadioButton_freeze"), RadioButton).Checked = True)
                       For Each v In {"TextBox_freeze_temperature=28", "TextBox_freeze_sensitivity=4", "TextBox_fan_work_time=6", "TextBox_fan_work_interval=12",
                                      "TextBox_high_temp_limit=45", "TextBox_low_temp_limit=-3", "TextBox_fake_temp=20"}
                           ' Each entry is split on "=" into the box name and its value.
                           App.SetText(dialog, v.Split("="c)(0), v.Split("="c)(1))
                       Next
                       ' Posted because a successful check answers with a message box, which
                       ' App.Answer reads next.
                       PostOk(dialog)
                       Assert.Equal("Set success！", App.Answer())
                       App.Run(Sub() CType(App.GetValue(dialog, "Cancel_Button"), Button).PerformClick())
                       ' The value is saved to Settings.ini with one decimal.
                       Assert.Equal("28.0", App.IniValue("freeze_temp"))
                       ' Log length before the reset, so the wait finds only the frame the reset
                       ' sends.
                       Dim n = program.Sim.Lines().Length
                       App.Click("Button_reset_param")
                       ' The reset button opens a message box, which is taken here before the
                       ' frame is awaited.
                       App.Answer()
                       ' Cooling mode, 28.0 / 4.0, then (heating left as saved) fan 6, interval 12, alarms 45 and -3.
                       Dim frame = program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21016149101E0001180028"), "the factory values", from:=n)
                       ' For a frame of length L, takes 12 characters from L-16, so the last four
                       ' characters of the frame are left out of the comparison.
                       Assert.Equal("060C2D830000", frame.Substring(frame.Length - 16, 12))
                   End Sub)
        program.Sim.Send(DefaultParams)
        ReadParams()
    End Sub

    <Fact>
    Public Sub DrillStartsShowsTheFakeTemperatureAndStops()
        AsEngineer(Sub()
                       ' Taken before the start so the wait below can find the start frame.
                       Dim n = program.Sim.Lines().Length
                       StartDrill("-12.5")
                       program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21016181A00600807D"), "the drill start", from:=n)
                       App.WaitUntil(Function() TextOf("TextBox_site_temperature") = "-12.5", "the drill temperature in the readings")
                       ' Set of the fake temperature is usable only once the drill is running.
                       App.WaitUntil(Function() CType(App.M("Button_set_fake_temp"), Button).Enabled, "Set of the fake temperature")
                       ' A refused temperature leaves Set usable.
                       App.SetText(App.Main, "TextBox_fake_temp", "70")
                       App.Click("Button_set_fake_temp")
                       Assert.Equal("the simulation temperature scope is -40C to 60C!", App.Answer())
                       ' A refused value must not leave the button disabled.
                       Assert.True(App.Run(Function() CType(App.M("Button_set_fake_temp"), Button).Enabled))
                       App.SetText(App.Main, "TextBox_fake_temp", "23.4")
                       App.Click("Button_set_fake_temp")
                       program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21016181A0060000EA"), "the fake temperature")
                       App.WaitUntil(Function() TextOf("TextBox_site_temperature") = "23.4", "the fake temperature in the readings")
                       ' The same button that started the drill stops it.
                       App.Click("Button_simulate")
                       program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21016181A0060100EA"), "the drill stop")
                       ' After the stop the readings go back to the device's real 25.3.
                       App.WaitUntil(Function() Not CBool(Item("is_dev_simulating", 0)) AndAlso TextOf("TextBox_site_temperature") = "25.3", "the real temperature")
                   End Sub)
    End Sub

    <Fact>
    Public Sub DrillStopsByItselfAfterThirtyMinutes()
        AsEngineer(Sub()
                       StartDrill("-12.5")
                       ' Taken after the start so only the automatic stop frame can match.
                       Dim n = program.Sim.Lines().Length
                       App.Run(Sub()
                                   ' Zeroes Dev1's remaining minutes and seconds of the drill on
                                   ' the UI thread. The program's own countdown then ends the
                                   ' drill without waiting thirty minutes.
                                   CType(App.M("dev_simulate_rest_min"), List(Of Byte))(0) = 0
                                   CType(App.M("dev_simulate_rest_second"), List(Of Byte))(0) = 0
                               End Sub)
                       ' Stop, with -12.5 signed as the start was: 01 80 7D.
                       program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21016181A00601807D"), "the automatic stop", from:=n)
                       App.WaitUntil(Function() Not CBool(Item("is_dev_simulating", 0)), "the drill to end")
                   End Sub)
    End Sub

    <Fact>
    Public Sub WriteAddressMovesTheDeviceAndThePollFollows()
        Try
            ' Each entry holds the control that opens the dialog, the new address and the expected
            ' frame prefix. The second frame begins "2105" because Dev2 still sits at address 5
            ' from the first pass, and moving it back to 2 restores the bus.
            For Each change In {("ToolStripButton_write_addr", 5, "rx ~21026180E00205FD30"), ("ToolStripMenuItem_write_addr", 2, "rx ~21056180E00202")}
                App.Run(Sub()
                            Dim tree = CType(App.M("TreeView_dev"), TreeView)
                            ' The second child of the first root node is Dev2, index 1 in the
                            ' per-device lists checked below.
                            tree.SelectedNode = tree.Nodes(0).Nodes(1)
                        End Sub)
                App.Click(change.Item1)
                Dim dialog = App.WaitForm("WriteAddrDialog")
                App.Run(Sub() CType(App.GetValue(dialog, "NumericUpDown_addr"), NumericUpDown).Value = change.Item2)
                Dim n = program.Sim.Lines().Length
                App.PressOk(dialog)
                program.Sim.WaitLog(Function(l) l.StartsWith(change.Item3), "the address frame", from:=n)
                App.WaitUntil(Function() CInt(Item("dev_addr_list", 1)) = change.Item2, "the new address")
                ' Example: address 5 gives &H2100 + 5 = &H2105, formatted as "2105", so the
                ' expected line starts with "rx ~21056142".
                program.Sim.WaitLog(Function(l) l.StartsWith("rx ~" & (&H2100 + change.Item2).ToString("X4") & "6142"), "Dev2 polled at " & change.Item2)
            Next
        Finally
            ' Clears the selection so later tests act on the default device.
            App.Run(Sub() CType(App.M("TreeView_dev"), TreeView).SelectedNode = Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub QuitWithADeviceDrillingStopsTheDrillFirst()
        SwitchUser()
        StartDrill("-12.5")
        ' The dialog's default instance. Its VisibleChanged event records whether the quit showed
        ' it.
        Dim closing = App.DefaultForm("CloseDevDialog")
        Dim shown = False
        ' Or keeps shown True once the dialog has been visible, even after it hides again.
        App.Run(Sub() AddHandler closing.VisibleChanged, Sub() shown = shown Or closing.Visible)
        Dim n = program.Sim.Lines().Length
        Assert.True(App.Quit())
        ' The stop frame must come after the quit started, within one second.
        program.Sim.WaitLog(Function(l) l.StartsWith("rx ~21016181A00601"), "the drill stop", 1000, n)
        Assert.True(shown)
        ' Starts the program again for the tests that follow.
        App.Start()
    End Sub

    <Fact>
    Public Sub EngineerJobsAreRefusedToTheTechnician()
        ' Still the technician here, so each job must answer with the same refusal.
        For Each name In {"Button_set_param", "Button_reset_param", "Button_simulate", "ToolStripMenuItem_factory"}
            App.Click(name)
            Assert.Equal("Please switch user!", App.Answer())
        Next
    End Sub

    <Fact>
    Public Sub AnErrorReplyIsRetriedThenReportedAsAFailure()
        ' Log length before the read, so only the read requests after it are counted.
        Dim n = program.Sim.Lines().Length
        WhenIdle(Sub()
                     ' Sent inside the idle callback, so the simulator's reply setting changes
                     ' just before the read and no scan request uses it first.
                     program.Sim.Send("rtn 1 4")
                     CType(App.M("Button_read"), Button).PerformClick()
                 End Sub)
        Try
            Assert.Equal("get parameters fail!", App.Answer())
        Finally
            ' Restores normal replies even when the message check fails.
            program.Sim.Send("rtn 1 0")
        End Try
        ' Three requests with this prefix: the first try and two repeats before the failure is
        ' reported.
        Assert.Equal(3, program.Sim.Lines().Skip(n).Count(Function(l) l.StartsWith("rx ~21016147")))
    End Sub

    ' ---- helpers ----

    ''' <summary>Runs an action on the UI thread between scans, when no request is in flight.</summary>
    Private Shared Sub WhenIdle(action As Action)
        ' The predicate runs the action itself, only when both the send status and the scan index
        ' are 0. It then returns True, so the action runs exactly once.
        App.WaitUntil(Function()
                          If CInt(App.GetValue(App.GetValue(App.Main, "tSendCtl"), "status")) <> 0 OrElse CInt(App.GetValue(App.Main, "currentScanIndex")) <> 0 Then Return False
                          action()
                          Return True
                      End Function, "an idle line")
    End Sub

    Private Shared Function TextOf(name As String) As String
        ' Text is read by late binding, so controls and tool strip items work the same way.
        Return App.Run(Function() CStr(CallByName(App.GetValue(App.Main, name), "Text", CallType.Get)))
    End Function

    ''' <summary>Item i of one of MainForm's per-device lists.</summary>
    Private Shared Function Item(list As String, i As Integer) As Object
        ' Cast to IList so lists of bytes, flags and controls can all be indexed.
        Return App.Run(Function() CType(App.GetValue(App.Main, list), Collections.IList)(i))
    End Function

    Private Shared Function Lamp(name As String) As Image
        Return CType(App.GetValue(App.Main, name), PictureBox).Image
    End Function

    Private Shared Function TempCell(i As Integer) As String
        ' The reading is the control in column 1, row 0 of that device's table panel.
        Return App.Run(Function() CType(Item("control_temp_list", i), TableLayoutPanel).GetControlFromPosition(1, 0).Text)
    End Function

    Private Shared Function LastPoint(i As Integer) As Double
        ' The Y value of the last point added to that device's chart series.
        Return App.Run(Function() CType(App.GetValue(CallByName(Item("temp_series_list", i), "Points", CallType.Get), "YValues"), List(Of Double)).Last())
    End Function

    Private Shared Function ParamTexts() As String()
        ' The eight boxes in the order the parameter reads and sets use.
        Return {"TextBox_freeze_temperature", "TextBox_freeze_sensitivity", "TextBox_heat_temperature", "TextBox_heat_sensitivity",
                "TextBox_fan_work_time", "TextBox_fan_work_interval", "TextBox_high_temp_limit", "TextBox_low_temp_limit"}.Select(AddressOf TextOf).ToArray()
    End Function

    ''' <summary>Rows of a query on the program's own database connection (the OleDb stand-in, late bound).</summary>
    Private Shared Function Rows(sql As String) As System.Data.DataRow()
        Return App.Run(Function()
                           ' The adapter type is looked up in the program's own assembly and given
                           ' the form's DBConnection, so the query runs on the same database the
                           ' program writes.
                           Dim adapter = Activator.CreateInstance(GetType(SolroLor.MainForm).Assembly.GetType("System.Data.OleDb.OleDbDataAdapter"), sql, App.GetValue(App.Main, "DBConnection"))
                           Dim table As New System.Data.DataTable
                           CallByName(adapter, "Fill", CallType.Method, table)
                           Return table.Select()
                       End Function)
    End Function

    Private Shared Function AlarmCount(device As String, text As String) As Integer
        ' Reads the whole alarm table on each call and counts rows whose device and text match
        ' exactly.
        Return Rows("SELECT * FROM [alarm]").Count(Function(r) CStr(r("Device")) = device AndAlso CStr(r("Alarm")) = text)
    End Function

    Private Shared Sub ReadParams()
        ' Clears the status first, so a success message left by an earlier read cannot end the
        ' wait.
        App.Run(Sub() CType(App.M("ToolStripStatusLabel1"), ToolStripStatusLabel).Text = "")
        App.Click("Button_read")
        App.WaitUntil(Function() TextOf("ToolStripStatusLabel1") = "Read Params Sucessful!", "the parameters read")
    End Sub

    ''' <summary>OK of a dialog whose check answers with a message box (PressOk would wait for it).</summary>
    Private Shared Sub PostOk(dialog As Form)
        App.Post(Sub() CType(App.GetValue(dialog, "OK_Button"), Button).PerformClick())
    End Sub

    ''' <summary>Toolbar Users: technician to engineer (empty password) or back (QuitAdminDialog).</summary>
    Private Shared Sub SwitchUser()
        ' Which dialog appears depends on the current user, so the flag is read before the click.
        Dim engineer = CBool(App.M("LoginAsAdmin"))
        App.Click("ToolStripButton_user")
        App.PressOk(App.WaitForm(If(engineer, "QuitAdminDialog", "Dialog_change_user")))
        App.WaitUntil(Function() TextOf("Label_user") = If(engineer, "Technician", "Engineer"), "the user switch")
    End Sub

    Private Shared Sub AsEngineer(job As Action)
        SwitchUser()
        Try
            job()
        Finally
            ' Switches back even on failure. Because SwitchUser toggles, the job must begin as the
            ' technician.
            SwitchUser()
        End Try
    End Sub

    ''' <summary>Starts a drill on Dev1 (open, as the scan left it) at the given temperature.</summary>
    Private Shared Sub StartDrill(temperature As String)
        ' A drill is started only on an open, connected Dev1.
        App.WaitUntil(Function() CBool(Item("is_dev_open", 0)) AndAlso CBool(Item("is_dev_connect_ok", 0)), "Dev1 open")
        App.SetText(App.Main, "TextBox_fake_temp", temperature)
        App.Click("Button_simulate")
        ' The flag is set only once the program has accepted the start.
        App.WaitUntil(Function() CBool(Item("is_dev_simulating", 0)), "the drill to start")
    End Sub
End Class
