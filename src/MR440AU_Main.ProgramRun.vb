' Runs the index (IDX) or program (PRG) command on up to four axes (X, Y, Z and U) over the shared
' serial port held in MR440AU_CommDef.gMR440AU_Select. The periodic read timer is stopped first,
' and every path that leaves the method after that point restarts it. A pre-check runs over all
' checked axes before anything is sent, and a single driving axis cancels the whole click.
' Select_PrgMode then picks the command family. For each targeted axis, PegStopState decides
' between sending a start command (IDX or PRG) and sending IRS or PRS. After each start, the
' shared running word gMR440AU_Running_Mng and the per-axis state word gMR440AU_Prg_Axis are
' updated, and later clicks read that state word again.
Option Explicit On
Imports System.IO.Ports
Imports System.Threading

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    '***** PRSボタン押し時の状態退避 *****
    '状態 0:実行中でない，1:実行中

    Private Sub Run_ProgIndx_Click(sender As Object, e As EventArgs) Handles Run_ProgIndx.Click
        ' Holds the command text built for the current axis. An empty string returned by any
        ' generator counts as a build failure: the method reports it, restarts the timer and ends
        ' the click.
        Dim Disp_CommStr As String
        ' A single sender instance is reused for every command sent in this click, and each
        ' command is written to the same shared port object.
        Dim Send_PRGCommand As New MR_ComPort
        ' Indexed 1 to 4 for X, Y, Z and U, and element 0 is never used. An axis gets 1 only when
        ' Check_OperationExe returns 1 for it. The mode branches below act only on axes marked 1,
        ' so a checked axis can still be skipped.
        Dim ExeTarget(4) As Integer
        Debug_Disp("")
        '******** ポートが開いている ********
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort IsNot Nothing Then
            ' If the port object is Nothing or closed, the handler does nothing more. In that case
            ' the read timer is left as it was, because it is only disabled inside this block.
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True Then
                ' Marks every axis as not targeted, so only the pre-check below can select axes
                ' for this click.
                For ii = 1 To 4
                    ExeTarget(ii) = 0
                Next ii
                ' Disabling the timer stops new periodic read requests while commands go out. Each
                ' early return from here on, and the normal end, calls ReStart_ReadReq_Timer(True)
                ' so polling resumes even when the click is refused.
                ReadReq_Timer.Enabled = False
                ' Called only after the timer is disabled and before any state check or send, so
                ' no new cyclic request is started while it runs.
                Wait_CycleRead_Rcv()

                '状態チェック
                'å¤šè»¸åŒæ™‚èµ·å‹•ã‚‚ã‚ã‚‹ãŸã‚ï¼Œãƒ­ãƒƒã‚¯ã®ä¸€æ‹¬ãƒ¬ã‚¸ã‚¹ã‚¿èª­ã¿å–ã‚Šã™ã‚‹æ–¹ãŒã„ã„ï¼Ÿ
                'Xè»¸
                If Slct_ProgIndxAxis_X.Checked = True Then
                    ' When Check_OperationExe is not 1, the axis is not targeted, and if
                    ' Check_DriveState also returns 1 the whole click ends. When it is 1, the axis
                    ' becomes a target. A checked axis that is neither permitted nor driving is
                    ' skipped without any message.
                    If MR440AU_CommDef.Check_OperationExe(RunningReq.Req_ProgramX) <> 1 Then
                        ' The drive-state arguments are 1, 2, 4 and 8 for X, Y, Z and U.
                        ' ExeTarget, PegStopState and gMR440AU_Prg_Axis use indexes 1 to 4
                        ' instead.
                        If MR440AU_CommDef.Check_DriveState(1) = 1 Then
                            Debug_Disp("ドライブ中のため、インデックス/プログラム実行は出来ません X軸")
                            ' Returning here sends nothing for any axis, because all four checks
                            ' finish before the mode branches. An axis that was already marked is
                            ' dropped along with the rest.
                            ReStart_ReadReq_Timer(True)
                            Exit Sub
                        End If
                    Else
                        ExeTarget(1) = 1
                    End If
                End If
                'Yè»¸
                If Slct_ProgIndxAxis_Y.Checked = True Then
                    ' Same rule as X, with drive-state argument 2 and target slot 2.
                    If MR440AU_CommDef.Check_OperationExe(RunningReq.Req_ProgramY) <> 1 Then
                        If MR440AU_CommDef.Check_DriveState(2) = 1 Then
                            Debug_Disp("ドライブ中のため、インデックス/プログラム実行は出来ません Y軸")
                            ReStart_ReadReq_Timer(True)
                            Exit Sub
                        End If
                    Else
                        ExeTarget(2) = 1
                    End If
                End If
                'Zè»¸
                If Slct_ProgIndxAxis_Z.Checked = True Then
                    ' Same rule as X, with drive-state argument 4 and target slot 3.
                    If MR440AU_CommDef.Check_OperationExe(RunningReq.Req_ProgramZ) <> 1 Then
                        If MR440AU_CommDef.Check_DriveState(4) = 1 Then
                            Debug_Disp("ドライブ中のため、インデックス/プログラム実行は出来ません Z軸")
                            ReStart_ReadReq_Timer(True)
                            Exit Sub
                        End If
                    Else
                        ExeTarget(3) = 1
                    End If
                End If
                'Uè»¸
                If Slct_ProgIndxAxis_U.Checked = True Then
                    ' Same rule as X, with drive-state argument 8 and target slot 4.
                    If MR440AU_CommDef.Check_OperationExe(RunningReq.Req_ProgramU) <> 1 Then
                        If MR440AU_CommDef.Check_DriveState(8) = 1 Then
                            Debug_Disp("ドライブ中のため、インデックス/プログラム実行は出来ません U軸")
                            ReStart_ReadReq_Timer(True)
                            Exit Sub
                        End If
                    Else
                        ExeTarget(4) = 1
                    End If
                End If

                'å¿œç­”待ち初期化
                ScanDriverState(0) = 0
                ' All five entries, including element 0, are zeroed before the first command of
                ' this click is sent.
                ScanDriverState(1) = 0
                ScanDriverState(2) = 0
                ScanDriverState(3) = 0
                ScanDriverState(4) = 0

                '******** ラジオボタン設定参照 ********
                Select Case Select_PrgMode
                    ' Select_PrgMode 1 sends IDX-family commands and 2 sends PRG-family commands.
                    ' Any other value sends nothing, but the timer is still restarted at the end.
                    ' Axes are handled in the fixed order X, Y, Z, U. A build failure on a later
                    ' axis returns after the earlier axes have already been sent and flagged, so a
                    ' partial start is possible.
                    Case 1 'IDX
                        'èµ·å‹•ãƒï¿½ï¿½ã‚¿ãƒ³æœ‰åŠ¹æ™‚
                        '***** Xè»¸ *****
                        If Slct_ProgIndxAxis_X.Checked = True Then
                            ' Both the checkbox and ExeTarget are tested. The checkbox is read
                            ' again here, and its state at this moment is what counts.
                            If ExeTarget(1) = 1 Then 'X軸対象
                                ' PegStopState for the axis picks the action: 0 sends an IDX start
                                ' and 1 sends IRS. Any other value leaves the axis untouched.
                                If PegStopState(1) = 0 Then '未実行
                                    ' A start is allowed only when the state word is exactly 0 or
                                    ' exactly &H200. For example, &H300 (what a PRG start leaves
                                    ' when it begins from &H200) fails this test. IDX mode then
                                    ' skips the axis without a message.
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(1) = 0 OrElse MR440AU_CommDef.gMR440AU_Prg_Axis(1) = &H200 Then '0:実行中でない, 512(0x200):実行待ち
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then 'COMPortが開いていれば
                                            ' The register number comes from
                                            ' Set_ProgIndx_REG.Value. It is the same for every
                                            ' axis started in this click.
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_IDXCommand_SendStr("X", Set_ProgIndx_REG.Value) 'IDXコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("IDXコマンド生成に失敗しました　X軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                            ' Bit &H4 is ORed in, so the other bits of the shared
                                            ' running word are kept. Setting it again for each
                                            ' started axis has the same effect as setting it once.
                                            MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or &H4 'IDX/プログラム実行中：ON
                                            ' Assigns &H200 outright instead of ORing, so any
                                            ' other bits in the axis word are cleared. The IRS
                                            ' branch below compares against exactly this value.
                                            MR440AU_CommDef.gMR440AU_Prg_Axis(1) = &H200 'プログラム実行中状態 'スレッド実行時対応
                                            ' The run label shows the started register number, and
                                            ' it changes only after a successful send.
                                            Run_ProgIndxAxis_X.Text = Set_ProgIndx_REG.Value.ToString
                                        End If
                                    End If
                                ElseIf PegStopState(1) = 1 Then '実行中
                                    ' IRS is sent only when the axis word is exactly &H200, the
                                    ' value an IDX start writes. After a PRG start the &H100 bit
                                    ' is set, this test fails, and PegStopState stays 1.
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(1) = &H200 Then
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_IRSCommand_SendStr("X") 'IRSコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("IRSコマンド生成に失敗しました　X軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                        End If
                                        ' Reset to 0 whenever the axis word matched, even if the
                                        ' port closed in between and nothing was sent. The next
                                        ' click on this axis therefore tries an IDX start again.
                                        PegStopState(1) = 0
                                    End If
                                End If
                            End If
                        End If

                        '***** Yè»¸ *****
                        If Slct_ProgIndxAxis_Y.Checked = True Then
                            ' Y, Z and U repeat the X logic with their own slot, letter and
                            ' message suffix. A change to one axis's rules needs the same change
                            ' in the other three blocks.
                            If ExeTarget(2) = 1 Then 'Y軸対象
                                If PegStopState(2) = 0 Then '未実行
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(2) = 0 OrElse MR440AU_CommDef.gMR440AU_Prg_Axis(2) = &H200 Then '0:実行中でない, 512(0x200):実行待ち
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then 'COMPortが開いていれば
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_IDXCommand_SendStr("Y", Set_ProgIndx_REG.Value) 'IDXコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("IDXコマンド生成に失敗しました　Y軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            ' Y is the only axis whose IDX start also writes the
                                            ' outgoing command to the console.
                                            Console.WriteLine("IDX Y Send " & Disp_CommStr)
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                            MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or &H4 'IDX/プログラム実行中：ON
                                            ' As for X, the Y state word is overwritten with
                                            ' exactly &H200, which the IRS branch of the next
                                            ' click compares against.
                                            MR440AU_CommDef.gMR440AU_Prg_Axis(2) = &H200 'プログラム実行中状態 'スレッド実行時対応
                                            Run_ProgIndxAxis_Y.Text = Set_ProgIndx_REG.Value.ToString
                                        End If
                                    End If
                                ElseIf PegStopState(2) = 1 Then '実行中
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(2) = &H200 Then
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_IRSCommand_SendStr("Y") 'IRSコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("IRSコマンド生成に失敗しました　Y軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                        End If
                                        ' Cleared only when the Y state word equals &H200.
                                        ' Otherwise the flag stays 1, and every later click on Y
                                        ' takes this branch again.
                                        PegStopState(2) = 0
                                    End If
                                End If
                            End If
                        End If


                        '***** Zè»¸ *****
                        If Slct_ProgIndxAxis_Z.Checked = True Then
                            If ExeTarget(3) = 1 Then 'Z軸対象
                                If PegStopState(3) = 0 Then '未実行
                                    ' Same entry test for Z as for X: exactly 0 or &H200. Any
                                    ' other word silently skips Z in IDX mode.
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(3) = 0 OrElse MR440AU_CommDef.gMR440AU_Prg_Axis(3) = &H200 Then '0:実行中でない, 512(0x200):実行待ち
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then 'COMPortが開いていれば
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_IDXCommand_SendStr("Z", Set_ProgIndx_REG.Value) 'IDXコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("IDXコマンド生成に失敗しました　Z軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                            MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or &H4 'IDX/プログラム実行中：ON
                                            ' The Z state word is overwritten with &H200, so bits
                                            ' set earlier by PRG mode are lost here.
                                            MR440AU_CommDef.gMR440AU_Prg_Axis(3) = &H200 'プログラム実行中状態 'スレッド実行時対応
                                            Run_ProgIndxAxis_Z.Text = Set_ProgIndx_REG.Value.ToString
                                        End If
                                    End If
                                ElseIf PegStopState(3) = 1 Then '実行中
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(3) = &H200 Then
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_IRSCommand_SendStr("Z") 'IRSコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("IRSコマンド生成に失敗しました　Z軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                        End If
                                        ' Reset even if the port closed between the entry check
                                        ' and this point, as in the X block.
                                        PegStopState(3) = 0
                                    End If
                                End If
                            End If
                        End If

                        '***** Uè»¸ *****
                        If Slct_ProgIndxAxis_U.Checked = True Then
                            If ExeTarget(4) = 1 Then 'U軸対象
                                If PegStopState(4) = 0 Then '未実行
                                    ' Same entry test for U. Because the earlier axes have already
                                    ' been processed, a failure on U leaves X, Y and Z as they
                                    ' were sent.
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(4) = 0 OrElse MR440AU_CommDef.gMR440AU_Prg_Axis(4) = &H200 Then '0:実行中でない, 512(0x200):実行待ち
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then 'COMPortが開いていれば
                                            Disp_CommStr = "IDX U" & Set_ProgIndx_REG.Value.ToString & vbCr
                                            ' Only the generator result is checked against the
                                            ' empty string and sent.
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_IDXCommand_SendStr("U", Set_ProgIndx_REG.Value) 'IDXコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("IDXコマンド生成に失敗しました　U軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                            MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or &H4 'IDX/プログラム実行中：ON
                                            ' U follows the same overwrite-to-&H200 rule as the
                                            ' other IDX starts.
                                            MR440AU_CommDef.gMR440AU_Prg_Axis(4) = &H200 'プログラム実行中状態 'スレッド実行時対応
                                            Run_ProgIndxAxis_U.Text = Set_ProgIndx_REG.Value.ToString
                                        End If
                                    End If
                                ElseIf PegStopState(4) = 1 Then '実行中
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(4) = &H200 Then
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_IRSCommand_SendStr("U") 'IRSコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("IRSコマンド生成に失敗しました　U軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                        End If
                                        ' Cleared only inside the exact &H200 match, as for the
                                        ' other axes.
                                        PegStopState(4) = 0
                                    End If
                                End If
                            End If
                        End If

                    ' PRG mode works with bit &H100 of the axis word instead of the whole value. A
                    ' start ORs the bit in, and the PRS path tests it with a mask, unlike the
                    ' exact comparisons in IDX mode. Unlike IDX mode, a refused start or PRS is
                    ' reported through Debug_Disp.
                    Case 2 'PRG
                        ' SRAM MONITOR CONT 0,0 のPRGコマンド実行 vs PRGコマンド
                        '***** Xè»¸ *****
                        '非実行中の時のみ起動可能
                        If Slct_ProgIndxAxis_X.Checked = True Then
                            If ExeTarget(1) = 1 Then 'X軸対象
                                If PegStopState(1) = 0 Then '未実行
                                    ' Same entry test as IDX: exactly 0 or &H200. Any other value,
                                    ' including &H100 from an earlier PRG start, shows the refusal
                                    ' message instead.
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(1) = 0 OrElse MR440AU_CommDef.gMR440AU_Prg_Axis(1) = &H200 Then '0:実行中でない, 512(0x200):実行待ち
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then 'COMPortが開いていれば
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_PRGCommand_SendStr("X", Set_ProgIndx_REG.Value) 'PRGコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("PRGコマンド生成に失敗しました　X軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                            MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or &H4 'IDX/プログラム実行中：ON
                                            ' ORing keeps the existing bits, so a start from &H200
                                            ' gives &H300 and a start from 0 gives &H100. Either
                                            ' result passes the &H100 mask test in the PRS branch
                                            ' of a later click.
                                            MR440AU_CommDef.gMR440AU_Prg_Axis(1) = MR440AU_CommDef.gMR440AU_Prg_Axis(1) Or &H100 'プログラム実行中状態 'スレッド実行時対応
                                            ' Passes the axis index, the register value converted
                                            ' to Integer and gProgramMax - 1 from the program
                                            ' editor. IDX mode makes no such call and updates the
                                            ' axis run label instead.
                                            Set_PrgIndxReg(1, Convert.ToInt32(Set_ProgIndx_REG.Value), mMR440AU_ProgramEdit.gProgramMax - 1)
                                        End If
                                    Else
                                        Debug_Disp("インデックス/プログラム状態が実行中のため、起動できません")
                                    End If
                                ElseIf PegStopState(1) = 1 Then '実行中
                                    ' Masks with &H100, so PRS is sent whenever that bit is set,
                                    ' whatever the other bits are. For example, &H300 And &H100 =
                                    ' &H100 passes, while &H200 alone gives 0 and shows the
                                    ' refusal message.
                                    If (MR440AU_CommDef.gMR440AU_Prg_Axis(1) And &H100) = &H100 Then
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_PRSCommand_SendStr("X") 'PRSコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("PRSコマンド生成に失敗しました　X軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                        End If
                                        ' Cleared whenever the bit matched, even if no PRS was
                                        ' sent because the port had closed. When the bit is clear,
                                        ' PegStopState stays 1 and the next click takes this
                                        ' branch again.
                                        PegStopState(1) = 0
                                    Else
                                        '実行中でないため起動できない
                                        Debug_Disp("インデックス/プログラム状態が実行中でないため、起動できません")
                                    End If
                                End If
                            End If
                        End If

                        '***** Yè»¸ *****
                        If Slct_ProgIndxAxis_Y.Checked = True Then
                            If ExeTarget(2) = 1 Then 'Y軸対象
                                If PegStopState(2) = 0 Then '未実行
                                    ' Y uses the same exact 0 or &H200 entry test as X, with an
                                    ' axis suffix on the refusal message.
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(2) = 0 OrElse MR440AU_CommDef.gMR440AU_Prg_Axis(2) = &H200 Then '0:実行中でない, 512(0x200):実行待ち
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_PRGCommand_SendStr("Y", Set_ProgIndx_REG.Value) 'PRGコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("PRGコマンド生成に失敗しました　Y軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                            MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or &H4 'IDX/プログラム実行中：ON
                                            ' For Y, as for X, the OR leaves &H100 set, which the
                                            ' PRS mask test below depends on.
                                            MR440AU_CommDef.gMR440AU_Prg_Axis(2) = MR440AU_CommDef.gMR440AU_Prg_Axis(2) Or &H100 'プログラム実行中状態 'スレッド実行時対応
                                            ' Axis index 2 tells Set_PrgIndxReg which axis the
                                            ' register value belongs to.
                                            Set_PrgIndxReg(2, Convert.ToInt32(Set_ProgIndx_REG.Value), mMR440AU_ProgramEdit.gProgramMax - 1)
                                        End If
                                    Else
                                        Debug_Disp("インデックス/プログラム状態が実行中のため、起動できません Y軸")
                                    End If
                                ElseIf PegStopState(2) = 1 Then '実行中
                                    ' Y uses the same mask test as X, so any word with &H100 set
                                    ' allows PRS.
                                    If (MR440AU_CommDef.gMR440AU_Prg_Axis(2) And &H100) = &H100 Then
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_PRSCommand_SendStr("Y") 'PRSコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("PRSコマンド生成に失敗しました　Y軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                        End If
                                        ' Reset to 0 only when the &H100 bit was found. Otherwise
                                        ' the refusal message appears and the flag stays 1.
                                        PegStopState(2) = 0
                                    Else
                                        Debug_Disp("インデックス/プログラム状態が実行中でないため、起動できません Y軸")
                                        '実行中でないため起動できない
                                    End If
                                End If
                            End If
                        End If


                        '***** Zè»¸ *****
                        If Slct_ProgIndxAxis_Z.Checked = True Then
                            If ExeTarget(3) = 1 Then 'Z軸対象
                                If PegStopState(3) = 0 Then '未実行
                                    ' Z uses the same entry rule, and a word such as &H300 is
                                    ' refused with a message.
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(3) = 0 OrElse MR440AU_CommDef.gMR440AU_Prg_Axis(3) = &H200 Then '0:実行中でない, 512(0x200):実行待ち
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_PRGCommand_SendStr("Z", Set_ProgIndx_REG.Value) 'PRGコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("PRGコマンド生成に失敗しました　Z軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                            MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or &H4 'IDX/プログラム実行中：ON
                                            ' The Z state word keeps its previous bits and gains
                                            ' &H100.
                                            MR440AU_CommDef.gMR440AU_Prg_Axis(3) = MR440AU_CommDef.gMR440AU_Prg_Axis(3) Or &H100 'プログラム実行中状態 'スレッド実行時対応
                                            ' Axis index 3 for Z, with the same register value and
                                            ' bound as the other axes.
                                            Set_PrgIndxReg(3, Convert.ToInt32(Set_ProgIndx_REG.Value), mMR440AU_ProgramEdit.gProgramMax - 1)
                                        End If
                                    Else
                                        Debug_Disp("インデックス/プログラム状態が実行中のため、起動できません Z軸")
                                    End If
                                ElseIf PegStopState(3) = 1 Then '実行中
                                    ' Z uses the same &H100 mask rule for PRS.
                                    If (MR440AU_CommDef.gMR440AU_Prg_Axis(3) And &H100) = &H100 Then
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_PRSCommand_SendStr("Z") 'PRSコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("PRSコマンド生成に失敗しました　Z軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                        End If
                                        ' Reset to 0 only inside the mask match, as for X and Y.
                                        PegStopState(3) = 0
                                    Else

                                        Debug_Disp("インデックス/プログラム状態が実行中でないため、起動できません Z軸")
                                        '実行中でないため起動できない
                                    End If
                                End If
                            End If
                        End If

                        '***** Uè»¸ *****
                        If Slct_ProgIndxAxis_U.Checked = True Then
                            If ExeTarget(4) = 1 Then 'U軸対象
                                If PegStopState(4) = 0 Then '未実行
                                    ' U uses the same entry rule. Like the other axes, a PRG build
                                    ' failure here returns after the earlier axes were already
                                    ' started.
                                    If MR440AU_CommDef.gMR440AU_Prg_Axis(4) = 0 OrElse MR440AU_CommDef.gMR440AU_Prg_Axis(4) = &H200 Then '0:実行中でない, 512(0x200):実行待ち
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_PRGCommand_SendStr("U", Set_ProgIndx_REG.Value) 'PRGコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("PRGコマンド生成に失敗しました　U軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                            MR440AU_CommDef.gMR440AU_Running_Mng = MR440AU_CommDef.gMR440AU_Running_Mng Or &H4 'IDX/プログラム実行中：ON
                                            ' The U state word gains &H100 while its other bits
                                            ' are kept.
                                            MR440AU_CommDef.gMR440AU_Prg_Axis(4) = MR440AU_CommDef.gMR440AU_Prg_Axis(4) Or &H100 'プログラム実行中状態 'スレッド実行時対応
                                            ' Axis index 4 for U, matching slot 4 of the state
                                            ' arrays.
                                            Set_PrgIndxReg(4, Convert.ToInt32(Set_ProgIndx_REG.Value), mMR440AU_ProgramEdit.gProgramMax - 1)
                                        End If
                                    Else
                                        Debug_Disp("インデックス/プログラム状態が実行中のため、起動できません U軸")
                                    End If
                                ElseIf PegStopState(4) = 1 Then '実行中
                                    ' U uses the same &H100 mask rule for PRS.
                                    If (MR440AU_CommDef.gMR440AU_Prg_Axis(4) And &H100) = &H100 Then
                                        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                                            Disp_CommStr = MR440AU_MakeCmdStr.Get_PRSCommand_SendStr("U") 'PRSコマンド生成
                                            If Disp_CommStr = "" Then
                                                Debug_Disp("PRSコマンド生成に失敗しました　U軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            Send_PRGCommand.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, Disp_CommStr)
                                        End If
                                        ' Reset to 0 only when the mask matched. Otherwise the
                                        ' flag stays 1.
                                        PegStopState(4) = 0
                                    Else
                                        Debug_Disp("インデックス/プログラム状態が実行中でないため、起動できません U軸")
                                        '実行中でないため起動できない
                                    End If
                                End If
                            End If
                        End If

                End Select

                ' Normal end of the enabled-port path. Together with the early returns above, this
                ' makes sure the timer is re-enabled on every path that disabled it.
                ReStart_ReadReq_Timer(True)
            End If
        End If
    End Sub
End Class
