<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginForm))
        Me.Label_website = New System.Windows.Forms.Label()
        Me.Label_fax = New System.Windows.Forms.Label()
        Me.Label_tel = New System.Windows.Forms.Label()
        Me.Label_company = New System.Windows.Forms.Label()
        Me.Label_system_name = New System.Windows.Forms.Label()
        Me.Timer_login = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox_logo = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox_logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_website
        '
        Me.Label_website.AutoSize = True
        Me.Label_website.Font = New System.Drawing.Font("宋体", 14.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_website.Location = New System.Drawing.Point(559, 560)
        Me.Label_website.Name = "Label_website"
        Me.Label_website.Size = New System.Drawing.Size(189, 19)
        Me.Label_website.TabIndex = 7
        Me.Label_website.Text = "www.sample-materials.example"
        '
        'Label_fax
        '
        Me.Label_fax.AutoSize = True
        Me.Label_fax.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_fax.Location = New System.Drawing.Point(559, 534)
        Me.Label_fax.Name = "Label_fax"
        Me.Label_fax.Size = New System.Drawing.Size(179, 19)
        Me.Label_fax.TabIndex = 8
        Me.Label_fax.Text = "Fax: 0000-0000002"
        '
        'Label_tel
        '
        Me.Label_tel.AutoSize = True
        Me.Label_tel.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_tel.Location = New System.Drawing.Point(559, 505)
        Me.Label_tel.Name = "Label_tel"
        Me.Label_tel.Size = New System.Drawing.Size(179, 19)
        Me.Label_tel.TabIndex = 9
        Me.Label_tel.Text = "Tel: 0000-0000001"
        '
        'Label_company
        '
        Me.Label_company.AutoSize = True
        Me.Label_company.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_company.Location = New System.Drawing.Point(423, 473)
        Me.Label_company.Name = "Label_company"
        Me.Label_company.Size = New System.Drawing.Size(373, 21)
        Me.Label_company.TabIndex = 6
        Me.Label_company.Text = "Sample Materials Ltd. "
        '
        'Label_system_name
        '
        Me.Label_system_name.AutoSize = True
        Me.Label_system_name.Font = New System.Drawing.Font("MS Reference Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_system_name.Location = New System.Drawing.Point(77, 327)
        Me.Label_system_name.Name = "Label_system_name"
        Me.Label_system_name.Size = New System.Drawing.Size(601, 35)
        Me.Label_system_name.TabIndex = 5
        Me.Label_system_name.Text = "Monitoring And Controlling System V1.0"
        '
        'Timer_login
        '
        Me.Timer_login.Enabled = True
        Me.Timer_login.Interval = 3000
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(168, 381)
        Me.ProgressBar1.MarqueeAnimationSpeed = 27
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(411, 16)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("楷体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(329, 423)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 19)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Login.."
        '
        'PictureBox_logo
        '
        Me.PictureBox_logo.Image = My.Resources.Resources.logo
        Me.PictureBox_logo.Location = New System.Drawing.Point(205, 5)
        Me.PictureBox_logo.Name = "PictureBox_logo"
        Me.PictureBox_logo.Size = New System.Drawing.Size(357, 319)
        Me.PictureBox_logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_logo.TabIndex = 4
        Me.PictureBox_logo.TabStop = False
        '
        'LoginForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 615)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label_website)
        Me.Controls.Add(Me.Label_fax)
        Me.Controls.Add(Me.Label_tel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_company)
        Me.Controls.Add(Me.Label_system_name)
        Me.Controls.Add(Me.PictureBox_logo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "LoginForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome to Cylavia's real‐time monitoring system of TEC air‐conditioner"
        CType(Me.PictureBox_logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_website As System.Windows.Forms.Label
    Friend WithEvents Label_fax As System.Windows.Forms.Label
    Friend WithEvents Label_tel As System.Windows.Forms.Label
    Friend WithEvents Label_company As System.Windows.Forms.Label
    Friend WithEvents Label_system_name As System.Windows.Forms.Label
    Friend WithEvents PictureBox_logo As System.Windows.Forms.PictureBox
    Friend WithEvents Timer_login As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
