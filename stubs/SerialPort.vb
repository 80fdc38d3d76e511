' Stand-in for System.IO.Ports.SerialPort, compiled into the program only off Windows.
' Mono's SerialPort cannot open a pseudo-terminal, throws on ReceivedBytesThreshold and never
' raises DataReceived. This one opens PortName (e.g. the COM3 link that socat makes in the current
' folder) through libc, reads it on a thread and raises DataReceived when bytes arrive.
' Only the members the program calls are here; the line settings are only stored.
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Class SerialDataReceivedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub SerialDataReceivedEventHandler(sender As Object, e As SerialDataReceivedEventArgs)

    Public Class SerialPort
        Implements IDisposable

        <DllImport("libc", SetLastError:=True)> Private Shared Function open(path As String, flags As Integer) As Integer
        End Function
        <DllImport("libc")> Private Shared Function close(fd As Integer) As Integer
        End Function
        <DllImport("libc", SetLastError:=True)> Private Shared Function read(fd As Integer, buf As Byte(), n As IntPtr) As IntPtr
        End Function
        <DllImport("libc")> Private Shared Function write(fd As Integer, buf As Byte(), n As IntPtr) As IntPtr
        End Function
        <DllImport("libc")> Private Shared Function poll(fds As Long(), n As UInteger, ms As Integer) As Integer
        End Function

        Private mFd As Integer = -1
        Private mReader As Thread
        Private ReadOnly mIn As New List(Of Byte)

        Public Event DataReceived As SerialDataReceivedEventHandler

        Public Property PortName As String
        Public Property BaudRate As Integer = 9600
        Public Property DataBits As Integer = 8
        Public Property Parity As Parity
        Public Property StopBits As StopBits = StopBits.One
        Public Property Encoding As Text.Encoding = Text.Encoding.ASCII
        ''' <summary>
        ''' ReceivedBytesThreshold is only stored here: DataReceived is queued after every read,
        ''' however few bytes came in, where the real port waits until at least this many bytes are
        ''' buffered.
        ''' </summary>
        Public Property ReceivedBytesThreshold As Integer = 1
        Public Property ReadBufferSize As Integer = 4096
        Public Property ReadTimeout As Integer = -1
        ''' <summary>
        ''' WriteTimeout is only stored: Write never throws TimeoutException, unlike the real port,
        ''' which throws it when a write takes longer than WriteTimeout.
        ''' </summary>
        Public Property WriteTimeout As Integer = -1

        Public Sub New()
            PortName = "COM1"
        End Sub

        Public Sub New(portName As String)
            Me.PortName = portName
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return mFd >= 0
            End Get
        End Property

        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            Dim fd = open(PortName, &H902) ' O_RDWR Or O_NOCTTY Or O_NONBLOCK
            If fd < 0 Then Throw New IOException("The port '" & PortName & "' does not exist.")
            Dim junk(255) As Byte
            While read(fd, junk, New IntPtr(junk.Length)).ToInt64() > 0 ' what was waiting is not for this session
            End While
            SyncLock mIn
                mIn.Clear()
            End SyncLock
            mFd = fd
            mReader = New Thread(AddressOf ReadLoop) With {.IsBackground = True}
            mReader.Start(fd)
        End Sub

        Private Sub ReadLoop(state As Object)
            Dim fd = CInt(state)
            Dim buf(4095) As Byte
            Dim pfd() As Long = {fd Or (1L << 32)} ' struct pollfd {fd, events = POLLIN, revents}
            While mFd = fd
                If poll(pfd, 1, 50) <= 0 Then Continue While
                Dim n = read(fd, buf, New IntPtr(buf.Length)).ToInt32()
                If n = 0 OrElse (n < 0 AndAlso Marshal.GetLastWin32Error() = 5) Then ' hung up: the other end is gone, as a pulled cable
                    If Interlocked.CompareExchange(mFd, -1, fd) = fd Then close(fd)
                    Return
                End If
                If n < 0 Then Thread.Sleep(20) : Continue While
                SyncLock mIn
                    mIn.AddRange(buf.Take(n))
                    Monitor.PulseAll(mIn)
                End SyncLock
                ' As the real port does, the handlers run on the thread pool, looked up when they run.
                ThreadPool.QueueUserWorkItem(Sub() RaiseEvent DataReceived(Me, New SerialDataReceivedEventArgs()))
            End While
        End Sub

        Public Sub Close()
            Dim fd = Interlocked.Exchange(mFd, -1)
            If fd >= 0 Then
                If mReader IsNot Nothing AndAlso mReader IsNot Thread.CurrentThread Then mReader.Join(500)
                close(fd)
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Private Sub CheckOpen()
            If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
        End Sub

        Public Sub Write(text As String)
            CheckOpen()
            Dim b = Encoding.GetBytes(text)
            If write(mFd, b, New IntPtr(b.Length)).ToInt64() < 0 Then Throw New IOException("Write failed on " & PortName)
        End Sub

        Public ReadOnly Property BytesToRead As Integer
            Get
                CheckOpen()
                SyncLock mIn
                    Return mIn.Count
                End SyncLock
            End Get
        End Property

        Public Function Read(buffer As Byte(), offset As Integer, count As Integer) As Integer
            CheckOpen()
            SyncLock mIn
                If mIn.Count = 0 AndAlso Not Monitor.Wait(mIn, If(ReadTimeout < 0, Timeout.Infinite, ReadTimeout)) Then Throw New TimeoutException()
                Dim n = Math.Min(count, mIn.Count)
                mIn.CopyTo(0, buffer, offset, n)
                mIn.RemoveRange(0, n)
                Return n
            End SyncLock
        End Function

        Public Function ReadExisting() As String
            CheckOpen()
            SyncLock mIn
                Dim s = Encoding.GetString(mIn.ToArray())
                mIn.Clear()
                Return s
            End SyncLock
        End Function

        ''' <summary>Returns the text before value and removes both; TimeoutException after ReadTimeout.</summary>
        Public Function ReadTo(value As String) As String
            CheckOpen()
            Dim limit = Date.Now.AddMilliseconds(If(ReadTimeout < 0, Integer.MaxValue, ReadTimeout))
            SyncLock mIn
                Do
                    Dim s = Encoding.GetString(mIn.ToArray())
                    ' An empty value is found at index 0 here and gives an empty string, where the
                    ' real ReadTo throws ArgumentException for an empty value.
                    Dim i = s.IndexOf(value, StringComparison.Ordinal)
                    If i >= 0 Then
                        mIn.RemoveRange(0, Encoding.GetByteCount(s.Substring(0, i + value.Length)))
                        Return s.Substring(0, i)
                    End If
                    Dim left = (limit - Date.Now).TotalMilliseconds
                    If left <= 0 OrElse Not IsOpen Then Throw New TimeoutException()
                    Monitor.Wait(mIn, CInt(Math.Min(left, 100)))
                Loop
            End SyncLock
        End Function

        Public Sub DiscardInBuffer()
            CheckOpen()
            SyncLock mIn
                mIn.Clear()
            End SyncLock
        End Sub
    End Class

End Namespace
