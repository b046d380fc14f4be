''' <summary>
''' Validates a device name and address before closing with OK. The name must not be blank, and
''' mainForm must report neither the address nor the name as already used. The form must have
''' mainForm set before it loads, because Load reads the port name through it. The port name comes
''' from Settings.ini in the startup folder.
''' </summary>
Public Class Dialog_add_dev
    Public mainForm As MainForm
    ''' <summary>
    ''' The device the address and name checks skip: -1 (none) when adding; Dialog_edit_dev is given
    ''' the edited device's position.
    ''' </summary>
    Public index As Integer = -1

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If TextBox_dev_name.Text.Trim = "" Then
            MessageBox.Show("请输入设备名称！", "warning")
            Exit Sub
        End If

        If mainForm.checkDevAddr(CByte(NumericUpDown_addr.Value), index) Then
            MessageBox.Show("设备地址重复！", "warning")
            Exit Sub
        End If

        ' The blank check trims the name, but the duplicate check is given the untrimmed text.
        If mainForm.checkDevName(TextBox_dev_name.Text, index) Then
            MessageBox.Show("设备名称重复！", "warning")
            Exit Sub
        End If

        ' Any failed check exits early and leaves the dialog open for correction.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog_add_dev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim inifilepath As String = Application.StartupPath & "\Settings.ini"
        ' The field stays empty when the key is missing.
        TextBox_com.Text = mainForm.GetINI("Settings", "portName", "", inifilepath)
    End Sub
End Class
