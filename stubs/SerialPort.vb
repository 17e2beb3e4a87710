' Stand-in for the framework's System.IO.Ports.SerialPort, compiled only where the build does not
' run on Windows (see src/PotzBlitzLogger.vbproj). Mono's own port can't open a pseudo-terminal
' ("Inappropriate ioctl for device") and never raises DataReceived. This one holds only the
' members frm_Main calls: Open opens the device named by PortName through libc and a background
' thread reads it, raising DataReceived each time bytes arrive; Close and Dispose stop that.
Namespace Global.System.IO.Ports

    Public Class SerialDataReceivedEventArgs
        Inherits EventArgs
    End Class

    Public Class SerialPort
        Inherits ComponentModel.Component

        Private Declare Function OpenDevice Lib "libc" Alias "open" (path As String, flags As Integer) As Integer
        Private Declare Function ReadDevice Lib "libc" Alias "read" (fd As Integer, buffer As Byte(), count As IntPtr) As IntPtr
        Private Declare Function CloseDevice Lib "libc" Alias "close" (fd As Integer) As Integer
        ' O_RDONLY Or O_NOCTTY Or O_NONBLOCK on Linux: the reader polls, so Close never waits on it.
        Private Const OpenFlags As Integer = &H900

        Private ReadOnly Received As New List(Of Byte)
        Private Reader As Threading.Thread

        Public Event DataReceived(sender As Object, e As SerialDataReceivedEventArgs)

        Public Property PortName As String

        Public Sub New(container As ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Sub Open()
            Dim fd As Integer = OpenDevice(PortName, OpenFlags)
            If fd < 0 Then Throw New IOException("Could not open the port " & PortName & " (errno " & Runtime.InteropServices.Marshal.GetLastWin32Error() & ").")
            SyncLock Received
                Received.Clear()
            End SyncLock
            Reader = New Threading.Thread(Sub() ReadLoop(fd)) With {.IsBackground = True}
            Reader.Start()
        End Sub

        Private Sub ReadLoop(fd As Integer)
            Dim chunk(4095) As Byte
            ' Close ends this loop by dropping Reader; an Open after it starts a new one.
            Do While Reader Is Threading.Thread.CurrentThread
                Dim count As Integer = ReadDevice(fd, chunk, New IntPtr(chunk.Length)).ToInt32()
                If count > 0 AndAlso Reader Is Threading.Thread.CurrentThread Then
                    SyncLock Received
                        Received.AddRange(chunk.Take(count))
                    End SyncLock
                    RaiseEvent DataReceived(Me, New SerialDataReceivedEventArgs())
                Else
                    Threading.Thread.Sleep(10)
                End If
            Loop
            CloseDevice(fd)
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return Reader IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property BytesToRead As Integer
            Get
                SyncLock Received
                    Return Received.Count
                End SyncLock
            End Get
        End Property

        Public Function Read(buffer As Byte(), offset As Integer, count As Integer) As Integer
            SyncLock Received
                count = Math.Min(count, Received.Count)
                Received.CopyTo(0, buffer, offset, count)
                Received.RemoveRange(0, count)
            End SyncLock
            Return count
        End Function

        Public Sub Close()
            Reader = Nothing
            SyncLock Received
                Received.Clear()
            End SyncLock
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
