' Polls the motion controller and runs the main form's menu commands. Check_OUTSignalState stops
' the cycle timer and then queries the X, Y, Z and U axes in turn with OUT commands through the
' shared producer. It turns bits 0 and 1 of each hex reply into output-signal states and restarts
' the cycle timer on every way out. RcvMng_Timer refreshes the position, speed, run-state and
' program-index labels unless an upload is in progress, while UpLoad_Timer runs a one-shot
' parameter upload and then hands over to PrgUpLoad_Timer. Each menu handler that stops the
' periodic read with MainTimerMng_StopReq calls MainTimerMng_StartReq again on every exit path,
' and axes appear both as device bits 1, 2, 4 and 8 (15 for all four) and as array indexes 1 to 4.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Management

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    ' Variables

    ' MR440AUInitializationInstance 

    Private Sub Check_OUTSignalState()

        Dim strReply As String
        Dim strThreadMsg As String
        Dim SendCmd As String

        '   Main部周期Timerの停止
        CycleTimer_Stop()

        '   定周期リードリクエスト終了完了待ち
        Wait_CycleRead_Rcv()

        '   OUT X コマンド送信
        SendCmd = "OUT X" & vbCr
        MR440AU_CommDef.Wait_FlagToFalse()                                              ' producer()が呼ばれた時の無限loopを防ぐため、他の処理がある場合は待ちあわせる
        ' Set_OUTMng is 1 only from just before the command goes out until RcvWait returns; it is
        ' reset before the reply is judged, so the error and timeout exits also leave it at 0.
        Set_OUTMng(1)
        MR440AU_CommDef.Set_Flag(True)
        ' The command, ending in a carriage return, goes to the selected serial port, and RcvWait
        ' supplies the reply string that the checks below judge.
        MR440AU_CommDef.producer.Produce(SendCmd, MR440AU_CommDef.gMR440AU_Select.gSerialPort)
        '   Replyの受信
        strReply = MR440AU_CommDef.producer.RcvWait()
        Set_OUTMng(0)
        '   受信Replyをチェック
        Select Case Mid(strReply, 1, 3)
            ' Only the first three characters are judged: "OUT" is the expected echo and lets the
            ' data be read, "TOE" is treated as a timeout, and anything else, including a short or
            ' empty reply, is logged together with the command. Both failure branches restart the
            ' cycle timer before leaving, because it was stopped at the top of this method.
            Case "OUT"
                '   エコーバックが返ってきていることが確認出来た
            Case "TOE"
                '   クライアントコマンド受信でタイムアウトエラー
                Debug_Disp("OUT X コマンド受信でタイムアウトエラー")
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub

            Case Else
                '   エラー発生   -- DEBUG 画面に出力
                strThreadMsg = "OUT X コマンド受信でエラー" & strReply & "    " & SendCmd
                Debug_Disp(strThreadMsg)
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub
        End Select

        '   リプライから06行目(データ)を取り出し TryParse(s) で 内容チェック（16進数 2バイト）
        If Mid(strReply, 6, 2) <> String.Empty Then
            ' Characters 6 and 7 of the reply, counted from 1 as Mid does, must form a hex number.
            ' If the reply is shorter than six characters, Mid yields an empty string, the whole
            ' data block is skipped and the next axis is still queried without any log entry.
            If TryParseToInteger(Mid(strReply, 6, 2)) Then

                '   データが正常なので、1ビット目の内容を出力(実測) ＆ LED ON OFF
                Dim dTmp As Integer
                ' Worked example: data "03" gives 3, so bit values 1 and 2 are both set and both X
                ' signals are turned on; "02" gives 2, turning signal 0 off and signal 1 on. Only
                ' these two low bits are used, and higher bits are ignored.
                dTmp = Convert.ToInt32(Mid(strReply, 6, 2), 16)
                If (dTmp And 1) = 1 Then
                    ' The arguments are the axis bit (1 for X here), the signal number 0 or 1, and
                    ' the new state 1 or 0.
                    MR440AU_IO.Set_AxisOutSignal(1, 0, 1)
                Else
                    MR440AU_IO.Set_AxisOutSignal(1, 0, 0)
                End If

                '   データが正常なので、2ビット目の内容を出力(実測) ＆ LED ON OFF
                If (dTmp And 2) = 2 Then
                    MR440AU_IO.Set_AxisOutSignal(1, 1, 1)
                Else
                    MR440AU_IO.Set_AxisOutSignal(1, 1, 0)
                End If
            Else
                '   例外発生  -- DEBUG 画面に出力
                strThreadMsg = "OUT X 例外エラー" & strReply & "    " & SendCmd
                ' Reached only when TryParseToInteger rejects the two characters, for example
                ' "G1"; the cycle timer is restarted as on the other error paths.
                Debug_Disp(strThreadMsg)
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub
            End If
        End If

        ' Blocks the calling thread for mRcvWaitTime_OUT milliseconds before the next axis command
        ' is sent.
        System.Threading.Thread.Sleep(mRcvWaitTime_OUT)

        '   OUT Y コマンド送信
        SendCmd = "OUT Y" & vbCr
        ' The Y query repeats the X sequence with the same handshake order: wait for the flag to
        ' clear, set OUT management, raise the flag, then send.
        MR440AU_CommDef.Wait_FlagToFalse()                                              ' producer()が呼ばれた時の無限loopを防ぐため、他の処理がある場合は待ちあわせる
        Set_OUTMng(1)
        MR440AU_CommDef.Set_Flag(True)
        MR440AU_CommDef.producer.Produce(SendCmd, MR440AU_CommDef.gMR440AU_Select.gSerialPort)
        '   Replyの受信
        strReply = MR440AU_CommDef.producer.RcvWait()
        Set_OUTMng(0)
        '   受信Replyをチェック
        Select Case Mid(strReply, 1, 3)
            Case "OUT"
                '   エコーバックが返ってきていることが確認出来た
            Case "TOE"
                '   クライアントコマンド受信でタイムアウトエラー
                Debug_Disp("OUT Y コマンド受信でタイムアウトエラー")
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub

            Case Else
                '   エラー発生   -- DEBUG 画面に出力
                strThreadMsg = "OUT Y コマンド受信でエラー" & strReply & "    " & SendCmd
                Debug_Disp(strThreadMsg)
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub
        End Select

        '   リプライから06行目(データ)を取り出し TryParse(s) で 内容チェック（16進数 2バイト）
        If Mid(strReply, 6, 2) <> String.Empty Then
            If TryParseToInteger(Mid(strReply, 6, 2)) Then
                '   データが正常なので、1ビット目の内容を出力(実測) ＆ LED ON OFF
                Dim dTmp As Integer
                dTmp = Convert.ToInt32(Mid(strReply, 6, 2), 16)
                If (dTmp And 1) = 1 Then
                    ' Y results go to axis bit 2.
                    MR440AU_IO.Set_AxisOutSignal(2, 0, 1)
                Else
                    MR440AU_IO.Set_AxisOutSignal(2, 0, 0)
                End If

                '   データが正常なので、2ビット目の内容を出力(実測) ＆ LED ON OFF
                If (dTmp And 2) = 2 Then
                    MR440AU_IO.Set_AxisOutSignal(2, 1, 1)
                Else
                    MR440AU_IO.Set_AxisOutSignal(2, 1, 0)
                End If
            Else
                '   例外発生  -- DEBUG 画面に出力
                strThreadMsg = "OUT Y 例外エラー" & strReply & "    " & SendCmd
                Debug_Disp(strThreadMsg)
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub
            End If
        End If

        ' The same pause comes before the Z query.
        System.Threading.Thread.Sleep(mRcvWaitTime_OUT)

        '   OUT Z コマンド送信
        SendCmd = "OUT Z" & vbCr
        MR440AU_CommDef.Wait_FlagToFalse()                                              ' producer()が呼ばれた時の無限loopを防ぐため、他の処理がある場合は待ちあわせる
        Set_OUTMng(1)
        MR440AU_CommDef.Set_Flag(True)
        MR440AU_CommDef.producer.Produce(SendCmd, MR440AU_CommDef.gMR440AU_Select.gSerialPort)
        '   Replyの受信
        strReply = MR440AU_CommDef.producer.RcvWait()
        Set_OUTMng(0)
        '   受信Replyをチェック
        Select Case Mid(strReply, 1, 3)
            Case "OUT"
                '   エコーバックが返ってきていることが確認出来た
            Case "TOE"
                '   クライアントコマンド受信でタイムアウトエラー
                Debug_Disp("OUT Z コマンド受信でタイムアウトエラー")
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub

            Case Else
                '   エラー発生   -- DEBUG 画面に出力
                strThreadMsg = "OUT Z コマンド受信でエラー" & strReply & "    " & SendCmd
                Debug_Disp(strThreadMsg)
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub
        End Select

        '   リプライから06行目(データ)を取り出し TryParse(s) で 内容チェック（16進数 2バイト）
        If Mid(strReply, 6, 2) <> String.Empty Then
            If TryParseToInteger(Mid(strReply, 6, 2)) Then
                '   データが正常なので、1ビット目の内容を出力(実測) ＆ LED ON OFF
                Dim dTmp As Integer
                dTmp = Convert.ToInt32(Mid(strReply, 6, 2), 16)
                If (dTmp And 1) = 1 Then
                    ' Z is addressed as axis bit 4, not 3, following the 1/2/4/8 bit numbering
                    ' used by the signal calls rather than the 1-to-4 index.
                    MR440AU_IO.Set_AxisOutSignal(4, 0, 1)
                Else
                    MR440AU_IO.Set_AxisOutSignal(4, 0, 0)
                End If

                '   データが正常なので、2ビット目の内容を出力(実測) ＆ LED ON OFF
                If (dTmp And 2) = 2 Then
                    MR440AU_IO.Set_AxisOutSignal(4, 1, 1)
                Else
                    MR440AU_IO.Set_AxisOutSignal(4, 1, 0)
                End If
            Else
                '   例外発生  -- DEBUG 画面に出力
                strThreadMsg = "OUT Z 例外エラー" & strReply & "    " & SendCmd
                Debug_Disp(strThreadMsg)
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub
            End If
        End If

        ' The same pause comes before the last query.
        System.Threading.Thread.Sleep(mRcvWaitTime_OUT)

        '   OUT U コマンド送信
        SendCmd = "OUT U" & vbCr
        MR440AU_CommDef.Wait_FlagToFalse()                                              ' producer()が呼ばれた時の無限loopを防ぐため、他の処理がある場合は待ちあわせる
        Set_OUTMng(1)
        MR440AU_CommDef.Set_Flag(True)
        MR440AU_CommDef.producer.Produce(SendCmd, MR440AU_CommDef.gMR440AU_Select.gSerialPort)
        '   Replyの受信
        strReply = MR440AU_CommDef.producer.RcvWait()
        Set_OUTMng(0)
        '   受信Replyをチェック
        Select Case Mid(strReply, 1, 3)
            Case "OUT"
                '   エコーバックが返ってきていることが確認出来た
            Case "TOE"
                '   クライアントコマンド受信でタイムアウトエラー
                Debug_Disp("OUT U コマンド受信でタイムアウトエラー")
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub

            Case Else
                '   エラー発生   -- DEBUG 画面に出力
                strThreadMsg = "OUT U コマンド受信でエラー" & strReply & "    " & SendCmd
                Debug_Disp(strThreadMsg)
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub
        End Select

        '   リプライから06行目(データ)を取り出し TryParse(s) で 内容チェック（16進数 2バイト）
        If Mid(strReply, 6, 2) <> String.Empty Then
            If TryParseToInteger(Mid(strReply, 6, 2)) Then
                '   データが正常なので、1ビット目の内容を出力(実測) ＆ LED ON OFF
                Dim dTmp As Integer
                dTmp = Convert.ToInt32(Mid(strReply, 6, 2), 16)
                If (dTmp And 1) = 1 Then
                    ' U is axis bit 8. After the U data is handled, the method falls through to
                    ' the final cycle-timer restart, so success also leaves the timer running.
                    MR440AU_IO.Set_AxisOutSignal(8, 0, 1)
                Else
                    MR440AU_IO.Set_AxisOutSignal(8, 0, 0)
                End If

                '   データが正常なので、2ビット目の内容を出力(実測) ＆ LED ON OFF
                If (dTmp And 2) = 2 Then
                    MR440AU_IO.Set_AxisOutSignal(8, 1, 1)
                Else
                    MR440AU_IO.Set_AxisOutSignal(8, 1, 0)
                End If
            Else
                '   例外発生  -- DEBUG 画面に出力
                strThreadMsg = "OUT U 例外エラー" & strReply & "    " & SendCmd
                Debug_Disp(strThreadMsg)
                '   Main部周期Timer を再起動
                CycleTimer_Start(False)
                Exit Sub
            End If
        End If
        '   Main部周期Timer を再起動
        CycleTimer_Start(False)
    End Sub

    ''' <summary>
    ''' Reports whether s parses as a base-16 Int32 by attempting the conversion and catching
    ''' failures. The converted value is discarded, so callers convert the text a second time. "1F"
    ''' returns True, "G1" raises FormatException and returns False, and any other exception from
    ''' the conversion also gives False.
    ''' </summary>
    Public Shared Function TryParseToInteger(ByVal s As String) As Boolean
        Try
            Convert.ToInt32(s, 16)
        Catch ex As System.FormatException
            Return False
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    '   MainTimerMng
    Private Sub RcvMng_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RcvMng_Timer.Tick

        '   アップロードフラグが立っていない場合のみ動作
        Dim dRPOS_X(4) As Double
        ' Reused buffer: it receives speeds first, then run-state codes, then program index
        ' registers, and each read overwrites the earlier values. Index 0 is never used; indexes 1
        ' to 4 are X, Y, Z and U.
        Dim iJOGSPD_X(4) As Integer
        ' Per-axis program-run marker: -1 when not running, otherwise its own index (1 for X
        ' through 4 for U), which is what the index display checks below compare against.
        Dim iProgState(4) As Integer

        ' While the upload flag is set, the tick does nothing at all and every label keeps its
        ' previous text.
        If Not Get_UpLoadFlag() Then
            '   位置データ
            Read_LPAll(dRPOS_X(1), dRPOS_X(2), dRPOS_X(3), dRPOS_X(4))
            ' Positions are shown with the default ToString formatting of a Double, so no fixed
            ' number of decimals is applied here.
            Set_Pos_X.Text = dRPOS_X(1).ToString()
            Set_Pos_Y.Text = dRPOS_X(2).ToString()
            Set_Pos_Z.Text = dRPOS_X(3).ToString()
            Set_Pos_U.Text = dRPOS_X(4).ToString()


            '   速度データ
            Read_VCAll(iJOGSPD_X(1), iJOGSPD_X(2), iJOGSPD_X(3), iJOGSPD_X(4))
            Set_CSpeed_X.Text = iJOGSPD_X(1).ToString()
            Set_CSpeed_Y.Text = iJOGSPD_X(2).ToString()
            Set_CSpeed_Z.Text = iJOGSPD_X(3).ToString()
            Set_CSpeed_U.Text = iJOGSPD_X(4).ToString()


            '   モータ停止中のデータ
            Read_INRAll(iJOGSPD_X(1), iJOGSPD_X(2), iJOGSPD_X(3), iJOGSPD_X(4))
            '   IN5_PRUの状態取得データより、モータ停止中の表示
            '   X軸
            If iJOGSPD_X(1) = 2 Then
                ' Only a code of exactly 2 counts as running; 0, 1 or any other value shows the
                ' stop indicator. The two indicators are always toggled as a pair, so exactly one
                ' of them is visible per axis.
                State_DriveRun_X.Visible = True
                State_DriveStop_X.Visible = False
            Else
                State_DriveRun_X.Visible = False
                State_DriveStop_X.Visible = True
            End If
            '   Y軸
            If iJOGSPD_X(2) = 2 Then
                State_DriveRun_Y.Visible = True
                State_DriveStop_Y.Visible = False
            Else
                State_DriveRun_Y.Visible = False
                State_DriveStop_Y.Visible = True
            End If
            '   Z軸
            If iJOGSPD_X(3) = 2 Then
                State_DriveRun_Z.Visible = True
                State_DriveStop_Z.Visible = False
            Else
                State_DriveRun_Z.Visible = False
                State_DriveStop_Z.Visible = True
            End If
            '   U軸
            If iJOGSPD_X(4) = 2 Then
                State_DriveRun_U.Visible = True
                State_DriveStop_U.Visible = False
            Else
                State_DriveRun_U.Visible = False
                State_DriveStop_U.Visible = True
            End If

            '   プログラム運転データ
            '   プログラムカウンタ
            iProgState(1) = -1
            ' A program run is detected from bit 256 or bit 1024 of the axis state word. For
            ' example, 256 or 1280 (256 + 1024) sets the marker to 1, while 512 leaves it at -1.
            If (gMR440AU_Prg_Axis(1) And 256) = 256 Then
                iProgState(1) = 1
            ElseIf (gMR440AU_Prg_Axis(1) And 1024) = 1024 Then
                iProgState(1) = 1
            End If
            iProgState(2) = -1
            If (gMR440AU_Prg_Axis(2) And 256) = 256 Then
                iProgState(2) = 2
            ElseIf (gMR440AU_Prg_Axis(2) And 1024) = 1024 Then
                iProgState(2) = 2
            End If
            iProgState(3) = -1
            If (gMR440AU_Prg_Axis(3) And 256) = 256 Then
                iProgState(3) = 3
            ElseIf (gMR440AU_Prg_Axis(3) And 1024) = 1024 Then
                iProgState(3) = 3
            End If
            iProgState(4) = -1
            If (gMR440AU_Prg_Axis(4) And 256) = 256 Then
                iProgState(4) = 4
            ElseIf (gMR440AU_Prg_Axis(4) And 1024) = 1024 Then
                iProgState(4) = 4
            End If

            ' The index registers are read for all four axes on every tick, even for axes that are
            ' not running.
            Get_PrgIndxRegAll(iJOGSPD_X(1), iJOGSPD_X(2), iJOGSPD_X(3), iJOGSPD_X(4))

            '   現在実行#
            '       X軸
            If iProgState(1) = 1 Then
                ' Written only while the axis is running, so a stopped axis keeps showing the last
                ' index it ran.
                Run_ProgIndxAxis_X.Text = iJOGSPD_X(1).ToString()
            End If
            '       Y軸
            If iProgState(2) = 2 Then
                Run_ProgIndxAxis_Y.Text = iJOGSPD_X(2).ToString()
            End If
            '       Z軸
            If iProgState(3) = 3 Then
                Run_ProgIndxAxis_Z.Text = iJOGSPD_X(3).ToString()
            End If
            '       U軸
            If iProgState(4) = 4 Then
                Run_ProgIndxAxis_U.Text = iJOGSPD_X(4).ToString()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Acts only when a serial port exists and is open; with no port or a closed port it returns
    ''' without touching ReadReq_Timer. After disabling the timer, it waits for any periodic read
    ''' already issued to finish.
    ''' </summary>
    Public Sub MainTimerMng_StopReq()
        If gMR440AU_Select.gSerialPort Is Nothing = False Then
            If gMR440AU_Select.gSerialPort.IsOpen = True Then
                '   Main部定周期Timer停止
                ReadReq_Timer.Enabled = False

                '   定周期リードリクエスト終了完了待ち
                Wait_CycleRead_Rcv()
            End If
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Restarts the periodic read when the port is open, or when Disp_SelectMR shows any text even
    ''' though the port is closed; in all other cases it does nothing.
    ''' </summary>
    Public Sub MainTimerMng_StartReq()
        If (gMR440AU_Select.gSerialPort Is Nothing = False AndAlso gMR440AU_Select.gSerialPort.IsOpen = True) OrElse Disp_SelectMR.Text <> "" Then
            '   Main部定周期Timer開始
            ReStart_ReadReq_Timer(True)
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Maps the checked speed-axis radio button to a device axis bit and a SpeedInfo index, then
    ''' redraws the speed data. For example, Z checked gives bit 4 and index 3. If none of the four
    ''' is checked, X (bit 1, index 1) is used.
    ''' </summary>
    Public Sub UpDate_DispSpeedInfo()
        Dim MR440AU_Axis As Integer
        Dim SpeedAxis As Integer
        MR440AU_Axis = 1
        SpeedAxis = 1

        If Slct_SpeedAxis_X.Checked = True Then
            MR440AU_Axis = 1
            SpeedAxis = 1

        ElseIf Slct_SpeedAxis_Y.Checked = True Then
            MR440AU_Axis = 2
            SpeedAxis = 2
        ElseIf Slct_SpeedAxis_Z.Checked = True Then
            MR440AU_Axis = 4
            SpeedAxis = 3
        ElseIf Slct_SpeedAxis_U.Checked = True Then
            MR440AU_Axis = 8
            SpeedAxis = 4
        End If

        DispSpeedInfo_SpeedData(MR440AU_Axis, SpeedInfo(SpeedAxis).Mode)

    End Sub

    ''' <summary>
    ''' The timer disables itself first, so it acts as a one-shot and the modal dialog's message
    ''' loop cannot deliver a second tick into this method.
    ''' </summary>
    Private Sub UpLoad_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpLoad_Timer.Tick

        ' (0) 周期起動タイマを停止
        ' (1) パラメータモードフォーム用に、ドライブの状態をチェック
        ' (2) パラメータモードフォーム用のアップロード関数を呼出し
        ' (3) 座標とプログラムのアップロード関数を呼出し

        Dim MR440AU_Axis As Integer
        Dim SpeedAxis As Integer
        MR440AU_Axis = 1
        SpeedAxis = 1

        '   Main部定周期Timer停止
        UpLoad_Timer.Enabled = False

        ' （1） パラメータモードフォーム用に、ドライブの状態をチェック
        Dim MR440AU_DULoad As New MR440AU_UpLoadDownLoad(mMR440AU_ParameterMode, 1, 15)
        ' The upload dialog is modal and covers all axes (mask 15); this method continues only
        ' after the dialog closes and then reads the outcome through Get_UpLoadDownLoad_Result.
        MR440AU_DULoad.ShowDialog()

        ' アップロードの結果をチェック
        Select Case Get_UpLoadDownLoad_Result()
            '          0:通信エラー
            '          1:アップロードダウンロード正常終了
            '          2:ドライブ動作中のパラメータアップロード禁止エラー
            '          3:パラメータ・プログラムモード以外でのアップロードダウンロード禁止エラー
            '          4:ホームサーチ完了されていない際のプログラムケッチ開始エラー
            '          5:パラメータデータがない場合のプログラムタッチ開始エラー
            Case 2
                MessageBox.Show(mMain_UpLoadTimer_Error_Drive_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Case 3
                MessageBox.Show(mMain_UpLoadTimer_Error_Mode_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Case 4
                MessageBox.Show(mMain_UpLoadTimer_Error_HomeSearch_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Case 5
                MessageBox.Show(mMain_UpLoadTimer_Error_Parameter_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Only result 6 leaves early and restarts the cycle and display timers, whose first
            ' tick reports the lost port. After the messages for results 2 to 5, and for results
            ' 0 and 1, the steps below still run.
            Case 6
                ' Main部定周期Timerを再起動
                Set_UpLoadFlag(False)
                RcvMng_Timer.Enabled = True
                MainTimerMng_StartReq()
                Exit Sub
        End Select

        ' （2） パラメータモードフォーム用のアップロード関数を呼出し
        mMR440AU_ParameterMode.SetVariable_UpLoadToFw(mMR440AU_ParameterMode.mPM_Mode, mMR440AU_ParameterMode.mPM_HomeSearch, mMR440AU_ParameterMode.mPM_Parameter, 15)

        ' The same all-axes mask 15 is passed on, matching the upload dialog.
        mMR440AU_ParameterMode.SetVariable_FwToAp(15)

        mMR440AU_ParameterMode.Update_Disp()

        '   Main部速度データの更新
        mMR440AU_ParameterMode.SetSpeedParameter_FwToMainVariable()

        ' Uses the same radio-button mapping as UpDate_DispSpeedInfo, with X as the default.
        If Slct_SpeedAxis_X.Checked = True Then
            MR440AU_Axis = 1
            SpeedAxis = 1

        ElseIf Slct_SpeedAxis_Y.Checked = True Then
            MR440AU_Axis = 2
            SpeedAxis = 2
        ElseIf Slct_SpeedAxis_Z.Checked = True Then
            MR440AU_Axis = 4
            SpeedAxis = 3
        ElseIf Slct_SpeedAxis_U.Checked = True Then
            MR440AU_Axis = 8
            SpeedAxis = 4
        End If

        DispSpeedInfo_SpeedData(MR440AU_Axis, SpeedInfo(SpeedAxis).Mode)

        ' （３） 座標とプログラムのアップロード関数を呼出し
        Set_UpLoadFlag(False)
        ' The upload flag is cleared before the program upload timer starts. Unlike the result-6
        ' branch, the cycle timers are not restarted here.
        PrgUpLoad_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves the current scale and preset data, runs the scale dialog and, on OK, applies the
    ''' change in three steps: presets, then parameters, then program coordinates. When a step does
    ''' not return 1, the saved data is restored and every step already performed is run again with
    ''' the restored values. All exits restart the periodic read.
    ''' </summary>
    Private Sub ScaleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ScaleToolStripMenuItem.Click
        ' Sized (4) and (4, 4), giving indexes 0 to 4 in each dimension; Get_ScaleInfo fills them
        ' and Set_ScaleInfo hands them back unchanged on rollback.
        Dim iSaveScaleInfoData(4) As MR440AU_CommDef.MR440AU_ScaleStructure
        Dim iSavePresetInfoData(4, 4) As Double

        '   Main部定周期Timer停止
        MainTimerMng_StopReq()

        ' スケールモード実行可能かチェック
        If Check_OperationExe(RunningReq.Req_ScaleChange) = 1 Then

            ' スケールモードの現在値を保存しておく
            MR440AU_Scale.Get_ScaleInfo(iSaveScaleInfoData, iSavePresetInfoData)

            ' The parameter form is brought forward if visible, then shown and immediately hidden,
            ' so it stays out of view during the scale steps that call into it.
            If mMR440AU_ParameterMode.Visible = True Then mMR440AU_ParameterMode.Activate()
            mMR440AU_ParameterMode.Show()
            mMR440AU_ParameterMode.Hide()

            '   ProgramEditをModalで表示し、スケールモード設定されれば
            '   １：ProgramEditは非表示の下で、ParameterModeでスケール変更パラメータのダウンロード
            '   ２：ProgramEditは非表示の下で、ProgramEditでスケール変更プログラムのダウンロード
            '   ３：ProgramEditの表示
            mMR440AU_Scale = New MR440AU_Scale

            ' A new dialog is created on each use because every path below disposes it.
            If mMR440AU_Scale.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                ' 　スケール変更を実行したDataTableの値を戻るに変換するルーチン
                If CalPresetInfo_Scale() <> 1 Then
                    '   保存していた値に戻る
                    MessageBox.Show(mMain_ScaleSetError_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' スケールモードの現在値を戻す
                    MR440AU_Scale.Set_ScaleInfo(iSaveScaleInfoData, iSavePresetInfoData)
                    ' The results of these repeated calls during rollback are not checked; only
                    ' the first failure is reported to the user.
                    CalPresetInfo_Scale()
                    mMR440AU_Scale.Dispose()
                    '   Main部定周期Timer開始
                    MainTimerMng_StartReq()
                    Exit Sub
                Else
                    '   ProgramEditモードの値を更新（プリセット値）+表示
                    DispPresetInfo_PresetData()
                    '   Main部の値を更新する
                    DispUnit_PositionData()
                End If

                '   ProgramEditをHideしParameterModeに戻し、スケール変更を実行してDownloadする
                If mMR440AU_ParameterMode.SetParameter_ChangeScale() <> 1 Then
                    MessageBox.Show(mMain_ScaleSetError_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    '   保存していた値に戻る
                    ' スケールモードの現在値を戻す
                    MR440AU_Scale.Set_ScaleInfo(iSaveScaleInfoData, iSavePresetInfoData)
                    CalPresetInfo_Scale()
                    DispPresetInfo_PresetData()
                    DispUnit_PositionData()
                    ' Re-runs the parameter step with the restored scale info; its result is not
                    ' checked.
                    mMR440AU_ParameterMode.SetParameter_ChangeScale()
                    mMR440AU_Scale.Dispose()
                    '   Main部定周期Timer開始
                    MainTimerMng_StartReq()
                    Exit Sub
                End If

                ' 1:スケール設定成功
                '	PGの小数点更新
                '   PGの座標値更新
                '   PG座標のデータのダウンロード
                If mMR440AU_ProgramEdit.Set_ScaleDATAOfCMD() <> 1 Then
                    MessageBox.Show(mMain_ScaleSetError_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    '   保存していた値に戻る
                    ' スケールモードの現在値を戻す
                    MR440AU_Scale.Set_ScaleInfo(iSaveScaleInfoData, iSavePresetInfoData)
                    CalPresetInfo_Scale()
                    DispPresetInfo_PresetData()
                    DispUnit_PositionData()
                    mMR440AU_ParameterMode.SetParameter_ChangeScale()
                    ' Both the parameter and program steps are re-run with the restored data,
                    ' because the parameter step had already succeeded with the new scale.
                    mMR440AU_ProgramEdit.Set_ScaleDATAOfCMD()
                    mMR440AU_Scale.Dispose()
                    '   Main部定周期Timer開始
                    MainTimerMng_StartReq()
                    Exit Sub
                End If
            End If
            ' Reached after success or when the dialog is closed without OK; the dialog is
            ' disposed either way.
            mMR440AU_Scale.Dispose()
        End If

        '   Main部定周期Timer開始
        MainTimerMng_StartReq()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Stops the periodic read, shows the scan-time dialog if allowed, and copies
    ''' gMR440AU_MainScanTime into ReadReq_Timer.Interval before restarting, so the restarted cycle
    ''' uses the new interval. The interval is reassigned whether or not the value changed.
    ''' </summary>
    Private Sub ScanTimeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ScanTimeToolStripMenuItem.Click
        '   Main部定周期Timer停止
        MainTimerMng_StopReq()

        '   スキャンタイムダイアログ
        If Check_OperationExe(RunningReq.Req_ScanTime) = 1 Then
            If mMR440AU_ScanTime.Visible = True Then
                mMR440AU_ScanTime.Activate()
            End If
            mMR440AU_ScanTime.ShowDialog()
            '   MAIN部　スキャンTimeの設定変更
            ReadReq_Timer.Interval = gMR440AU_MainScanTime
            '   Main部定周期Timer開始
            MainTimerMng_StartReq()
        Else
            '   Main部定周期Timer開始
            MainTimerMng_StartReq()
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' The version form is non-modal and does not stop the periodic read; a disposed instance is
    ''' replaced by a new one, and a visible one is brought to the front before Show.
    ''' </summary>
    Private Sub VerisonVToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VerisonVToolStripMenuItem.Click

        '   （仮）バージョンフォームの表示
        If mMR440AU_Version.IsDisposed Then
            mMR440AU_Version = New MR440AU_Version
        End If

        If mMR440AU_Version.Visible = True Then
            mMR440AU_Version.Activate()
        End If
        mMR440AU_Version.Show()

        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes parameters, scale and program to the chosen file in that order, replacing any
    ''' existing file.
    ''' </summary>
    Private Sub SaveSToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveSToolStripMenuItem.Click

        '   （１） ファイル操作が可能か判定
        '   （２） ファイルを保存ダイアログで選択
        '   （３） 選択されたファイルに書込み

        '   Main部定周期Timer停止
        MainTimerMng_StopReq()

        '   （１） ファイル操作が可能か判定
        If Check_OperationExe(RunningReq.Req_FileAccess) <> 1 Then
            ' Refused file access is reported through FileSaveError_Disp with a fixed code; the
            ' open handler passes the same code to its own error display.
            FileSaveError_Disp(16777487L)
            '   Main部定周期Timer開始
            MainTimerMng_StartReq()
            Exit Sub
        End If

        '   （２） ファイルを保存ダイアログで選択
        If Slct_SaveFileDialog() = 0 Then
            '   Main部定周期Timer開始
            MainTimerMng_StartReq()
            Exit Sub
        End If

        '   （３） 選択されたファイルに書込み
        Dim strFlNm As String

        ' The path is built by plain concatenation, so gCSVFilePath has to end with its own
        ' directory separator.
        strFlNm = gCSVFilePath
        strFlNm += gCSVFileName

        ' Any I/O error, including a file held by another process, jumps to the Catch, which
        ' reports it and restarts the periodic read.
        Try
            If System.IO.File.Exists(strFlNm) = True Then
                System.IO.File.Delete(strFlNm)
            End If

            ' Writing uses Encoding.Default, and the open handler reads with the same encoding, so
            ' the two have to change together.
            Using writer As New StreamWriter(strFlNm, False, Encoding.Default)
                ' データの書込を行うSendDataを呼出
                SaveFile_Parameter(writer)
                SaveFile_Scale(writer)
                SaveFile_Program(writer, True)
            End Using

        Catch ex As Exception
            MessageBox.Show(mMain_Save_Error_FileOpen_Message, mComm_Info_Error)
            Console.WriteLine("The file could not be read:")
            Debug_Disp("ファイル使用中の為、操作が出来ません。")
            '   Main部定周期Timer開始
            MainTimerMng_StartReq()
            Exit Sub
        End Try

        '   Programの選択行をクリアして編集状態に戻る
        mMR440AU_ProgramEdit.Clear_EditRow(15)

        '   Main部定周期Timer開始
        MainTimerMng_StartReq()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Reads scale, then parameters, then program from the chosen file, opening it once per section
    ''' and each time from the start, so each reader has to locate its own section. Offline, the
    ''' parameter form takes over the loaded values; online, the user may then download parameters
    ''' and program. A program that fails Check_Program ends the handler before any download
    ''' question is asked.
    ''' </summary>
    Private Sub OpenOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenOToolStripMenuItem.Click

        '   （１） ファイル操作が可能か判定
        '   （２） ファイルを読込みダイアログで選択
        '   （３） 選択されたファイルからの読込み
        '   （４） PGモードに戻しパラメータ設定、クリア（オフライン編集用）
        '          ON LINEの時は各モードの送信選択ダイアログを表示
        Dim iRet As Long
        Dim iReadFileAxis As Integer
        Dim iSpeedAxis As Integer
        iReadFileAxis = 1
        iSpeedAxis = 1

        '   Main部定周期Timer停止
        MainTimerMng_StopReq()

        '   （１） ファイル操作が可能か判定
        If Check_OperationExe(RunningReq.Req_FileAccess) <> 1 Then
            ' Uses the same fixed code as the save handler.
            FileReadError_Disp(16777487L)
            '   Main部定周期Timer開始
            MainTimerMng_StartReq()
            Exit Sub
        End If

        ' データの読込を行うGetData処理
        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            '   オフライン時にはメインフォームをアクティブにする必要がある
            If mMR440AU_ParameterMode.Visible = True Then mMR440AU_ParameterMode.Activate()
            ' Offline, the parameter form is shown before the file dialog opens.
            mMR440AU_ParameterMode.Show()
        End If

        '   （２） ファイルを読込みダイアログで選択
        If Slct_ReadFileDialog() = 0 Then
            '   Main部定周期Timer開始
            MainTimerMng_StartReq()
            Exit Sub
        End If

        '   （３） 選択されたファイルからの読込み
        Dim strFlNm As String

        strFlNm = gCSVFilePath
        strFlNm += gCSVFileName

        Try
            Using reader As New StreamReader(strFlNm, Encoding.Default)
                ' Each reader returns 1 on success; any other value is handed to
                ' FileReadError_Disp as the error code, and the later sections are not read.
                iRet = ReadFile_Scale(reader)
            End Using

            If iRet <> 1 Then
                FileReadError_Disp(iRet)
                '   Main部定周期Timer開始
                MainTimerMng_StartReq()
                Exit Sub
            End If

            Using reader As New StreamReader(strFlNm, Encoding.Default)
                iRet = ReadFile_Parameter(reader)
            End Using

            If iRet <> 1 Then
                FileReadError_Disp(iRet)
                '   Main部定周期Timer開始
                MainTimerMng_StartReq()
                Exit Sub
            End If

            Using reader As New StreamReader(strFlNm, Encoding.Default)
                iRet = ReadFile_Program(reader)
            End Using

            If iRet <> 1 Then
                FileReadError_Disp(iRet)
                '   Main部定周期Timer開始
                MainTimerMng_StartReq()
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception while opening or reading the file ends here, and the periodic read is
            ' restarted.
            MessageBox.Show(mMain_Open_Error_FileOpen_Message, mComm_Info_Error)
            Console.WriteLine("The file could not be read:")
            Debug_Disp("ファイル使用中の為、操作が出来ません。")
            '   Main部定周期Timer開始
            MainTimerMng_StartReq()
            Exit Sub
        End Try


        '   （４） PGモードに戻しパラメータ設定、クリア（オフライン編集用）
        '          ON LINEの時は各モードの送信選択ダイアログを表示
        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            'オフライン時にはPaameterModeの値をMainに反映する
            mMR440AU_ParameterMode.SetVariable_ApToFw(15)
            ' Offline only: the loaded values are pushed through the parameter form into its
            ' display and the main speed variables. The speed panel is then redrawn for the
            ' checked axis, using the same mapping as UpDate_DispSpeedInfo.
            mMR440AU_ParameterMode.Update_Disp()
            mMR440AU_ParameterMode.SetSpeedParameter_FwToMainVariable()
            If Slct_SpeedAxis_X.Checked = True Then
                iReadFileAxis = 1
                iSpeedAxis = 1
            ElseIf Slct_SpeedAxis_Y.Checked = True Then
                iReadFileAxis = 2
                iSpeedAxis = 2
            ElseIf Slct_SpeedAxis_Z.Checked = True Then
                iReadFileAxis = 4
                iSpeedAxis = 3
            ElseIf Slct_SpeedAxis_U.Checked = True Then
                iReadFileAxis = 8
                iSpeedAxis = 4
            End If
            DispSpeedInfo_SpeedData(iReadFileAxis, SpeedInfo(iSpeedAxis).Mode)
        End If

        ' 　スケール変更を実行したDataTableの値を戻るに変換するルーチン
        CalPresetInfo_Scale()

        '   ProgramEditモードの値を更新（プリセット値）
        '   Main部の値を更新する
        DispPresetInfo_PresetData()
        ' These steps run online and offline alike, so presets, positions and parameters follow
        ' the loaded scale before the program is checked.
        DispUnit_PositionData()

        '   ParameterModeの値を更新
        mMR440AU_ParameterMode.SetParameter_ChangeScale()

        '   PGモードの選択行を全行クリア
        mMR440AU_ProgramEdit.Clear_EditRow(15)

        '   プログラムのチェック
        If mMR440AU_ProgramEdit.Check_Program(True) <> 1 Then
            '   Main部定周期Timer開始
            MainTimerMng_StartReq()
            Exit Sub
        End If

        '   オンラインなら各モードの送信選択が可能、オフラインならチェックだけして処理を抜ける
        If (gMR440AU_Select.gSerialPort Is Nothing = False) Then
            ' Three Yes/No prompts with No as the default: the first gates the other two, after
            ' which parameters and program can be downloaded independently, both with the all-axes
            ' mask 15.
            If (gMR440AU_Select.gSerialPort.IsOpen = True) Then

                '   ダウンロード実行か、未実行かの選択ダイアログ表示
                '   退避モード
                If MessageBox.Show(MR440AU_Message.mMain_Open_ConfirmDownLoad_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    '   パラメータのダウンロードを実行する
                    If MessageBox.Show(MR440AU_Message.mMain_Open_ConfirmDownLoadParameter_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        ParameterDownLoad_CommMng(15)
                    End If
                    '   プログラムのダウンロードを実行する
                    If MessageBox.Show(MR440AU_Message.mMain_Open_ConfirmDownLoadProgram_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        ProgramDownLoad_CommMng(15)
                    End If
                End If

            End If
        End If

        '   Programの選択行をクリアして編集状態に戻る
        mMR440AU_ProgramEdit.Clear_EditRow(15)

        '   Main部定周期Timer開始
        MainTimerMng_StartReq()
        Exit Sub
    End Sub

    Private Sub ExitXToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitXToolStripMenuItem.Click

        Me.Close()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Downloads parameters, then the program, for all axes (mask 15). ProgramDownLoad_CommMng
    ''' itself stops and restarts the periodic read when the port is open.
    ''' </summary>
    Private Sub ALLToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ALLToolStripMenuItem3.Click

        ParameterDownLoad_CommMng(15)
        '   プログラムのダウンロードを実行する
        ProgramDownLoad_CommMng(15)

    End Sub

    Private Sub ALLToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ALLToolStripMenuItem4.Click

        '   プログラムのダウンロードを実行する
        ProgramDownLoad_CommMng(15)

    End Sub

    ''' <summary>
    ''' These menu items pass the axis bit: 1 for X, 2 for Y, 4 for Z and 8 for U.
    ''' </summary>
    Private Sub XaxisToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles XaxisToolStripMenuItem2.Click

        '       Main部定周期Timerは停止している前提なので、停止はしない
        ProgramDownLoad_CommMng(1)

    End Sub

    Private Sub YaxisToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles YaxisToolStripMenuItem2.Click

        '       Main部定周期Timerは停止している前提なので、停止はしない
        ProgramDownLoad_CommMng(2)

    End Sub

    Private Sub ZaxisToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZaxisToolStripMenuItem2.Click

        '       Main部定周期Timerは停止している前提なので、停止はしない
        ProgramDownLoad_CommMng(4)

    End Sub

    Private Sub UaxisToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UaxisToolStripMenuItem2.Click

        '       Main部定周期Timerは停止している前提なので、停止はしない
        ProgramDownLoad_CommMng(8)

    End Sub

    Private Sub ALLToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ALLToolStripMenuItem5.Click

        ParameterDownLoad_CommMng(15)

    End Sub

    ''' <summary>
    ''' Per-axis parameter download uses the same bit values as the program items above.
    ''' </summary>
    Private Sub XaxisToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles XaxisToolStripMenuItem3.Click
        ParameterDownLoad_CommMng(1)
    End Sub

    Private Sub YaxisToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles YaxisToolStripMenuItem3.Click
        ParameterDownLoad_CommMng(2)

    End Sub

    Private Sub ZaxisToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZaxisToolStripMenuItem3.Click
        ParameterDownLoad_CommMng(4)

    End Sub

    Private Sub UaxisToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UaxisToolStripMenuItem3.Click
        ParameterDownLoad_CommMng(8)

    End Sub

    ''' <summary>
    ''' Does nothing unless a serial port exists and is open. Otherwise it stops the periodic read
    ''' and refuses when another operation is active or Check_DriveState(15) returns 1. If both
    ''' checks pass, it runs the modal axis-selection download dialog for iAxis.
    ''' gMR440AU_Running_Mng is 2 only while that dialog is up and is reset to 0 before the periodic
    ''' read restarts.
    ''' </summary>
    Private Sub ProgramDownLoad_CommMng(ByVal iAxis As Integer)

        ' （１） 状態チェック　＆　軸とドライブ種類の表示更新
        ' （２） ドライブの状態を取得し、開始できる状態かをチェック
        ' （３）ProgramEditFormのボタン押下をバックグラウンドでクリック
        ' （４） 軸ＳＥＬＥＣＴFormによる、変更軸の選択
        ' （５） 選択された軸をパラメータのダウンロード
        ' （６） プログラムデータのダウンロード開始
        ' （７） プログラム内容のチェック＆実行状態に戻す
        ' （８） 戻り値が異常終了の場合、dataGridView.ForeColor（赤）
        ' （９） 戻りを表示
        ' （10）PGモードの後処理（実行中の状態 or 編集の状態）

        '   プログラムデータのダウンロードを実行する
        If (gMR440AU_Select.gSerialPort Is Nothing = False) Then
            If (gMR440AU_Select.gSerialPort.IsOpen = True) Then

                ' （１） 状態チェック　＆　軸とドライブ種類の表示更新

                '   Main部定周期Timer停止
                MainTimerMng_StopReq()

                If Check_OperationExe(RunningReq.Req_MR440AUAccess) <> 1 Then
                    MessageBox.Show(mMain_ProgramDownLoad_Error_OtherRun_Message, mComm_Info_Error)
                    '   Main部定周期Timer開始
                    MainTimerMng_StartReq()
                    Exit Sub
                End If

                ' （２） ドライブの状態を取得し、開始できる状態かをチェック
                '   ドライブの状態をチェック（実行中が１つでもある場合にはエラーとする）
                If Check_DriveState(15) = 1 Then
                    MessageBox.Show(mMain_ProgramDownLoad_Error_OtherRun_Message, mComm_Info_Error)
                    '   Main部定周期Timer開始
                    MainTimerMng_StartReq()
                    Exit Sub
                End If

                ' Set only after both checks pass, so the refusal exits leave it unchanged.
                gMR440AU_Running_Mng = 2

                ' （４） 軸ＳＥＬＥＣＴFormによる、変更軸の選択
                Dim MR440AU_DULoadFrm As MR440AU_DULoadSlct

                MR440AU_DULoadFrm = New MR440AU_DULoadSlct(mMR440AU_ProgramEdit, 1, iAxis)
                ' ShowDialog returns only when the dialog closes; the port state is checked again
                ' afterwards.
                MR440AU_DULoadFrm.ShowDialog()

                ' （10）PGモードの後処理（実行中の状態 or 編集の状態）
                If (gMR440AU_Select.gSerialPort.IsOpen() = False) Then
                    '   Programの選択行をクリアして編集状態に戻る
                    mMR440AU_ProgramEdit.Clear_EditRow(iAxis)

                    ' The closed-port branch does the same cleanup as the normal path: it clears
                    ' the edited rows for iAxis, resets gMR440AU_Running_Mng and restarts the
                    ' periodic read.
                    gMR440AU_Running_Mng = 0
                    '   Main部定周期Timer開始
                    MainTimerMng_StartReq()
                    Exit Sub
                End If

                '   Programの選択行をクリアして編集状態に戻る
                mMR440AU_ProgramEdit.Clear_EditRow(iAxis)

                '   終了処理
                '   '   状態復帰　→　PGモードによる編集可能
                gMR440AU_Running_Mng = 0
                '   Main部定周期Timer開始
                MainTimerMng_StartReq()
            End If
        End If

        Exit Sub
    End Sub

End Class
