''' <summary>
''' Asks for the engineer password, kept in Settings.ini (section Settings, key password). While none
''' is set, the empty password is the right one.
''' </summary>
Public Class Dialog_change_user
    ''' <summary>
    ''' A wrong password is told and the dialog stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim iniPath As String = Application.StartupPath & "\Settings.ini"
        If TextBox_password.Text <> MainForm.GetINI("Settings", "password", "", iniPath) Then
            MessageBox.Show("Wrong password!", "warning")
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog is a default instance, so the typed password is cleared for the next opening.
    ''' </summary>
    Private Sub Dialog_change_user_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        TextBox_password.Clear()
    End Sub
End Class
