' Gathers the main window's state and constants for a framed serial protocol, including start and
' end flag bytes, command bytes, frame offsets, timeouts, and result and status codes. It also
' holds integer codes for device operations, images for status lamps, chart interval settings, an
' OLE DB connection, and ANSI Win32 declarations for reading and writing INI-style profile files.
' The form is Partial and designer-generated, and it inherits from Form.
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Text
Imports System.Drawing
Imports System.Security.Cryptography
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.OleDb


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and the
    ''' binding follows the field if a different control is assigned to it.
    ''' </summary>
    Friend WithEvents RadioButton_heatandcool As System.Windows.Forms.RadioButton
    Friend WithEvents Label_heat_temp As System.Windows.Forms.Label
    Friend WithEvents Label_heat_sensitivity As System.Windows.Forms.Label

    Private DBConnection As OleDbConnection
    '不同用户控制功能的权限
    Private displayToDatetime As Date
    Private displayToTemp As Integer
    Const displayTempIntervalCount As Integer = 5
    '自动扫描所有设备标志
    Private baudRate As Integer
    Private greenLamp As Image
    Private redLamp As Image
    Private offLamp As Image
    Private onLamp As Image
    '保存需要改变的地之地址的索引值、旧值、新值
    Private messageBoxInstance As MessageBox
    ''' <summary>
    ''' Frame markers are kept as Byte constants so they compare directly against bytes read from a
    ''' SerialPort without conversion.
    ''' </summary>
    Private Const PKG_START_FLAG As Byte = 126
    Private Const PKG_START2_FLAG As Byte = 50
    Private Const PKG_END_FLAG As Byte = 13
    Private Const PKG_SEND_TIMEOUT As UShort = 1000            ' Standard  min 200ms
    Private Const PKG_REV_TIMEOUT As UShort = 1000
    ''' <summary>
    ''' Receive and send codes reuse the numbers 1 to 4, so 1 is both RCV_START and SEND_START. A
    ''' stored status byte therefore only has meaning together with the direction it was set for.
    ''' </summary>
    Private Const COM_STATUS_IDLE As Byte = 0
    Private Const COM_STATUS_RCV_START As Byte = 1
    Private Const COM_STATUS_RCV_END As Byte = 2
    Private Const COM_STATUS_RCV_ERR As Byte = 3
    Private Const COM_STATUS_RCV_TIMEOUT As Byte = 4
    Private Const COM_STATUS_SEND_START As Byte = 1
    Private Const COM_STATUS_SEND_END As Byte = 2
    Private Const COM_STATUS_SEND_ERR As Byte = 3
    Private Const COM_STATUS_SEND_TIMEOUT As Byte = 4
    ''' <summary>
    ''' Send state has its own two-value enum, separate from the numeric send status constants
    ''' above.
    ''' </summary>
    Private Enum COM_SEND_STATUS As Byte
        IDLE = 0
        BUSY = 1
    End Enum
    '数据包结果处理
    Private Const RESULT_OK As Byte = 0
    Private Const RESULT_FAIL_VER As Byte = 1
    Private Const RESULT_FAIL_CHKSUM As Byte = 2
    Private Const RESULT_FAIL_LCHKSUM As Byte = 3
    Private Const RESULT_FAIL_COMMAND As Byte = 4
    Private Const RESULT_FAIL_FORMAT As Byte = 5
    Private Const RESULT_FAIL_DATA As Byte = 6
    ''' <summary>
    ''' 128 sets the top bit, keeping it apart from the specific failure codes 1 to 6.
    ''' </summary>
    Private Const RESULT_FAIL_OTHER As Byte = 128
    '命令定义
    Private Const COMMAND_OPEN_CLOSE As Byte = &H45
    Private Const COMMAND_GET_DATA As Byte = &H42
    Private Const COMMAND_GET_ALARM As Byte = &H44
    Private Const COMMAND_SET_PARAM As Byte = &H49
    Private Const COMMAND_GET_PARAM As Byte = &H47
    ''' <summary>
    ''' The two commands from &amp;H80 up have the top bit set, while every other command byte above
    ''' is below &amp;H80.
    ''' </summary>
    Private Const COMMAND_WRITE_ADDR As Byte = &H80     '128
    Private Const COMMAND_SIMULATE_TEST As Byte = &H81     '129
    ''' <summary>
    ''' Operation codes are Integers numbered 1 to 8 and form a separate space from the command
    ''' bytes, so the two kinds of value are not interchangeable.
    ''' </summary>
    Private Const OPERATE_OPEN_DEV As Integer = 1    '开启设备
    Private Const OPERATE_CLOSE_DEV As Integer = 2    '停止指定设备
    Private Const OPERATE_GET_PARAM As Integer = 3    '通过命令字获取指定设备的指定参数
    Private Const OPERATE_SET_PARAM As Integer = 4    '设置指定设备的参数
    Private Const OPERATE_SIMULATE As Integer = 5    '设置演练时间
    Private Const OPERATE_STOP_SIMULATE As Integer = 6   '停止演练
    Private Const OPERATE_START_SIMULATE As Integer = 7   '开始演练
    Private Const OPERATE_WRITE_ADDR As Integer = 8    '更改地址
    Private Const DEV_SIMULATE_MINUTE As Byte = 30           '演练时长
    Private Const PKG_DEV_TYPE As Byte = &H61
    Private Const PKG_COMMUNICATION_VERSION As Byte = &H21
    Private Const PKG_DATA_MAXSIZE As Integer = 2048
    ''' <summary>
    ''' This evaluates to 15, and with the 2048-byte data limit PKG_ALL_SIZE comes to 2063.
    ''' </summary>
    Private Const PKG_OTHER_MAXSIZE As Integer = (17 - 2)
    Private Const PKG_ALL_SIZE As Integer = (PKG_DATA_MAXSIZE + PKG_OTHER_MAXSIZE)
    Private Const OFFSET_START As Integer = 0
    Private Const OFFSET_HEADER As Integer = 1
    ''' <summary>
    ''' These are byte positions within a frame, counted from the start flag at 0.
    ''' COM_RCVCTL_LENGTH_INDEX below uses the same position 9 as OFFSET_LENGTH.
    ''' </summary>
    Private Const OFFSET_DATA As Integer = 13
    Private Const OFFSET_LENGTH As Integer = 9
    Private Const QUERY_DATA_LENGTH As Integer = 9                              ' header 
    Private Const QUERY_PARAM_LENGTH As Integer = 15
    Private Const QUERY_ALARM_LENGTH As Integer = 3
    Private Const HEADER_LENGTH As Integer = 4
    Private Const LEN_LENGTH As Integer = 2
    Private Const CHECKSUM_LENGTH As Integer = 2
    Private Const PKG_OTHER_LENGTH As Integer = 18
    Private Const DefaultScanInterval As Integer = 2
    '设备演练状态是否发生变化------------beg
    '设备演练状态是否发生变化-----------------end
    Private Const COM_RCVCTL_SIZE As Integer = 2071
    Private Const COM_RCVCTL_LENGTH_INDEX As Integer = 9
    Private randomGenerator As System.Random
    Private pointIndex As Integer
    Private currentCommand As Byte                                      ' 保存发送的命令 
    ''' <summary>
    ''' This is paired with currentInterval: the type gives the unit, such as minutes or hours, and
    ''' the Double gives the count of that unit, as Charting axes take them.
    ''' </summary>
    Private currentIntervalType As DateTimeIntervalType
    Private currentInterval As Double
    Private Const totalIntervalCount As Integer = 8
    Private Const MaxRetryCount As Integer = 0    '设置重发次数，发几次没有回复则认为该设备已经断开
    Private currentScanAddr As Byte
    ''' <summary>
    ''' In a custom format, "/" is replaced by the current culture's date separator, so the text can
    ''' differ between machines. "HH" gives the hour as 00 to 23.
    ''' </summary>
    Private Const timeFormat As String = ("yyyy/MM/dd HH:mm")
    Private Const ControlItemWidth As Integer = 60
    '保存延时的操作列表
    '保存所有设备的报警信息
    ''' <summary>
    ''' This is the Win32 hit-test value for the title bar area.
    ''' </summary>
    Public Const HTCAPTION As Integer = &H2
    'set combo select index
    ' control timer on UI

    Private Declare Ansi Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Being Ansi, strings are converted to the system code page. The call returns nonzero on
    ''' success and zero on failure, and passing Nothing as lpKeyName deletes the whole section.
    ''' </summary>
    Private Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
End Class
