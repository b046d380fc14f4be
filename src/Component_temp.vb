''' <summary>
''' Panel with a title cell in column 0 and a temperature value cell in column 1.
''' </summary>
Public Class Component_temp

    '设置组件宽度
    Public Sub setComponentWidth(ByVal width As Integer)
        Me.TableLayoutPanel_temp.Width = width
    End Sub

    '设置组件长度
    Public Sub setComponentHeight(ByVal height As Integer)
        Me.TableLayoutPanel_temp.Height = height
    End Sub
    ''' <summary>
    ''' Needs at least two controls in the panel, because Controls(1) throws otherwise. The old
    ''' value label is disposed and the new one goes in column 1, so 25 shows as "25℃".
    ''' </summary>
    Public Sub setTemperature(ByVal value As Integer)
        Me.TableLayoutPanel_temp.Controls(1).Dispose()
        Dim live_temp As New Label
        live_temp.Text = value.ToString & "℃"
        Me.TableLayoutPanel_temp.Controls.Add(live_temp, 1, 0)
    End Sub
    ''' <summary>
    ''' Builds the title and the empty value label that setTemperature later replaces, on the first
    ''' paint only.
    ''' </summary>
    Private Sub TableLayoutPanel_temp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel_temp.Paint
        If Me.TableLayoutPanel_temp.Controls.Count > 0 Then Exit Sub
        Dim temp_title As New Label
        temp_title.Text = "温度："
        temp_title.TextAlign = ContentAlignment.MiddleCenter
        Me.TableLayoutPanel_temp.Controls.Add(temp_title, 0, 0)
        Dim live_temp As New Label
        live_temp.Text = "℃"
        Me.TableLayoutPanel_temp.Controls.Add(live_temp, 1, 0)
    End Sub
End Class
