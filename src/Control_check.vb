''' <summary>
''' Shows a checkbox in a two-column panel and asks the owning MainForm to refresh a temperature
''' chart whenever the box is toggled. The history-mode flag set through setHistoryMode decides
''' whether the historical or the live series is refreshed. checkStatus reads and writes the
''' checkbox by finding it at column 1, row 0.
''' </summary>
Public Class Control_check
    Inherits TableLayoutPanel
    Private mainForm As MainForm
    Private IsHistoryMode As Boolean = False
    Public Sub New(ByVal parent As MainForm, ByVal width As Integer, ByVal height As Integer)
        MyBase.New()
        mainForm = parent
        Me.Width = width
        Me.Height = height

        Dim checkLabel As New Label
        checkLabel.TextAlign = ContentAlignment.MiddleRight
        Me.Controls.Add(checkLabel, 0, 0)

        Dim checkbox As New CheckBox
        checkbox.CheckAlign = ContentAlignment.MiddleLeft

        ' This is set before the CheckedChanged handler is attached, so construction does not
        ' trigger a chart refresh.
        checkbox.Checked = True

        Me.ColumnStyles.Add(New ColumnStyle)
        Me.ColumnStyles.Add(New ColumnStyle)
        Me.ColumnStyles(0).SizeType = SizeType.Percent
        Me.ColumnStyles(1).SizeType = SizeType.Percent
        Me.ColumnStyles(0).Width = 30
        Me.ColumnStyles(1).Width = 70

        Me.Controls.Add(checkbox, 1, 0)
        Me.GetControlFromPosition(1, 0).Margin = New Padding(0, 0, 0, 0)
        Me.Margin = New Padding(0, 0, 0, 0)
        AddHandler checkbox.CheckedChanged, AddressOf status_checkChanged
    End Sub
    Private Sub status_checkChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsHistoryMode Then
            mainForm.refreshHistoryTempChartSeries()
        Else

            mainForm.refreshTempChartSeries()
        End If

    End Sub
    '设置组件宽度
    Public Sub setComponentWidth(ByVal width As Integer)
        Me.Width = width
    End Sub

    '设置组件长度
    Public Sub setComponentHeight(ByVal height As Integer)
        Me.Height = height
    End Sub
    '设置组件是否为历史模式
    Public Sub setHistoryMode(ByVal historyMode As Boolean)
        IsHistoryMode = historyMode
    End Sub

    Public Property checkStatus As Boolean
        Get
            Dim checkbox As CheckBox
            ' The implicit cast assumes the control at column 1, row 0 is still the CheckBox added
            ' in the constructor.
            checkbox = Me.GetControlFromPosition(1, 0)
            Return checkbox.Checked
        End Get
        Set(value As Boolean)
            Dim checkbox As CheckBox
            checkbox = Me.GetControlFromPosition(1, 0)
            ' Assigning a value that differs from the current one raises CheckedChanged, so
            ' setting the property also refreshes a chart through MainForm.
            checkbox.Checked = value
        End Set
    End Property
     
End Class
