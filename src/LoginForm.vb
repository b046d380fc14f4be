Imports System.Windows.Forms.DataVisualization.Charting
Public Class LoginForm
    ''' <summary>
    ''' Created together with the login form, so every tick shows this same main window.
    ''' </summary>
    Private mainForm As New MainForm()

    Private Sub Label_website_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_website.Click
        ' Process.Start gives the address to the system's default handler.
        System.Diagnostics.Process.Start("http://www.sample-materials.example")
    End Sub

    Private Sub Timer_login_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_login.Tick
        ' Hiding rather than closing leaves this form in memory.
        Me.Hide()
        mainForm.Show()
        ' Disabling the timer stops later ticks from repeating the switch.
        Timer_login.Enabled = False
    End Sub

    Private Sub Label_tel_Click(sender As System.Object, e As System.EventArgs) Handles Label_tel.Click

    End Sub

    Private Sub Label_fax_Click(sender As System.Object, e As System.EventArgs) Handles Label_fax.Click

    End Sub
End Class
