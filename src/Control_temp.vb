' Shows a temperature reading in a two-column panel: column 0 holds a caption label, and column 1
' holds a label that starts as the unit sign. setTemperature overwrites that label with the value
' plus the unit, and the width and height setters resize the whole panel.
Imports System.Windows.Forms

Public Class Control_temp
    Inherits TableLayoutPanel

    Sub New(ByVal width As Integer, ByVal height As Integer)
        '设置控件属性
        Me.Width = width        '组件总宽度
        Me.Height = height      '组件总高度

        '向table添加控件（新建Label并设置）
        Dim labelShow As New Label()
        labelShow.Text = "温度："
        labelShow.TextAlign = ContentAlignment.MiddleRight       '设置文本框居右
        Me.Controls.Add(labelShow, 0, 0)

        Dim labelUnit As New Label()
        labelUnit.Text = "℃"
        labelUnit.TextAlign = ContentAlignment.MiddleCenter       '设置文本框居中
        Me.Controls.Add(labelUnit, 1, 0)

        '设置列的列宽
        Me.ColumnStyles.Add(New ColumnStyle())
        Me.ColumnStyles.Add(New ColumnStyle())
        Me.ColumnStyles(0).SizeType = SizeType.Percent
        Me.ColumnStyles(1).SizeType = SizeType.Percent
        ' At 0 and 100 percent, column 0 gets no share of the width, so the caption is squeezed
        ' out and the value label fills the panel.
        Me.ColumnStyles(0).Width = 0
        Me.ColumnStyles(1).Width = 100

        Me.Margin = New Padding(0, 0, 0, 0)
        Me.GetControlFromPosition(1, 0).Margin = New Padding(0, 0, 0, 0)
    End Sub

    '自定义函数：设置组件的宽
    Public Sub setComponentWidth(ByVal width As Integer)
        Me.Width = width
    End Sub

    '自定义函数：设置组件的高
    Public Sub setComponentHeight(ByVal height As Integer)
        Me.Height = height
    End Sub

    '自定义函数：设置温度的值
    Public Sub setTemperature(ByVal value As String)
        ' Cell (1,0) holds labelUnit from the constructor; the unit is appended again on every
        ' call, so "36.5" shows as "36.5℃".
        Me.GetControlFromPosition(1, 0).Text = value + "℃"
    End Sub

End Class
