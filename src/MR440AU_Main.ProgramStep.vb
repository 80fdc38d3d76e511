' Handles the step button for index/program execution on the selected controller. When its serial
' port exists and is open, the handler stops cyclic reading and checks each checked axis (X, Y, Z,
' U). In index mode it then sends command strings for the axes that passed. An axis whose word in
' gMR440AU_Prg_Axis is 0 or 512 gets a PSP command, then a PRG command carrying the register from
' Set_ProgIndx_REG, and is flagged with bit 1024. An axis already holding 1024 gets only PSP, so
' repeated clicks advance it step by step. Once the read timer is stopped, every exit path
' restarts it.
Imports System.Threading
Imports System.Data.SqlClient
Imports System.IO.Ports

Imports System.Management

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    '--------------------------------------------
    'スキャンドライバの状態設定取得

    'テスト用


#Region "インデックス/プログラムデータ設定 --> ステップ送り"
    '-----------------------------------------------------------------------
    '   ボタン制御
    '-----------------------------------------------------------------------

    Private Sub Step_ProgIndx_Click(sender As System.Object, e As System.EventArgs) Handles Step_ProgIndx.Click
        ' A port helper is created per click, and every send goes through it to the shared serial
        ' port held in gMR440AU_Select.
        Dim mMR_ComPort As New MR_ComPort

        Dim SndCmdStr As String

        ' ret holds the Check_OperationExe result first and is then overwritten by the
        ' Check_DriveState result inside the same axis block.
        Dim ret As Integer

        '-----------------------------------------------------------------------------------
        '   稼動前チェック処理
        '-----------------------------------------------------------------------------------
        Call Debug_Disp("")

        ' Slots 1 to 4 stand for X, Y, Z and U, and slot 0 is not used. A slot is set to 1 only
        ' when Check_OperationExe returns 1 for that axis, and only such axes are sent commands
        ' below.
        Dim DriveExe(4) As Integer

        ' When the port object is missing or closed, nothing happens: no message is shown, and the
        ' read timer is neither stopped nor restarted.
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing = False Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then

                ' Every axis starts as not admitted for sending.
                For i = 1 To 4
                    DriveExe(i) = 0
                Next

                ' The periodic read timer is stopped and Wait_CycleRead_Rcv is called before any
                ' check or send. ReStart_ReadReq_Timer(True) on each later exit undoes the stop.
                ReadReq_Timer.Enabled = False
                Call Wait_CycleRead_Rcv()

                ' Admission check for X. A return of 1 from Check_OperationExe admits the axis.
                ' Otherwise Check_DriveState is asked with value 1. If that returns 1, the whole
                ' click is aborted; any other return simply leaves X out.
                If Slct_ProgIndxAxis_X.Checked = True Then
                    ret = MR440AU_CommDef.Check_OperationExe(RunningReq.Req_ProgramX)
                    If ret <> 1 Then
                        ret = MR440AU_CommDef.Check_DriveState(1)
                        If ret = 1 Then
                            'ドライブ中のため、プログラム実行は出来ない
                            Call Debug_Disp("ドライブ中のため、インデックス/プログラム実行は出来ません X軸")
                            Call ReStart_ReadReq_Timer(True)
                            Exit Sub
                        End If
                    Else
                        ' Only this branch admits an axis for the sending stage.
                        DriveExe(1) = 1
                    End If
                End If

                ' Y check, passing drive-state value 2. All checks finish before any send, so a
                ' refusal here ends the click before anything goes out for X.
                If Slct_ProgIndxAxis_Y.Checked = True Then
                    ret = MR440AU_CommDef.Check_OperationExe(RunningReq.Req_ProgramY)
                    If ret <> 1 Then
                        ret = MR440AU_CommDef.Check_DriveState(2)
                        If ret = 1 Then
                            'ドライブ中のため、プログラム実行は出来ない
                            Call Debug_Disp("ドライブ中のため、インデックス/プログラム実行は出来ません Y軸")
                            Call ReStart_ReadReq_Timer(True)
                            Exit Sub
                        End If
                    Else
                        DriveExe(2) = 1
                    End If
                End If

                ' Z check, passing drive-state value 4.
                If Slct_ProgIndxAxis_Z.Checked = True Then
                    ret = MR440AU_CommDef.Check_OperationExe(RunningReq.Req_ProgramZ)
                    If ret <> 1 Then
                        ret = MR440AU_CommDef.Check_DriveState(4)
                        If ret = 1 Then
                            'ドライブ中のため、プログラム実行は出来ない
                            Call Debug_Disp("ドライブ中のため、インデックス/プログラム実行は出来ません Z軸")
                            Call ReStart_ReadReq_Timer(True)
                            Exit Sub
                        End If
                    Else
                        DriveExe(3) = 1
                    End If
                End If

                ' U check, passing drive-state value 8. Getting past this block means no checked
                ' axis was refused, and the sending stage begins.
                If Slct_ProgIndxAxis_U.Checked = True Then
                    ret = MR440AU_CommDef.Check_OperationExe(RunningReq.Req_ProgramU)
                    If ret <> 1 Then
                        ret = MR440AU_CommDef.Check_DriveState(8)
                        If ret = 1 Then
                            'ドライブ中のため、プログラム実行は出来ない
                            Call Debug_Disp("ドライブ中のため、インデックス/プログラム実行は出来ません U軸")
                            Call ReStart_ReadReq_Timer(True)
                            Exit Sub
                        End If
                    Else
                        DriveExe(4) = 1
                    End If
                End If

                'スキャンドライバの状態
                ScanDriverState(0) = 0
                ' ScanDriverState entries 0 to 4 are reset after the checks pass, whatever the
                ' program mode.
                ScanDriverState(1) = 0
                ScanDriverState(2) = 0
                ScanDriverState(3) = 0
                ScanDriverState(4) = 0

                ' Only mode 2 (index, all axes) sends anything. Any other Select_PrgMode value
                ' goes straight to the timer restart.
                Select Case Select_PrgMode
                    Case 2
                        'インデックス　全軸

                        If Slct_ProgIndxAxis_X.Checked = True Then
                            If DriveExe(1) = 1 Then
                                ' A word of 0 or exactly 512 means the axis can start. Example:
                                ' 512 becomes 512 Or 1024 = 1536 after the first click. On the
                                ' next click, 1536 is neither 0 nor 512, and 1536 And 1024 = 1024,
                                ' so only PSP is sent. A word like 513, which lacks 1024, falls to
                                ' the final Else and is refused.
                                If MR440AU_CommDef.gMR440AU_Prg_Axis(1) = 0 Or MR440AU_CommDef.gMR440AU_Prg_Axis(1) = 512 Then
                                    'PSPコマンド送信
                                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then


                                        ' An empty string from the builder counts as failure and
                                        ' ends the click at once. Axes after this one get nothing,
                                        ' while axes before it have already received their
                                        ' commands.
                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PSPCommand_SendStr("X")
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PSPコマンド生成に失敗しました　X軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        ' PSP is sent before PRG. The PRG string carries the
                                        ' register number from Set_ProgIndx_REG, converted with
                                        ' CInt, which rounds any fractional value.
                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)

                                        'PRGコマンド送信
                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PRGCommand_SendStr("X", CInt(Me.Set_ProgIndx_REG.Value))
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PRGコマンド生成に失敗しました　X軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)

                                        'ワークレジスタのセット
                                        MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or 4
                                        ' Flags are set only after both sends succeed. Bit 4 is
                                        ' added to gMR440AU_Running_Mng, and bit 1024 to this axis
                                        ' word, which routes the next click into the step branch.
                                        MR440AU_CommDef.gMR440AU_Prg_Axis(1) = MR440AU_CommDef.gMR440AU_Prg_Axis(1) Or 1024
                                        ' Set_PrgIndxReg receives the axis index, the register
                                        ' value, and gProgramMax - 1 as its last argument.
                                        Call Set_PrgIndxReg(1, CInt(Set_ProgIndx_REG.Value), (mMR440AU_ProgramEdit.gProgramMax - 1))
                                    End If

                                ElseIf (MR440AU_CommDef.gMR440AU_Prg_Axis(1) And 1024) = 1024 Then

                                    'ステップ送り
                                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then

                                        ' Step branch: the program was started by an earlier
                                        ' click, so only PSP is sent, and no flag or register is
                                        ' changed.
                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PSPCommand_SendStr("X")
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PSPコマンド生成に失敗しました　X軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)


                                    End If
                                Else

                                    ' Reached when the word is neither 0 nor 512 and lacks bit
                                    ' 1024. Nothing is sent for X, only a message is shown, and
                                    ' handling moves on to the next axis.
                                    Call Debug_Disp("インデックス/プログラム状態が実行中のため、起動できません")

                                End If
                            End If

                        End If

                        ' Y repeats the X sequence with letter "Y" and index 2 in DriveExe,
                        ' gMR440AU_Prg_Axis and Set_PrgIndxReg.
                        If Slct_ProgIndxAxis_Y.Checked = True Then
                            If DriveExe(2) = 1 Then
                                If MR440AU_CommDef.gMR440AU_Prg_Axis(2) = 0 Or MR440AU_CommDef.gMR440AU_Prg_Axis(2) = 512 Then
                                    'PSPコマンド送信
                                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then

                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PSPCommand_SendStr("Y")
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PSPコマンド生成に失敗しました　Y軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)


                                        'PRGコマンド送信
                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PRGCommand_SendStr("Y", CInt(Me.Set_ProgIndx_REG.Value))
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PRGコマンド生成に失敗しました　Y軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)

                                        'ワークレジスタのセット
                                        MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or 4
                                        MR440AU_CommDef.gMR440AU_Prg_Axis(2) = MR440AU_CommDef.gMR440AU_Prg_Axis(2) Or 1024
                                        ' The same gProgramMax - 1 bound is passed for every axis.
                                        Call Set_PrgIndxReg(2, CInt(Set_ProgIndx_REG.Value), (mMR440AU_ProgramEdit.gProgramMax - 1))
                                    End If

                                ElseIf (MR440AU_CommDef.gMR440AU_Prg_Axis(2) And 1024) = 1024 Then

                                    'ステップ送り
                                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then

                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PSPCommand_SendStr("Y")
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PSPコマンド生成に失敗しました　Y軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)

                                    End If
                                Else

                                    Call Debug_Disp("インデックス/プログラム状態が実行中のため、起動できません Y軸")

                                End If
                            End If

                        End If

                        ' Z uses index 3 throughout. A refusal in the final Else of an earlier
                        ' axis only shows a message, so Z can still be started or stepped here.
                        If Slct_ProgIndxAxis_Z.Checked = True Then
                            If DriveExe(3) = 1 Then
                                If MR440AU_CommDef.gMR440AU_Prg_Axis(3) = 0 Or MR440AU_CommDef.gMR440AU_Prg_Axis(3) = 512 Then
                                    'PSPコマンド送信
                                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then

                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PSPCommand_SendStr("Z")
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PSPコマンド生成に失敗しました　Z軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)


                                        'PRGコマンド送信
                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PRGCommand_SendStr("Z", CInt(Me.Set_ProgIndx_REG.Value))
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PRGコマンド生成に失敗しました　Z軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)

                                        'ワークレジスタのセット
                                        MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or 4
                                        MR440AU_CommDef.gMR440AU_Prg_Axis(3) = MR440AU_CommDef.gMR440AU_Prg_Axis(3) Or 1024
                                        Call Set_PrgIndxReg(3, CInt(Set_ProgIndx_REG.Value), (mMR440AU_ProgramEdit.gProgramMax - 1))
                                    End If

                                ElseIf (MR440AU_CommDef.gMR440AU_Prg_Axis(3) And 1024) = 1024 Then

                                    'ステップ送り
                                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then

                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PSPCommand_SendStr("Z")
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PSPコマンド生成に失敗しました　Z軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)

                                    End If
                                Else

                                    Call Debug_Disp("インデックス/プログラム状態が実行中のため、起動できません Z軸")

                                End If
                            End If

                        End If

                        ' U is the last axis and uses index 4. Its start branch also ORs 4 into
                        ' gMR440AU_Running_Mng, which changes nothing if an earlier axis already
                        ' set that bit.
                        If Slct_ProgIndxAxis_U.Checked = True Then
                            If DriveExe(4) = 1 Then
                                If MR440AU_CommDef.gMR440AU_Prg_Axis(4) = 0 Or MR440AU_CommDef.gMR440AU_Prg_Axis(4) = 512 Then
                                    'PSPコマンド送信
                                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then

                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PSPCommand_SendStr("U")
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PSPコマンド生成に失敗しました　U軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)


                                        'PRGコマンド送信
                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PRGCommand_SendStr("U", CInt(Me.Set_ProgIndx_REG.Value))
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PRGコマンド生成に失敗しました　U軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)

                                        'ワークレジスタのセット
                                        MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or 4
                                        MR440AU_CommDef.gMR440AU_Prg_Axis(4) = MR440AU_CommDef.gMR440AU_Prg_Axis(4) Or 1024
                                        Call Set_PrgIndxReg(4, CInt(Set_ProgIndx_REG.Value), (mMR440AU_ProgramEdit.gProgramMax - 1))
                                    End If

                                ElseIf (MR440AU_CommDef.gMR440AU_Prg_Axis(4) And 1024) = 1024 Then

                                    'ステップ送り
                                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then

                                        SndCmdStr = MR440AU_MakeCmdStr.Get_PSPCommand_SendStr("U")
                                        If SndCmdStr = ("") Then
                                            Call Debug_Disp("PSPコマンド生成に失敗しました　U軸")
                                            Call ReStart_ReadReq_Timer(True)
                                            Exit Sub
                                        End If

                                        Call mMR_ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SndCmdStr)

                                    End If
                                Else

                                    Call Debug_Disp("インデックス/プログラム状態が実行中のため、起動できません U軸")

                                End If
                            End If
                        End If

                    ' For these modes the admission checks have still run and ScanDriverState has
                    ' still been cleared, but no command is sent.
                    Case Else


                End Select

                ' Normal exit: polling resumes after all admitted axes have been handled, matching
                ' the restart made on each early exit.
                Call ReStart_ReadReq_Timer(True)

            End If
        End If

    End Sub

#End Region

End Class
