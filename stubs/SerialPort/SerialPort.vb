' Stands in for the barcode scanner's serial port (System.IO.Ports.SerialPort), which Mono cannot
' open on a pseudo-terminal: PortName is a terminal device, e.g. one end of a socat pty pair, and a
' worker thread raises DataReceived when characters arrive, as the serial port does.
Imports System.IO.Ports
Imports System.Threading
Imports Mono.Unix
Imports Mono.Unix.Native

Friend Class SerialPort
    Public PortName As String
    Public BaudRate, DataBits, ReadTimeout As Integer
    Public Parity As Parity
    Public StopBits As StopBits
    Public Handshake As Handshake
    Public Event DataReceived As SerialDataReceivedEventHandler
    Private Port As UnixStream

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return Port IsNot Nothing
        End Get
    End Property

    Public Sub Open()
        Dim fd As Integer = Syscall.open(PortName, OpenFlags.O_RDWR Or OpenFlags.O_NOCTTY Or OpenFlags.O_NONBLOCK)
        UnixMarshal.ThrowExceptionForLastErrorIf(fd)
        Port = New UnixStream(fd)
        Dim listener As New Thread(AddressOf Listen)
        listener.IsBackground = True
        listener.Start(Port)
    End Sub

    Public Sub Close()
        If Port IsNot Nothing Then Port.Close()
        Port = Nothing
    End Sub

    ''' <summary>Raises DataReceived while characters wait, until this opening of the port is closed.</summary>
    Private Sub Listen(ByVal opened As Object)
        Dim stream As UnixStream = CType(opened, UnixStream)
        Dim chars As SerialDataReceivedEventArgs = CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), _
            Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Object() {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs)
        While Port Is stream
            If Waiting(stream, 100) AndAlso Port Is stream Then RaiseEvent DataReceived(Me, chars)
        End While
    End Sub

    Private Function Waiting(ByVal stream As UnixStream, ByVal timeout As Integer) As Boolean
        Dim fds() As Pollfd = {New Pollfd With {.fd = stream.Handle, .events = PollEvents.POLLIN}}
        Return Syscall.poll(fds, timeout) > 0
    End Function

    Public Function ReadExisting() As String
        If Not Waiting(Port, 0) Then Return String.Empty
        Dim buffer(4095) As Byte
        Return Text.Encoding.ASCII.GetString(buffer, 0, Port.Read(buffer, 0, buffer.Length))
    End Function

    Public Sub DiscardInBuffer()
        While ReadExisting() <> String.Empty
        End While
    End Sub

    Public Sub Write(ByVal s As String)
        Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(s)
        Port.Write(bytes, 0, bytes.Length)
    End Sub
End Class
