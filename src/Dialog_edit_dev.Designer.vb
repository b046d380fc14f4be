<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_edit_dev
    Inherits Dialog_add_dev

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Text = "OK"
        '
        'Label_add
        '
        Me.Label_add.Text = "Edit Device"
        '
        'Dialog_edit_dev
        '
        Me.Name = "Dialog_edit_dev"
        Me.Text = "Edit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
