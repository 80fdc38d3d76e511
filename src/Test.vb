' A Windows Forms test screen that talks to a serial device chosen in a selection dialog, polls it
' with POS and SPD on a timer, and shows the replies. Load shows the dialog, and Activated opens
' the chosen port at the chosen baud rate and starts the timer. The first DataReceived event
' removes its own handler and becomes a read loop that parses CR-terminated replies, updates the
' text boxes through BeginInvoke, and hands a line to the shared consumer when the shared flag is
' set. Parsing a reply clears the matching pending flag set by the timer, and ThreadEnd_Main asks
' the loop to stop.
Imports System.IO.Ports

Public Class Test
    ''' <summary>
    ''' 1 after Load and 2 once Activated has connected or shown its one-time message, so later
    ''' activations don't repeat "未接続として起動します" or "SerialPort情報が不正です".
    ''' </summary>
    Private mInit_Flag As Integer
    Private mMR440AU_Select As MR440AU_Select
    ''' <summary>
    ''' mPOSCmdMng and mSPDCmdMng are 1 while a request awaits its reply and 0 otherwise; mPOSCmdErr
    ''' is reset to 0 on each POS send and counts ticks that found POS unanswered.
    ''' </summary>
    Private mPOSCmdMng, mPOSCmdErr, mSPDCmdMng As Integer

    ''' <summary>
    ''' Set to True to make the receive loop exit; the loop sets it back to False on every exit
    ''' path.
    ''' </summary>
    Public Property ThreadEnd_Main As Boolean = False

    ''' <summary>
    ''' Count parsed POS and INR replies.
    ''' </summary>
    Private POS_RcvCnt As Integer = 0
    Private INR_RcvCnt As Integer = 0
    Private lockFlag As Object = New Object
    ''' <summary>
    ''' Delegate types used with BeginInvoke so the receive loop, which runs outside the UI thread,
    ''' updates the text boxes on the UI thread.
    ''' </summary>
    Delegate Sub DispPosDelegate(XStr As Integer)
    Delegate Sub DispSpeedDelegate(XStr As String)


#Region "Formイベント関連"
    ''' <summary>
    ''' Formロード時の初期設定処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Test_Load(sender As Object, e As EventArgs) Handles Me.Load
        mInit_Flag = 1
        'MR440AU_Select画面表示
        mMR440AU_Select = New MR440AU_Select(True)
        ' ShowDialog is modal, so Show runs only after the dialog closes; Activated then reads the
        ' selection from MR440AU_CommDef.gMR440AU_Select.
        Me.Hide()
        mMR440AU_Select.ShowDialog()
        Me.Show()
        mMR440AU_Select.Dispose()
    End Sub

    ''' <summary>
    ''' Form終了時の設定処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Test_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the receive loop, closes the port and clears the saved SW, COM and speed
        ' selection.
        Clear_MngSerialPort(True)
    End Sub

    Private Sub Test_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub

    Private Sub Test_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Runs on every activation but builds a port only when gSerialPort is Nothing, so returning
    ''' from Button2, which clears the port, connects with the new selection.
    ''' </summary>
    Private Sub Test_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Dim CommPort As New MR_ComPort
        If MR440AU_CommDef.gMR440AU_Select.SWNo = "" Then
            Select_SW.Text = ""
            Select_COM.Text = ""
        Else
            Select_SW.Text = MR440AU_CommDef.gMR440AU_Select.SWNo
            Select_COM.Text = MR440AU_CommDef.gMR440AU_Select.ComNo
        End If

        If MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing Then
            '接続先のComPort指定有り？
            If MR440AU_CommDef.gMR440AU_Select.ComNo <> "" Then
                ThreadEnd_Main = False
                MR440AU_CommDef.gMR440AU_Select.gSerialPort = New SerialPort(MR440AU_CommDef.gMR440AU_Select.ComNo)

                '--データ受信時のイベントハンドラを追加
                AddHandler MR440AU_CommDef.gMR440AU_Select.gSerialPort.DataReceived, AddressOf StartOnDataReceivedDev

                '通信速度の設定
                Dim tSpeed As Integer = 0
                Dim tSpeedString As String
                Dim SpeedSel As Integer = -1
                ' BRate_List ends with a -1 sentinel; each entry is formatted with "bps" appended,
                ' e.g. 9600 becomes "9600bps", and must equal the Speed text exactly to be chosen.
                Do While (MR440AU_CommDef.BRate_List(tSpeed) <> -1)
                    tSpeedString = MR440AU_CommDef.BRate_List(tSpeed).ToString
                    tSpeedString += "bps"
                    If MR440AU_CommDef.gMR440AU_Select.Speed = tSpeedString Then
                        SpeedSel = tSpeed
                        Exit Do
                    End If
                    tSpeed += 1
                Loop
                ' If no speed matches or ConnectOpen fails, gSerialPort stays assigned but
                ' unopened and the timer stays off; on the next activation, if mInit_Flag is still
                ' 1, the else branch below shows "SerialPort情報が不正です" once.
                If SpeedSel <> -1 Then
                    If CommPort.ConnectOpen(MR440AU_CommDef.gMR440AU_Select.gSerialPort, MR440AU_CommDef.gMR440AU_Select.ComNo, MR440AU_CommDef.BRate_List(SpeedSel)) = True Then
                        ' Clearing the pending flags makes the first tick send both POS and SPD.
                        mInit_Flag = 2
                        mPOSCmdMng = 0
                        mPOSCmdErr = 0
                        mSPDCmdMng = 0
                        Read_Timer.Enabled = True
                    Else
                        MessageBox.Show("接続に失敗しました", "エラー")
                    End If
                Else
                    MessageBox.Show("通信速度情報が不正です", "エラー")
                End If
            Else
                If mInit_Flag = 1 Then
                    mInit_Flag = 2
                    MessageBox.Show("未接続として起動します", "情報")
                End If
            End If
        Else
            If mInit_Flag = 1 Then
                mInit_Flag = 2
                MessageBox.Show("SerialPort情報が不正です", "エラー")
            End If
        End If
        ' Setting Value to 200 raises ValueChanged, which sends "SPD 200" whenever the port is
        ' open.
        NumericUpDown1.Minimum = 0
        NumericUpDown1.Maximum = 8000
        NumericUpDown1.Value = 200
        NumericUpDown1.Increment = 2

    End Sub

#End Region

#Region "ユーザ操作(クリック)イベント関連"
    ''' <summary>
    ''' 選択ボタンのクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The timer stops first so no tick touches the port while it is closed; ThreadEnd_Main is
        ' set False so Clear_MngSerialPort sets it True and waits for the loop. Passing False
        ' keeps the saved selection.
        Read_Timer.Enabled = False
        ThreadEnd_Main = False
        Clear_MngSerialPort(False)
        mMR440AU_Select = New MR440AU_Select()
        Me.Hide()
        Me.WindowState = FormWindowState.Minimized
        mMR440AU_Select.ShowDialog()
        Me.WindowState = FormWindowState.Normal
        Me.Show()
        mMR440AU_Select.Dispose()
    End Sub


    ''' <summary>
    ''' Endボタンのクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Close raises FormClosing, which releases the port, and then FormClosed, which exits the
        ' application.
        Read_Timer.Enabled = False
        Me.Close()
    End Sub

#End Region

#Region "定時間隔処理一覧"
    ''' <summary>
    ''' 定時間隔処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Read_Timer_Tick(sender As Object, e As EventArgs) Handles Read_Timer.Tick
        Dim CommPort As New MR_ComPort
        Dim SndCmdStr As String

        ' The timer is enabled only after ConnectOpen succeeds, so gSerialPort is assumed to be
        ' set here.
        If mPOSCmdMng = 0 Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                SndCmdStr = "POS" + vbCr
                mPOSCmdErr = 0
                mPOSCmdMng = 1
                CommPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)
            End If
        Else
            mPOSCmdErr += 1
            ' An unanswered POS is given up after one tick so the next tick sends it again.
            mPOSCmdMng = 0
        End If
        ' SPD is resent only after its reply is parsed, so an SPD that never gets a reply stops
        ' SPD polling until Activated resets the flag.
        If mSPDCmdMng = 0 Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                SndCmdStr = "SPD" + vbCr
                mSPDCmdMng = 1
                CommPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)
            End If
        End If

    End Sub
#End Region

#Region "各種通信関連処理"
    ''' <summary>
    ''' SerialPort再設定
    ''' </summary>
    ''' <param name="iAllClr"></param>
    ''' <remarks></remarks>
    Private Sub Clear_MngSerialPort(iAllClr As Boolean)
        Dim CommPort As New MR_ComPort
        Try
            ' The 100 ms sleep gives the receive loop, which checks ThreadEnd_Main about every
            ' millisecond when idle, time to exit before the port is closed.
            If ThreadEnd_Main = False Then
                ThreadEnd_Main = True
                Threading.Thread.Sleep(100)
            End If
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort IsNot Nothing Then
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                    '受信データを全部捨てる
                    For i = 0 To 10
                        Call CommPort.ReadExisting(MR440AU_CommDef.gMR440AU_Select.gSerialPort)
                    Next
                    MR440AU_CommDef.gMR440AU_Select.gSerialPort.Close()
                End If
                ' Clearing the reference makes the next Activated build and open a new port.
                MR440AU_CommDef.gMR440AU_Select.gSerialPort = Nothing
            End If
            If iAllClr Then
                MR440AU_CommDef.gMR440AU_Select.SWNo = ""
                MR440AU_CommDef.gMR440AU_Select.ComNo = ""
                MR440AU_CommDef.gMR440AU_Select.Speed = ""
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message + " " + Me.GetType().Name + "::" + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' 1スレッドでの受信処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub StartOnDataReceivedDev(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        Dim CommPort As SerialPort
        Dim readText As String
        Dim lLoopCnt As Integer = 0

        '--データ受信時のイベントハンドラ
        Try
            ' Replies from any port other than the selected ComNo are ignored.
            CommPort = DirectCast(sender, SerialPort)
            If MR440AU_CommDef.gMR440AU_Select.ComNo = CommPort.PortName Then
                Console.WriteLine("Dev1 DataReceived " + lLoopCnt.ToString + ":" + MR440AU_CommDef.gMR440AU_Select.ComNo)
            Else
                Console.WriteLine(" Dev1 Port COM該当無しエラー")
                Exit Sub
            End If

            'MR440AUの受信データありの処理
            RemoveHandler MR440AU_CommDef.gMR440AU_Select.gSerialPort.DataReceived, AddressOf StartOnDataReceivedDev
            ' With the handler removed, further DataReceived events start no second loop; this
            ' call keeps the event thread and polls the port until it closes, ThreadEnd_Main is
            ' set or an exception occurs. The handler is never re-added, so reception resumes only
            ' when Activated creates a new port.
            Do While (True)
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
                    ThreadEnd_Main = False
                    Exit Sub
                End If
                If ThreadEnd_Main = True Then
                    ThreadEnd_Main = False
                    Exit Sub
                End If
                If CommPort.BytesToRead = 0 Then
                    Threading.Thread.Sleep(1)
                    Application.DoEvents()
                Else
                    ' ReadTo blocks until a CR arrives and returns the line without the CR.
                    readText = CommPort.ReadTo(vbCr)
                    Try
                        ' A reply that fails to parse is logged and skipped, so the loop keeps
                        ' running.
                        Call Dev1_AnalyzeReceivedCommand(readText)
                    Catch pex As Exception
                        Console.WriteLine(pex.Message + " " + Me.GetType().Name + "::" + System.Reflection.MethodBase.GetCurrentMethod().Name)
                    End Try
                    ' When Button3 has set the flag, the next line of any type is also passed to
                    ' the consumer, and the flag is cleared so only that one line is passed.
                    If MR440AU_CommDef.Get_Flag() = True Then
                        MR440AU_CommDef.consumer.Consume(readText)
                        MR440AU_CommDef.Set_Flag(False)
                    End If
                End If
            Loop
        Catch ex As UnauthorizedAccessException
            Console.WriteLine(ex.Message + " " + Me.GetType().Name + "::" + System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Main = False
        Catch ex As Exception
            Console.WriteLine(ex.Message + " " + Me.GetType().Name + "::" + System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Main = False
        End Try
    End Sub

    ''' <summary>
    ''' Called through BeginInvoke from the receive loop, or directly from Button3, which already
    ''' runs on the UI thread.
    ''' </summary>
    Sub Disp_Pos_X(XStr As Integer)
        Text1.Text = XStr.ToString
    End Sub
    Sub Disp_Speed_X(XStr As String)
        Text5.Text = XStr
    End Sub

    ''' <summary>
    '''  受信データ解析処理
    ''' </summary>
    ''' <param name="Command"></param>
    ''' <remarks></remarks>
    Private Sub Dev1_AnalyzeReceivedCommand(Command As String)
        Dim result As Integer
        Dim PosData As String
        Dim PosPreData As String
        Dim jPosPreData As Integer

        ' Mid is 1-based: the first three characters pick the reply type, and the value is up to 8
        ' hex digits after the four-character prefix, e.g. "POS 0000000A" gives 10. For SPD, Str
        ' puts a leading space before a non-negative number, so "SPD 000000C8" shows " 200".
        Select Case Mid(Command, 1, 3)
            Case "POS"
                PosPreData = Mid(Command, 5, 8)
                result = Convert.ToInt32(PosPreData, 16)
                BeginInvoke(New DispPosDelegate(AddressOf Disp_Pos_X), result)
                mPOSCmdMng = 0
                POS_RcvCnt += 1
            Case "SPD"
                PosData = Str(CLng("&H" & Mid(Command, 5, 8)))
                BeginInvoke(New DispSpeedDelegate(AddressOf Disp_Speed_X), PosData)
                mSPDCmdMng = 0
            Case "INR"
                ' Walks through four spaces and then finds the next comma, and reads 8 hex digits
                ' starting two characters after it. Only bit &H20000 is kept. A missing separator
                ' makes InStr return 0, and the resulting exception is caught by the caller.
                jPosPreData = InStr(Command, " ")
                jPosPreData += 1
                jPosPreData = InStr(jPosPreData + 1, Command, " ") + 1 + 1
                jPosPreData = InStr(jPosPreData, Command, " ")
                jPosPreData = InStr(jPosPreData + 1, Command, " ") + 1
                jPosPreData = InStr(jPosPreData, Command, ",")
                result = CInt(CLng("&h" & Mid(Command, jPosPreData + 2, 8))) And &H20000
                INR_RcvCnt += 1
        End Select
    End Sub

#End Region

    Private Sub XP_SW_Click(sender As Object, e As EventArgs) Handles XP_SW.Click
        Dim CommPort As New MR_ComPort
        Dim trdAryNum As Integer
        Dim SndCmdStr As String

        ' Stops polling; the wait loop sleeps on the UI thread for at most one timer interval
        ' while the receive thread clears the pending flags.
        Read_Timer.Enabled = False
        ' Waits, for at most one timer interval, until both polled replies have been parsed so the
        ' replies to the jog commands do not mix with them.
        Dim waitMs As Integer = 0
        Do While (mPOSCmdMng <> 0 Or mSPDCmdMng <> 0) AndAlso waitMs < Read_Timer.Interval
            Threading.Thread.Sleep(10)
            waitMs += 10
        Loop
        ' Jogs only when Check_OperationExe(1) returns 1 and Check_DriveState(1) does not return
        ' 1; otherwise polling restarts and nothing is sent.
        trdAryNum = MR440AU_CommDef.Check_OperationExe(1)
        If trdAryNum <> 1 Then
            Read_Timer.Enabled = True
            Exit Sub
        End If

        trdAryNum = MR440AU_CommDef.Check_DriveState(1)
        If trdAryNum = 1 Then
            Read_Timer.Enabled = True
            Exit Sub
        End If

        ' Sets speed 200 before starting the +X jog.
        SndCmdStr = "SPD 200" + vbCr
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
            CommPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)
        End If


        SndCmdStr = "JOG +X" + vbCr
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
            CommPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)
        End If
        Read_Timer.Enabled = True
    End Sub

    Private Sub X_STOP_SW_Click(sender As Object, e As EventArgs) Handles X_STOP_SW.Click
        Dim CommPort As New MR_ComPort
        Dim SndCmdStr As String

        ' The stop command is sent only when a port exists and is open; the timer is restarted
        ' either way.
        Read_Timer.Enabled = False
        SndCmdStr = "STO X" + vbCr
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort IsNot Nothing AndAlso MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
            CommPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)
        End If
        Read_Timer.Enabled = True
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim CommPort As New MR_ComPort
        Dim SndCmdStr As String
        Dim PosData As String
        Dim result As Integer

        ' Requires an open port; DiscardInBuffer then drops pending bytes so that the lines which
        ' follow are replies to these commands.
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing OrElse Not MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
            Exit Sub
        End If
        Read_Timer.Enabled = False
        MR440AU_CommDef.gMR440AU_Select.gSerialPort.DiscardInBuffer()
        SndCmdStr = "JOG +X" + vbCr
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
            CommPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)
        End If
        SndCmdStr = "POS" + vbCr
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
            ' Runs 11 times (0 To 10): each request sets the flag so the receive loop passes its
            ' reply to the consumer, and RcvWait returns it. The POS value is decoded as in
            ' Dev1_AnalyzeReceivedCommand and shown directly, the INR reply is only waited for,
            ' and PIC is sent without waiting.
            For i = 0 To 10
                SndCmdStr = "POS" + vbCr
                MR440AU_CommDef.Set_Flag(True)
                MR440AU_CommDef.producer.Produce(SndCmdStr, MR440AU_CommDef.gMR440AU_Select.gSerialPort)
                PosData = MR440AU_CommDef.producer.RcvWait
                result = Convert.ToInt32(Mid(PosData, 5, 8), 16)
                Call Disp_Pos_X(result)

                SndCmdStr = "INR XYZU" + vbCr
                MR440AU_CommDef.Set_Flag(True)
                MR440AU_CommDef.producer.Produce(SndCmdStr, MR440AU_CommDef.gMR440AU_Select.gSerialPort)
                PosData = MR440AU_CommDef.producer.RcvWait()

                SndCmdStr = "PIC ,1,,"
                SndCmdStr += vbCr
                CommPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)
            Next
        End If
        ' The +X jog started above is stopped once the loop ends.
        SndCmdStr = "STO X" + vbCr
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
            CommPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)
        End If
        Read_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Each change sends the new value as an SPD command, e.g. one up-click from 200 (Increment 2)
    ''' sends "SPD 202"; nothing is sent without an open port.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        Dim CommPort As New MR_ComPort
        Dim SndCmdStr As String

        SndCmdStr = "SPD "
        SndCmdStr += NumericUpDown1.Value.ToString() + vbCr
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort IsNot Nothing AndAlso MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
            CommPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)
        End If

    End Sub

End Class
