''' <summary>
''' Changes the engineer password kept in Settings.ini (section Settings, key password), which
''' Dialog_change_user checks. While none is set, the empty password is the old one.
''' </summary>
Public Class ChangePasswordDialog
    ''' <summary>
    ''' A wrong old password or two new ones that differ is told and the dialog stays
    ''' open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim iniPath As String = Application.StartupPath & "\Settings.ini"
        If TextBox_old_password.Text <> MainForm.GetINI("Settings", "password", "", iniPath) Then
            MessageBox.Show("Wrong old password!", "warning")
            Exit Sub
        End If
        If TextBox_new_password.Text <> TextBox_confirm_password.Text Then
            MessageBox.Show("The two new passwords differ!", "warning")
            Exit Sub
        End If
        MainForm.WriteINI("Settings", "password", TextBox_new_password.Text, iniPath)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog is a default instance, so the typed passwords are cleared for the next opening.
    ''' </summary>
    Private Sub ChangePasswordDialog_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        TextBox_old_password.Clear()
        TextBox_new_password.Clear()
        TextBox_confirm_password.Clear()
    End Sub
End Class
