' Shows a square colour swatch button beside a label in a two-column panel, with the label in
' column 0 and the button in column 1. Clicking the button opens a ColorDialog. If the user picks
' a colour, it becomes the button's BackColor. The owning MainForm is then asked to refresh either
' the history chart or the live chart series colours, depending on the mode set through
' setHistoryMode. The chosen colour is read back through buttonColor.
Imports System.Windows.Forms

Public Class Control_color
    Inherits TableLayoutPanel

    ''' <summary>
    ''' Stored by the constructor so that the click handler can ask the form to redraw the chart
    ''' series colours.
    ''' </summary>
    Private mainForm As MainForm
    ''' <summary>
    ''' Decides which of the form's refresh methods a colour change calls; it stays False until
    ''' setHistoryMode is called.
    ''' </summary>
    Private IsHistoryMode As Boolean = False

    Public Function GetColor() As Color
        Dim r, g, b As Integer
        Dim rgbColor As Color

        ' Rnd returns a value in [0,1), so 255*Rnd() stays below 255 and Int floors it, giving
        ' each channel a whole number from 0 to 254; for example, Rnd()=0.5 gives 127.
        r = Int(255 * Rnd())
        g = Int(255 * Rnd())
        b = Int(255 * Rnd())

        rgbColor = Color.FromArgb(r, g, b)

        Return rgbColor
    End Function

    Sub New(parent As MainForm, ByVal width As Integer, ByVal height As Integer, ByVal btnColor As Color)
        '获取调用的窗体/控件指针
        mainForm = parent

        '设置控件属性
        Me.Width = width        '组件总宽度
        Me.Height = height      '组件总高度

        '向table添加控件（新建Label并设置）
        Dim labelShow As New Label()
        labelShow.TextAlign = ContentAlignment.MiddleRight       '设置文本框居右
        Me.Controls.Add(labelShow, 0, 0)

        Dim ControlColorBtn = New Button()
        ControlColorBtn.BackColor = btnColor            '设置颜色
        ' For example, a panel height of 40 gives a 30x30 button.
        ControlColorBtn.Height = Me.Height - 10      '比控件高度小10时最美观（手调出来的）
        ControlColorBtn.Width = ControlColorBtn.Height  '保证按钮为正方形
        ControlColorBtn.FlatStyle = FlatStyle.Flat      '设置按钮平滑的效果，不然有阴影效果

        '设置列的列宽
        Me.ColumnStyles.Add(New ColumnStyle())
        Me.ColumnStyles.Add(New ColumnStyle())
        Me.ColumnStyles(0).SizeType = SizeType.Percent
        Me.ColumnStyles(1).SizeType = SizeType.Percent
        Me.ColumnStyles(0).Width = 30
        Me.ColumnStyles(1).Width = 70
        ' The button must sit in cell (1,0), because the next line and buttonColor both find it by
        ' that position.
        Me.Controls.Add(ControlColorBtn, 1, 0)
        Me.GetControlFromPosition(1, 0).Margin = New Padding(0, 3, 0, 2)   '设置控件和表格线的间距，使更加美观
        Me.Margin = New Padding(0, 0, 0, 0)

        AddHandler ControlColorBtn.Click, AddressOf colorButton_Click
    End Sub

    Private Sub colorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dialog As New System.Windows.Forms.ColorDialog()

        ' Cancelling leaves both the button colour and the chart untouched.
        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The sender is the swatch button itself, so the chosen colour is kept only on the
            ' button.
            DirectCast(sender, Button).BackColor = dialog.Color

            If IsHistoryMode Then
                mainForm.refreshHistoryTempChartSeriesColor()
            Else
                mainForm.refreshTempChartSeriesColor()
            End If
        End If
    End Sub

    '自定义函数：设置曲线的mode
    Public Sub setHistoryMode(ByVal historyMode As Boolean)
        IsHistoryMode = historyMode
    End Sub

    '自定义函数：设置组件的宽
    Public Sub setComponentWidth(ByVal width As Integer)
        Me.Width = width
    End Sub

    '自定义函数：设置组件的高
    Public Sub setComponentHeight(ByVal height As Integer)
        Me.Height = height
    End Sub

    '自定义函数：设置组件两列的百分比（0-100）
    Public Sub setComponentPercent(ByVal x As Integer, ByVal y As Integer)
        ' Both columns use Percent sizing, so x and y are relative shares; (30,70) restores the
        ' constructor's split.
        Me.ColumnStyles(0).Width = x
        Me.ColumnStyles(1).Width = y
    End Sub

    '自定义属性：颜色的值
    Public Property buttonColor As Color
        Get
            ' The cast relies on cell (1,0) holding the Button that the constructor placed there.
            Dim colorButton As Button = DirectCast(Me.GetControlFromPosition(1, 0), Button)
            Return colorButton.BackColor
        End Get
        Set(value As Color)

        End Set
    End Property

End Class
