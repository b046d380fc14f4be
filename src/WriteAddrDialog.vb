''' <summary>
''' Dialog that closes with OK only after mainForm.checkDevAddr rejects no address conflict for the
''' entry at index; Cancel closes it directly.
''' </summary>
Public Class WriteAddrDialog

    Public mainForm As MainForm
    Public index As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Convert.ToByte throws if the spinner value is outside 0–255; a True result keeps the
        ' dialog open after warning.
        If mainForm.checkDevAddr(Convert.ToByte(NumericUpDown_addr.Value), index) = True Then
            MessageBox.Show("设备地址重复！", "warning")
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
