''' <summary>
''' Collects a serial port name and baud rate; callers should read portName and baudRate only after
''' the dialog closes with DialogResult.OK, since Cancel leaves them unchanged.
''' </summary>
Public Class ComSettingDialog
    Public portName As String = ""
    Public baudRate As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Me.ComboBox_com.SelectedIndex < 0 Then
            MessageBox.Show("Please choose a serial port!", "Hint")
            ' Leaving early keeps the dialog open so the user can still pick a port.
            Exit Sub
        End If

        Me.portName = Me.ComboBox_com.Text
        ' Int32.Parse throws if the baud-rate text is empty or not an integer.
        Me.baudRate = Int32.Parse(Me.ComboBox_baudrate.Text)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ComSettingDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
