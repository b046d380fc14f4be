<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FactorySettingDialog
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox_fan_work_interval = New System.Windows.Forms.TextBox()
        Me.TextBox_fan_work_time = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox_low_temp_limit = New System.Windows.Forms.TextBox()
        Me.TextBox_high_temp_limit = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox_heat_sensitivity = New System.Windows.Forms.TextBox()
        Me.TextBox_heat_temperature = New System.Windows.Forms.TextBox()
        Me.TextBox_freeze_sensitivity = New System.Windows.Forms.TextBox()
        Me.TextBox_freeze_temperature = New System.Windows.Forms.TextBox()
        Me.RadioButton_freeze = New System.Windows.Forms.RadioButton()
        Me.RadioButton_pid = New System.Windows.Forms.RadioButton()
        Me.RadioButton_heatandcool = New System.Windows.Forms.RadioButton()
        Me.RadioButton_heat = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button_default = New System.Windows.Forms.Button()
        Me.TextBox_fake_temp = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label_heat_temp = New System.Windows.Forms.Label()
        Me.Label_cool_temp = New System.Windows.Forms.Label()
        Me.Label_heat_sensitivity = New System.Windows.Forms.Label()
        Me.Label_cool_sensitivity = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.63504!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.36496!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(129, 244)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(411, 37)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(56, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(92, 31)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Set"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(262, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 31)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Quit"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox_fan_work_interval)
        Me.GroupBox3.Controls.Add(Me.TextBox_fan_work_time)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Location = New System.Drawing.Point(530, 66)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(154, 94)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Exhausting Fan Setting"
        '
        'TextBox_fan_work_interval
        '
        Me.TextBox_fan_work_interval.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_fan_work_interval.Location = New System.Drawing.Point(80, 61)
        Me.TextBox_fan_work_interval.Name = "TextBox_fan_work_interval"
        Me.TextBox_fan_work_interval.Size = New System.Drawing.Size(31, 23)
        Me.TextBox_fan_work_interval.TabIndex = 11
        '
        'TextBox_fan_work_time
        '
        Me.TextBox_fan_work_time.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_fan_work_time.Location = New System.Drawing.Point(80, 25)
        Me.TextBox_fan_work_time.Name = "TextBox_fan_work_time"
        Me.TextBox_fan_work_time.Size = New System.Drawing.Size(31, 23)
        Me.TextBox_fan_work_time.TabIndex = 10
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 68)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 14)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Interval:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 33)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(70, 14)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Duration:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.Location = New System.Drawing.Point(114, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(28, 14)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "min"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(114, 68)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 14)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "hour"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox_low_temp_limit)
        Me.GroupBox2.Controls.Add(Me.TextBox_high_temp_limit)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Location = New System.Drawing.Point(385, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(137, 94)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Alarm Temp Setting"
        '
        'TextBox_low_temp_limit
        '
        Me.TextBox_low_temp_limit.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_low_temp_limit.Location = New System.Drawing.Point(82, 64)
        Me.TextBox_low_temp_limit.Name = "TextBox_low_temp_limit"
        Me.TextBox_low_temp_limit.Size = New System.Drawing.Size(45, 23)
        Me.TextBox_low_temp_limit.TabIndex = 9
        '
        'TextBox_high_temp_limit
        '
        Me.TextBox_high_temp_limit.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_high_temp_limit.Location = New System.Drawing.Point(82, 26)
        Me.TextBox_high_temp_limit.Name = "TextBox_high_temp_limit"
        Me.TextBox_high_temp_limit.Size = New System.Drawing.Size(45, 23)
        Me.TextBox_high_temp_limit.TabIndex = 8
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(10, 31)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 14)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "High-Temp:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(10, 69)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 14)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Low_Temp:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label_heat_temp)
        Me.GroupBox1.Controls.Add(Me.TextBox_heat_sensitivity)
        Me.GroupBox1.Controls.Add(Me.Label_cool_temp)
        Me.GroupBox1.Controls.Add(Me.Label_heat_sensitivity)
        Me.GroupBox1.Controls.Add(Me.TextBox_heat_temperature)
        Me.GroupBox1.Controls.Add(Me.Label_cool_sensitivity)
        Me.GroupBox1.Controls.Add(Me.TextBox_freeze_sensitivity)
        Me.GroupBox1.Controls.Add(Me.TextBox_freeze_temperature)
        Me.GroupBox1.Controls.Add(Me.RadioButton_freeze)
        Me.GroupBox1.Controls.Add(Me.RadioButton_pid)
        Me.GroupBox1.Controls.Add(Me.RadioButton_heatandcool)
        Me.GroupBox1.Controls.Add(Me.RadioButton_heat)
        Me.GroupBox1.Location = New System.Drawing.Point(34, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(345, 96)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "working mode"
        '
        'TextBox_heat_sensitivity
        '
        Me.TextBox_heat_sensitivity.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_heat_sensitivity.Location = New System.Drawing.Point(279, 67)
        Me.TextBox_heat_sensitivity.Name = "TextBox_heat_sensitivity"
        Me.TextBox_heat_sensitivity.Size = New System.Drawing.Size(53, 23)
        Me.TextBox_heat_sensitivity.TabIndex = 7
        '
        'TextBox_heat_temperature
        '
        Me.TextBox_heat_temperature.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_heat_temperature.Location = New System.Drawing.Point(278, 35)
        Me.TextBox_heat_temperature.Name = "TextBox_heat_temperature"
        Me.TextBox_heat_temperature.Size = New System.Drawing.Size(54, 23)
        Me.TextBox_heat_temperature.TabIndex = 6
        '
        'TextBox_freeze_sensitivity
        '
        Me.TextBox_freeze_sensitivity.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_freeze_sensitivity.Location = New System.Drawing.Point(111, 67)
        Me.TextBox_freeze_sensitivity.Name = "TextBox_freeze_sensitivity"
        Me.TextBox_freeze_sensitivity.Size = New System.Drawing.Size(49, 23)
        Me.TextBox_freeze_sensitivity.TabIndex = 5
        '
        'TextBox_freeze_temperature
        '
        Me.TextBox_freeze_temperature.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_freeze_temperature.Location = New System.Drawing.Point(111, 34)
        Me.TextBox_freeze_temperature.Name = "TextBox_freeze_temperature"
        Me.TextBox_freeze_temperature.Size = New System.Drawing.Size(49, 23)
        Me.TextBox_freeze_temperature.TabIndex = 4
        '
        'RadioButton_freeze
        '
        Me.RadioButton_freeze.AutoSize = True
        Me.RadioButton_freeze.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_freeze.Location = New System.Drawing.Point(140, 15)
        Me.RadioButton_freeze.Name = "RadioButton_freeze"
        Me.RadioButton_freeze.Size = New System.Drawing.Size(74, 18)
        Me.RadioButton_freeze.TabIndex = 2
        Me.RadioButton_freeze.Text = "cooling"
        Me.RadioButton_freeze.UseVisualStyleBackColor = True
        '
        'RadioButton_pid
        '
        Me.RadioButton_pid.AutoSize = True
        Me.RadioButton_pid.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_pid.Location = New System.Drawing.Point(296, 15)
        Me.RadioButton_pid.Name = "RadioButton_pid"
        Me.RadioButton_pid.Size = New System.Drawing.Size(46, 18)
        Me.RadioButton_pid.TabIndex = 3
        Me.RadioButton_pid.TabStop = True
        Me.RadioButton_pid.Text = "PID"
        Me.RadioButton_pid.UseVisualStyleBackColor = True
        '
        'RadioButton_heatandcool
        '
        Me.RadioButton_heatandcool.AutoSize = True
        Me.RadioButton_heatandcool.Checked = True
        Me.RadioButton_heatandcool.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_heatandcool.Location = New System.Drawing.Point(12, 15)
        Me.RadioButton_heatandcool.Name = "RadioButton_heatandcool"
        Me.RadioButton_heatandcool.Size = New System.Drawing.Size(116, 18)
        Me.RadioButton_heatandcool.TabIndex = 3
        Me.RadioButton_heatandcool.TabStop = True
        Me.RadioButton_heatandcool.Text = "Bidirectional"
        Me.RadioButton_heatandcool.UseVisualStyleBackColor = True
        '
        'RadioButton_heat
        '
        Me.RadioButton_heat.AutoSize = True
        Me.RadioButton_heat.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_heat.Location = New System.Drawing.Point(219, 15)
        Me.RadioButton_heat.Name = "RadioButton_heat"
        Me.RadioButton_heat.Size = New System.Drawing.Size(74, 18)
        Me.RadioButton_heat.TabIndex = 3
        Me.RadioButton_heat.TabStop = True
        Me.RadioButton_heat.Text = "heating"
        Me.RadioButton_heat.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(280, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 19)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Factory data"
        '
        'Button_default
        '
        Me.Button_default.Location = New System.Drawing.Point(552, 320)
        Me.Button_default.Name = "Button_default"
        Me.Button_default.Size = New System.Drawing.Size(107, 34)
        Me.Button_default.TabIndex = 49
        Me.Button_default.Text = "use default"
        Me.Button_default.UseVisualStyleBackColor = True
        '
        'TextBox_fake_temp
        '
        Me.TextBox_fake_temp.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_fake_temp.Location = New System.Drawing.Point(234, 172)
        Me.TextBox_fake_temp.Name = "TextBox_fake_temp"
        Me.TextBox_fake_temp.Size = New System.Drawing.Size(53, 26)
        Me.TextBox_fake_temp.TabIndex = 52
        Me.TextBox_fake_temp.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(41, 182)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(192, 16)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Simulation Temperature:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(293, 178)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "℃"
        '
        'Label_heat_temp
        '
        Me.Label_heat_temp.AutoSize = True
        Me.Label_heat_temp.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_heat_temp.Location = New System.Drawing.Point(174, 41)
        Me.Label_heat_temp.Name = "Label_heat_temp"
        Me.Label_heat_temp.Size = New System.Drawing.Size(95, 12)
        Me.Label_heat_temp.TabIndex = 55
        Me.Label_heat_temp.Text = "Temperature(H):"
        '
        'Label_cool_temp
        '
        Me.Label_cool_temp.AutoSize = True
        Me.Label_cool_temp.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_cool_temp.Location = New System.Drawing.Point(10, 40)
        Me.Label_cool_temp.Name = "Label_cool_temp"
        Me.Label_cool_temp.Size = New System.Drawing.Size(95, 12)
        Me.Label_cool_temp.TabIndex = 56
        Me.Label_cool_temp.Text = "Temperature(C):"
        '
        'Label_heat_sensitivity
        '
        Me.Label_heat_sensitivity.AutoSize = True
        Me.Label_heat_sensitivity.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_heat_sensitivity.Location = New System.Drawing.Point(173, 73)
        Me.Label_heat_sensitivity.Name = "Label_heat_sensitivity"
        Me.Label_heat_sensitivity.Size = New System.Drawing.Size(101, 12)
        Me.Label_heat_sensitivity.TabIndex = 53
        Me.Label_heat_sensitivity.Text = "Sensitivity(Sh):"
        '
        'Label_cool_sensitivity
        '
        Me.Label_cool_sensitivity.AutoSize = True
        Me.Label_cool_sensitivity.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_cool_sensitivity.Location = New System.Drawing.Point(9, 72)
        Me.Label_cool_sensitivity.Name = "Label_cool_sensitivity"
        Me.Label_cool_sensitivity.Size = New System.Drawing.Size(101, 12)
        Me.Label_cool_sensitivity.TabIndex = 54
        Me.Label_cool_sensitivity.Text = "Sensitivity(Sc):"
        '
        'FactorySettingDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(694, 366)
        Me.Controls.Add(Me.TextBox_fake_temp)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Button_default)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FactorySettingDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Factory data"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_fan_work_interval As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_fan_work_time As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_low_temp_limit As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_high_temp_limit As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_heat_sensitivity As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_heat_temperature As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_freeze_sensitivity As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_freeze_temperature As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_freeze As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_heat As System.Windows.Forms.RadioButton
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_default As System.Windows.Forms.Button
    Friend WithEvents TextBox_fake_temp As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_pid As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_heatandcool As System.Windows.Forms.RadioButton
    Friend WithEvents Label_heat_temp As System.Windows.Forms.Label
    Friend WithEvents Label_cool_temp As System.Windows.Forms.Label
    Friend WithEvents Label_heat_sensitivity As System.Windows.Forms.Label
    Friend WithEvents Label_cool_sensitivity As System.Windows.Forms.Label

End Class
