''' <summary>
''' A settings dialog that shows the scan interval and its unit, loaded from Settings.ini in the
''' startup folder when the form loads, and lets the user confirm a new interval. Load uses
''' MainForm.GetINI to fill the text box and select one of four unit radio buttons. OK checks the
''' typed text and copies an accepted number into the public interval field before closing with
''' DialogResult.OK. Cancel closes with DialogResult.Cancel and leaves interval unchanged.
''' </summary>
Public Class ScanSpeedDialog
    ''' <summary>
    ''' Holds the number from the last accepted OK click; it stays 0 until then and is not changed
    ''' by Cancel or by rejected input.
    ''' </summary>
    Public interval As Integer

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim interval_temp As String = TextBox_scan_interval.Text.Trim()
        If interval_temp = "" Then
            MessageBox.Show("请输入时间间隔！", "warning")
            Return
        End If
        Dim temp_interval As Integer = 0
        ' TryParse rejects text that is not a whole Int32, such as "1.5" or "abc", before any
        ' range check runs.
        If Int32.TryParse(interval_temp, temp_interval) = False Then
            MessageBox.Show("请输入正确的时间间隔格式！", "warning")
            Return
        End If
        ' The accepted range is 1 to 365 whatever unit is selected; only an accepted number is
        ' kept in interval.
        If temp_interval > 365 Then
            MessageBox.Show("时间间隔过大！", "warning")
            Return
        End If
        ' With "400" the check above stops first; "0" or "-3" stop here.
        If temp_interval <= 0 Then
            MessageBox.Show("时间间隔不能小于0！", "warning")
            Return
        End If
        interval = temp_interval
        ' Only the number is recorded here; the chosen unit stays in the radio buttons.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ScanSpeedDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim iniPath As String = Application.StartupPath + "\Settings.ini"

        '获取扫描间隔
        Dim scan_speed_interval As String = MainForm.GetINI("Settings", "scan_speed_interval", "", iniPath)
        If Not scan_speed_interval = "" Then
            Dim speed As Integer = Integer.Parse(scan_speed_interval)
            ' A stored value of zero or below falls back to 2; a stored value above 365 is shown
            ' unchanged, and OK would then reject it.
            If speed <= 0 Then
                TextBox_scan_interval.Text = 2
            Else
                TextBox_scan_interval.Text = scan_speed_interval
            End If
        Else
            TextBox_scan_interval.Text = 2
        End If

        '获取扫描时间间隔类型
        Dim scan_speed_type As String = MainForm.GetINI("Settings", "scan_speed_type", "", iniPath)
        If Not scan_speed_type = "" Then
            If scan_speed_type = "day" Then
                RadioButton_scan_interval_day.Checked = True
                RadioButton_scan_interval_hour.Checked = False
                RadioButton_scan_interval_minute.Checked = False
                RadioButton_scan_interval_second.Checked = False
            ElseIf scan_speed_type = "hour" Then
                RadioButton_scan_interval_day.Checked = False
                RadioButton_scan_interval_hour.Checked = True
                RadioButton_scan_interval_minute.Checked = False
                RadioButton_scan_interval_second.Checked = False
            ElseIf scan_speed_type = "minute" Then
                RadioButton_scan_interval_day.Checked = False
                RadioButton_scan_interval_hour.Checked = False
                RadioButton_scan_interval_minute.Checked = True
                RadioButton_scan_interval_second.Checked = False
            ElseIf scan_speed_type = "second" Then
                RadioButton_scan_interval_day.Checked = False
                RadioButton_scan_interval_hour.Checked = False
                RadioButton_scan_interval_minute.Checked = False
                RadioButton_scan_interval_second.Checked = True
            Else
                RadioButton_scan_interval_day.Checked = False
                RadioButton_scan_interval_hour.Checked = False
                RadioButton_scan_interval_minute.Checked = False
                RadioButton_scan_interval_second.Checked = True
            End If
        Else
            RadioButton_scan_interval_day.Checked = False
            RadioButton_scan_interval_hour.Checked = False
            RadioButton_scan_interval_minute.Checked = False
            RadioButton_scan_interval_second.Checked = True
        End If
    End Sub
End Class
