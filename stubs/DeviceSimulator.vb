' Device simulator: stands in for the TEC air-conditioner controllers on the RS-485 bus, which can't
' be had here. A console program (run with mono) on the other end of a socat pty pair; it answers the
' controllers' serial protocol for the addresses it is given, building each reply from the device's state
' and the request, in one write, about 20 ms after the request. It opens the pty as a plain file
' (socat has set raw mode), so Mono's SerialPort is not needed on this side.
'
'   socat pty,raw,echo=0,link=/dev/ttyUSB0 pty,raw,echo=0,link=/tmp/simport &
'   mono DeviceSimulator.exe /tmp/simport 1:25.3:20 2:-5.5:-3 "alarm 1 01 04 10"
'
' Arguments after the port: ADDR[:TEMP[:AMBIENT]] adds a device (defaults 25.3 and 20 C, fans 1500 and
' 1200, hardware 1, software 2, unit on); an argument with a space is a command, as on stdin.
' Commands (stdin, one a line; addresses and numbers in decimal, alarm bytes in hex):
'   temp A T | env A T | fan A INT EXT | ver A HW SW | alarm A B0 B1 B2 |
'   param A MODE FREEZE FSENS HEAT HSENS FANTIME FANINTERVAL HIGH LOW | silent A | answer A |
'   rtn A N (the device answers every request with return code N, as a failing controller does; 0 ends it)
' Every request and reply is logged on stdout as "rx ~..." and "tx ~..." (SOI and EOI shown as ~ and
' left out), a silent device's request as "rx ~... silent".
Imports System.IO
Imports System.Threading

Module DeviceSimulator

    Class Device
        Public addr As Integer
        Public temp As Double = 25.3
        Public env As Double = 20
        Public intFan As Integer = 1500
        Public extFan As Integer = 1200
        Public hwVer As Byte = 1
        Public swVer As Byte = 2
        Public alarm As Byte() = {0, 0, 0}
        ' mode, freeze temp, freeze sensitivity, heat temp, heat sensitivity, fan work time and
        ' interval, high and low alarm: 0, 30.0, 5.0, -5.0, 10.0, 5, 24, 40, -5.
        Public param As Byte() = {0, &H1, &H2C, 0, &H32, &H80, &H32, 0, &H64, 5, 24, 40, &H85}
        Public isOff As Boolean = False
        Public silent As Boolean = False
        Public rtn As Byte = 0
        Public drilling As Boolean = False
        Public drillTemp As Double
    End Class

    Private ReadOnly devices As New List(Of Device)

    Sub Main(ByVal args As String())
        For Each arg In args.Skip(1)
            If arg.Contains(" ") Then
                RunCommand(arg)
            Else
                Dim f As String() = arg.Split(":"c)
                Dim dev As New Device With {.addr = CInt(f(0))}
                If f.Length > 1 Then dev.temp = Val(f(1))
                If f.Length > 2 Then dev.env = Val(f(2))
                devices.Add(dev)
            End If
        Next
        Dim input As New Thread(Sub()
                                    Dim line As String = Console.ReadLine()
                                    Do While line IsNot Nothing
                                        RunCommand(line)
                                        line = Console.ReadLine()
                                    Loop
                                End Sub)
        input.IsBackground = True
        input.Start()

        Using port As New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Console.WriteLine("listening on " & args(0) & ", devices " & String.Join(",", devices.Select(Function(d) d.addr)))
            Dim buffer(255) As Byte
            Dim request As New Text.StringBuilder
            Dim inFrame As Boolean = False
            Do
                Dim n As Integer = port.Read(buffer, 0, buffer.Length)
                If n = 0 Then Exit Do
                For i As Integer = 0 To n - 1
                    If buffer(i) = &H7E Then
                        request.Clear()
                        inFrame = True
                    ElseIf inFrame AndAlso buffer(i) = &HD Then
                        inFrame = False
                        Dim reply As Byte() = Answer(request.ToString())
                        If reply IsNot Nothing Then
                            Thread.Sleep(20)
                            port.Write(reply, 0, reply.Length)
                            port.Flush()
                        End If
                    ElseIf inFrame Then
                        request.Append(ChrW(buffer(i)))
                    End If
                Next
            Loop
        End Using
    End Sub

    ' The reply to one request (the characters between SOI and EOI), or Nothing when no device answers.
    Function Answer(ByVal req As String) As Byte()
        SyncLock devices
            If req.Length < 16 Then
                Console.WriteLine("rx ~" & req & " too short")
                Return Nothing
            End If
            Dim addr As Integer = HexByte(req, 2)
            Dim dev As Device = devices.Find(Function(d) d.addr = addr)
            If dev Is Nothing OrElse dev.silent Then
                Console.WriteLine("rx ~" & req & If(dev Is Nothing, " no device", " silent"))
                Return Nothing
            End If
            Console.WriteLine("rx ~" & req)
            Dim lenid As Integer = Convert.ToInt32(req.Substring(9, 3), 16)
            Dim rtn As Byte = 0
            Dim data As Byte() = {}
            If dev.rtn <> 0 Then
                rtn = dev.rtn
            ElseIf Checksum(req.Substring(0, req.Length - 4)) <> Convert.ToInt32(req.Substring(req.Length - 4), 16) Then
                rtn = 2
            ElseIf LengthCheck(lenid) <> Convert.ToInt32(req.Substring(8, 1), 16) Then
                rtn = 3
            ElseIf req.Length <> 16 + lenid OrElse lenid Mod 2 = 1 Then
                rtn = 5
            Else
                Dim info(lenid \ 2 - 1) As Byte
                For i As Integer = 0 To info.Length - 1
                    info(i) = HexByte(req, 12 + 2 * i)
                Next
                Select Case HexByte(req, 6)
                    Case &H42
                        Dim t As Integer = Math.Round(Math.Abs(If(dev.drilling, dev.drillTemp, dev.temp)) * 10)
                        If If(dev.drilling, dev.drillTemp, dev.temp) < 0 Then t = t Or &H8000
                        Dim e As Integer = Math.Round(Math.Abs(dev.env)) Or If(dev.env < 0, &H80, 0)
                        data = {t >> 8, t And &HFF, e, dev.intFan >> 8, dev.intFan And &HFF, dev.extFan >> 8, dev.extFan And &HFF, dev.hwVer, dev.swVer}
                    Case &H44
                        data = dev.alarm
                    Case &H47
                        data = dev.param.Concat(New Byte() {0, If(dev.isOff, 1, 0)}).ToArray()
                    Case &H49
                        If info.Length = 15 Then dev.param = info.Take(13).ToArray() Else rtn = 5
                    Case &H45
                        If info.Length = 1 AndAlso info(0) <= 1 Then dev.isOff = (info(0) = 1) Else rtn = 6
                    Case &H80
                        If info.Length = 1 Then dev.addr = info(0) Else rtn = 5
                    Case &H81
                        If info.Length <> 3 Then
                            rtn = 5
                        ElseIf info(0) = 0 Then
                            dev.drilling = True
                            dev.drillTemp = (((info(1) And &H7F) << 8) Or info(2)) / 10 * If((info(1) And &H80) <> 0, -1, 1)
                        Else
                            dev.drilling = False
                        End If
                    Case Else
                        rtn = 4
                End Select
            End If
            Dim reply As String = "21" & addr.ToString("X2") & "61" & rtn.ToString("X2") & LengthCheck(data.Length * 2).ToString("X") & (data.Length * 2).ToString("X3")
            For Each b As Byte In data
                reply &= b.ToString("X2")
            Next
            reply &= Checksum(reply).ToString("X4")
            Console.WriteLine("tx ~" & reply)
            Return Text.Encoding.ASCII.GetBytes(ChrW(&H7E) & reply & vbCr)
        End SyncLock
    End Function

    Function HexByte(ByVal s As String, ByVal index As Integer) As Byte
        Return Convert.ToByte(s.Substring(index, 2), 16)
    End Function

    ' LCHKSUM: the three nibbles of LENID and this one add up to a multiple of 16.
    Function LengthCheck(ByVal lenid As Integer) As Integer
        Return (-((lenid >> 8) + ((lenid >> 4) And &HF) + (lenid And &HF))) And &HF
    End Function

    ' CHKSUM: the characters and this one add up to a multiple of 65536.
    Function Checksum(ByVal s As String) As Integer
        Dim total As Integer = 0
        For Each c As Char In s
            total += AscW(c)
        Next
        Return (-total) And &HFFFF
    End Function

    Sub RunCommand(ByVal line As String)
        Dim w As String() = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        SyncLock devices
            Dim dev As Device = If(w.Length > 1, devices.Find(Function(d) d.addr = Val(w(1))), Nothing)
            If dev Is Nothing Then
                Console.WriteLine("unknown device: " & line)
                Return
            End If
            Select Case w(0) & " " & (w.Length - 2)
                Case "temp 1" : dev.temp = Val(w(2))
                Case "env 1" : dev.env = Val(w(2))
                Case "fan 2" : dev.intFan = Val(w(2)) : dev.extFan = Val(w(3))
                Case "ver 2" : dev.hwVer = Val(w(2)) : dev.swVer = Val(w(3))
                Case "alarm 3" : dev.alarm = w.Skip(2).Select(Function(x) Convert.ToByte(x, 16)).ToArray()
                Case "param 9"
                    Dim v As Double() = w.Skip(2).Select(Function(x) Val(x)).ToArray()
                    Dim ft As Integer = Math.Round(Math.Abs(v(1)) * 10) Or If(v(1) < 0, &H8000, 0)
                    Dim ht As Integer = Math.Round(Math.Abs(v(3)) * 10) Or If(v(3) < 0, &H8000, 0)
                    Dim fs As Integer = Math.Round(v(2) * 10)
                    Dim hs As Integer = Math.Round(v(4) * 10)
                    dev.param = {v(0), ft >> 8, ft And &HFF, fs >> 8, fs And &HFF, ht >> 8, ht And &HFF, hs >> 8, hs And &HFF,
                                 v(5), v(6), Math.Abs(v(7)) Or If(v(7) < 0, &H80, 0), Math.Abs(v(8)) Or If(v(8) < 0, &H80, 0)}
                Case "silent 0" : dev.silent = True
                Case "answer 0" : dev.silent = False
                Case "rtn 1" : dev.rtn = Val(w(2))
                Case Else
                    Console.WriteLine("unknown command: " & line)
                    Return
            End Select
            Console.WriteLine("ok: " & line)
        End SyncLock
    End Sub

End Module
