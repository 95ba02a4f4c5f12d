' Stand-in for System.IO.Ports.SerialPort, built only where the program is not built on Windows:
' Mono's SerialPort cannot open a pseudo-terminal and never raises DataReceived. This one opens the
' file that PortName names (a pseudo-terminal such as socat makes) and holds only what Form1 and its
' designer use.
Namespace Global.System.IO.Ports
    Public Class SerialPort
        Inherits ComponentModel.Component

        Public Event DataReceived As SerialDataReceivedEventHandler
        Public Property BaudRate As Integer = 9600
        Public Property PortName As String = "COM1"
        Private stream As FileStream
        Private reader As Threading.Thread
        Private received As String

        Public Sub New(container As ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return stream IsNot Nothing
            End Get
        End Property

        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            stream = New FileStream(PortName, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            tcflush(stream.SafeFileHandle.DangerousGetHandle().ToInt32(), 0) ' TCIFLUSH: a newly opened port starts empty
            received = ""
            reader = New Threading.Thread(AddressOf Receive) With {.IsBackground = True}
            reader.Start()
        End Sub

        <Runtime.InteropServices.DllImport("libc")>
        Private Shared Function tcflush(fd As Integer, queue As Integer) As Integer
        End Function

        ' Each time bytes arrive, the handler runs on this thread, as the real port's runs off the UI thread;
        ' as with the real port, Close waits for a running handler to return.
        Private Sub Receive()
            Do
                Try
                    ReadMore()
                Catch
                    Return ' Close ended the reader, or the port went away: nothing more is received.
                End Try
                SyncLock Me
                    RaiseEvent DataReceived(Me, Nothing)
                End SyncLock
            Loop
        End Sub

        Private Sub ReadMore()
            Dim bytes(4095) As Byte
            Dim n As Integer = stream.Read(bytes, 0, bytes.Length)
            If n = 0 Then Throw New EndOfStreamException()
            received &= Text.Encoding.ASCII.GetString(bytes, 0, n)
        End Sub

        ' The line up to "\n", the real port's default NewLine, read further while none is complete.
        Public Function ReadLine() As String
            Dim i As Integer = received.IndexOf(vbLf)
            Do While i < 0
                ReadMore()
                i = received.IndexOf(vbLf)
            Loop
            ReadLine = received.Substring(0, i)
            received = received.Substring(i + 1)
        End Function

        Public Sub Close()
            If Not IsOpen Then Return
            SyncLock Me
                reader.Abort()
                stream.Close()
                stream = Nothing
            End SyncLock
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
