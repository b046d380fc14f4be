<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_history_curve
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
        Me.DateTimePicker_to = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_from = New System.Windows.Forms.DateTimePicker()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox_minute_to = New System.Windows.Forms.TextBox()
        Me.TextBox_minute_from = New System.Windows.Forms.TextBox()
        Me.TextBox_hour_to = New System.Windows.Forms.TextBox()
        Me.TextBox_hour_from = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_name = New System.Windows.Forms.ComboBox()
        Me.CheckBox_all = New System.Windows.Forms.CheckBox()
        Me.TextBox_curve_low_limit = New System.Windows.Forms.TextBox()
        Me.TextBox_curve_high_limit = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 217)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(411, 44)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(60, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(85, 32)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Yes"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(264, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(87, 33)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'DateTimePicker_to
        '
        Me.DateTimePicker_to.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DateTimePicker_to.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker_to.Location = New System.Drawing.Point(79, 140)
        Me.DateTimePicker_to.Name = "DateTimePicker_to"
        Me.DateTimePicker_to.Size = New System.Drawing.Size(108, 26)
        Me.DateTimePicker_to.TabIndex = 25
        '
        'DateTimePicker_from
        '
        Me.DateTimePicker_from.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DateTimePicker_from.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker_from.Location = New System.Drawing.Point(79, 92)
        Me.DateTimePicker_from.Name = "DateTimePicker_from"
        Me.DateTimePicker_from.Size = New System.Drawing.Size(108, 26)
        Me.DateTimePicker_from.TabIndex = 26
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label44.Location = New System.Drawing.Point(37, 145)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(40, 16)
        Me.Label44.TabIndex = 28
        Me.Label44.Text = "End:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(238, 142)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(13, 18)
        Me.Label46.TabIndex = 30
        Me.Label46.Text = ":"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(238, 94)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(13, 18)
        Me.Label45.TabIndex = 27
        Me.Label45.Text = ":"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label43.Location = New System.Drawing.Point(22, 98)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(56, 16)
        Me.Label43.TabIndex = 29
        Me.Label43.Text = "Start:"
        '
        'TextBox_minute_to
        '
        Me.TextBox_minute_to.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_minute_to.Location = New System.Drawing.Point(258, 140)
        Me.TextBox_minute_to.Name = "TextBox_minute_to"
        Me.TextBox_minute_to.Size = New System.Drawing.Size(32, 26)
        Me.TextBox_minute_to.TabIndex = 22
        Me.TextBox_minute_to.Text = "59"
        '
        'TextBox_minute_from
        '
        Me.TextBox_minute_from.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_minute_from.Location = New System.Drawing.Point(258, 92)
        Me.TextBox_minute_from.Name = "TextBox_minute_from"
        Me.TextBox_minute_from.Size = New System.Drawing.Size(32, 26)
        Me.TextBox_minute_from.TabIndex = 21
        Me.TextBox_minute_from.Text = "00"
        '
        'TextBox_hour_to
        '
        Me.TextBox_hour_to.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_hour_to.Location = New System.Drawing.Point(200, 140)
        Me.TextBox_hour_to.Name = "TextBox_hour_to"
        Me.TextBox_hour_to.Size = New System.Drawing.Size(32, 26)
        Me.TextBox_hour_to.TabIndex = 24
        Me.TextBox_hour_to.Text = "23"
        '
        'TextBox_hour_from
        '
        Me.TextBox_hour_from.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_hour_from.Location = New System.Drawing.Point(200, 92)
        Me.TextBox_hour_from.Name = "TextBox_hour_from"
        Me.TextBox_hour_from.Size = New System.Drawing.Size(32, 26)
        Me.TextBox_hour_from.TabIndex = 23
        Me.TextBox_hour_from.Text = "00"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(169, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 19)
        Me.Label1.TabIndex = 45
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(88, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 19)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Device:"
        '
        'ComboBox_name
        '
        Me.ComboBox_name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_name.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ComboBox_name.FormattingEnabled = True
        Me.ComboBox_name.Location = New System.Drawing.Point(176, 35)
        Me.ComboBox_name.Name = "ComboBox_name"
        Me.ComboBox_name.Size = New System.Drawing.Size(108, 27)
        Me.ComboBox_name.TabIndex = 52
        '
        'CheckBox_all
        '
        Me.CheckBox_all.AutoSize = True
        Me.CheckBox_all.Location = New System.Drawing.Point(301, 46)
        Me.CheckBox_all.Name = "CheckBox_all"
        Me.CheckBox_all.Size = New System.Drawing.Size(42, 16)
        Me.CheckBox_all.TabIndex = 64
        Me.CheckBox_all.Text = "All"
        Me.CheckBox_all.UseVisualStyleBackColor = True
        '
        'TextBox_curve_low_limit
        '
        Me.TextBox_curve_low_limit.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_curve_low_limit.Location = New System.Drawing.Point(355, 138)
        Me.TextBox_curve_low_limit.Name = "TextBox_curve_low_limit"
        Me.TextBox_curve_low_limit.Size = New System.Drawing.Size(28, 26)
        Me.TextBox_curve_low_limit.TabIndex = 69
        Me.TextBox_curve_low_limit.Text = "0"
        '
        'TextBox_curve_high_limit
        '
        Me.TextBox_curve_high_limit.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_curve_high_limit.Location = New System.Drawing.Point(355, 92)
        Me.TextBox_curve_high_limit.Name = "TextBox_curve_high_limit"
        Me.TextBox_curve_high_limit.Size = New System.Drawing.Size(28, 26)
        Me.TextBox_curve_high_limit.TabIndex = 70
        Me.TextBox_curve_high_limit.Text = "40"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label79.Location = New System.Drawing.Point(306, 146)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(49, 14)
        Me.Label79.TabIndex = 68
        Me.Label79.Text = "lower:"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label81.Location = New System.Drawing.Point(306, 100)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(49, 14)
        Me.Label81.TabIndex = 65
        Me.Label81.Text = "upper:"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.Navy
        Me.Label78.Location = New System.Drawing.Point(385, 147)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(22, 14)
        Me.Label78.TabIndex = 66
        Me.Label78.Text = "℃"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Navy
        Me.Label86.Location = New System.Drawing.Point(385, 101)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(22, 14)
        Me.Label86.TabIndex = 67
        Me.Label86.Text = "℃"
        '
        'Dialog_history_curve
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 291)
        Me.Controls.Add(Me.TextBox_curve_low_limit)
        Me.Controls.Add(Me.TextBox_curve_high_limit)
        Me.Controls.Add(Me.Label79)
        Me.Controls.Add(Me.Label81)
        Me.Controls.Add(Me.Label78)
        Me.Controls.Add(Me.Label86)
        Me.Controls.Add(Me.CheckBox_all)
        Me.Controls.Add(Me.ComboBox_name)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DateTimePicker_to)
        Me.Controls.Add(Me.DateTimePicker_from)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.TextBox_minute_to)
        Me.Controls.Add(Me.TextBox_minute_from)
        Me.Controls.Add(Me.TextBox_hour_to)
        Me.Controls.Add(Me.TextBox_hour_from)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_history_curve"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "history curve"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker_to As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker_from As System.Windows.Forms.DateTimePicker
    Private WithEvents Label44 As System.Windows.Forms.Label
    Private WithEvents Label46 As System.Windows.Forms.Label
    Private WithEvents Label45 As System.Windows.Forms.Label
    Private WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TextBox_minute_to As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_minute_from As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_hour_to As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_hour_from As System.Windows.Forms.TextBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_name As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_all As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_curve_low_limit As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_curve_high_limit As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label

End Class
