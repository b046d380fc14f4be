''' <summary>
''' Checks that startup skips the login form and lands on the main form, with the database file
''' present and two saved devices loaded and answering.
''' </summary>
<Collection("Program")>
Public Class StartTests
    Private ReadOnly program As Program

    Public Sub New(program As Program)
        ' xUnit passes in the collection's shared Program fixture, so these checks run against the
        ' already started application.
        Me.program = program
    End Sub

    <Fact>
    Public Sub StartsToMainFormWithDatabaseAndSavedDevices()
        Assert.False(App.Run(Function() App.Login.Visible))
        Assert.True(App.Run(Function() App.Main.Visible))
        Assert.Equal(2, App.Run(Function() CType(App.M("ComboBox_choose_scene_dev"), ComboBox).Items.Count))
        Assert.Equal(2, App.M("devCount"))
        Assert.True(File.Exists(Path.Combine(App.Folder, "database.mdb")))
        ' The saved port is opened and both devices answer the scan.
        App.WaitUntil(Function() CType(App.M("TextBox_site_temperature"), TextBox).Text = "25.3", "a reading of Dev1")
    End Sub
End Class
