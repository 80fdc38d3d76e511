Imports System.Threading

''' <summary>
''' Tracks one outstanding serial command in a queue shared under lockObject by the sender, the
''' receive handler and a watchdog thread. The command leaves the queue through take when its reply
''' arrives, or through the watchdog when time runs out, and the wait functions block until then.
''' </summary>
Public NotInheritable Class Table
    ''' <summary>
    ''' One command at a time: put blocks until the previous reply is taken or timed out.
    ''' </summary>
    Private max As Integer = 1
    ''' <summary>
    ''' Only its count matters: 1 means a command is awaiting its reply, and every wait loop tests
    ''' it.
    ''' </summary>
    Private queue As New Queue()
    Private lockObject As New Object()
    Private lockSendFlag As New Object()
    ''' <summary>
    ''' True from just before a send until take stores a reply or a wait function reports a
    ''' time-out; the watchdog loops while it stays true.
    ''' </summary>
    Private snd_Flag As Boolean
    Private RcvStr As String
    ''' <summary>
    ''' Set by the watchdog when it removed a command on time-out; wait and wait_slct read it to
    ''' return -1 and then clear it.
    ''' </summary>
    Private SndTimer_Flag As Boolean
    Private SndTimerMng_Thread As Threading.Thread '通信管理(送信)処理用スレッド 
    Private SndTimerMng_Thread_ErrorCheck As Threading.Thread '通信管理(送信)処理用スレッド 

    Sub New()

    End Sub

    Public Sub put(ByVal dish As String, ByVal sPort As System.IO.Ports.SerialPort)
        Monitor.Enter(lockObject)
        Dim tmpComm As New MR_ComPort()
        Try
            While queue.Count >= max
                Monitor.Wait(lockObject)
            End While
            'データ送信(COM1を想定) 
            Set_Flag(True)
            ' The flag is raised before sending, so a reply that arrives at once is not discarded
            ' by take.
            tmpComm.SendCommand(sPort, dish)
            ' Reached only after a successful send, so a throwing SendCommand leaves the queue
            ' empty and wait returns at once with the error code in RcvStr.
            queue.Enqueue(dish)
            Monitor.PulseAll(lockObject)
        Catch
            ' A failed send is answered as a time-out, so the waiting caller does not read an
            ' earlier reply.
            Set_Flag(False)
            RcvStr = MR440AU_CommDef.gCmdRcvError
        Finally
            Monitor.Exit(lockObject)
        End Try
    End Sub

    ''' <summary>
    ''' A reply that arrives while no command is outstanding is discarded. Either way 1 is returned.
    ''' </summary>
    Public Function take(ByVal rcvData As String) As Integer

        If Get_Flag() <> True Then
            'RCVデータなしの状態でRCVデータを受信した 
            Return 1
        Else
            Monitor.Enter(lockObject)
            Try
                ' Waits for put to enqueue the command, but not after a time-out; a late reply
                ' then finds the queue empty and dequeues nothing, yet still overwrites RcvStr.
                While queue.Count = 0 AndAlso SndTimer_Flag = False
                    Monitor.Wait(lockObject)
                End While
                If queue.Count > 0 Then
                    queue.Dequeue()
                End If
                Monitor.PulseAll(lockObject)
            Catch
            Finally
                ' Storing the reply and clearing the flag ends the watchdog loop, which polls the
                ' flag.
                take = 1
                RcvStr = rcvData
                Set_Flag(False)
                Monitor.Exit(lockObject)
            End Try
        End If
    End Function

    Public Sub Dequeue_Mng()
        queue.Dequeue()
    End Sub

    Public Function getstr() As String
        getstr = RcvStr
    End Function
    'スレッド管理関数（SdCtrl_Slctより呼ばれる） 
    Public Function wait() As Integer
        Monitor.Enter(lockObject)
        wait = 1
        Try
            ' Example: with no reply within 2000 ms, the watchdog dequeues and sets SndTimer_Flag,
            ' the count drops to 0, this loop ends and wait returns -1, which Producer turns into
            ' "TOE".
            While queue.Count >= max
                Monitor.Wait(lockObject)
            End While
            If SndTimer_Flag = True Then
                wait = -1
                SndTimer_Flag = False
                Set_Flag(False) 'データなしの状態にする 
                Monitor.PulseAll(lockObject)
            Else
                Monitor.PulseAll(lockObject)
            End If
        Catch
            Exit Function
        Finally
            ' The watchdog is aborted on both outcomes, so it does not keep polling after the
            ' exchange.
            If SndTimerMng_Thread IsNot Nothing Then
                SndTimerMng_Thread.Abort()
            End If
            Monitor.Exit(lockObject)
        End Try

    End Function
    'スレッド管理関数（SdCtrl_Slct以外より呼ばれる Get_EDPCmmndUpdate_MR340など）
    Public Function wait_slct() As Integer
        ' Same as wait, except that an exception is logged and gives -1, and the Abort below has
        ' no Nothing check, so ThreadStart must run first.
        Monitor.Enter(lockObject)
        wait_slct = 1
        Try
            While queue.Count >= max
                Monitor.Wait(lockObject)
            End While
            If SndTimer_Flag = True Then
                wait_slct = -1
                SndTimer_Flag = False
                Set_Flag(False) 'データなしの状態にする 
                Monitor.PulseAll(lockObject)
            Else
                Monitor.PulseAll(lockObject)
            End If
        Catch exp As Exception
            Console.WriteLine(exp.Message & " " & Me.GetType().Name & "::" _
             & System.Reflection.MethodBase.GetCurrentMethod.Name)
            wait_slct = -1
        Finally
            SndTimerMng_Thread.Abort()
            Monitor.Exit(lockObject)
        End Try

    End Function
    'スレッド管理関数（wait_prgは通常のwait関数から独立している、Get_EDPCmmndUpdate_Pgmより呼ばれる） 
    Public Function wait_prog() As Integer
        ' Only waits for the queue to empty: it never reads SndTimer_Flag or aborts a watchdog, so
        ' it always returns 1 and a time-out looks like a reply.
        Monitor.Enter(lockObject)
        wait_prog = 1
        Try
            While queue.Count >= max
                Monitor.Wait(lockObject)
            End While

            Monitor.PulseAll(lockObject)

        Catch
            Exit Function
        Finally
            Monitor.Exit(lockObject)
        End Try

    End Function
    'スレッド開始用関数
    Public Sub ThreadStart()
        SndTimerMng_Thread = New Thread(AddressOf SndTimerMng)
        SndTimerMng_Thread.IsBackground = True
        SndTimerMng_Thread.Start()
    End Sub
    'スレッド関数の部分（タイマーを動作させ続ける、Dequeueの処理はこの関数の中で行われる）
    Public Sub SndTimerMng()
        Dim sw As New System.Diagnostics.Stopwatch

        SndTimer_Flag = False
        sw.Reset()
        sw.Start()

        Do 'データ受信処理が行われるのを待つ 
            ' Polls the send flag without sleeping; the loop ends quietly once the flag is
            ' cleared, as take does, otherwise after 2000 ms.
            If sw.ElapsedMilliseconds >= 2000 Then
                sw.Stop()
                Monitor.Enter(lockObject)
                '後処理（送信カウント削除） 
                If queue.Count > 0 Then
                    ' Marked only when a command is still queued, so a reply already dequeued by
                    ' take is not reported as a time-out.
                    SndTimer_Flag = True
                    queue.Dequeue()
                End If
                Monitor.PulseAll(lockObject)
                Monitor.Exit(lockObject)
                Exit Sub
            End If
        Loop While Get_Flag() <> False
        sw.Stop()

    End Sub
    'スレッド開始用関数（SdCtrl_ReadReqより呼ばれる） 
    Public Sub ThreadStart_ErrorCheck()
        ' Kept in its own field, which wait and wait_slct never abort, so this watchdog ends only
        ' through its own loop.
        SndTimerMng_Thread_ErrorCheck = New Thread(AddressOf SndTimerMng_ErrorCheck)
        SndTimerMng_Thread_ErrorCheck.IsBackground = True
        SndTimerMng_Thread_ErrorCheck.Start()
    End Sub
    'スレッド関数の部分（タイマーを動作させ続ける、Dequeueの処理はこの関数の中で行われる）（SdCtrl_ReadReqより呼ばれる）
    Public Sub SndTimerMng_ErrorCheck()
        Dim sw As New System.Diagnostics.Stopwatch

        SndTimer_Flag = False
        sw.Reset()
        sw.Start()

        Do 'データ受信処理が行われるのを待つ 
            ' The error-check exchange allows only 80 ms.
            If sw.ElapsedMilliseconds >= 80 Then
                sw.Stop()
                Monitor.Enter(lockObject)
                '後処理（送信カウント削除） 
                If queue.Count > 0 Then
                    SndTimer_Flag = True
                    queue.Dequeue()
                End If
                Monitor.PulseAll(lockObject)
                Monitor.Exit(lockObject)
                Exit Sub
            End If
        Loop While Get_Flag() <> False
        sw.Stop()

    End Sub

    ''' <summary>
    ''' Uses its own lock, so the flag can be read and written without holding the queue lock.
    ''' </summary>
    Private Sub Set_Flag(ByVal iset_state As Boolean)
        SyncLock lockSendFlag
            snd_Flag = iset_state
        End SyncLock
    End Sub
    Private Function Get_Flag()
        SyncLock lockSendFlag
            Get_Flag = snd_Flag
        End SyncLock
    End Function

End Class
