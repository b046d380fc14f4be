<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanSpeedDialog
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
        Me.RadioButton_scan_interval_day = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_scan_interval_second = New System.Windows.Forms.RadioButton()
        Me.TextBox_scan_interval = New System.Windows.Forms.TextBox()
        Me.RadioButton_scan_interval_minute = New System.Windows.Forms.RadioButton()
        Me.RadioButton_scan_interval_hour = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 206)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(411, 46)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(55, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(95, 34)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Yes"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(257, 6)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(101, 34)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'RadioButton_scan_interval_day
        '
        Me.RadioButton_scan_interval_day.AutoSize = True
        Me.RadioButton_scan_interval_day.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_scan_interval_day.Location = New System.Drawing.Point(13, 20)
        Me.RadioButton_scan_interval_day.Name = "RadioButton_scan_interval_day"
        Me.RadioButton_scan_interval_day.Size = New System.Drawing.Size(57, 24)
        Me.RadioButton_scan_interval_day.TabIndex = 42
        Me.RadioButton_scan_interval_day.TabStop = True
        Me.RadioButton_scan_interval_day.Text = "day"
        Me.RadioButton_scan_interval_day.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton_scan_interval_second)
        Me.GroupBox1.Controls.Add(Me.TextBox_scan_interval)
        Me.GroupBox1.Controls.Add(Me.RadioButton_scan_interval_minute)
        Me.GroupBox1.Controls.Add(Me.RadioButton_scan_interval_hour)
        Me.GroupBox1.Controls.Add(Me.RadioButton_scan_interval_day)
        Me.GroupBox1.Location = New System.Drawing.Point(34, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(361, 53)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        '
        'RadioButton_scan_interval_second
        '
        Me.RadioButton_scan_interval_second.AutoSize = True
        Me.RadioButton_scan_interval_second.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_scan_interval_second.Location = New System.Drawing.Point(215, 20)
        Me.RadioButton_scan_interval_second.Name = "RadioButton_scan_interval_second"
        Me.RadioButton_scan_interval_second.Size = New System.Drawing.Size(57, 24)
        Me.RadioButton_scan_interval_second.TabIndex = 42
        Me.RadioButton_scan_interval_second.TabStop = True
        Me.RadioButton_scan_interval_second.Text = "sec"
        Me.RadioButton_scan_interval_second.UseVisualStyleBackColor = True
        '
        'TextBox_scan_interval
        '
        Me.TextBox_scan_interval.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_scan_interval.Location = New System.Drawing.Point(279, 18)
        Me.TextBox_scan_interval.Name = "TextBox_scan_interval"
        Me.TextBox_scan_interval.Size = New System.Drawing.Size(53, 29)
        Me.TextBox_scan_interval.TabIndex = 41
        Me.TextBox_scan_interval.Text = "01"
        '
        'RadioButton_scan_interval_minute
        '
        Me.RadioButton_scan_interval_minute.AutoSize = True
        Me.RadioButton_scan_interval_minute.Checked = True
        Me.RadioButton_scan_interval_minute.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_scan_interval_minute.Location = New System.Drawing.Point(154, 20)
        Me.RadioButton_scan_interval_minute.Name = "RadioButton_scan_interval_minute"
        Me.RadioButton_scan_interval_minute.Size = New System.Drawing.Size(57, 24)
        Me.RadioButton_scan_interval_minute.TabIndex = 42
        Me.RadioButton_scan_interval_minute.TabStop = True
        Me.RadioButton_scan_interval_minute.Text = "min"
        Me.RadioButton_scan_interval_minute.UseVisualStyleBackColor = True
        '
        'RadioButton_scan_interval_hour
        '
        Me.RadioButton_scan_interval_hour.AutoSize = True
        Me.RadioButton_scan_interval_hour.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_scan_interval_hour.Location = New System.Drawing.Point(80, 20)
        Me.RadioButton_scan_interval_hour.Name = "RadioButton_scan_interval_hour"
        Me.RadioButton_scan_interval_hour.Size = New System.Drawing.Size(67, 24)
        Me.RadioButton_scan_interval_hour.TabIndex = 42
        Me.RadioButton_scan_interval_hour.TabStop = True
        Me.RadioButton_scan_interval_hour.Text = "hour"
        Me.RadioButton_scan_interval_hour.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(120, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(199, 19)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Fetch data interval"
        '
        'ScanSpeedDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 291)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScanSpeedDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "scan speed"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RadioButton_scan_interval_day As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_scan_interval_second As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_scan_interval As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_scan_interval_minute As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_scan_interval_hour As System.Windows.Forms.RadioButton
    Private WithEvents Label1 As System.Windows.Forms.Label

End Class
