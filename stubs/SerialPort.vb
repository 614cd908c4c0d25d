Imports System.IO
Imports System.IO.Ports
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading

''' <summary>
''' Stand-in for System.IO.Ports.SerialPort, built only when not on Windows (see ERcomms.vbproj).
''' Mono's own SerialPort can't serve ComPort on Linux: Open on a pseudo-terminal throws
''' "Inappropriate ioctl for device" while setting the DTR/RTS modem lines a pty lacks, and
''' DataReceived is never raised. This one opens the device path as a plain file, reads it on a
''' background thread into a queue and raises DataReceived whenever bytes arrive. Line settings
''' (PortName, BaudRate, Parity, DataBits, StopBits) are inherited; a pty has no line speed to set.
''' </summary>
Public Class SerialPort
    Inherits System.IO.Ports.SerialPort

    Public Shadows Event DataReceived As SerialDataReceivedEventHandler

    Private objStream As FileStream
    Private objReader As Thread
    Private bStop As Boolean
    Private objQueue As New Queue(Of Byte)

    <StructLayout(LayoutKind.Sequential)>
    Private Structure PollFd
        Public fd As Integer
        Public events As Short
        Public revents As Short
    End Structure

    Private Const POLLIN As Short = 1

    <DllImport("libc")>
    Private Shared Function poll(ByRef fds As PollFd, ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
    End Function

    Public Shadows ReadOnly Property IsOpen As Boolean
        Get
            Return objStream IsNot Nothing
        End Get
    End Property

    Public Shadows Sub Open()
        If IsOpen Then Throw New InvalidOperationException("The port is already open.")
        If String.IsNullOrEmpty(PortName) Then Throw New ArgumentException("The port name cannot be empty.", "PortName")
        objStream = New FileStream(PortName, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        bStop = False
        objReader = New Thread(AddressOf ReadLoop)
        objReader.IsBackground = True
        objReader.Start()
    End Sub

    Public Shadows Sub Close()
        If Not IsOpen Then Return
        bStop = True
        objReader.Join()
        objStream.Close()
        objStream = Nothing
        SyncLock objQueue
            objQueue.Clear()
        End SyncLock
    End Sub

    Public Shadows Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
        If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
        objStream.Write(buffer, offset, count)
        objStream.Flush()
    End Sub

    Public Shadows ReadOnly Property BytesToRead As Integer
        Get
            SyncLock objQueue
                Return objQueue.Count
            End SyncLock
        End Get
    End Property

    Public Shadows Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
        If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
        SyncLock objQueue
            count = Math.Min(count, objQueue.Count)
            For i As Integer = 0 To count - 1
                buffer(offset + i) = objQueue.Dequeue()
            Next
        End SyncLock
        Return count
    End Function

    ' Polls so that Close can stop the thread: a read blocked on the device would outlive the
    ' port and take the bytes meant for the next Open.
    Private Sub ReadLoop()
        Dim pfd As New PollFd With {.fd = objStream.SafeFileHandle.DangerousGetHandle().ToInt32(), .events = POLLIN}
        Dim bytTemp(4095) As Byte
        Do Until bStop
            If poll(pfd, 1, 100) > 0 Then
                Dim intRead As Integer
                Try
                    intRead = objStream.Read(bytTemp, 0, bytTemp.Length)
                Catch ex As IOException
                    Return      ' the far end of the line has gone
                End Try
                If intRead <= 0 Then Return
                SyncLock objQueue
                    For i As Integer = 0 To intRead - 1
                        objQueue.Enqueue(bytTemp(i))
                    Next
                End SyncLock
                ' SerialDataReceivedEventArgs has no public constructor.
                RaiseEvent DataReceived(Me, CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs),
                    BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Object() {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs))
            End If
        Loop
    End Sub
End Class
