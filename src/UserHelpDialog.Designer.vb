<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserHelpDialog
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。    
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WebBrowser_userhelp = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'WebBrowser_userhelp
        '
        Me.WebBrowser_userhelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser_userhelp.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser_userhelp.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser_userhelp.Name = "WebBrowser_userhelp"
        Me.WebBrowser_userhelp.Size = New System.Drawing.Size(1018, 740)
        Me.WebBrowser_userhelp.TabIndex = 0
        '
        'UserHelpDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.WebBrowser_userhelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserHelpDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "user manual"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowser_userhelp As System.Windows.Forms.WebBrowser
End Class
