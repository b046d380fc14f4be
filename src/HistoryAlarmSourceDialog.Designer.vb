<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HistoryAlarmSourceDialog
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox_minute_to = New System.Windows.Forms.TextBox()
        Me.TextBox_minute_from = New System.Windows.Forms.TextBox()
        Me.TextBox_hour_to = New System.Windows.Forms.TextBox()
        Me.TextBox_hour_from = New System.Windows.Forms.TextBox()
        Me.CheckBox_all = New System.Windows.Forms.CheckBox()
        Me.ComboBox_name = New System.Windows.Forms.ComboBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 227)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(411, 43)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(47, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(111, 37)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Yes"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(251, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(114, 36)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'DateTimePicker_to
        '
        Me.DateTimePicker_to.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DateTimePicker_to.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker_to.Location = New System.Drawing.Point(117, 158)
        Me.DateTimePicker_to.Name = "DateTimePicker_to"
        Me.DateTimePicker_to.Size = New System.Drawing.Size(157, 29)
        Me.DateTimePicker_to.TabIndex = 56
        '
        'DateTimePicker_from
        '
        Me.DateTimePicker_from.CalendarFont = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker_from.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker_from.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker_from.Location = New System.Drawing.Point(117, 101)
        Me.DateTimePicker_from.Name = "DateTimePicker_from"
        Me.DateTimePicker_from.Size = New System.Drawing.Size(157, 29)
        Me.DateTimePicker_from.TabIndex = 57
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label44.Location = New System.Drawing.Point(73, 164)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(39, 19)
        Me.Label44.TabIndex = 59
        Me.Label44.Text = "To:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(340, 161)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(13, 18)
        Me.Label46.TabIndex = 62
        Me.Label46.Text = ":"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(340, 105)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(13, 18)
        Me.Label45.TabIndex = 58
        Me.Label45.Text = ":"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(94, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 19)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Device:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label43.Location = New System.Drawing.Point(54, 107)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(59, 19)
        Me.Label43.TabIndex = 60
        Me.Label43.Text = "From:"
        '
        'TextBox_minute_to
        '
        Me.TextBox_minute_to.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_minute_to.Location = New System.Drawing.Point(358, 158)
        Me.TextBox_minute_to.Name = "TextBox_minute_to"
        Me.TextBox_minute_to.Size = New System.Drawing.Size(32, 29)
        Me.TextBox_minute_to.TabIndex = 52
        Me.TextBox_minute_to.Text = "59"
        '
        'TextBox_minute_from
        '
        Me.TextBox_minute_from.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_minute_from.Location = New System.Drawing.Point(358, 101)
        Me.TextBox_minute_from.Name = "TextBox_minute_from"
        Me.TextBox_minute_from.Size = New System.Drawing.Size(32, 29)
        Me.TextBox_minute_from.TabIndex = 51
        Me.TextBox_minute_from.Text = "00"
        '
        'TextBox_hour_to
        '
        Me.TextBox_hour_to.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_hour_to.Location = New System.Drawing.Point(300, 158)
        Me.TextBox_hour_to.Name = "TextBox_hour_to"
        Me.TextBox_hour_to.Size = New System.Drawing.Size(32, 29)
        Me.TextBox_hour_to.TabIndex = 55
        Me.TextBox_hour_to.Text = "23"
        '
        'TextBox_hour_from
        '
        Me.TextBox_hour_from.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_hour_from.Location = New System.Drawing.Point(300, 101)
        Me.TextBox_hour_from.Name = "TextBox_hour_from"
        Me.TextBox_hour_from.Size = New System.Drawing.Size(32, 29)
        Me.TextBox_hour_from.TabIndex = 53
        Me.TextBox_hour_from.Text = "00"
        '
        'CheckBox_all
        '
        Me.CheckBox_all.AutoSize = True
        Me.CheckBox_all.Location = New System.Drawing.Point(312, 43)
        Me.CheckBox_all.Name = "CheckBox_all"
        Me.CheckBox_all.Size = New System.Drawing.Size(42, 16)
        Me.CheckBox_all.TabIndex = 63
        Me.CheckBox_all.Text = "All"
        Me.CheckBox_all.UseVisualStyleBackColor = True
        '
        'ComboBox_name
        '
        Me.ComboBox_name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_name.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ComboBox_name.FormattingEnabled = True
        Me.ComboBox_name.Location = New System.Drawing.Point(185, 32)
        Me.ComboBox_name.Name = "ComboBox_name"
        Me.ComboBox_name.Size = New System.Drawing.Size(101, 27)
        Me.ComboBox_name.TabIndex = 64
        '
        'HistoryAlarmSourceDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 291)
        Me.Controls.Add(Me.ComboBox_name)
        Me.Controls.Add(Me.CheckBox_all)
        Me.Controls.Add(Me.DateTimePicker_to)
        Me.Controls.Add(Me.DateTimePicker_from)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.TextBox_minute_to)
        Me.Controls.Add(Me.TextBox_minute_from)
        Me.Controls.Add(Me.TextBox_hour_to)
        Me.Controls.Add(Me.TextBox_hour_from)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HistoryAlarmSourceDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "alarm data"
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
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TextBox_minute_to As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_minute_from As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_hour_to As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_hour_from As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_all As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_name As System.Windows.Forms.ComboBox
End Class
