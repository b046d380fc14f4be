''' <summary>
''' Shows an alarm indicator as a two-column table panel, with an empty label in column 0 and a lamp
''' picture in column 1. The constructor scales green and red lamp bitmaps once to the panel height
''' minus 10. setAlarm swaps in a new picture showing one of them only when the state changes, and
''' getAlarm reports the stored state.
''' </summary>
Public Class Control_alarm
    Inherits TableLayoutPanel
    Public greenLamp, redLamp As Image
    Private isAlarming As Boolean = False
    Public Sub New(ByVal width As Integer, ByVal height As Integer)
        MyBase.New()
        Me.Width = width
        Me.Height = height

        Dim alarmLabel As New Label
        Me.Controls.Add(alarmLabel, 0, 0)

        Dim alarmpic As New PictureBox

        ' For a height of 40 each lamp bitmap is 30×30; a height of 10 or less gives a
        ' non-positive size, which the Bitmap constructor rejects.
        greenLamp = New Bitmap(My.Resources.green, height - 10, height - 10)
        redLamp = New Bitmap(My.Resources.red, height - 10, height - 10)
        alarmpic.Image = greenLamp
        alarmpic.SizeMode = PictureBoxSizeMode.StretchImage
        alarmpic.Width = height - 10
        alarmpic.Height = height - 10

        Me.Controls.Add(alarmpic, 1, 0)
        ' The two percent columns split the width 30/70, so at width 200 the label gets 60 pixels
        ' and the lamp 140.
        Me.ColumnStyles.Add(New ColumnStyle)
        Me.ColumnStyles.Add(New ColumnStyle)
        Me.ColumnStyles(0).SizeType = SizeType.Percent
        Me.ColumnStyles(1).SizeType = SizeType.Percent
        Me.ColumnStyles(0).Width = 30
        Me.ColumnStyles(1).Width = 70

        Me.Margin = New Padding(0, 0, 0, 0)
        Me.GetControlFromPosition(1, 0).Margin = New Padding(0, 0, 0, 0)
    End Sub

    '设置组件宽度
    Public Sub setComponentWidth(ByVal width As Integer)
        Me.Width = width
    End Sub

    '设置组件长度
    Public Sub setComponentHeight(ByVal height As Integer)
        Me.Height = height
    End Sub
    ''' <summary>
    ''' The picture is rebuilt only when the state changes, so repeated calls with the same value do
    ''' nothing. Controls(1) relies on the picture being the second control; the old picture is
    ''' disposed.
    ''' </summary>
    Public Sub setAlarm(ByVal alarm As Boolean)
        If alarm <> isAlarming Then
            isAlarming = alarm
            Me.Controls(1).Dispose()
            Dim alarmpic As New PictureBox
            alarmpic.SizeMode = PictureBoxSizeMode.StretchImage
           
            ' This uses the current height, while the lamp bitmaps keep the size set at
            ' construction; StretchImage scales them to fit.
            alarmpic.Width = Me.Height - 10
            alarmpic.Height = Me.Height - 10
            Me.Controls.Add(alarmpic, 1, 0)
             
            Me.GetControlFromPosition(1, 0).Margin = New Padding(0, 0, 0, 0)
            If alarm Then
                alarmpic.Image = redLamp
            Else
                alarmpic.Image = greenLamp
            End If
        End If
    End Sub
    Public Function getAlarm() As Boolean
        Return isAlarming
    End Function
End Class
