' Stand-in for System.IO.Ports.SerialPort, compiled into PowerMaster only when the build is not on
' Windows: Mono's SerialPort throws on ReceivedBytesThreshold and cannot open a pseudo-terminal.
' It opens the device file that PortName names (here the socat cable's end), reads it on a
' background thread and raises DataReceived on another one. Only the members PowerMaster calls.
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports Mono.Unix
Imports Mono.Unix.Native

Public Class SerialPort
    Public Event DataReceived As SerialDataReceivedEventHandler
    Public Event PinChanged As SerialPinChangedEventHandler

    Public Property PortName As String = "COM1"
    Public Property BaudRate As Integer = 9600
    Public Property DataBits As Integer = 8
    Public Property Parity As Parity = Parity.None
    Public Property StopBits As StopBits = StopBits.One
    Public Property ReadTimeout As Integer = -1
    Public Property WriteTimeout As Integer = -1
    Public Property ReceivedBytesThreshold As Integer = 1
    Public Property RtsEnable As Boolean
    Public Property DtrEnable As Boolean
    Public Property BreakState As Boolean
    Public Property Encoding As Encoding = Encoding.ASCII

    Private fd As Integer = -1
    Private reader As Thread
    Private raising As Integer
    Private closing As Boolean
    Private ReadOnly buffer As New List(Of Byte)

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return fd >= 0
        End Get
    End Property

    Public ReadOnly Property BytesToRead As Integer
        Get
            SyncLock buffer
                Return buffer.Count
            End SyncLock
        End Get
    End Property

    Public Shared Function GetPortNames() As String()
        Return System.IO.Ports.SerialPort.GetPortNames()
    End Function

    Public Sub Open()
        If IsOpen Then Throw New InvalidOperationException("The port is already open.")
        Dim handle As Integer = Syscall.open(PortName, OpenFlags.O_RDWR Or OpenFlags.O_NOCTTY)
        If handle < 0 Then
            Throw New IOException("The port '" & PortName & "' does not exist: " & UnixMarshal.GetErrorDescription(Stdlib.GetLastError()))
        End If
        SyncLock buffer
            buffer.Clear()
        End SyncLock
        ' The last Close kept raising set so that no event came between it and this open.
        closing = False
        raising = 0
        fd = handle
        reader = New Thread(AddressOf ReadLoop)
        reader.IsBackground = True
        reader.Start(handle)
    End Sub

    ' No DataReceived is raised once Close has begun; a handler already running finishes while the
    ' port is still open, and only then the reader stops and the device closes.
    Public Sub Close()
        If Not IsOpen Then Exit Sub
        closing = True
        Do Until Interlocked.CompareExchange(raising, 1, 0) = 0
            Thread.Sleep(10)
        Loop
        Dim handle As Integer = fd
        fd = -1
        reader.Join()
        Syscall.close(handle)
        SyncLock buffer
            Monitor.PulseAll(buffer)
        End SyncLock
    End Sub

    ' Polls the device so that Close ends the loop within 100 ms; each read is buffered and
    ' announced through DataReceived.
    Private Sub ReadLoop(ByVal state As Object)
        Dim handle As Integer = CInt(state)
        Dim chunk(1023) As Byte
        Dim pin As GCHandle = GCHandle.Alloc(chunk, GCHandleType.Pinned)
        Try
            Do While fd = handle
                Dim fds() As Pollfd = {New Pollfd With {.fd = handle, .events = PollEvents.POLLIN}}
                If Syscall.poll(fds, 100) <= 0 OrElse (fds(0).revents And PollEvents.POLLIN) = 0 Then
                    If fds(0).revents <> 0 Then Thread.Sleep(100)
                    Continue Do
                End If
                Dim count As Long = Syscall.read(handle, pin.AddrOfPinnedObject(), CULng(chunk.Length))
                If count <= 0 Then
                    Thread.Sleep(100)
                    Continue Do
                End If
                SyncLock buffer
                    buffer.AddRange(chunk.Take(CInt(count)))
                    Monitor.PulseAll(buffer)
                End SyncLock
                If Interlocked.CompareExchange(raising, 1, 0) = 0 Then
                    ThreadPool.QueueUserWorkItem(AddressOf RaiseDataReceived)
                End If
            Loop
        Finally
            pin.Free()
        End Try
    End Sub

    ' One handler runs at a time, as with the real port; bytes that came while it ran raise again.
    Private Sub RaiseDataReceived(ByVal state As Object)
        Do
            If Not closing Then RaiseEvent DataReceived(Me, Nothing)
            Interlocked.Exchange(raising, 0)
        Loop While Not closing AndAlso BytesToRead > 0 AndAlso Interlocked.CompareExchange(raising, 1, 0) = 0
    End Sub

    Public Function ReadLine() As String
        Dim line As String = Nothing
        WaitFor(Function()
                    Dim lf As Integer = buffer.IndexOf(10)
                    If lf < 0 Then Return False
                    line = Encoding.GetString(buffer.ToArray(), 0, lf)
                    buffer.RemoveRange(0, lf + 1)
                    Return True
                End Function)
        Return line
    End Function

    Public Function ReadByte() As Integer
        Dim value As Integer
        WaitFor(Function()
                    If buffer.Count = 0 Then Return False
                    value = buffer(0)
                    buffer.RemoveAt(0)
                    Return True
                End Function)
        Return value
    End Function

    ' Runs take under the buffer's lock until it succeeds; throws as the real port does when the
    ' port is closed or ReadTimeout passes first.
    Private Sub WaitFor(ByVal take As Func(Of Boolean))
        Dim waited As Stopwatch = Stopwatch.StartNew()
        SyncLock buffer
            Do
                If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
                If take() Then Exit Sub
                Dim left As Long = ReadTimeout - waited.ElapsedMilliseconds
                If ReadTimeout >= 0 AndAlso left <= 0 Then Throw New TimeoutException("The operation has timed out.")
                Monitor.Wait(buffer, If(ReadTimeout < 0, 100, CInt(Math.Min(left, 100))))
            Loop
        End SyncLock
    End Sub

    Public Sub Write(ByVal data() As Byte, ByVal offset As Integer, ByVal count As Integer)
        If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
        Dim pin As GCHandle = GCHandle.Alloc(data, GCHandleType.Pinned)
        Try
            Do While count > 0
                Dim written As Long = Syscall.write(fd, pin.AddrOfPinnedObject() + offset, CULng(count))
                If written < 0 Then UnixMarshal.ThrowExceptionForLastError()
                offset += CInt(written)
                count -= CInt(written)
            Loop
        Finally
            pin.Free()
        End Try
    End Sub
End Class
