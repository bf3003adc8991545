' Stand-in for System.IO.Ports.SerialPort, whose Mono build never raises DataReceived. Only the
' members the program uses: PortName is opened as a path (a pseudo-terminal such as the link
' "COM3" that socat makes in the working folder), a thread of its own reads it and raises
' DataReceived when bytes arrive, and ReadExisting hands them over.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Enum SerialData
        Chars = 1
        Eof = 2
    End Enum

    Public Class SerialDataReceivedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' EventType is always Chars; the framework also reports Eof when an end-of-file byte
        ''' arrives.
        ''' </summary>
        Public ReadOnly Property EventType As SerialData = SerialData.Chars
    End Class

    Public Delegate Sub SerialDataReceivedEventHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

    Public Class SerialPort
        Inherits Component

        Private Const O_RDWR As Integer = 2, O_NOCTTY As Integer = &O400, O_NONBLOCK As Integer = &O4000
        Private Const POLLIN As Short = 1

        <StructLayout(LayoutKind.Sequential)>
        Private Structure PollFd
            Public fd As Integer
            Public events As Short
            Public revents As Short
        End Structure

        <DllImport("libc", SetLastError:=True)> Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
        End Function
        <DllImport("libc")> Private Shared Function close(ByVal fd As Integer) As Integer
        End Function
        <DllImport("libc")> Private Shared Function read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
        End Function
        <DllImport("libc")> Private Shared Function write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
        End Function
        <DllImport("libc")> Private Shared Function poll(ByVal fds As PollFd(), ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
        End Function

        Private ReadOnly Gate As New Object
        Private ReadOnly Received As New StringBuilder
        Private fd As Integer = -1
        Private Session As Object

        Public Event DataReceived As SerialDataReceivedEventHandler
        Public Property PortName As String = "COM1"
        ''' <summary>
        ''' BaudRate, ReadTimeout and WriteTimeout are only stored: the descriptor gets no line
        ''' settings and Write never times out, where the framework applies them to the port.
        ''' </summary>
        Public Property BaudRate As Integer = 9600
        Public Property ReadTimeout As Integer = -1
        Public Property WriteTimeout As Integer = -1

        Sub New()
        End Sub

        Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return fd >= 0
            End Get
        End Property

        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            Dim handle As Integer = open(PortName, O_RDWR Or O_NOCTTY Or O_NONBLOCK)
            If handle < 0 Then Throw New IOException("The port '" & PortName & "' does not exist.")
            fd = handle
            Session = New Object
            Received.Clear()
            Dim reader As New Thread(AddressOf ReadLoop) With {.IsBackground = True}
            reader.Start(Session)
        End Sub

        ''' <summary>May be called from a DataReceived handler: the reader stops at its next turn.</summary>
        Public Sub Close()
            SyncLock Gate
                If fd >= 0 Then close(fd)
                fd = -1
                Session = Nothing
            End SyncLock
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub Write(ByVal text As String)
            If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
            ' Text goes out and comes in as Latin-1, one byte per character, whereas the
            ' framework's default ASCII encoding turns bytes and characters above 127 into '?'.
            Dim bytes As Byte() = Encoding.GetEncoding(28591).GetBytes(text)
            SyncLock Gate
                write(fd, bytes, New IntPtr(bytes.Length))
            End SyncLock
        End Sub

        Public Function ReadExisting() As String
            If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
            SyncLock Received
                Dim text As String = Received.ToString()
                Received.Clear()
                Return text
            End SyncLock
        End Function

        ''' <summary>Reads while this opening of the port lasts; each read raises DataReceived.</summary>
        Private Sub ReadLoop(ByVal mySession As Object)
            Dim buffer(4095) As Byte
            Dim fds() As PollFd = {New PollFd With {.fd = fd, .events = POLLIN}}
            Do
                poll(fds, 1, 50)
                Dim n As Integer
                SyncLock Gate
                    If Session IsNot mySession Then Exit Do
                    n = read(fd, buffer, New IntPtr(buffer.Length)).ToInt32()
                End SyncLock
                If n > 0 Then
                    SyncLock Received
                        Received.Append(Encoding.GetEncoding(28591).GetString(buffer, 0, n))
                    End SyncLock
                    RaiseEvent DataReceived(Me, New SerialDataReceivedEventArgs)
                End If
            Loop
        End Sub
    End Class
End Namespace
