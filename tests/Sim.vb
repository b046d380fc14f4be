''' <summary>
''' The controllers on the bus: stubs/DeviceSimulator on one end of a socat pty pair, whose other end is
''' linked as a /dev/ttyUSB* port, so that the program lists and opens it as a serial port.
''' </summary>
Public Class Sim
    Implements IDisposable

    Public ReadOnly Port As String = "/dev/ttyUSB" & Process.GetCurrentProcess().Id
    Private ReadOnly simEnd As String = Path.Combine(Path.GetTempPath(), "simport" & Process.GetCurrentProcess().Id)
    Private ReadOnly socat As Process
    Private ReadOnly simulator As Process
    Private ReadOnly log As New List(Of String)

    Public Sub New(ParamArray devices() As String)
        socat = Process.Start(New ProcessStartInfo("socat", $"pty,raw,echo=0,link={Port} pty,raw,echo=0,link={simEnd}") With {.UseShellExecute = False})
        Dim sw = Stopwatch.StartNew()
        Do Until File.Exists(Port) AndAlso File.Exists(simEnd)
            If sw.ElapsedMilliseconds > 10000 Then Throw New TimeoutException("socat did not make " & Port)
            Thread.Sleep(50)
        Loop
        Dim exe = Path.GetFullPath(Path.Combine(App.Folder, "..", "..", "..", "..", "stubs", "bin", "Debug", "net48", "DeviceSimulator.exe"))
        Dim info As New ProcessStartInfo("mono", $"""{exe}"" {simEnd} {String.Join(" ", devices)}") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        info.EnvironmentVariables.Remove("LD_PRELOAD")
        simulator = Process.Start(info)
        AddHandler simulator.OutputDataReceived, Sub(s, e)
                                                     If e.Data IsNot Nothing Then SyncLock log : log.Add(e.Data) : End SyncLock
                                                 End Sub
        simulator.BeginOutputReadLine()
        WaitLog(Function(l) l.StartsWith("listening"), "the device simulator", from:=0)
    End Sub

    ''' <summary>A command to the simulator: temp, env, fan, ver, alarm, param, silent, answer.</summary>
    Public Sub Send(command As String)
        Dim n = Lines().Length
        simulator.StandardInput.WriteLine(command)
        WaitLog(Function(l) l = "ok: " & command, command, from:=n)
    End Sub

    Public Function Lines() As String()
        SyncLock log
            Return log.ToArray()
        End SyncLock
    End Function

    ''' <summary>Waits for a log line from line number from (default: from now on) that fits, and returns it.</summary>
    Public Function WaitLog(cond As Func(Of String, Boolean), what As String, Optional timeoutMs As Integer = 15000, Optional from As Integer = -1) As String
        Dim start = If(from >= 0, from, Lines().Length)
        Dim sw = Stopwatch.StartNew()
        Do
            Dim found = Lines().Skip(start).FirstOrDefault(cond)
            If found IsNot Nothing Then Return found
            If sw.ElapsedMilliseconds > timeoutMs Then Throw New TimeoutException("simulator never logged " & what)
            Thread.Sleep(50)
        Loop
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In {simulator, socat}
            Try
                p.Kill()
                p.WaitForExit(5000)
            Catch
            End Try
        Next
    End Sub
End Class
