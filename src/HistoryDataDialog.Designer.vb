<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HistoryDataDialog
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
        Me.DataGridView_history = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_devName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DataGridView_history_alarm = New System.Windows.Forms.DataGridView()
        Me.Button_save = New System.Windows.Forms.Button()
        Me.Button_del_all = New System.Windows.Forms.Button()
        Me.Button_del_selected = New System.Windows.Forms.Button()
        Me.SaveFileDialog_export = New System.Windows.Forms.SaveFileDialog()
        CType(Me.DataGridView_history, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_history_alarm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView_history
        '
        Me.DataGridView_history.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_history.Location = New System.Drawing.Point(8, 56)
        Me.DataGridView_history.Name = "DataGridView_history"
        Me.DataGridView_history.ReadOnly = True
        Me.DataGridView_history.RowTemplate.Height = 23
        Me.DataGridView_history.Size = New System.Drawing.Size(607, 464)
        Me.DataGridView_history.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(228, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 19)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Device:"
        '
        'Label_devName
        '
        Me.Label_devName.AutoSize = True
        Me.Label_devName.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_devName.ForeColor = System.Drawing.Color.Black
        Me.Label_devName.Location = New System.Drawing.Point(320, 21)
        Me.Label_devName.Name = "Label_devName"
        Me.Label_devName.Size = New System.Drawing.Size(59, 19)
        Me.Label_devName.TabIndex = 50
        Me.Label_devName.Text = "TEA-1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(706, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 19)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Alarm Info"
        '
        'DataGridView_history_alarm
        '
        Me.DataGridView_history_alarm.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_history_alarm.Location = New System.Drawing.Point(613, 56)
        Me.DataGridView_history_alarm.Name = "DataGridView_history_alarm"
        Me.DataGridView_history_alarm.ReadOnly = True
        Me.DataGridView_history_alarm.RowTemplate.Height = 23
        Me.DataGridView_history_alarm.Size = New System.Drawing.Size(393, 464)
        Me.DataGridView_history_alarm.TabIndex = 1
        '
        'Button_save
        '
        Me.Button_save.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_save.Location = New System.Drawing.Point(387, 530)
        Me.Button_save.Name = "Button_save"
        Me.Button_save.Size = New System.Drawing.Size(123, 37)
        Me.Button_save.TabIndex = 57
        Me.Button_save.Text = "Export Excel"
        Me.Button_save.UseVisualStyleBackColor = True
        '
        'Button_del_all
        '
        Me.Button_del_all.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_del_all.Location = New System.Drawing.Point(242, 530)
        Me.Button_del_all.Name = "Button_del_all"
        Me.Button_del_all.Size = New System.Drawing.Size(123, 37)
        Me.Button_del_all.TabIndex = 56
        Me.Button_del_all.Text = "Delete All"
        Me.Button_del_all.UseVisualStyleBackColor = True
        '
        'Button_del_selected
        '
        Me.Button_del_selected.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_del_selected.Location = New System.Drawing.Point(73, 530)
        Me.Button_del_selected.Name = "Button_del_selected"
        Me.Button_del_selected.Size = New System.Drawing.Size(141, 37)
        Me.Button_del_selected.TabIndex = 55
        Me.Button_del_selected.Text = "Delete Selection"
        Me.Button_del_selected.UseVisualStyleBackColor = True
        '
        'HistoryDataDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 579)
        Me.Controls.Add(Me.Button_save)
        Me.Controls.Add(Me.Button_del_all)
        Me.Controls.Add(Me.Button_del_selected)
        Me.Controls.Add(Me.Label_devName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DataGridView_history_alarm)
        Me.Controls.Add(Me.DataGridView_history)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HistoryDataDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "history data"
        CType(Me.DataGridView_history, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_history_alarm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView_history As System.Windows.Forms.DataGridView
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label_devName As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DataGridView_history_alarm As System.Windows.Forms.DataGridView
    Friend WithEvents Button_save As System.Windows.Forms.Button
    Friend WithEvents Button_del_all As System.Windows.Forms.Button
    Friend WithEvents Button_del_selected As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog_export As System.Windows.Forms.SaveFileDialog
End Class
