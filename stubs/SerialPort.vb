' Stand-in for System.IO.Ports.SerialPort (System.dll), compiled into the program where the OS is not
' Windows. Mono's SerialPort never raises DataReceived, so MainForm's comm_DataReceived would never run.
' This class holds only the members the program calls, hands each one to Mono's own SerialPort
' (reached by reflection and late binding, since the name SerialPort binds to this class), and raises
' DataReceived from a reader thread that polls BytesToRead every few milliseconds while the port is
' open. On a pty, Open also needs the preload library libptyshim.so (see ptyshim.c).
Imports System.Reflection
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Class SerialPort

        Private Shared ReadOnly realType As Type = GetType(SerialDataReceivedEventHandler).Assembly.GetType("System.IO.Ports.SerialPort")
        Private ReadOnly port As Object = Activator.CreateInstance(realType)
        ' Each Open starts a reader with the next generation; Close ends it by moving the generation on.
        Private generation As Integer = 0

        Public Event DataReceived As SerialDataReceivedEventHandler

        Public Shared Function GetPortNames() As String()
            Return realType.GetMethod("GetPortNames").Invoke(Nothing, Nothing)
        End Function

        Public Property PortName As String
            Get
                Return port.PortName
            End Get
            Set(ByVal value As String)
                port.PortName = value
            End Set
        End Property

        Public Property BaudRate As Integer
            Get
                Return port.BaudRate
            End Get
            Set(ByVal value As Integer)
                port.BaudRate = value
            End Set
        End Property

        Public Property NewLine As String
            Get
                Return port.NewLine
            End Get
            Set(ByVal value As String)
                port.NewLine = value
            End Set
        End Property

        Public Property RtsEnable As Boolean
            Get
                Return port.RtsEnable
            End Get
            Set(ByVal value As Boolean)
                port.RtsEnable = value
            End Set
        End Property

        Public Property DtrEnable As Boolean
            Get
                Return port.DtrEnable
            End Get
            Set(ByVal value As Boolean)
                port.DtrEnable = value
            End Set
        End Property

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return port.IsOpen
            End Get
        End Property

        Public ReadOnly Property BytesToRead As Integer
            Get
                Return port.BytesToRead
            End Get
        End Property

        Public Sub Open()
            port.Open()
            Dim gen As Integer = Interlocked.Increment(generation)
            Dim reader As New Thread(Sub() ReadLoop(gen))
            reader.IsBackground = True
            reader.Start()
        End Sub

        Public Sub Close()
            Interlocked.Increment(generation)
            port.Close()
        End Sub

        Public Function Read(ByVal buffer As Byte(), ByVal offset As Integer, ByVal count As Integer) As Integer
            Return port.Read(buffer, offset, count)
        End Function

        Public Sub Write(ByVal buffer As Byte(), ByVal offset As Integer, ByVal count As Integer)
            port.Write(buffer, offset, count)
        End Sub

        ' Raises DataReceived whenever bytes wait, as the framework does, until Close or a failed poll.
        Private Sub ReadLoop(ByVal gen As Integer)
            Dim args As SerialDataReceivedEventArgs = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs),
                BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, New Object() {SerialData.Chars}, Nothing)
            Do While gen = generation
                Dim waiting As Integer
                Try
                    waiting = port.BytesToRead
                Catch ex As Exception
                    Exit Do
                End Try
                If waiting > 0 AndAlso gen = generation Then
                    RaiseEvent DataReceived(Me, args)
                Else
                    Thread.Sleep(5)
                End If
            Loop
        End Sub

    End Class

End Namespace
