''' <summary>
''' Users and help: switching user, changing the password, Software Info, About and the user manual.
''' (The website label of the splash calls Process.Start with a URL, which Mono 6.8 here cannot hand to a
''' browser: not tested.)
''' </summary>
<Collection("Program")>
Public Class UserHelpTests
    Public Sub New(program As Program)
    End Sub

    <Fact>
    Public Sub UsersSwitchesToEngineerBehindThePasswordAndBack()
        Dim d = CurveTests.Open("ToolStripButton_user", "Dialog_change_user")
        App.SetText(d, "TextBox_password", "wrong")
        Assert.Equal("Wrong password!", CurveTests.Refusal(d))
        Assert.False(CBool(App.M("LoginAsAdmin")))
        App.SetText(d, "TextBox_password", "")
        CurveTests.Press(d)
        CurveTests.Gone(d)
        Assert.True(CBool(App.M("LoginAsAdmin")))
        Assert.Equal("Engineer", App.Run(Function() CType(App.M("Label_user"), Label).Text))
        Technician()
        Assert.Equal("Technician", App.Run(Function() CType(App.M("Label_user"), Label).Text))
    End Sub

    <Fact>
    Public Sub ChangedPasswordIsTheOneUsersAsksFor()
        Dim d = CurveTests.Open("ToolStripMenuItem_password", "ChangePasswordDialog")
        App.SetText(d, "TextBox_old_password", "x")
        Assert.Equal("Wrong old password!", CurveTests.Refusal(d))
        App.SetText(d, "TextBox_old_password", "")
        App.SetText(d, "TextBox_new_password", "s3cret")
        App.SetText(d, "TextBox_confirm_password", "other")
        Assert.Equal("The two new passwords differ!", CurveTests.Refusal(d))
        App.SetText(d, "TextBox_confirm_password", "s3cret")
        CurveTests.Press(d)
        CurveTests.Gone(d)
        Assert.Equal("s3cret", App.IniValue("password"))
        Assert.Equal("password changed sucess!", App.Run(Function() CType(App.M("ToolStripStatusLabel1"), ToolStripStatusLabel).Text))
        Engineer("s3cret")
        Technician()
        ' The empty password again.
        d = CurveTests.Open("ToolStripMenuItem_password", "ChangePasswordDialog")
        App.SetText(d, "TextBox_old_password", "s3cret")
        CurveTests.Press(d)
        CurveTests.Gone(d)
        Assert.Equal("", App.IniValue("password"))
    End Sub

    <Fact>
    Public Sub SoftwareInfoShowsTheVersion()
        Dim d = CurveTests.Open("软件信息ToolStripMenuItem", "AboutVersionDialog")
        ' My.Application.Info reads the entry assembly: the program's exe, or here the test runner.
        Assert.Equal("Version: " & Assembly.GetEntryAssembly().GetName().Version.ToString(),
                     App.Run(Function() CType(App.GetValue(d, "Label_version"), Label).Text))
        CurveTests.Press(d)
        CurveTests.Gone(d)
    End Sub

    <Fact>
    Public Sub AboutScrollsItsText()
        Dim d = CurveTests.Open("关于赛伦ToolStripMenuItem", "AboutRenviniaDialog")
        Dim text = CType(App.GetValue(d, "RichTextBox1"), RichTextBox)
        ' Each tick of Timer_loop moves the caret one line further down.
        App.WaitUntil(Function() text.SelectionStart > text.Lines(0).Length, "the text to scroll past its first line", 5000)
        App.Run(Sub() d.Close())
        CurveTests.Gone(d)
    End Sub

    <Fact>
    Public Sub UserManualOpensWithoutError()
        Dim failure As Exception = Nothing
        App.Post(Sub()
                     Try
                         CType(App.M("用户手册ToolStripMenuItem"), ToolStripMenuItem).PerformClick()
                     Catch ex As Exception
                         failure = ex
                     End Try
                 End Sub)
        Dim d = App.WaitForm("UserHelpDialog")
        Assert.NotNull(App.GetValue(d, "WebBrowser_userhelp"))
        App.Run(Sub() d.Close())
        CurveTests.Gone(d)
        Assert.Null(failure)
    End Sub

    ''' <summary>Users with the engineer's password, from the technician.</summary>
    Friend Shared Sub Engineer(Optional password As String = "")
        Dim d = CurveTests.Open("ToolStripButton_user", "Dialog_change_user")
        App.SetText(d, "TextBox_password", password)
        CurveTests.Press(d)
        CurveTests.Gone(d)
        Assert.True(CBool(App.M("LoginAsAdmin")))
    End Sub

    ''' <summary>Users from the engineer: QuitAdminDialog confirms the way back to technician.</summary>
    Friend Shared Sub Technician()
        Dim d = CurveTests.Open("ToolStripButton_user", "QuitAdminDialog")
        CurveTests.Press(d)
        CurveTests.Gone(d)
        Assert.False(CBool(App.M("LoginAsAdmin")))
    End Sub
End Class
