''' <summary>
''' Displays user.pdf, found through the application's startup path, inside an embedded web browser
''' control as soon as the dialog loads.
''' </summary>
Public Class UserHelpDialog

    Private Sub WebBrowser_userhelp_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser_userhelp.DocumentCompleted

    End Sub

    Private Sub UserHelpDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WebBrowser_userhelp.Url = New Uri(Application.StartupPath + "./user.pdf")
    End Sub
End Class
