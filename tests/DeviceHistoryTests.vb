''' <summary>
''' Devices (add, edit, delete) and the history of readings and alarms, through MainForm's own
''' menus, toolbar and dialogs. Devices 3 and 4 are not served by the simulator, so they go
''' "COM Error" and into the alarm list; each test deletes them again.
''' </summary>
<Collection("Program")>
Public Class DeviceHistoryTests
    ''' <summary>
    ''' The shared Program fixture; these tests use it only to send commands to the simulator that
    ''' serves addresses 1 and 2.
    ''' </summary>
    Private ReadOnly program As Program

    ''' <summary>
    ''' xUnit passes in the single Program instance of the "Program" collection, so every test here
    ''' drives the same running MainForm, and each test must leave two devices, Dev1 and Dev2,
    ''' behind it.
    ''' </summary>
    Public Sub New(program As Program)
        Me.program = program
    End Sub

    <Fact>
    Public Sub AddsDeviceAfterItsChecks()
        ' With Dev1 at address 1 and Dev2 at address 2, the add dialog is expected to offer
        ' address 3 and the name TEA-3 before anything is typed.
        App.Click("ToolStripButton_add")
        Dim dialog = App.WaitForm("Dialog_add_dev")
        Assert.Equal(3D, App.Run(Function() CType(App.GetValue(dialog, "NumericUpDown_addr"), NumericUpDown).Value))
        Assert.Equal("TEA-3", App.Run(Function() CType(App.GetValue(dialog, "TextBox_dev_name"), TextBox).Text))
        ' Address 2 already belongs to Dev2, so this fill is refused on the address even though
        ' the name Dev3 is free.
        Assert.Equal("设备地址重复！", Refused(dialog, 2, "Dev3"))
        Assert.Equal("设备名称重复！", Refused(dialog, 3, "Dev1"))
        Assert.Equal("请输入设备名称！", Refused(dialog, 3, "  "))
        ' The device is removed in Finally so that a failed assertion still leaves devCount at 2
        ' for the next test.
        Try
            Fill(dialog, 3, "TEA-3")
            App.PressOk(dialog)
            App.WaitUntil(Function() Names().Contains("TEA-3"), "TEA-3 in the device tree")
            Assert.Equal(3, App.M("devCount"))
            ' Items(2) is the third entry, after Dev1 and Dev2, so the new device is appended to
            ' the scene list.
            Assert.Equal("TEA-3", App.Run(Function() CType(App.GetValue(App.Main, "ComboBox_choose_scene_dev"), ComboBox).Items(2)))
            Assert.Equal(1, Query("SELECT * FROM [devices] WHERE [Device] = ?", "TEA-3").Rows.Count)
            ' Each device keeps its readings in a table named after it, so adding TEA-3 must also
            ' create a table [TEA-3].
            Assert.True(TableExists("TEA-3"))
        Finally
            Remove("TEA-3")
        End Try
    End Sub

    <Fact>
    Public Sub DeletesDeviceOnlyWhenConfirmed()
        AddDevice(3, "Dev3")
        Choose("Dev3")
        App.Click("ToolStripButton_del")
        ' The first confirmation is answered with Cancel; the tree must still hold Dev3
        ' afterwards.
        Assert.Equal("Are you sure to delete Dev3", App.Answer(DialogResult.Cancel))
        Assert.Contains("Dev3", Names())
        ' The node is chosen again before the second attempt, so this attempt does not depend on
        ' the selection surviving the cancelled delete.
        Choose("Dev3")
        App.Click("ToolStripButton_del")
        App.Answer()
        App.WaitUntil(Function() Not Names().Contains("Dev3"), "Dev3 gone")
        Assert.Equal(2, App.M("devCount"))
        ' The device panel has one column per device, so after the delete it falls back to two
        ' columns.
        Assert.Equal(2, App.Run(Function() CType(App.GetValue(App.Main, "TableLayoutPanel_dev"), TableLayoutPanel).ColumnCount))
        Assert.Equal({"Dev1", "Dev2"}, App.Run(Function() CType(App.GetValue(App.Main, "ComboBox_choose_scene_dev"), ComboBox).Items.Cast(Of String)().ToArray()))
    End Sub

    <Fact>
    Public Sub EditAndDeleteAskForADevice()
        Choose(Nothing)
        App.Click("ToolStripButton_edit")
        Assert.Equal("Please choose a device!", App.Answer())
        ' The root node is selected rather than a device node, and the delete menu item must still
        ' ask for a device.
        App.Run(Sub() Tree().SelectedNode = Tree().Nodes(0))
        App.Click("ToolStripMenuItem_del")
        Assert.Equal("Please choose a device!", App.Answer())
        Assert.Equal(2, App.M("devCount"))
    End Sub

    <Fact>
    Public Sub EditRenamesDeviceAndItsHistoryTable()
        ' The test waits for at least one reading so that it can check that the rename carries
        ' existing rows into the renamed table.
        App.WaitUntil(Function() Query("SELECT * FROM [Dev2]").Rows.Count > 0, "a reading of Dev2")
        Dim before = Query("SELECT * FROM [Dev2]").Rows.Count
        Choose("Dev2")
        App.Click("ToolStripButton_edit")
        Dim dialog = App.WaitForm("Dialog_edit_dev")
        Assert.Equal(2D, App.Run(Function() CType(App.GetValue(dialog, "NumericUpDown_addr"), NumericUpDown).Value))
        Assert.Equal("设备地址重复！", Refused(dialog, 1, "Dev2"))
        Assert.Equal("设备名称重复！", Refused(dialog, 2, "Dev1"))
        Try
            Fill(dialog, 2, "Dev2x")
            App.PressOk(dialog)
            App.WaitUntil(Function() Names().Contains("Dev2x"), "Dev2 renamed")
            Assert.False(TableExists("Dev2"))
            ' The check is >= rather than =, because readings keep arriving while the test runs.
            Assert.True(Query("SELECT * FROM [Dev2x]").Rows.Count >= before)
            Assert.Equal(1, Query("SELECT * FROM [devices] WHERE [Device] = ?", "Dev2x").Rows.Count)
            Assert.Equal(0, Query("SELECT * FROM [devices] WHERE [Device] = ?", "Dev2").Rows.Count)
            Assert.Equal("Dev2x", App.Run(Function() CType(App.GetValue(App.Main, "ComboBox_choose_scene_dev"), ComboBox).Items(1)))
        Finally
            ' Dev2 is renamed back in Finally; later tests and the simulator's address 2 expect
            ' the name Dev2.
            EditDevice("Dev2x", 2, "Dev2")
        End Try
        ' After the rename back, the restored [Dev2] table must still hold at least the rows
        ' counted before the first rename.
        Assert.True(Query("SELECT * FROM [Dev2]").Rows.Count >= before)
    End Sub

    ' DelDev read the chosen alarm device one entry too far on.
    <Fact>
    Public Sub DeletingADeviceKeepsAnotherChosenInTheAlarmList()
        Try
            AddDevice(3, "Dev3")
            AddDevice(4, "Dev4")
            ' Dev3 and Dev4 are not served by the simulator, so they reach the alarm list only
            ' after a failed poll; WaitInAlarmList allows up to 30 seconds for that.
            WaitInAlarmList("Dev3", "Dev4")
            ChooseAlarmDevice("Dev3")
            DeleteDevice("Dev4")
            Assert.Equal("Dev3", App.Run(Function() CType(App.GetValue(App.Main, "ComboBox_choose_alarm_dev"), ComboBox).Text))
        Finally
            ' Both names are passed; Remove skips any device that is already gone.
            Remove("Dev4", "Dev3")
        End Try
    End Sub

    ' After deleting an earlier device, the alarm list pointed
    ' past the device lists.
    <Fact>
    Public Sub AlarmListFollowsDevicesAfterAnEarlierOneIsDeleted()
        Try
            AddDevice(3, "Dev3")
            AddDevice(4, "Dev4")
            WaitInAlarmList("Dev3", "Dev4")
            DeleteDevice("Dev3")
            ChooseAlarmDevice("Dev4")
            ' The combo's SelectedIndex minus one picks the entry in alarm_dev_index_list, and
            ' that entry must equal Dev4's position in the tree. For example, once Dev3 is deleted
            ' from Dev1, Dev2, Dev3, Dev4, the tree is Dev1, Dev2, Dev4 and the expected value is
            ' 2.
            Assert.Equal(Array.IndexOf(Names(), "Dev4"), App.Run(Function() CType(App.GetValue(App.Main, "alarm_dev_index_list"), List(Of Integer))(
                CType(App.GetValue(App.Main, "ComboBox_choose_alarm_dev"), ComboBox).SelectedIndex - 1)))
        Finally
            Remove("Dev4", "Dev3")
        End Try
    End Sub

    ' Readdressing any device set the shown device's radios to
    ' Close.
    <Fact>
    Public Sub ReaddressingAnotherDeviceKeepsTheSelectedOneShownOpen()
        ' Scene index 0 is Dev1; the test waits until its Open radio is shown, so the assertions
        ' below start from a known state.
        Assert.Equal(0, App.M("selectedSceneIndex"))
        App.WaitUntil(Function() CType(App.GetValue(App.Main, "RadioButton_open"), RadioButton).Checked, "Dev1 shown open")
        Try
            AddDevice(3, "Dev3")
            EditDevice("Dev3", 4, "Dev3")
            ' dev_addr_list(2) is the third device, Dev3, which now holds the new address 4.
            Assert.Equal(CByte(4), App.Run(Function() CType(App.GetValue(App.Main, "dev_addr_list"), List(Of Byte))(2)))
            Assert.True(App.Run(Function() CType(App.GetValue(App.Main, "RadioButton_open"), RadioButton).Checked))
            Assert.False(App.Run(Function() CType(App.GetValue(App.Main, "RadioButton_close"), RadioButton).Checked))
        Finally
            Remove("Dev3")
        End Try
    End Sub

    ' A rename together with a new address left the old name in
    ' the alarm list.
    <Fact>
    Public Sub RenameWithNewAddressRenamesTheAlarmListEntry()
        Try
            AddDevice(3, "Dev3")
            WaitInAlarmList("Dev3")
            ' The name and the address change in the same edit.
            EditDevice("Dev3", 4, "Dev3b")
            Dim items = App.Run(Function() CType(App.GetValue(App.Main, "ComboBox_choose_alarm_dev"), ComboBox).Items.Cast(Of String)().ToArray())
            Assert.Contains("Dev3b", items)
            Assert.DoesNotContain("Dev3", items)
        Finally
            ' Both names are passed because the test may fail before or after the rename.
            Remove("Dev3b", "Dev3")
        End Try
    End Sub

    <Fact>
    Public Sub HistoryDataShowsDeletesAndExportsOneDevice()
        ' The steps run inside App.InDayFirstCulture, so the history dialogs parse and show dates
        ' under that culture.
        App.InDayFirstCulture(AddressOf HistoryDataSteps)
    End Sub

    Private Sub HistoryDataSteps()
        ' A uniquely named temp folder, deleted in Finally, receives the export files.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "hist" & Guid.NewGuid().ToString("N"))).FullName
        ' The simulator is told to raise an alarm on address 2; Finally sends the same command
        ' ending in zeros.
        program.Sim.Send("alarm 2 01 00 00")
        ' Deleting and exporting history are disabled for the technician (see
        ' TechnicianCanNeitherDeleteNorExportHistory), so the test switches user here and switches
        ' back in Finally.
        SwitchUser()
        Try
            ' More than one row is required in both tables, so at least one reading and one alarm
            ' remain after the first row of each is deleted below.
            App.WaitUntil(Function() Query("SELECT * FROM [alarm] WHERE [Device] = ?", "Dev2").Rows.Count > 1 AndAlso
                              Query("SELECT * FROM [Dev2]").Rows.Count > 1, "readings and alarms of Dev2")
            Dim dialog = OpenHistory("ToolStripButton_history_data", "HistoryDataSourceDialog", "HistoryDataDialog", "Dev2", Today)
            Dim readings = Grid(dialog, "DataGridView_history")
            Dim alarms = Grid(dialog, "DataGridView_history_alarm")
            Assert.True(readings.Rows.Count > 1)
            ' Dev2 is simulated with an internal temperature of -5.5 (the "2:-5.5:-3" setting in
            ' Program), so every reading must show that value.
            Assert.All(readings.Rows.Cast(Of Data.DataRow)(), Sub(r) Assert.Equal(-5.5, CDbl(r("Int_Temperature"))))
            Assert.All(alarms.Rows.Cast(Of Data.DataRow)(), Sub(r) Assert.Equal("Dev2", r("Device")))
            Assert.Contains("lack voltage alarm", alarms.Rows.Cast(Of Data.DataRow)().Select(Function(r) CStr(r("Alarm"))))

            ' Asked to save as log.xls, the export writes two files, log_data.xls and
            ' log_alarm.xls, which are read back below.
            Assert.Equal("export excel!", Export(dialog, Path.Combine(folder, "log.xls")))
            Dim data = File.ReadAllLines(Path.Combine(folder, "log_data.xls"))
            ' Any byte-order mark U+FEFF is trimmed before the tab-separated header is compared.
            Assert.Equal("Date_time" & vbTab & "Int_Temperature" & vbTab & "Ext_Temperature" & vbTab & "Int_Fan_Speed" & vbTab & "Ext_Fan_Speed", data(0).TrimStart(ChrW(&HFEFF)))
            ' Each export has one header line plus one line per grid row, so the file's line count
            ' equals the row count plus one.
            Assert.Equal(readings.Rows.Count + 1, data.Length)
            Assert.Contains(vbTab & "-5.5" & vbTab & "-3" & vbTab & "1500" & vbTab & "1200", data(1))
            Dim alarmLines = File.ReadAllLines(Path.Combine(folder, "log_alarm.xls"))
            Assert.Equal(alarms.Rows.Count + 1, alarmLines.Length)
            Assert.EndsWith(vbTab & "Dev2" & vbTab & "lack voltage alarm", alarmLines(1))

            ' The times are read before the delete, so that afterwards the rows can be looked up
            ' again by their timestamps.
            Dim readingTime As Date = readings.Rows(0)("Date_time"), alarmTime As Date = alarms.Rows(0)("Date_time")
            SelectFirstRow(dialog, "DataGridView_history")
            SelectFirstRow(dialog, "DataGridView_history_alarm")
            ' A single click deletes the selected rows of both grids; the wait below requires both
            ' rows to be gone from the database.
            ClickIn(dialog, "Button_del_selected")
            Assert.Equal("Are you sure to delete selection?", App.Answer())
            App.WaitUntil(Function() Query("SELECT * FROM [Dev2] WHERE [Date_time] = ?", readingTime).Rows.Count = 0 AndAlso
                              Query("SELECT * FROM [alarm] WHERE [Device] = ? AND [Date_time] = ?", "Dev2", alarmTime).Rows.Count = 0, "the selected rows deleted")
            CloseDialog(dialog)
        Finally
            ' Finally switches back to the technician, clears the simulated alarm and removes the
            ' export folder, in that order.
            SwitchUser()
            program.Sim.Send("alarm 2 00 00 00")
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub HistoryAlarmShowsAllOrOneDeviceDeletesAndExports()
        App.InDayFirstCulture(AddressOf HistoryAlarmSteps)
    End Sub

    Private Sub HistoryAlarmSteps()
        Dim file = Path.Combine(Path.GetTempPath(), "alarm" & Guid.NewGuid().ToString("N") & ".xls")
        program.Sim.Send("alarm 2 01 00 00")
        SwitchUser()
        Try
            ' Dev3 has no simulator behind it, so its failed polls produce alarm rows; up to 30
            ' seconds are allowed for that.
            AddDevice(3, "Dev3")
            App.WaitUntil(Function() Query("SELECT * FROM [alarm] WHERE [Device] = ?", "Dev2").Rows.Count > 0 AndAlso
                              Query("SELECT * FROM [alarm] WHERE [Device] = ?", "Dev3").Rows.Count > 0, "alarms of Dev2 and Dev3", 30000)
            ' A device of Nothing ticks the All box, so alarms of every device are listed.
            Dim dialog = OpenHistory("ToolStripButton_alarm", "HistoryAlarmSourceDialog", "HistoryAlarmDialog", Nothing, Today)
            Dim devices = Grid(dialog, "DataGridView_history").Rows.Cast(Of Data.DataRow)().Select(Function(r) CStr(r("Device"))).ToArray()
            Assert.Contains("Dev2", devices)
            Assert.Contains("Dev3", devices)
            CloseDialog(dialog)

            ' The second opening goes through the menu item rather than the toolbar button, and it
            ' filters on Dev3.
            dialog = OpenHistory("ToolStripMenuItem_history_alarm", "HistoryAlarmSourceDialog", "HistoryAlarmDialog", "Dev3", Today)
            Dim alarms = Grid(dialog, "DataGridView_history")
            ' Dev3's only alarms are its communication failures, so every row must read "COM
            ' Error".
            Assert.All(alarms.Rows.Cast(Of Data.DataRow)(), Sub(r) Assert.Equal("COM Error", r("Alarm")))
            Assert.Equal("export excel!", Export(dialog, file))
            Dim lines = IO.File.ReadAllLines(file)
            ' The alarm export has three columns, unlike the five of the readings export above.
            Assert.Equal("Date_time" & vbTab & "Device" & vbTab & "Alarm", lines(0).TrimStart(ChrW(&HFEFF)))
            Assert.Equal(alarms.Rows.Count + 1, lines.Length)
            Assert.EndsWith(vbTab & "Dev3" & vbTab & "COM Error", lines(1))

            Dim alarmTime As Date = alarms.Rows(0)("Date_time")
            SelectFirstRow(dialog, "DataGridView_history")
            ClickIn(dialog, "Button_del_selected")
            Assert.Equal("Are you sure to delete selection?", App.Answer())
            App.WaitUntil(Function() Query("SELECT * FROM [alarm] WHERE [Device] = ? AND [Date_time] = ?", "Dev3", alarmTime).Rows.Count = 0, "the selected row deleted")
            CloseDialog(dialog)
        Finally
            SwitchUser()
            program.Sim.Send("alarm 2 00 00 00")
            ' Dev3 is removed only after switching user and clearing the alarm; IO.File is named
            ' in full because the local variable file hides File.
            Remove("Dev3")
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub HistoryOfADeviceWithoutReadingsTableIsToldAndShowsNone()
        ' A devices row is inserted with no matching readings table, which is the case this test
        ' exercises.
        Query("INSERT INTO [devices]([Device]) VALUES(?)", "Ghost")
        Try
            App.Click("ToolStripMenuItem_history_data")
            Dim source = App.WaitForm("HistoryDataSourceDialog")
            SetRange(source, Today, Today.AddDays(1))
            App.Run(Sub() CType(App.GetValue(source, "ComboBox_name"), ComboBox).SelectedItem = "Ghost")
            ClickIn(source, "OK_Button")
            ' The message shown must name Ghost, and the history dialog still opens afterwards
            ' with an empty grid.
            Assert.Contains("Ghost", App.Answer())
            Dim dialog = App.WaitForm("HistoryDataDialog")
            Assert.Equal(0, App.Run(Function() CType(App.GetValue(dialog, "DataGridView_history"), DataGridView).Rows.Count))
            CloseDialog(dialog)
        Finally
            Query("DELETE FROM [devices] WHERE [Device] = ?", "Ghost")
        End Try
    End Sub

    <Fact>
    Public Sub HistoryOfAnEmptyRangeHasNothingToDeleteOrExport()
        SwitchUser()
        Try
            For Each history In {({"ToolStripMenuItem_history_data", "HistoryDataSourceDialog", "HistoryDataDialog", "Dev1"}),
                                 ({"ToolStripMenuItem_history_alarm", "HistoryAlarmSourceDialog", "HistoryAlarmDialog", Nothing})}
                ' The range starts a year ago and spans two days, where neither history holds
                ' anything.
                Dim dialog = OpenHistory(history(0), history(1), history(2), history(3), Today.AddYears(-1))
                ClickIn(dialog, "Button_del_selected")
                ' With no rows, deleting the selection asks for a selection, while deleting all
                ' and exporting both report no data.
                Assert.Equal("Please select data!", App.Answer())
                ClickIn(dialog, "Button_del_all")
                Assert.Equal("no data!", App.Answer())
                ClickIn(dialog, "Button_save")
                Assert.Equal("no data!", App.Answer())
                CloseDialog(dialog)
            Next
        Finally
            SwitchUser()
        End Try
    End Sub

    <Fact>
    Public Sub TechnicianCanNeitherDeleteNorExportHistory()
        ' No SwitchUser is called here; every test that switches user switches back in Finally, so
        ' this test runs as the technician.
        For Each opening In {({"ToolStripMenuItem_history_data", "HistoryDataSourceDialog", "HistoryDataDialog"}),
                             ({"ToolStripMenuItem_history_alarm", "HistoryAlarmSourceDialog", "HistoryAlarmDialog"})}
            Dim dialog = OpenHistory(opening(0), opening(1), opening(2), "Dev1", Today)
            For Each button In {"Button_del_selected", "Button_del_all", "Button_save"}
                ' The button's name is passed as the assertion message, so a failure names the
                ' button.
                Assert.False(App.Run(Function() CType(App.GetValue(dialog, button), Button).Enabled), button)
            Next
            CloseDialog(dialog)
        Next
    End Sub

    <Theory>
    <InlineData("ToolStripMenuItem_history_data", "HistoryDataSourceDialog")>
    <InlineData("ToolStripMenuItem_history_alarm", "HistoryAlarmSourceDialog")>
    Public Sub HistorySourceChecksTheRange(menu As String, source As String)
        App.Click(menu)
        Dim dialog = App.WaitForm(source)
        Try
            ' Each case gives a field, the bad text for it and the expected refusal; SetRange
            ' resets all four time fields to valid values before the single bad entry is typed.
            For Each c In {({"TextBox_hour_from", "", "please input the from hour!"}),
                           ({"TextBox_minute_from", "x", "please input the right from minute!"}),
                           ({"TextBox_hour_to", "24", "please input the right to hour(0,23)!"}),
                           ({"TextBox_minute_to", "60", "please input the right to minute(0,59)!"})}
                SetRange(dialog, Today, Today)
                App.SetText(dialog, c(0), c(1))
                ClickIn(dialog, "OK_Button")
                Assert.Equal(c(2), App.Answer())
            Next
            ' The end day is one day before the start day, so the range is reversed.
            SetRange(dialog, Today, Today.AddDays(-1))
            ClickIn(dialog, "OK_Button")
            Assert.Equal("end time must be bigger than start time!", App.Answer())
        Finally
            ' Cancel is pressed in Finally so that the source dialog never stays open for later
            ' tests.
            App.Run(Sub() CType(App.GetValue(dialog, "Cancel_Button"), Button).PerformClick())
        End Try
    End Sub

    ' ---- helpers ----

    Private Shared Function Tree() As TreeView
        Return CType(App.GetValue(App.Main, "TreeView_dev"), TreeView)
    End Function

    Private Shared Function Names() As String()
        ' The device nodes are the children of the tree's single root node; their order is the
        ' index that Remove passes to DelDev.
        Return App.Run(Function() Tree().Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
    End Function

    ''' <summary>Selects a device's node in the device tree (Nothing: no node).</summary>
    Private Shared Sub Choose(name As String)
        ' First throws when no node has the name, so a test fails here instead of selecting the
        ' wrong device.
        App.Run(Sub() Tree().SelectedNode = If(name Is Nothing, Nothing, Tree().Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = name)))
    End Sub

    Private Shared Sub Fill(dialog As Form, addr As Integer, name As String)
        App.Run(Sub()
                    ' An Integer address widens to the Decimal Value; a value outside the
                    ' control's Minimum and Maximum would throw.
                    CType(App.GetValue(dialog, "NumericUpDown_addr"), NumericUpDown).Value = addr
                    CType(App.GetValue(dialog, "TextBox_dev_name"), TextBox).Text = name
                End Sub)
    End Sub

    ''' <summary>Fills the add or edit dialog, presses OK and returns the refusal shown.</summary>
    Private Shared Function Refused(dialog As Form, addr As Integer, name As String) As String
        ' The click is posted, so the refusal's message box is read and closed by App.Answer.
        Fill(dialog, addr, name)
        ClickIn(dialog, "OK_Button")
        Return App.Answer()
    End Function

    ''' <summary>Device > Add.</summary>
    Private Shared Sub AddDevice(addr As Integer, name As String)
        App.Click("ToolStripMenuItem_add")
        Dim dialog = App.WaitForm("Dialog_add_dev")
        Fill(dialog, addr, name)
        App.PressOk(dialog)
        ' The helper returns only after the tree shows the new name.
        App.WaitUntil(Function() Names().Contains(name), name & " added")
    End Sub

    ''' <summary>Device > Edit.</summary>
    Private Shared Sub EditDevice(name As String, addr As Integer, newName As String)
        Choose(name)
        App.Click("ToolStripMenuItem_edit")
        Dim dialog = App.WaitForm("Dialog_edit_dev")
        Fill(dialog, addr, newName)
        App.PressOk(dialog)
        ' A device node's Name holds its address as text, so the wait requires both the new name
        ' and the new address.
        App.WaitUntil(Function() Tree().Nodes(0).Nodes.Cast(Of TreeNode)().Any(Function(n) n.Text = newName AndAlso n.Name = addr.ToString()), name & " edited")
    End Sub

    ''' <summary>Device > Delete, confirmed.</summary>
    Private Shared Sub DeleteDevice(name As String)
        Choose(name)
        App.Click("ToolStripMenuItem_del")
        App.Answer()
        App.WaitUntil(Function() Not Names().Contains(name), name & " deleted")
    End Sub

    ''' <summary>Clean-up: deletes those of the devices still present.</summary>
    Private Shared Sub Remove(ParamArray devices() As String)
        For Each name In devices
            ' The index is the device's position in the tree, and DelDev is called directly with
            ' it; a name that is not present gives -1 and is skipped.
            Dim index = Array.IndexOf(Names(), name)
            If index >= 0 Then App.CallMain("DelDev", index)
        Next
    End Sub

    Private Shared Sub WaitInAlarmList(ParamArray devices() As String)
        ' The alarm combo is polled until it holds every given name, for up to 30 seconds.
        App.WaitUntil(Function() devices.All(Function(n) CType(App.GetValue(App.Main, "ComboBox_choose_alarm_dev"), ComboBox).Items.Contains(n)),
                      "the alarm list to hold " & String.Join(", ", devices), 30000)
    End Sub

    Private Shared Sub ChooseAlarmDevice(name As String)
        App.Run(Sub()
                    Dim combo = CType(App.GetValue(App.Main, "ComboBox_choose_alarm_dev"), ComboBox)
                    ' A name that is not in the list gives IndexOf -1, which clears the combo's
                    ' selection.
                    combo.SelectedIndex = combo.Items.IndexOf(name)
                End Sub)
    End Sub

    ''' <summary>Toolbar Users: technician to engineer (empty password) or back (QuitAdminDialog).</summary>
    Private Shared Sub SwitchUser()
        ' LoginAsAdmin is read first, because the current user decides which dialog the Users
        ' button opens.
        Dim admin As Boolean = App.M("LoginAsAdmin")
        App.Click("ToolStripButton_user")
        App.PressOk(App.WaitForm(If(admin, "QuitAdminDialog", "Dialog_change_user")))
        ' The helper waits until the flag has flipped from the value read before the click.
        App.WaitUntil(Function() CBool(App.GetValue(App.Main, "LoginAsAdmin")) <> admin, "the user switch")
    End Sub

    Private Shared Sub SetRange(dialog As Form, fromDay As Date, toDay As Date)
        App.Run(Sub()
                    CType(App.GetValue(dialog, "DateTimePicker_from"), DateTimePicker).Value = fromDay
                    CType(App.GetValue(dialog, "DateTimePicker_to"), DateTimePicker).Value = toDay
                End Sub)
        For Each f In {"TextBox_hour_from", "TextBox_minute_from", "TextBox_hour_to", "TextBox_minute_to"}
            ' The from fields get "0", the to hour "23" and the to minute "59", so the range runs
            ' from fromDay at 0:00 to toDay at 23:59.
            App.SetText(dialog, f, If(f.EndsWith("from"), "0", If(f.Contains("hour"), "23", "59")))
        Next
    End Sub

    ''' <summary>
    ''' Opens a history through a menu item or toolbar button, chooses the device (Nothing: All)
    ''' and the range from the day's start to the next day's end, and returns the history dialog.
    ''' </summary>
    Private Shared Function OpenHistory(opener As String, source As String, target As String, device As String, day As Date) As Form
        App.Click(opener)
        Dim dialog = App.WaitForm(source)
        SetRange(dialog, day, day.AddDays(1))
        App.Run(Sub()
                    ' Controls.Find returns an empty array when a dialog has no CheckBox_all, so
                    ' the loop then does nothing.
                    For Each all As CheckBox In dialog.Controls.Find("CheckBox_all", True)
                        all.Checked = device Is Nothing
                    Next
                    ' The device is chosen by SelectedItem; a name not in the combo leaves the
                    ' selection as it was.
                    If device IsNot Nothing Then CType(App.GetValue(dialog, "ComboBox_name"), ComboBox).SelectedItem = device
                End Sub)
        App.PressOk(dialog)
        Return App.WaitForm(target)
    End Function

    Private Shared Function Grid(dialog As Form, name As String) As Data.DataTable
        ' The DataTable is copied on the UI thread, so the test reads a snapshot that later grid
        ' changes cannot alter.
        Return App.Run(Function() CType(CType(App.GetValue(dialog, name), DataGridView).DataSource, Data.DataTable).Copy())
    End Function

    ''' <summary>Selects a grid's first row, as a click on its row header does.</summary>
    Private Shared Sub SelectFirstRow(dialog As Form, name As String)
        App.Run(Sub() CType(App.GetValue(dialog, name), DataGridView).Rows(0).Selected = True)
    End Sub

    ''' <summary>Closes a history dialog as its window's close box does, and waits until it is gone.</summary>
    Private Shared Sub CloseDialog(dialog As Form)
        App.Run(Sub() dialog.Close())
        ' CurveTests.Gone waits for the dialog to disappear, so the next opening does not find the
        ' old form.
        CurveTests.Gone(dialog)
    End Sub

    Private Shared Sub ClickIn(dialog As Form, button As String)
        ' The click is posted rather than run, because its handler may open a modal box that the
        ' caller then reads with App.Answer.
        App.Post(Sub() CType(App.GetValue(dialog, button), Button).PerformClick())
    End Sub

    ''' <summary>Export Excel, answering the save dialog with the file; returns the message shown.</summary>
    Private Shared Function Export(dialog As Form, file As String) As String
        ClickIn(dialog, "Button_save")
        ' The test waits for the save dialog's window before typing the path into
        ' SaveFileDialog_export.
        App.WaitForm("DialogForm")
        App.Run(Sub()
                    Dim save = App.GetValue(dialog, "SaveFileDialog_export")
                    ' The file name is typed into the save dialog's own fields, which are reached
                    ' by reflection, and Save is pressed.
                    CType(App.GetValue(save, "fileNameComboBox"), ComboBox).Text = file
                    CType(App.GetValue(save, "openSaveButton"), Button).PerformClick()
                End Sub)
        Return App.Answer()
    End Function

    ''' <summary>Rows of database.mdb through the program's own connection; "?" values in order.</summary>
    Friend Shared Function Query(sql As String, ParamArray values() As Object) As Data.DataTable
        Return App.Run(Function()
                           ' The OleDb adapter type is found through the program's assembly and
                           ' built late-bound on MainForm's open DBConnection.
                           Dim adapterType = GetType(SolroLor.MainForm).Assembly.GetType("System.Data.OleDb.OleDbDataAdapter")
                           Dim adapter As Object = Activator.CreateInstance(adapterType, sql, App.GetValue(App.Main, "DBConnection"))
                           For Each v In values
                               ' OleDb parameters are positional, so the names stay empty and the
                               ' values must follow the order of the "?" marks.
                               adapter.SelectCommand.Parameters.AddWithValue("", v)
                           Next
                           Dim table As New Data.DataTable
                           ' Fill also executes INSERT and DELETE statements, which return an
                           ' empty table.
                           adapter.Fill(table)
                           Return table
                       End Function)
    End Function

    Private Shared Function TableExists(name As String) As Boolean
        Try
            ' The name is placed inside brackets; a missing table makes the query throw, which
            ' yields False.
            Query("SELECT * FROM [" & name & "]")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
