''' <summary>
''' Software info: the program's name, as the splash LoginForm shows it, and its version.
''' </summary>
Public Class AboutVersionDialog
    Private Sub AboutVersionDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label_version.Text = "Version: " & My.Application.Info.Version.ToString()
    End Sub
End Class
