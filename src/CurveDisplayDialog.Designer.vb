<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurveDisplayDialog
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.RadioButton_curve_display_set = New System.Windows.Forms.RadioButton()
        Me.DateTimePicker_to = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_from = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_minute_to = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_minute_from = New System.Windows.Forms.TextBox()
        Me.TextBox_hour_to = New System.Windows.Forms.TextBox()
        Me.RadioButton_curve_display_now = New System.Windows.Forms.RadioButton()
        Me.TextBox_hour_from = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_temp = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 237)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(411, 43)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(49, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(107, 32)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Yes"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(252, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(112, 32)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.RadioButton_curve_display_set)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker_to)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker_from)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBox_minute_to)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextBox_minute_from)
        Me.GroupBox1.Controls.Add(Me.TextBox_hour_to)
        Me.GroupBox1.Controls.Add(Me.RadioButton_curve_display_now)
        Me.GroupBox1.Controls.Add(Me.TextBox_hour_from)
        Me.GroupBox1.Location = New System.Drawing.Point(37, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(361, 144)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scan Setting"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(287, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 18)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = ":"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(287, 66)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(13, 18)
        Me.Label45.TabIndex = 50
        Me.Label45.Text = ":"
        '
        'RadioButton_curve_display_set
        '
        Me.RadioButton_curve_display_set.AutoSize = True
        Me.RadioButton_curve_display_set.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_curve_display_set.Location = New System.Drawing.Point(219, 20)
        Me.RadioButton_curve_display_set.Name = "RadioButton_curve_display_set"
        Me.RadioButton_curve_display_set.Size = New System.Drawing.Size(107, 24)
        Me.RadioButton_curve_display_set.TabIndex = 42
        Me.RadioButton_curve_display_set.TabStop = True
        Me.RadioButton_curve_display_set.Text = "Set time"
        Me.RadioButton_curve_display_set.UseVisualStyleBackColor = True
        '
        'DateTimePicker_to
        '
        Me.DateTimePicker_to.Enabled = False
        Me.DateTimePicker_to.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DateTimePicker_to.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker_to.Location = New System.Drawing.Point(74, 104)
        Me.DateTimePicker_to.Name = "DateTimePicker_to"
        Me.DateTimePicker_to.Size = New System.Drawing.Size(157, 29)
        Me.DateTimePicker_to.TabIndex = 48
        '
        'DateTimePicker_from
        '
        Me.DateTimePicker_from.Enabled = False
        Me.DateTimePicker_from.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DateTimePicker_from.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker_from.Location = New System.Drawing.Point(74, 62)
        Me.DateTimePicker_from.Name = "DateTimePicker_from"
        Me.DateTimePicker_from.Size = New System.Drawing.Size(157, 29)
        Me.DateTimePicker_from.TabIndex = 48
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(11, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 19)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "end:"
        '
        'TextBox_minute_to
        '
        Me.TextBox_minute_to.Enabled = False
        Me.TextBox_minute_to.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_minute_to.Location = New System.Drawing.Point(306, 104)
        Me.TextBox_minute_to.Name = "TextBox_minute_to"
        Me.TextBox_minute_to.Size = New System.Drawing.Size(32, 29)
        Me.TextBox_minute_to.TabIndex = 46
        Me.TextBox_minute_to.Text = "00"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(11, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 19)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "start："
        '
        'TextBox_minute_from
        '
        Me.TextBox_minute_from.Enabled = False
        Me.TextBox_minute_from.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_minute_from.Location = New System.Drawing.Point(306, 62)
        Me.TextBox_minute_from.Name = "TextBox_minute_from"
        Me.TextBox_minute_from.Size = New System.Drawing.Size(32, 29)
        Me.TextBox_minute_from.TabIndex = 46
        Me.TextBox_minute_from.Text = "00"
        '
        'TextBox_hour_to
        '
        Me.TextBox_hour_to.Enabled = False
        Me.TextBox_hour_to.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_hour_to.Location = New System.Drawing.Point(249, 104)
        Me.TextBox_hour_to.Name = "TextBox_hour_to"
        Me.TextBox_hour_to.Size = New System.Drawing.Size(32, 29)
        Me.TextBox_hour_to.TabIndex = 47
        Me.TextBox_hour_to.Text = "00"
        '
        'RadioButton_curve_display_now
        '
        Me.RadioButton_curve_display_now.AutoSize = True
        Me.RadioButton_curve_display_now.Checked = True
        Me.RadioButton_curve_display_now.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_curve_display_now.Location = New System.Drawing.Point(34, 20)
        Me.RadioButton_curve_display_now.Name = "RadioButton_curve_display_now"
        Me.RadioButton_curve_display_now.Size = New System.Drawing.Size(107, 24)
        Me.RadioButton_curve_display_now.TabIndex = 42
        Me.RadioButton_curve_display_now.TabStop = True
        Me.RadioButton_curve_display_now.Text = "All time"
        Me.RadioButton_curve_display_now.UseVisualStyleBackColor = True
        '
        'TextBox_hour_from
        '
        Me.TextBox_hour_from.Enabled = False
        Me.TextBox_hour_from.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_hour_from.Location = New System.Drawing.Point(249, 62)
        Me.TextBox_hour_from.Name = "TextBox_hour_from"
        Me.TextBox_hour_from.Size = New System.Drawing.Size(32, 29)
        Me.TextBox_hour_from.TabIndex = 47
        Me.TextBox_hour_from.Text = "00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(310, 196)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 19)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "℃"
        '
        'TextBox_temp
        '
        Me.TextBox_temp.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_temp.Location = New System.Drawing.Point(253, 186)
        Me.TextBox_temp.Name = "TextBox_temp"
        Me.TextBox_temp.Size = New System.Drawing.Size(51, 29)
        Me.TextBox_temp.TabIndex = 47
        Me.TextBox_temp.Text = "0"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label43.Location = New System.Drawing.Point(156, 11)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(139, 19)
        Me.Label43.TabIndex = 44
        Me.Label43.Text = "Curve Setting"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(48, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(199, 19)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Axis-Y start value:"
        '
        'CurveDisplayDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 291)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TextBox_temp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CurveDisplayDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "curve setting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_curve_display_set As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_curve_display_now As System.Windows.Forms.RadioButton
    Private WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker_from As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox_minute_from As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_hour_from As System.Windows.Forms.TextBox
    Private WithEvents Label45 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_temp As System.Windows.Forms.TextBox
    Private WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker_to As System.Windows.Forms.DateTimePicker
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_minute_to As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_hour_to As System.Windows.Forms.TextBox
    Private WithEvents Label3 As System.Windows.Forms.Label

End Class
