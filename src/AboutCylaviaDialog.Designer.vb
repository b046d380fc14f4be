<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutCylaviaDialog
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label_website = New System.Windows.Forms.Label()
        Me.Label_fax = New System.Windows.Forms.Label()
        Me.Label_tel = New System.Windows.Forms.Label()
        Me.PictureBox_logo = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox_logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(33, 170)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "赛伦科技简介："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(33, 207)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(632, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "    赛伦公司是一家致力于高效导热接口和精密半导体制冷电子新材料的研发、生产及销"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(33, 232)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(632, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "售的高新技术企业，拥有国际性的研发团队。公司的主要研发人员来自美国，在电子导热"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(33, 257)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(632, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "新材料领域拥有20多年的研发经验，能根据客户的具体需求开发出性价比最高的导热接口"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(33, 283)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(632, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "材料。目前已经建立高效率的全自动化生产线和热传实验室，研发、生产的精密设备大部"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(33, 308)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(632, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "份从德国、美国和日本进口，具备综合测试导热材料的各种能力，包括导热性，稳定性，"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(33, 332)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(632, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "绝缘性以及各种恶劣环境下的可靠性等。公司研发的电子新材料，广泛用于光电、通讯、"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(34, 356)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(280, 16)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "IT、医疗、军工、新能源等多个行业。"
        '
        'Label_website
        '
        Me.Label_website.AutoSize = True
        Me.Label_website.Font = New System.Drawing.Font("宋体", 14.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_website.ForeColor = System.Drawing.Color.Navy
        Me.Label_website.Location = New System.Drawing.Point(465, 419)
        Me.Label_website.Name = "Label_website"
        Me.Label_website.Size = New System.Drawing.Size(189, 19)
        Me.Label_website.TabIndex = 10
        Me.Label_website.Text = "www.caldatia.example"
        '
        'Label_fax
        '
        Me.Label_fax.AutoSize = True
        Me.Label_fax.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_fax.ForeColor = System.Drawing.Color.Navy
        Me.Label_fax.Location = New System.Drawing.Point(259, 421)
        Me.Label_fax.Name = "Label_fax"
        Me.Label_fax.Size = New System.Drawing.Size(179, 19)
        Me.Label_fax.TabIndex = 11
        Me.Label_fax.Text = "Fax: 0100-5550199"
        '
        'Label_tel
        '
        Me.Label_tel.AutoSize = True
        Me.Label_tel.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_tel.ForeColor = System.Drawing.Color.Navy
        Me.Label_tel.Location = New System.Drawing.Point(33, 421)
        Me.Label_tel.Name = "Label_tel"
        Me.Label_tel.Size = New System.Drawing.Size(179, 19)
        Me.Label_tel.TabIndex = 12
        Me.Label_tel.Text = "Tel: 0100-5550100"
        '
        'PictureBox_logo
        '
        Me.PictureBox_logo.Image = My.Resources.Resources.logo
        Me.PictureBox_logo.Location = New System.Drawing.Point(253, 1)
        Me.PictureBox_logo.Name = "PictureBox_logo"
        Me.PictureBox_logo.Size = New System.Drawing.Size(180, 159)
        Me.PictureBox_logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_logo.TabIndex = 0
        Me.PictureBox_logo.TabStop = False
        '
        'AboutCylaviaDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(702, 466)
        Me.Controls.Add(Me.Label_website)
        Me.Controls.Add(Me.Label_fax)
        Me.Controls.Add(Me.Label_tel)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox_logo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutCylaviaDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "关于赛伦"
        CType(Me.PictureBox_logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox_logo As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label_website As System.Windows.Forms.Label
    Friend WithEvents Label_fax As System.Windows.Forms.Label
    Friend WithEvents Label_tel As System.Windows.Forms.Label
End Class
