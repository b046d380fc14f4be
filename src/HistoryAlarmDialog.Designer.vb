<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HistoryAlarmDialog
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
        Me.Label_devName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView_history = New System.Windows.Forms.DataGridView()
        Me.Button_del_selected = New System.Windows.Forms.Button()
        Me.Button_del_all = New System.Windows.Forms.Button()
        Me.Button_save = New System.Windows.Forms.Button()
        Me.SaveFileDialog_export = New System.Windows.Forms.SaveFileDialog()
        CType(Me.DataGridView_history, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_devName
        '
        Me.Label_devName.AutoSize = True
        Me.Label_devName.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_devName.ForeColor = System.Drawing.Color.Black
        Me.Label_devName.Location = New System.Drawing.Point(231, 24)
        Me.Label_devName.Name = "Label_devName"
        Me.Label_devName.Size = New System.Drawing.Size(59, 19)
        Me.Label_devName.TabIndex = 52
        Me.Label_devName.Text = "TEA-1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(142, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 19)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Device:"
        '
        'DataGridView_history
        '
        Me.DataGridView_history.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_history.Location = New System.Drawing.Point(26, 55)
        Me.DataGridView_history.Name = "DataGridView_history"
        Me.DataGridView_history.ReadOnly = True
        Me.DataGridView_history.RowTemplate.Height = 23
        Me.DataGridView_history.Size = New System.Drawing.Size(422, 253)
        Me.DataGridView_history.TabIndex = 51
        '
        'Button_del_selected
        '
        Me.Button_del_selected.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_del_selected.Location = New System.Drawing.Point(26, 314)
        Me.Button_del_selected.Name = "Button_del_selected"
        Me.Button_del_selected.Size = New System.Drawing.Size(131, 37)
        Me.Button_del_selected.TabIndex = 54
        Me.Button_del_selected.Text = "Delete Selection"
        Me.Button_del_selected.UseVisualStyleBackColor = True
        '
        'Button_del_all
        '
        Me.Button_del_all.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_del_all.Location = New System.Drawing.Point(180, 314)
        Me.Button_del_all.Name = "Button_del_all"
        Me.Button_del_all.Size = New System.Drawing.Size(123, 37)
        Me.Button_del_all.TabIndex = 54
        Me.Button_del_all.Text = "Delete All"
        Me.Button_del_all.UseVisualStyleBackColor = True
        '
        'Button_save
        '
        Me.Button_save.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_save.Location = New System.Drawing.Point(325, 314)
        Me.Button_save.Name = "Button_save"
        Me.Button_save.Size = New System.Drawing.Size(123, 37)
        Me.Button_save.TabIndex = 54
        Me.Button_save.Text = "Export Excel"
        Me.Button_save.UseVisualStyleBackColor = True
        '
        'HistoryAlarmDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(477, 363)
        Me.Controls.Add(Me.Button_save)
        Me.Controls.Add(Me.Button_del_all)
        Me.Controls.Add(Me.Button_del_selected)
        Me.Controls.Add(Me.Label_devName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DataGridView_history)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HistoryAlarmDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "history alarm"
        CType(Me.DataGridView_history, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label_devName As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView_history As System.Windows.Forms.DataGridView
    Friend WithEvents Button_del_selected As System.Windows.Forms.Button
    Friend WithEvents Button_del_all As System.Windows.Forms.Button
    Friend WithEvents Button_save As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog_export As System.Windows.Forms.SaveFileDialog
End Class
