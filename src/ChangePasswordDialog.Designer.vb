<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangePasswordDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label_old_password = New System.Windows.Forms.Label()
        Me.Label_new_password = New System.Windows.Forms.Label()
        Me.Label_confirm_password = New System.Windows.Forms.Label()
        Me.TextBox_old_password = New System.Windows.Forms.TextBox()
        Me.TextBox_new_password = New System.Windows.Forms.TextBox()
        Me.TextBox_confirm_password = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 178)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(411, 41)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(47, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(111, 35)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(253, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(110, 35)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label_old_password
        '
        Me.Label_old_password.AutoSize = True
        Me.Label_old_password.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_old_password.Location = New System.Drawing.Point(30, 40)
        Me.Label_old_password.Name = "Label_old_password"
        Me.Label_old_password.Size = New System.Drawing.Size(129, 19)
        Me.Label_old_password.TabIndex = 4
        Me.Label_old_password.Text = "Old Password:"
        '
        'TextBox_old_password
        '
        Me.TextBox_old_password.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_old_password.Location = New System.Drawing.Point(210, 34)
        Me.TextBox_old_password.Name = "TextBox_old_password"
        Me.TextBox_old_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox_old_password.Size = New System.Drawing.Size(180, 29)
        Me.TextBox_old_password.TabIndex = 0
        '
        'Label_new_password
        '
        Me.Label_new_password.AutoSize = True
        Me.Label_new_password.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_new_password.Location = New System.Drawing.Point(30, 85)
        Me.Label_new_password.Name = "Label_new_password"
        Me.Label_new_password.Size = New System.Drawing.Size(129, 19)
        Me.Label_new_password.TabIndex = 5
        Me.Label_new_password.Text = "New Password:"
        '
        'TextBox_new_password
        '
        Me.TextBox_new_password.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_new_password.Location = New System.Drawing.Point(210, 79)
        Me.TextBox_new_password.Name = "TextBox_new_password"
        Me.TextBox_new_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox_new_password.Size = New System.Drawing.Size(180, 29)
        Me.TextBox_new_password.TabIndex = 1
        '
        'Label_confirm_password
        '
        Me.Label_confirm_password.AutoSize = True
        Me.Label_confirm_password.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_confirm_password.Location = New System.Drawing.Point(30, 130)
        Me.Label_confirm_password.Name = "Label_confirm_password"
        Me.Label_confirm_password.Size = New System.Drawing.Size(169, 19)
        Me.Label_confirm_password.TabIndex = 6
        Me.Label_confirm_password.Text = "Confirm Password:"
        '
        'TextBox_confirm_password
        '
        Me.TextBox_confirm_password.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_confirm_password.Location = New System.Drawing.Point(210, 124)
        Me.TextBox_confirm_password.Name = "TextBox_confirm_password"
        Me.TextBox_confirm_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox_confirm_password.Size = New System.Drawing.Size(180, 29)
        Me.TextBox_confirm_password.TabIndex = 2
        '
        'ChangePasswordDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 231)
        Me.Controls.Add(Me.TextBox_confirm_password)
        Me.Controls.Add(Me.TextBox_new_password)
        Me.Controls.Add(Me.TextBox_old_password)
        Me.Controls.Add(Me.Label_confirm_password)
        Me.Controls.Add(Me.Label_new_password)
        Me.Controls.Add(Me.Label_old_password)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChangePasswordDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change Password"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_old_password As System.Windows.Forms.Label
    Friend WithEvents Label_new_password As System.Windows.Forms.Label
    Friend WithEvents Label_confirm_password As System.Windows.Forms.Label
    Friend WithEvents TextBox_old_password As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_new_password As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_confirm_password As System.Windows.Forms.TextBox

End Class
