' Stand-in for System.IO.Ports.SerialPort under Mono, whose SerialPort never raises DataReceived and
' can't open a pseudo-terminal. Built in off Windows only (see src/WindowsApplication1.vbproj); it
' holds just the members that Form3 calls. Parity, StopBits and the event's types stay System.dll's.
Imports System.ComponentModel
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Class SerialPort
        Inherits Component

        Private Declare Function OpenFile Lib "libc" Alias "open" (path As String, flags As Integer) As Integer
        Private Declare Function ReadFile Lib "libc" Alias "read" (fd As Integer, buffer As Byte(), count As IntPtr) As IntPtr
        Private Declare Function CloseFile Lib "libc" Alias "close" (fd As Integer) As Integer
        ' O_RDWR, O_NOCTTY and O_NONBLOCK on Linux.
        Private Const OpenFlags As Integer = &H2 Or &H100 Or &H800

        Private reader As Thread
        Private ReadOnly received As New List(Of Byte)

        Public Event DataReceived As SerialDataReceivedEventHandler
        Public Property PortName As String
        Public Property BaudRate As Integer = 9600
        Public Property Parity As Parity = Parity.None
        Public Property StopBits As StopBits = StopBits.One
        Public Property DataBits As Integer = 8

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Shared Function GetPortNames() As String()
            Return {"ttyS*", "ttyUSB*", "ttyACM*"}.SelectMany(Function(pattern) Directory.GetFiles("/dev", pattern)).ToArray()
        End Function

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return reader IsNot Nothing
            End Get
        End Property

        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            Dim fd As Integer = OpenFile(PortName, OpenFlags)
            If fd < 0 Then Throw New IOException("The port '" & PortName & "' does not exist or can't be opened.")
            reader = New Thread(Sub() ReadLoop(fd)) With {.IsBackground = True}
            reader.Start()
        End Sub

        ' Waits for bytes on its own thread and raises DataReceived there, until Close; then frees the port.
        Private Sub ReadLoop(fd As Integer)
            Dim chunk(4095) As Byte
            While reader Is Thread.CurrentThread
                Dim count As Integer = ReadFile(fd, chunk, New IntPtr(chunk.Length)).ToInt32()
                If count > 0 Then
                    SyncLock received
                        received.AddRange(chunk.Take(count))
                    End SyncLock
                    RaiseEvent DataReceived(Me, Nothing)
                Else
                    Thread.Sleep(10)
                End If
            End While
            CloseFile(fd)
        End Sub

        Public Function Read(buffer As Byte(), offset As Integer, count As Integer) As Integer
            SyncLock received
                count = Math.Min(count, received.Count)
                received.CopyTo(0, buffer, offset, count)
                received.RemoveRange(0, count)
            End SyncLock
            Return count
        End Function

        ' Not joined: the reader may be inside a DataReceived handler that waits on the caller's thread.
        Public Sub Close()
            reader = Nothing
            SyncLock received
                received.Clear()
            End SyncLock
        End Sub

    End Class

End Namespace
