' Lets the user pick a device and a time range for a history alarm query. On load it fills a combo
' box with the first column of every row in the devices table, read through DBConnection. On OK it
' checks the device and the four hour and minute boxes, then joins them with the dates of two date
' pickers into fromDateTime and toDateTime. The caller must set DBConnection before the form
' loads. After the dialog returns OK, the caller reads devName, fromDateTime and toDateTime.
Imports System.Data.OleDb

Public Class HistoryAlarmSourceDialog
    Public fromDateTime As DateTime
    Public toDateTime As DateTime
    Public devName As String = ""
    Public DBConnection As OleDbConnection
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim fromT, toT As String

        Dim hour_from As Int32
        Dim minute_from As Int32
        Dim hour_to As Int32
        Dim minute_to As Int32

        Dim hour_from_text As String = TextBox_hour_from.Text.Trim
        Dim minute_from_text As String = TextBox_minute_from.Text.Trim

        Dim hour_to_text As String = TextBox_hour_to.Text.Trim
        Dim minute_to_text As String = TextBox_minute_to.Text.Trim

        devName = ComboBox_name.Text
        If devName = "" Then
            MessageBox.Show("Please choose a device!", "warning")
            Return
        End If
        ' A device must still be present when All is checked, but the checkbox handler has already
        ' put "All" into the combo text, so that check passes.
        If CheckBox_all.Checked Then devName = "All"

        If hour_from_text = "" Then
            MessageBox.Show("please input the from hour!", "error")
            Return
        End If
        If minute_from_text = "" Then
            MessageBox.Show("please input the from minute!", "error")
            Return
        End If

        If hour_to_text = "" Then
            MessageBox.Show("please input the to hour!", "error")
            Return
        End If
        If minute_to_text = "" Then
            MessageBox.Show("please input the to minute!", "error")
            Return
        End If

        ' TryParse is used only to test whether the text parses, and its result is thrown away.
        ' Parse then reads the same text again to get the value for the range check.
        If Int32.TryParse(hour_from_text, 0) = False Then
            MessageBox.Show("please input the right from hour!", "error")
            Return
        End If
        hour_from = Int32.Parse(hour_from_text)
        If hour_from > 23 Then
            MessageBox.Show("please input the right from hour(0,23)!", "error")
            Return
        End If

        If Int32.TryParse(minute_from_text, 0) = False Then
            MessageBox.Show("please input the right from minute!", "error")
            Return
        End If
        minute_from = Int32.Parse(minute_from_text)
        If minute_from > 59 Then
            MessageBox.Show("please input the right from minute(0,59)!", "error")
            Return
        End If

        If Int32.TryParse(hour_to_text, 0) = False Then
            MessageBox.Show("please input the right to hour!", "error")
            Return
        End If
        hour_to = Int32.Parse(hour_to_text)
        If hour_to > 23 Then
            MessageBox.Show("please input the right to hour(0,23)!", "error")
            Return
        End If

        If Int32.TryParse(minute_to_text, 0) = False Then
            MessageBox.Show("please input the right to minute!", "error")
            Return
        End If
        minute_to = Int32.Parse(minute_to_text)
        If minute_to > 59 Then
            MessageBox.Show("please input the right to minute(0,59)!", "error")
            Return
        End If

        ' The typed text is used as it stands, not the parsed number. Hour "7" and minute "5" give
        ' a time part of "7:5:00". In the format string, "/" is the current culture's date
        ' separator, and DateTime.Parse below reads the text with that same culture.
        fromT = DateTimePicker_from.Value.Date.ToString("yyyy/MM/dd") + " " + hour_from_text + ":" + minute_from_text + ":00"
        toT = DateTimePicker_to.Value.Date.ToString("yyyy/MM/dd") + " " + hour_to_text + ":" + minute_to_text + ":00"

        ' Parsing can still fail on text the checks above accept, so a failure shows a message and
        ' keeps the dialog open.
        Try
            fromDateTime = DateTime.Parse(fromT)
            toDateTime = DateTime.Parse(toT)
        Catch ex As Exception
            MessageBox.Show("date format error!", "warning")
            Return
        End Try

        ' A result of zero also fails. A range from 10:00 to 10:00 on the same date is rejected,
        ' so the end must be strictly later.
        If DateTime.Compare(fromDateTime, toDateTime) >= 0 Then
            MessageBox.Show("end time must be bigger than start time!", "warning")
            Return
        End If
        ' DialogResult is set only here, after every check has passed. Any earlier Return leaves
        ' the dialog open for correction.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checking the box shows "All" in the combo. Unchecking it brings back the selected item's
    ''' text, or empty text when nothing is selected.
    ''' </summary>
    Private Sub CheckBox_all_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_all.CheckedChanged
        If CheckBox_all.Checked Then
            ComboBox_name.Text = "All"
        Else
            If ComboBox_name.SelectedIndex >= 0 Then
                ComboBox_name.Text = CStr(ComboBox_name.Items(ComboBox_name.SelectedIndex))
            Else
                ComboBox_name.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first row added is selected, which raises SelectedIndexChanged and sets devName. Any
    ''' error is swallowed and leaves the list empty, so OK then asks the user to choose a device.
    ''' </summary>
    Private Sub HistoryAlarmSourceDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ComboBox_name.Items.Clear()

        Dim selectDevicesSql As String = "SELECT * FROM [devices]"
        Try
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(selectDevicesSql, DBConnection)
            Dim dt As DataTable = New DataTable("devices")
            da.Fill(dt)
            Dim dataCnt As Integer = dt.Rows.Count
            If dataCnt > 0 Then
                Dim i As Integer
                For i = 0 To (dataCnt - 1)
                    ComboBox_name.Items.Add(dt.Rows(i).Item(0))
                    If i = 0 Then ComboBox_name.SelectedIndex = 0
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' OK reads ComboBox_name.Text again, so text typed into the combo overrides the value stored
    ''' here.
    ''' </summary>
    Private Sub ComboBox_name_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_name.SelectedIndexChanged
        If ComboBox_name.SelectedIndex >= 0 Then devName = ComboBox_name.Text
    End Sub

End Class
