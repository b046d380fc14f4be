' Keeps the main window's shared state: connection and login flags, chart display and scan time
' ranges, the serial port with its byte counters, a set of alarm flags each paired with a change
' flag, and per-device lists of status values, colors and controls. Every member is a field of the
' partial class, so any part of MainForm reads and changes the same values. The delegates near the
' end are bound to handler methods when the form is constructed. The constructor builds the
' designer controls, and Dispose releases the designer components.
Imports System.Text
Imports System.IO.Ports

Partial Public Class MainForm
	Inherits Form

	'Windows 窗体设计器所必需的

	''连接是否成功
    Private DBConnected As Boolean = False
    ''是否以管理员登陆
    Private LoginAsAdmin As Boolean = False
    ''显示的开始时间
    Dim displayHistoryFromDatetime As DateTime = DateTime.Now
    ''曲线开始时间
    Dim displayFromDatetime As DateTime = DateTime.Now
    Dim displayFromTemp As Integer = 0
    Dim displayTempInterval As Integer = 10
    ''扫描所有时间
    Dim ScanAllTime As Boolean = True
    ''手动扫描时间
    Dim scanFromDatetime As DateTime = DateTime.Now
    ''' <summary>
    ''' Both ends read the clock when the field initializers run, during construction, so the
    ''' default manual scan range runs from form creation to one year later.
    ''' </summary>
    Dim scanToDatetime As DateTime = DateTime.Now.AddYears(1)

    ''通讯端口
    Dim comm As New SerialPort()
    Private portName As String = ""
    Dim writeAddrIndex As Integer = 0
    Dim writeAddrOldValue As Byte = 1
    Dim writeAddrNewValue As Byte = 1
    ''' <summary>
    ''' Starts at -1, while the other selection indices start at 0.
    ''' </summary>
    Dim selectedSceneIndex As Integer = -1
    Dim selectedAlarmIndex As Integer = 0
    Dim closeDevIndex As Integer = 0
    Dim autostopSimulateIndex As Integer = 0
    ''' <summary>
    ''' One receive-control and one send-control instance of MainForm's nested types exist per form
    ''' and are never replaced here.
    ''' </summary>
    Dim tRevCtl As New MainForm.COM_RCV_CONTROL
    Dim tSendCtl As New MainForm.COM_SEND_CONTROL
    ''' <summary>
    ''' A single builder shared across the class, so text appended in one use stays until something
    ''' clears it.
    ''' </summary>
    Dim sqlBuilder As New StringBuilder
    ''' <summary>
    ''' Long keeps the running total of received bytes from overflowing long before an Integer
    ''' would.
    ''' </summary>
    Private received_count As Long = 0 'Byte型 长整形 用于统计接收到的字节总量
    Private send_count As Long = 0 'Byte型 长整形 用于统计发送的字节总量  
    ''' <summary>
    ''' scanInterval and scanTimerIndex are Long, unlike the Integer indices around them.
    ''' </summary>
    Dim scanInterval As Long = 2
    Dim scanTimerIndex As Long = 0
    Dim stopSimulateIndex As Integer = 0
    ''正在检查设备连接状态的设备
    Dim checkDevIndex As Integer = -1
    Dim displayXValue As Integer = 1
    Dim displayYValue As Integer = 1
    Dim IsDisplayUserTime As Boolean = False    ''是否用户设置时间
    Dim IsDisplayHistoryCurve As Boolean = False    ''是否显示曲线历史
    Dim DevAddrChanged As Boolean = False   ''设备地址已修改，用于曲线初始化

    Dim is_com_open As Boolean = False  ''刷新通讯
    Dim CloseAllDev As Boolean = False
    Dim SetFakeTemp As Boolean = False  ''模仿数据模拟
    Dim CheckDevConnect As Boolean = False  ''检测设备连接
    Dim AutoStopSimulation As Boolean = False   ''自动结束
    Dim simulateStatusChanged As Boolean = False    ''开始模拟状态

    ''报警变量
    Dim alarm_lackvol As Boolean = False
    ''' <summary>
    ''' Each alarm state flag from lackvol to low_temp has a same-named _changed partner in the next
    ''' block, and all of them start False.
    ''' </summary>
    Dim alarm_overvol As Boolean = False
    Dim alarm_intfan_speed As Boolean = False
    Dim alarm_intfan_stop As Boolean = False
    Dim alarm_extfan_speed As Boolean = False
    Dim alarm_extfan_stop As Boolean = False
    Dim alarm_hydrogen_fan_stop As Boolean = False
    Dim alarm_controller_open As Boolean = False
    Dim alarm_controller_short As Boolean = False
    Dim alarm_intsensor_open As Boolean = False
    Dim alarm_intsensor_short As Boolean = False
    Dim alarm_extsensor_open As Boolean = False
    Dim alarm_extsensor_short As Boolean = False
    Dim alarm_water As Boolean = False
    Dim alarm_door As Boolean = False
    Dim alarm_smoke As Boolean = False
    Dim alarm_vibrate As Boolean = False
    Dim alarm_high_temp As Boolean = False
    Dim alarm_low_temp As Boolean = False

    Dim alarm_lackvol_changed As Boolean = False
    Dim alarm_overvol_changed As Boolean = False
    Dim alarm_intfan_speed_changed As Boolean = False
    Dim alarm_intfan_stop_changed As Boolean = False
    Dim alarm_extfan_speed_changed As Boolean = False
    Dim alarm_extfan_stop_changed As Boolean = False
    Dim alarm_hydrogen_fan_stop_changed As Boolean = False
    Dim alarm_controller_open_changed As Boolean = False
    Dim alarm_controller_short_changed As Boolean = False
    Dim alarm_intsensor_open_changed As Boolean = False
    Dim alarm_intsensor_short_changed As Boolean = False
    Dim alarm_extsensor_open_changed As Boolean = False
    Dim alarm_extsensor_short_changed As Boolean = False
    Dim alarm_water_changed As Boolean = False
    Dim alarm_door_changed As Boolean = False
    Dim alarm_smoke_changed As Boolean = False
    Dim alarm_vibrate_changed As Boolean = False
    Dim alarm_high_temp_changed As Boolean = False
    Dim alarm_low_temp_changed As Boolean = False
    ''' <summary>
    ''' alarm_com_changed is the only change flag without a matching state flag declared here.
    ''' </summary>
    Dim alarm_com_changed As Boolean = False

    ''' <summary>
    ''' One Random per form, created once, so repeated draws come from one sequence rather than from
    ''' freshly seeded instances.
    ''' </summary>
    Dim random As Random = New Random

    Dim currentScanIndex As Integer = 0
    Dim simulateStatus As Boolean = False
    ''' <summary>
    ''' Starts True while the other status flags here start False.
    ''' </summary>
    Dim operateCanceled As Boolean = True
    ''设置设备警告
    ''设备是否警告
    Public is_dev_alarm As New List(Of Boolean)
    ''设备是否打开
    Public is_dev_open As New List(Of Boolean)
    ''是否正在模拟数据
    Public is_dev_simulating As New List(Of Boolean)
    ''设备是否连接成功
    Public is_dev_connect_ok As New List(Of Boolean)
    ''模拟数据剩余时间
    Public dev_simulate_rest_min As New List(Of Byte)
    ''' <summary>
    ''' Stored as Byte, so each remaining minute or second value must fall within 0 to 255.
    ''' </summary>
    Public dev_simulate_rest_second As New List(Of Byte)
    ''用于模拟数据的设备列表
    Public dev_simulate_addr As New List(Of Byte)
    ''用于模拟温度的数据列表
    Public dev_simulate_temp As New List(Of Single)
    ''设置设备重试次数
    Public dev_retry_count_list As New List(Of Integer)
    ''设置设备背景色
    Public dev_color_r_list As New List(Of Integer)
    ''' <summary>
    ''' The red, green and blue parts of each device color are kept in three separate lists, so a
    ''' color is only whole when all three lists hold an entry at the same position.
    ''' </summary>
    Public dev_color_g_list As New List(Of Integer)
    Public dev_color_b_list As New List(Of Integer)
    Public history_dev_color_r_list As New List(Of Integer)
    Public history_dev_color_g_list As New List(Of Integer)
    Public history_dev_color_b_list As New List(Of Integer)
    Public delay_operation_list As New List(Of Integer)

    ''保存故障设备索引列表
    Public alarm_dev_index_list As New List(Of Integer)
    ''保存故障设备地址列表
    Public alarm_dev_addr_list As New List(Of Byte)
    ''缓存的设备地址列表,用于重新设置地址
    Public dev_addr_list As New List(Of Byte)
    ''设置设备的控件列表
    Public control_dev_list As New List(Of Label)
    Public control_temp_list As New List(Of Control_temp)
    Public control_color_list As New List(Of Control_color)
    Public control_check_list As New List(Of Control_check)
    Public control_alarm_list As New List(Of Control_alarm)
    Public temp_series_list As New List(Of System.Windows.Forms.DataVisualization.Charting.Series)
    ''' <summary>
    ''' Each entry is itself a list, so event and time text can grow for one device without touching
    ''' the others.
    ''' </summary>
    Public dev_alarm_event_list As New List(Of List(Of String))
    Public dev_alarm_time_list As New List(Of List(Of String))

    ''' <summary>
    ''' devCount is a plain Integer kept apart from the device lists, so it does not follow their
    ''' Count on its own.
    ''' </summary>
    Dim devCount As Integer = 0

    Dim historyDevCount As Integer = 0
    ''' <summary>
    ''' The history lists mirror the live label, color, check and series lists but are separate
    ''' collections with their own count.
    ''' </summary>
    Public history_control_dev_list As New List(Of System.Windows.Forms.Label)
    Public history_control_color_list As New List(Of Control_color)
    Public history_control_check_list As New List(Of Control_check)
    Public history_temp_series_list As New List(Of System.Windows.Forms.DataVisualization.Charting.Series)

    ''设置故障警告
    Dim alarmDevCount As Integer = 0

    ''设置combo选中
    Dim getComboSelectedIndex As GetComboBoxIndex = AddressOf GetComboBoxIndex_invoke

    ''设置警告时间
    Dim setAlarm As SetPicAlarm = AddressOf setPicAlarm_invoke

    ''设置定时界面状态
    Dim setTimer As SetTimerStatus = AddressOf setTimerStatus_invoke

	''' <summary>
	''' Field initializers above have already run when this body starts, so the lists exist before
	''' InitializeComponent creates the controls.
	''' </summary>
	Public Sub New()
		InitializeComponent()
	End Sub

	'Form 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The Finally makes sure the base form is disposed even if releasing the designer
		' components throws.
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

End Class
