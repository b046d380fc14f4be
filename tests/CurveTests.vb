''' <summary>
''' The curves (tab Data Curve): the live curve, Curve Setting, Scan Speed, the history curve and Print,
''' each through MainForm's own controls and dialogs. The chart is the stand-in stubs/Chart.vb, read by
''' late binding.
''' </summary>
<Collection("Program")>
Public Class CurveTests
    Implements IDisposable

    ' The toolbar's Curve, Curve Setting and Print buttons show on the Data Curve tab; Switch goes there.
    Public Sub New(program As Program)
        ' xUnit builds a new instance of this class for each test, so every test starts on the
        ' Data Curve tab (index 1). Switch toggles between the two tabs, so it is clicked only
        ' from the scene tab (index 0). The click is posted, and WaitUntil waits for it to take
        ' effect.
        If CurrentTab() = 0 Then App.Click("ToolStripButton_switch")
        App.WaitUntil(Function() CurrentTab() = 1, "the Data Curve tab")
    End Sub

    ''' <summary>
    ''' Runs after each test. It returns the program to the scene tab, so the next test in the
    ''' Program collection finds the tab it expects.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' A program that a failed test left hung is left so, and that failure is reported.
        If Not App.Responds(60000) Then Return
        ' Switch toggles back from tab 1 to tab 0. The click is posted, so WaitUntil waits for the
        ' tab to change.
        App.Click("ToolStripButton_switch")
        App.WaitUntil(Function() CurrentTab() = 0, "the scene tab")
    End Sub

    <Fact>
    Public Sub LiveCurveHasASeriesPerDeviceAndAPointPerReading()
        ' SeriesNames is sorted, so the live curve must hold exactly these two series, whatever
        ' order they were added in.
        Assert.Equal({"Dev1", "Dev2"}, SeriesNames())
        ' The count is taken first, so the wait below needs a point that arrives after this
        ' moment.
        Dim n = Ys("Dev1").Length
        App.WaitUntil(Function() Ys("Dev1").Length > n AndAlso Ys("Dev2").Length > 0, "a reading of each device on the curve")
        ' 25.3 for Dev1 and -5.5 for Dev2 are the readings the devices give in these tests. The
        ' last argument compares them to 2 decimal places.
        Assert.Equal(25.3, Ys("Dev1").Last(), 2)
        Assert.Equal(-5.5, Ys("Dev2").Last(), 2)
        ' X values are OLE Automation dates. The newest point must be stamped within the last 10
        ' seconds of the clock.
        Assert.InRange(DateTime.FromOADate(Xs("Dev1").Last()), DateTime.Now.AddSeconds(-10), DateTime.Now)
    End Sub

    <Fact>
    Public Sub EachDeviceCurveTakesItsColourAndShowsOrHides()
        ' Index 0 is Dev1's row in control_color_list.
        ChooseColour(0, Color.FromArgb(200, 30, 40))
        Assert.Equal(Color.FromArgb(200, 30, 40).ToArgb(), App.Run(Function() Series("Dev1").Color.ToArgb()))
        SetShown(0, False)
        ' Clearing the show box takes the series off the chart, not just out of view.
        Assert.Equal({"Dev2"}, SeriesNames())
        SetShown(0, True)
        ' Showing the series again brings back the colour chosen before it was hidden.
        Assert.Equal(Color.FromArgb(200, 30, 40).ToArgb(), App.Run(Function() Series("Dev1").Color.ToArgb()))
    End Sub

    <Fact>
    Public Sub TrackBarsSetTheTimeAndTemperatureScales()
        ' The X span is 8 intervals. Value 3 gives a 5-minute interval, so the span is 5 × 8 = 40
        ' minutes. Value 2 gives 1 minute, so the span is 8 minutes.
        Scroll("TrackBar_scan_interval", 3)
        Assert.Equal("5min", App.Run(Function() CType(App.M("Label_scan_interval"), Label).Text))
        Assert.Equal(5.0, App.Run(Function() CDbl(Axis("AxisX").Interval)))
        Assert.Equal(40.0, App.Run(Function() Span(Axis("AxisX")).TotalMinutes), 3)
        Scroll("TrackBar_temp", 2)
        ' The Y range is 5 intervals. Value 2 gives an interval of 2 degrees, so the range is 2 ×
        ' 5 = 10.
        Assert.Equal({2.0, 10.0}, App.Run(Function() New Double() {Axis("AxisY").Interval, Axis("AxisY").Maximum - Axis("AxisY").Minimum}))
        ' Back to the designer's 1 minute and 10 degrees.
        Scroll("TrackBar_scan_interval", 2)
        ' Value 4 is the 10-degree interval, the scale the later tests expect (for example 0 to 50
        ' on the live curve).
        Scroll("TrackBar_temp", 4)
        Assert.Equal(8.0, App.Run(Function() Span(Axis("AxisX")).TotalMinutes), 3)
    End Sub

    <Fact>
    Public Sub CurveSettingSetsTheScanWindowAtOnceAndTheYStart()
        Dim d = Open("ToolStripButton_curve_display", "CurveDisplayDialog")
        ' The "set" radio chooses a fixed scan window instead of the open-ended "now".
        App.Run(Sub() CType(App.GetValue(d, "RadioButton_curve_display_set"), RadioButton).Checked = True)
        ' The window runs from midnight yesterday to 01:00 yesterday, wholly in the past.
        SetTimes(d, DateTime.Today.AddDays(-1), DateTime.Today.AddDays(-1).AddHours(1))
        App.SetText(d, "TextBox_temp", "-20")
        Press(d)
        Gone(d)
        ' The window is in the past: readings go on to the curve but no longer to the database.
        Assert.False(CBool(App.M("ScanAllTime")))
        ' The choice is written to Settings.ini as the text "False". The window start is written
        ' in yyyy-MM-dd HH:mm:ss form.
        Assert.Equal("False", App.IniValue("ScanAllTime"))
        Assert.Equal(DateTime.Today.AddDays(-1).ToString("yyyy-MM-dd HH:mm:ss"), App.IniValue("scanFromTime"))
        ' The Y axis starts at the entered -20 and keeps the 50-degree range of the 10-degree
        ' scale: -20 + 50 = 30.
        Assert.Equal({-20.0, 30.0}, App.Run(Function() New Double() {Axis("AxisY").Minimum, Axis("AxisY").Maximum}))
        ' One reading is waited for before the count is taken, so that any store in progress
        ' finishes first. An unchanged count after the next reading then shows that readings
        ' outside the window are not stored.
        NextReading()
        Dim rows = TableRows("Dev1")
        NextReading()
        Assert.Equal(rows, TableRows("Dev1"))

        d = Open("ToolStripButton_curve_display", "CurveDisplayDialog")
        ' The "now" radio restores open-ended scanning. Storing resumes, and the Y axis starts at
        ' 0.
        App.Run(Sub() CType(App.GetValue(d, "RadioButton_curve_display_now"), RadioButton).Checked = True)
        App.SetText(d, "TextBox_temp", "0")
        Press(d)
        Gone(d)
        Assert.True(CBool(App.M("ScanAllTime")))
        ' The row count must grow within 10 seconds, showing that readings are stored again.
        App.WaitUntil(Function() TableRows("Dev1") > rows, "a reading stored again", 10000)
        Assert.Equal(0.0, App.Run(Function() CDbl(Axis("AxisY").Minimum)))
    End Sub

    <Fact>
    Public Sub CurveSettingRefusesABadWindowOrStart()
        Dim d = Open("ToolStripButton_curve_display", "CurveDisplayDialog")
        App.Run(Sub() CType(App.GetValue(d, "RadioButton_curve_display_set"), RadioButton).Checked = True)
        SetTimes(d, DateTime.Today, DateTime.Today.AddHours(1))
        ' An hour of 24 is outside 0 to 23. SetTimes is called again before each later case, so
        ' each refusal tests one fault only.
        App.SetText(d, "TextBox_hour_from", "24")
        Assert.Equal("please input the right from hour(0,23)!", Refusal(d))
        SetTimes(d, DateTime.Today.AddHours(2), DateTime.Today.AddHours(1))
        Assert.Equal("end time must be bigger than start time!", Refusal(d))
        SetTimes(d, DateTime.Today, DateTime.Today.AddHours(1))
        ' The dialog accepts -20 and 0 but refuses 12.5 as a start temperature.
        App.SetText(d, "TextBox_temp", "12.5")
        Assert.Equal("请输入正确的起初温度！", Refusal(d))
        ' Cancel applies nothing: scanning stays open-ended.
        Press(d, "Cancel_Button")
        Gone(d)
        Assert.True(CBool(App.M("ScanAllTime")))
    End Sub

    <Fact>
    Public Sub ScanSpeedSetsHowOftenDevicesAreRead()
        ' 2 minutes is kept as 120 seconds in scanInterval. The ini file also keeps the entered
        ' number and the unit.
        SetScanSpeed("2", "RadioButton_scan_interval_minute")
        Assert.Equal(120L, CLng(App.M("scanInterval")))
        Assert.Equal({"120", "2", "minute"}, {App.IniValue("scanInterval"), App.IniValue("scan_speed_interval"), App.IniValue("scan_speed_type")})
        SetScanSpeed("2", "RadioButton_scan_interval_second")
        Assert.Equal(2L, CLng(App.M("scanInterval")))
        Assert.Equal("2", App.IniValue("scanInterval"))
    End Sub

    <Fact>
    Public Sub ScanSpeedRefusesAnIntervalOutOf1To365()
        Dim d = Open("ToolStripButton_scan_speed", "ScanSpeedDialog")
        ' Each pair is an entered text and the message the dialog must answer with: an empty box,
        ' a non-number, 366 (above the largest allowed, 365) and 0.
        For Each c In {({"", "请输入时间间隔！"}), ({"3x", "请输入正确的时间间隔格式！"}), ({"366", "时间间隔过大！"}), ({"0", "时间间隔不能小于0！"})}
            App.SetText(d, "TextBox_scan_interval", c(0))
            Assert.Equal(c(1), Refusal(d))
        Next
        Press(d, "Cancel_Button")
        Gone(d)
        ' Cancelling after the refusals must leave the interval at 2 seconds.
        Assert.Equal(2L, CLng(App.M("scanInterval")))
    End Sub

    <Fact>
    Public Sub HistoryCurveShowsOneOrAllDevicesFromTheDatabaseThenTheLiveCurveAgain()
        ' The whole history scenario runs with de-CH as the test thread's culture. Per App, that
        ' culture goes with each call to the UI thread, so the dialogs and queries see day-first
        ' dates.
        App.InDayFirstCulture(AddressOf HistoryCurveSteps)
    End Sub

    Private Sub HistoryCurveSteps()
        ' History needs stored readings of both devices. The window below runs from 30 minutes ago
        ' to 2 minutes ahead, so it holds the newest ones.
        App.WaitUntil(Function() TableRows("Dev1") > 0 AndAlso TableRows("Dev2") > 0, "readings of both devices in the database")
        Dim from = DateTime.Now.AddMinutes(-30), [to] = DateTime.Now.AddMinutes(2)
        ' One device, from the toolbar's Curve.
        Dim d = Open("ToolStripButton_history_curve", "Dialog_history_curve")
        ' The all-devices box is cleared, so only the chosen device is drawn.
        FillHistory(d, "Dev1", False, from, [to], "-10", "40")
        Press(d)
        Gone(d)
        Assert.True(CBool(App.M("IsDisplayHistoryCurve")))
        Assert.Equal({"Dev1"}, SeriesNames())
        Assert.Equal(25.3, Ys("Dev1").Last(), 2)
        ' The boxes hold hours and minutes only, so the window is cut to whole minutes. For
        ' example, 10:17:42 becomes 10:17:00.
        Assert.All(Xs("Dev1"), Sub(x) Assert.InRange(x, TruncMinute(from).ToOADate(), TruncMinute([to]).ToOADate()))
        Assert.Equal({-10.0, 40.0}, App.Run(Function() New Double() {Axis("AxisY").Minimum, Axis("AxisY").Maximum}))

        ' The History button goes back to the live curve, and again to the history of all devices.
        App.Click("Button_history_nor")
        App.WaitUntil(Function() Not App.M("IsDisplayHistoryCurve"), "the live curve")
        Assert.Equal({"Dev1", "Dev2"}, SeriesNames())
        d = Open("Button_history_nor", "Dialog_history_curve")
        ' With the all-devices box ticked, Dev2 is drawn too, although Dev1 is the selected name.
        FillHistory(d, "Dev1", True, from, [to], "-10", "40")
        Press(d)
        Gone(d)
        Assert.True(CBool(App.M("IsDisplayHistoryCurve")))
        Assert.Contains("Dev2", SeriesNames())
        Assert.Equal(25.3, Ys("Dev1").Last(), 2)
        Assert.Equal(-5.5, Ys("Dev2").Last(), 2)

        ' Refresh takes new hours, minutes and limits (and checks them).
        App.SetText(App.Main, "TextBox_minute_from", "60")
        App.Click("Button_refresh_curve")
        Assert.Equal("please input the right from minute(0,59)!", App.Answer())
        Dim from2 = DateTime.Now.AddHours(-2)
        ' The new start is two hours back: its date goes in the picker, and its hour and minute go
        ' in the boxes.
        App.Run(Sub() CType(App.M("DateTimePicker_from"), DateTimePicker).Value = from2.Date)
        App.SetText(App.Main, "TextBox_hour_from", from2.Hour.ToString())
        App.SetText(App.Main, "TextBox_minute_from", from2.Minute.ToString())
        App.SetText(App.Main, "TextBox_curve_low_limit", "-20")
        App.SetText(App.Main, "TextBox_curve_high_limit", "50")
        App.Click("Button_refresh_curve")
        ' The click is posted, so the wait is on the Y minimum, the first value the refresh
        ' changes.
        App.WaitUntil(Function() Axis("AxisY").Minimum = -20, "the refreshed curve")
        ' The Y interval is the limit range over 5: (50 - (-20)) / 5 = 14. The X minimum is the
        ' new start cut to the minute.
        Assert.Equal({50.0, 14.0, TruncMinute(from2).ToOADate()}, App.Run(Function() New Double() {Axis("AxisY").Maximum, Axis("AxisY").Interval, Axis("AxisX").Minimum}))
        Assert.Equal(-5.5, Ys("Dev2").Last(), 2)

        ' The History button back to the live curve, and again to the history of one device.
        App.Click("Button_history_nor")
        App.WaitUntil(Function() Not App.M("IsDisplayHistoryCurve"), "the live curve")
        d = Open("Button_history_nor", "Dialog_history_curve")
        FillHistory(d, "Dev2", False, from, [to], "-10", "40")
        Press(d)
        Gone(d)
        Assert.Equal({"Dev2"}, SeriesNames())
        Assert.Equal(-5.5, Ys("Dev2").Last(), 2)

        ' The toolbar's Curve goes back to the live curve.
        App.Click("ToolStripButton_history_curve")
        App.WaitUntil(Function() Not App.M("IsDisplayHistoryCurve"), "the live curve")
        Assert.Equal({"Dev1", "Dev2"}, SeriesNames())
        Assert.Equal({0.0, 50.0}, App.Run(Function() New Double() {Axis("AxisY").Minimum, Axis("AxisY").Maximum}))
        Assert.Equal(8.0, App.Run(Function() Span(Axis("AxisX")).TotalMinutes), 3)
    End Sub

    <Fact>
    Public Sub HistoryCurveOfMoreDevicesThanDistinctColoursShowsThemAll()
        ' The 90 added names, with Dev1 and Dev2, make 92 devices in the devices table.
        For i = 1 To 90
            DeviceHistoryTests.Query("INSERT INTO [devices]([Device]) VALUES(?)", "Many" & i)
        Next
        ' The History button's click returns once the chosen history is drawn.
        Dim drawn = App.Main.BeginInvoke(New Action(Sub() CType(App.GetValue(App.Main, "Button_history_nor"), Button).PerformClick()))
        Dim d = App.WaitForm("Dialog_history_curve")
        FillHistory(d, "Dev1", True, DateTime.Now.AddMinutes(-30), DateTime.Now.AddMinutes(2), "-10", "40")
        Press(d)
        ' 92 colours cannot all be 101 apart: the program must still get through them.
        Assert.True(drawn.AsyncWaitHandle.WaitOne(60000), "the program hangs choosing colours")
        Try
            ' The last added device must be on the chart: every device got a colour.
            Assert.Contains("Many90", SeriesNames())
            App.Click("Button_history_nor")
            App.WaitUntil(Function() Not App.M("IsDisplayHistoryCurve"), "the live curve")
        Finally
            ' The added names all start with "Many", so one LIKE pattern removes them even when
            ' the assertion above fails.
            DeviceHistoryTests.Query("DELETE FROM [devices] WHERE [Device] LIKE ?", "Many%")
        End Try
    End Sub

    <Fact>
    Public Sub HistoryCurveRefusesABadRangeAndTellsOfNoData()
        Dim d = Open("ToolStripButton_history_curve", "Dialog_history_curve")
        ' FillHistory sets every field again, so each refusal below tests one fault.
        FillHistory(d, "Dev1", False, DateTime.Now.AddMinutes(-30), DateTime.Now, "-10", "40")
        App.SetText(d, "TextBox_hour_from", "24")
        Assert.Equal("please input the right from hour(0,23)!", Refusal(d))
        ' Equal limits are refused: the upper limit must be strictly higher than the lower.
        FillHistory(d, "Dev1", False, DateTime.Now.AddMinutes(-30), DateTime.Now, "40", "40")
        Assert.Equal("the upper limit temperatrue must be higher than the lower limit temperature!", Refusal(d))
        FillHistory(d, "Dev1", False, DateTime.Now, DateTime.Now.AddMinutes(-30), "-10", "40")
        Assert.Equal("end time must be bigger than start time!", Refusal(d))
        ' Yesterday has no readings: the live curve stays.
        FillHistory(d, "Dev1", False, DateTime.Today.AddDays(-1), DateTime.Today.AddDays(-1).AddHours(1), "-10", "40")
        ' The ranges are valid, so OK runs the query. Its empty result is reported in a message
        ' box, then the dialog closes without switching to history.
        Press(d)
        Assert.Equal("Device Dev1 has no data during this time!", App.Answer())
        Gone(d)
        Assert.False(CBool(App.M("IsDisplayHistoryCurve")))
        Assert.Equal({"Dev1", "Dev2"}, SeriesNames())
    End Sub

    <Fact>
    Public Sub PrintSavesTheCurveAsAJpeg()
        ' A red curve for Dev1 (25.3 C, inside the 0 to 50 C window) long enough to see.
        ChooseColour(0, Color.Red)
        ' X values are in days, so 10 seconds is 10 / 86400 of a day. The line has to be long
        ' enough to find in the picture.
        App.WaitUntil(Function()
                          Dim x = Xs("Dev1")
                          Return x.Length > 1 AndAlso x.Last() - x.First() > 10 / 86400.0
                      End Function, "ten seconds of Dev1's curve", 20000)
        ' The Guid in "N" form gives a file name no other run uses.
        Dim file = Path.Combine(Path.GetTempPath(), "curve" & Guid.NewGuid().ToString("N") & ".jpg")
        App.Click("ToolStripButton_print")
        ' Print opens a save dialog. The form found here holds the file dialog in its "owner"
        ' field, whose name box and save button are then used.
        Dim d = App.WaitForm("DialogForm")
        ' Posted, because pressing save ends the modal dialog that Print is still waiting on.
        App.Post(Sub()
                     Dim dialog = App.GetValue(d, "owner")
                     CType(App.GetValue(dialog, "fileNameComboBox"), ComboBox).Text = file
                     CType(App.GetValue(dialog, "openSaveButton"), Button).PerformClick()
                 End Sub)
        Gone(d)
        App.WaitUntil(Function() IO.File.Exists(file), "the saved picture")
        Try
            Using picture As New Bitmap(file)
                ' The check is on the encoding, not the extension.
                Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, picture.RawFormat.Guid)
                ' The curve is a horizontal red line: some row holds a run of red pixels.
                Dim longest = 0
                For y = 0 To picture.Height - 1
                    Dim run = 0
                    For x = 0 To picture.Width - 1
                        Dim p = picture.GetPixel(x, y)
                        ' The thresholds allow for JPEG blurring of pure red. A pixel that is not
                        ' red resets the run.
                        run = If(p.R > 150 AndAlso p.G < 110 AndAlso p.B < 110, run + 1, 0)
                        longest = Math.Max(longest, run)
                    Next
                Next
                ' At least 8 red pixels in a row count as the drawn line.
                Assert.True(longest >= 8, "longest red run: " & longest)
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    Private Shared Function CurrentTab() As Integer
        Return App.Run(Function() CType(App.M("Tab_ALL"), TabControl).SelectedIndex)
    End Function

    ''' <summary>Clicks a control of MainForm and returns the dialog it opens.</summary>
    Friend Shared Function Open(control As String, dialog As String) As Form
        App.Click(control)
        Return App.WaitForm(dialog)
    End Function

    ''' <summary>Clicks a dialog's button without waiting, as its handler may show a message box.</summary>
    Friend Shared Sub Press(dialog As Form, Optional button As String = "OK_Button")
        ' Posted rather than invoked: a message box from the handler would block an Invoke until
        ' it closed.
        App.Post(Sub() CallByName(App.GetValue(dialog, button), "PerformClick", CallType.Method))
    End Sub

    ''' <summary>Waits until a modal dialog is closed and its ShowDialog has returned.</summary>
    Friend Shared Sub Gone(dialog As Form)
        ' Both checks are needed, since under Mono a dialog is still shown until its ShowDialog
        ' returns.
        App.WaitUntil(Function() Not dialog.Visible AndAlso Not dialog.Modal, dialog.Name & " to close")
    End Sub

    ''' <summary>Presses OK, expecting a message box: returns its text; the dialog stays open.</summary>
    Friend Shared Function Refusal(dialog As Form) As String
        Press(dialog)
        Dim text = App.Answer()
        ' A refused OK must leave the dialog open for the next attempt.
        Assert.True(App.Run(Function() dialog.Visible), "the dialog stays open")
        Return text
    End Function

    Private Shared Function Chart() As Object
        ' Read without Invoke, so callers run it inside App.Run or a WaitUntil condition.
        Return App.GetValue(App.Main, "Chart_temp")
    End Function

    Friend Shared Function Axis(name As String) As Object
        ' The name is "AxisX" or "AxisY", read as a property of the area named Default.
        Return CallByName(Chart().ChartAreas("Default"), name, CallType.Get)
    End Function

    Friend Shared Function Span(axis As Object) As TimeSpan
        ' Axis bounds are OLE Automation dates, so their difference is the time shown across the
        ' axis.
        Return DateTime.FromOADate(axis.Maximum) - DateTime.FromOADate(axis.Minimum)
    End Function

    Private Shared Function Series(name As String) As Object
        Return Chart().Series.FindByName(name)
    End Function

    ''' <summary>The names of the series on the chart, sorted.</summary>
    Private Shared Function SeriesNames() As String()
        Return App.Run(Function()
                           Dim names As New List(Of String)
                           For Each s In Chart().Series
                               names.Add(s.Name)
                           Next
                           ' Sorted so that comparisons do not depend on the order series were
                           ' added.
                           names.Sort()
                           Return names.ToArray()
                       End Function)
    End Function

    Private Shared Function Ys(name As String) As Double()
        ' YValues is read by reflection off the chart's points collection.
        Return App.Run(Function() CType(App.GetValue(Series(name).Points, "YValues"), List(Of Double)).ToArray())
    End Function

    Private Shared Function Xs(name As String) As Double()
        Return App.Run(Function() CType(App.GetValue(Series(name).Points, "XValues"), List(Of Double)).ToArray())
    End Function

    ''' <summary>Rows in a device's table of the program's database.</summary>
    Private Shared Function TableRows(table As String) As Integer
        Return App.Run(Function()
                           Dim connection = App.GetValue(App.Main, "DBConnection")
                           ' The adapter type is taken from the connection's own assembly. The
                           ' table name is the device name in brackets.
                           Dim adapterType = connection.GetType().Assembly.GetType("System.Data.OleDb.OleDbDataAdapter")
                           Dim rows As New System.Data.DataTable()
                           Activator.CreateInstance(adapterType, "SELECT * FROM [" & table & "]", connection).Fill(rows)
                           Return rows.Rows.Count
                       End Function)
    End Function

    ''' <summary>Waits for the next reading of Dev1 on the live curve.</summary>
    Private Shared Sub NextReading()
        Dim n = Ys("Dev1").Length
        App.WaitUntil(Function() Ys("Dev1").Length > n, "a reading of Dev1")
    End Sub

    Private Shared Function TruncMinute(t As DateTime) As DateTime
        ' Drops seconds and fractions, as the minute boxes do: 10:17:42.5 becomes 10:17:00.
        Return t.Date.AddHours(t.Hour).AddMinutes(t.Minute)
    End Function

    ''' <summary>Moves a track bar as the user's drag does: its value, then its Scroll event.</summary>
    Private Shared Sub Scroll(name As String, value As Integer)
        App.Run(Sub()
                    Dim bar = CType(App.M(name), TrackBar)
                    ' Setting Value does not raise Scroll, which a drag would, so OnScroll is
                    ' called by reflection.
                    bar.Value = value
                    GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {EventArgs.Empty})
                End Sub)
    End Sub

    ''' <summary>A device's colour button (Control_color) and the colour dialog it opens.</summary>
    Private Shared Sub ChooseColour(index As Integer, colour As Color)
        ' Each device's row is a TableLayoutPanel with its button in column 1, row 0.
        Dim button = App.Run(Function() CType(App.GetValue(App.Main, "control_color_list")(index), TableLayoutPanel).GetControlFromPosition(1, 0))
        ' Posted, because the button opens a modal colour dialog.
        App.Post(Sub() CType(button, Button).PerformClick())
        Dim d = App.WaitForm("DialogForm")
        App.Post(Sub()
                     ' The dialog's "owner" field holds the colour dialog. Its colour is set, then
                     ' OK is found by its text.
                     App.GetValue(d, "owner").Color = colour
                     d.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                 End Sub)
        Gone(d)
    End Sub

    ''' <summary>Ticks or clears a device's show box (Control_check).</summary>
    Private Shared Sub SetShown(index As Integer, shown As Boolean)
        App.Run(Sub() CType(CType(App.GetValue(App.Main, "control_check_list")(index), TableLayoutPanel).GetControlFromPosition(1, 0), CheckBox).Checked = shown)
    End Sub

    ''' <summary>Sets the date pickers and hour and minute boxes of a dialog's window.</summary>
    Friend Shared Sub SetTimes(target As Object, from As DateTime, [to] As DateTime)
        App.Run(Sub()
                    ' The pickers take dates only. Hours and minutes go in the text boxes.
                    CType(App.GetValue(target, "DateTimePicker_from"), DateTimePicker).Value = from.Date
                    CType(App.GetValue(target, "DateTimePicker_to"), DateTimePicker).Value = [to].Date
                End Sub)
        App.SetText(target, "TextBox_hour_from", from.Hour.ToString())
        App.SetText(target, "TextBox_minute_from", from.Minute.ToString())
        App.SetText(target, "TextBox_hour_to", [to].Hour.ToString())
        App.SetText(target, "TextBox_minute_to", [to].Minute.ToString())
    End Sub

    Private Shared Sub FillHistory(d As Form, device As String, all As Boolean, from As DateTime, [to] As DateTime, low As String, high As String)
        App.Run(Sub()
                    Dim names = CType(App.GetValue(d, "ComboBox_name"), ComboBox)
                    ' IndexOf gives -1 for a name not listed, which leaves nothing selected.
                    names.SelectedIndex = names.Items.IndexOf(device)
                    CType(App.GetValue(d, "CheckBox_all"), CheckBox).Checked = all
                End Sub)
        SetTimes(d, from, [to])
        App.SetText(d, "TextBox_curve_low_limit", low)
        App.SetText(d, "TextBox_curve_high_limit", high)
    End Sub

    ''' <summary>Toolbar Scan Speed: an interval and its unit.</summary>
    Private Shared Sub SetScanSpeed(interval As String, unit As String)
        Dim d = Open("ToolStripButton_scan_speed", "ScanSpeedDialog")
        App.SetText(d, "TextBox_scan_interval", interval)
        ' unit names the radio button, minute or second, that gives the entered number its
        ' meaning.
        App.Run(Sub() CType(App.GetValue(d, unit), RadioButton).Checked = True)
        Press(d)
        Gone(d)
    End Sub
End Class
