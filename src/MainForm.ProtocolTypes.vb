' Defines the byte layouts of the controller's request and response frames, plus the delegate
' types the form uses to change its controls. Explicit layouts pin each field at a byte offset, so
' a block maps field by field onto a run of bytes, with 16-bit values placed at odd offsets and no
' padding between fields. Each Union_ structure pairs a frame structure with a separate byte
' array, so converting between the two must be done by copying. The partial class adds these
' nested types to MainForm and no behaviour.
Option Strict On

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'comm data struct define
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Explicit)> _
    Public Structure U16
        ''' <summary>
        ''' Both byte fields share storage with value. On a little-endian machine, value 0x1234
        ''' reads as u8_0 = 0x34 and u8_1 = 0x12, and writing either byte changes value in place.
        ''' </summary>
        <System.Runtime.InteropServices.FieldOffset(0)> _
        Public value As UInt16 '最终值
        <System.Runtime.InteropServices.FieldOffset(0)> _
        Public u8_0 As Byte 'low byte
        <System.Runtime.InteropServices.FieldOffset(1)> _
        Public u8_1 As Byte 'high byte
    End Structure
    ' The Union_ structures keep their Byte() beside the structure, not over it: the runtime refuses
    ' to load a type whose reference field overlaps value fields.
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure Union_PKG_Quest
        Public quest As PKG_Quest
        ''' <summary>
        ''' Because this array does not overlap quest, setting one leaves the other unchanged, and
        ''' the array stays Nothing until it is assigned.
        ''' </summary>
        Public data As Byte()
    End Structure
    ''' <summary>
    ''' Fields sit at offsets 0 to 3 with no gaps, so the header is four bytes long.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Explicit)> _
    Public Structure QuestHeader
        <System.Runtime.InteropServices.FieldOffset(0)> _
        Public version As Byte  'default: 0x00
        <System.Runtime.InteropServices.FieldOffset(1)> _
        Public addr As Byte 'default: 0x00
        <System.Runtime.InteropServices.FieldOffset(2)> _
        Public dev_type As Byte 'default: 0x01
        <System.Runtime.InteropServices.FieldOffset(3)> _
        Public command As Byte
    End Structure
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure Union_QuestHeader
        Public header As QuestHeader
        Public data As Byte()
    End Structure
    ''' <summary>
    ''' The block is packed with no alignment gaps. UInt16 fields start at odd offsets 1, 3, 5, 7
    ''' and 13, and single bytes fill 0 and 9 to 12, so it spans bytes 0 to 14, fifteen bytes in
    ''' all.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Explicit)> _
    Public Structure QUERY_PARAM
        <System.Runtime.InteropServices.FieldOffset(0)> _
        Public mode As Byte '0x00
        <System.Runtime.InteropServices.FieldOffset(1)> _
        Public freeze_temp As UInt16 '[  0: 50]
        <System.Runtime.InteropServices.FieldOffset(3)> _
        Public freeze_sensitivity As UInt16 '[  1: 10]
        <System.Runtime.InteropServices.FieldOffset(5)> _
        Public heat_temp As UInt16 ' [250:500]
        <System.Runtime.InteropServices.FieldOffset(7)> _
        Public heat_sensitivity As UInt16 ' [  1: 10]
        <System.Runtime.InteropServices.FieldOffset(9)> _
        Public fan_work_time As Byte ' [  5: 30]
        <System.Runtime.InteropServices.FieldOffset(10)> _
        Public fan_work_interval As Byte '[  5: 30]
        <System.Runtime.InteropServices.FieldOffset(11)> _
        Public high_temp_alarm As Byte '[  0: 50]
        <System.Runtime.InteropServices.FieldOffset(12)> _
        Public low_temp_alarm As Byte '[  0: 50]
        <System.Runtime.InteropServices.FieldOffset(13)> _
        Public status As UInt16 '查询时1为修改置位，设置时，将1置0.
    End Structure
    ''' <summary>
    ''' query data
    ''' </summary>
    ''' <remarks></remarks>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Explicit)> _
    Public Structure QUERY_DATA
        ''' <summary>
        ''' Fields cover bytes 0 to 8 with no gaps. env_temp is one byte and site_temp is two, so
        ''' env_temp cannot exceed 255 while site_temp can reach 65535.
        ''' </summary>
        <System.Runtime.InteropServices.FieldOffset(0)> _
        Public site_temp As UInt16 '现场温度
        <System.Runtime.InteropServices.FieldOffset(2)> _
        Public env_temp As Byte '环境温度
        <System.Runtime.InteropServices.FieldOffset(3)> _
        Public intfan_speed As UInt16 '内风扇转速
        <System.Runtime.InteropServices.FieldOffset(5)> _
        Public extfan_speed As UInt16 '外风扇转速
        <System.Runtime.InteropServices.FieldOffset(7)> _
        Public hardware_ver As Byte '硬件版本号
        <System.Runtime.InteropServices.FieldOffset(8)> _
        Public software_ver As Byte '软件版本号
    End Structure
    ''' <summary>
    ''' Three single-byte fields are given offsets 0, 1 and 2.
    ''' </summary>
    Public Structure QUERY_ALARM
        <System.Runtime.InteropServices.FieldOffset(0)> _
        Public alarm_control1 As Byte
        <System.Runtime.InteropServices.FieldOffset(1)> _
        Public alarm_control2 As Byte
        <System.Runtime.InteropServices.FieldOffset(2)> _
        Public alarm_temp As Byte
    End Structure
    ''' <summary>
    ''' With no layout attribute the structure takes the default sequential layout. Its four byte
    ''' fields line up with QuestHeader, except that the fourth byte carries the write result
    ''' instead of a command.
    ''' </summary>
    Public Structure ResponseHeader
        '前两字节和查询帧一致
        Public version As Byte  'default: 0x00
        Public addr As Byte 'default: 0x00
        Public dev_type As Byte 'default: 0x01
        '响应帧头 result两个值 即写成功，写失败
        Public result As Byte '写成功：0x55(0101 0101) 写失败：0xAA(1010 1010)
    End Structure
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure Union_ResponseHeader
        Public header As ResponseHeader
        ''' <summary>
        ''' This is kept apart from header in the same way as the other Union_ pairs, so bytes
        ''' copied here do not fill header by themselves.
        ''' </summary>
        Public data As Byte()
    End Structure
    Public Structure PKG_Response
        Public start_flag As Byte
        Public header As ResponseHeader
        Public checksum As UInt16
        Public end_flag As Byte
        '查询控制器状态
        <VBFixedArray(2047)> _
        Public data() As Byte
    End Structure
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure Union_PKG_Response
        ''' <summary>
        ''' The PKG_Response held here carries its own data array, which is a different field from
        ''' this structure's data.
        ''' </summary>
        Public quest As PKG_Response
        Public data As Byte()
    End Structure
    
    '相关委托
    Public Delegate Sub SetRadioStatus(ByVal radio As RadioButton, ByVal checked As Boolean)
    ''' <summary>
    ''' Each delegate takes the target control, or an index, plus the new value, so one delegate
    ''' type can serve every control of that kind.
    ''' </summary>
    Public Delegate Sub SetButton(ByVal button As Button, ByVal value As String)
    Public Delegate Sub SetPicAlarm(ByVal pic As PictureBox, ByVal enable As Boolean)
    Public Delegate Sub SetButtonEnabled(ByVal button As Button, ByVal enable As Boolean)
    Public Delegate Sub SetStatusStripText(ByVal value As String)
    Public Delegate Sub SetAlarmText(ByVal index As Integer, ByVal devName As String, ByVal time As String, ByVal text As String)
    Public Delegate Sub SetTempValue(ByVal index As Integer, ByVal value As String)
    Public Delegate Sub SetChartTemp(ByVal time As Double, ByVal value As Single)
    Public Delegate Sub SettextBox_site_temp_invoke(ByVal Str As String)
    Public Delegate Sub SetTimerStatus(ByVal timer As System.Windows.Forms.Timer, ByVal enable As Boolean)
    Public Delegate Sub SetTextValue(ByVal textBox As TextBox, ByVal value As String)
    ''' <summary>
    ''' These two delegates have identical signatures but are distinct types, so an instance of one
    ''' cannot be passed where the other is expected without conversion.
    ''' </summary>
    Public Delegate Sub SetTimer_send_invoke(ByVal enable As Boolean)
    Public Delegate Sub SetTimer_rev_invoke(ByVal enable As Boolean)

#Region "quest package"

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> Structure Union_COM_SEND_CONTROL
        Public control As COM_SEND_CONTROL
        Public data As Byte()
    End Structure
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> Structure Union_COM_RCV_CONTROL
        Public control As COM_RCV_CONTROL
        Public data As Byte()
    End Structure

#End Region



End Class
