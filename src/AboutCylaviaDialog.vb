''' <summary>
''' About dialog: one handler closes it with an OK result, another with Cancel, and clicking the
''' website label passes a fixed web address to Process.Start, which opens it in the system's
''' default handler.
''' </summary>
Public Class AboutCylaviaDialog
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub Label_website_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_website.Click
        System.Diagnostics.Process.Start("http://www.caldatia.example")
    End Sub
End Class
