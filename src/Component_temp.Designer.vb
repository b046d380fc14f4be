<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Component_temp
    Inherits System.ComponentModel.Component

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Windows 窗体设计器支持该功能
        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'Windows 窗体设计器支持该功能
        InitializeComponent()
    End Sub

    'Component 重写 Dispose，以清理组件列表。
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

    'Component 设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Component 设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel_temp = New System.Windows.Forms.TableLayoutPanel
        '
        'TableLayoutPanel_temp
        '
        Me.TableLayoutPanel_temp.ColumnCount = 2
        Me.TableLayoutPanel_temp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_temp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_temp.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_temp.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_temp.Name = "TableLayoutPanel_temp"
        Me.TableLayoutPanel_temp.RowCount = 1
        Me.TableLayoutPanel_temp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_temp.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel_temp.TabIndex = 0

    End Sub

    Friend WithEvents TableLayoutPanel_temp As System.Windows.Forms.TableLayoutPanel

End Class
