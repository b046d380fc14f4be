Public Class AboutRenviniaDialog
    Dim index As Integer = 0
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Timer_loop_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_loop.Tick
        Dim charOffset As Integer = 0
        Dim i As Integer
        ' Sum the lengths of the first index lines, which Lines gives without line breaks, so one
        ' is added for each break. The text needs at least five lines, or Lines(i) throws.
        If index > 0 Then
            For i = 0 To index - 1
                charOffset = charOffset + RichTextBox1.Lines(i).Length + 1
            Next
        End If
        RichTextBox1.SelectionStart = charOffset + 1
        RichTextBox1.ScrollToCaret()
        ' Index cycles 0 to 5, so the scroll starts again at the top every six ticks.
        If index = 5 Then
            index = 0
        Else
            index = index + 1
        End If
    End Sub

    Private Sub AboutRenviniaDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RichTextBox1.Select(0, 0)
        Timer_loop.Start()
    End Sub
End Class
