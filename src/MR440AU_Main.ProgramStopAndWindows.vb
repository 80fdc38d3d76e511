' Stops programmed indexing from the main form's stop button, opens the parameter, program-edit
' and I/O windows, and turns typed absolute positions into ABS program lines. It also sends speed
' and request/reply commands over the shared serial port gMR440AU_Select.gSerialPort. The stop
' handler and the ABS-set handler both pause the periodic read cycle before talking to the
' controller (ReadReq_Timer in one, MainTimerMng_StopReq in the other) and start it again
' afterwards, so cyclic reads stay off the port meanwhile. Per-axis data sits in arrays indexed
' 1=X, 2=Y, 3=Z, 4=U, with index 0 left unused. PegStopState, gMR440AU_Prg_Axis and
' gMR440AU_Running_Mng are shared with the rest of the form and carry state from one click to the
' next.
Imports System.IO.Ports
Imports MR_CommFunc.MR_VbStrings
Imports MR_CommFunc.MR_CommClass_Send
Imports MR_CommFunc.MR_Convert_Function
Imports MR440AUApp.MR440AU_MakeCmdStr
Imports MR_CommFunc.MR_CommClass_RcvAnalyze
Imports MR_CommFunc.MR_CommClass_ComPort

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

#Region "別ファイル　Formの宣言"
#End Region

#Region "Stop Programed Indexについて"
    ''' <summary>
    ''' Stop works in two phases. First it decides per axis whether a stop is allowed, filling ibuf.
    ''' Then, by Select_PrgMode, it runs a two-click sequence on each selected axis. In mode 1 the
    ''' first click sends IST and the next click, after confirmation, sends EDI. In mode 2 the first
    ''' click sends PST and the next click, after confirmation, sends EDP. PegStopState(axis)
    ''' remembers which click comes next: 0 means the first command is due, 1 means the confirmation
    ''' step is due.
    ''' </summary>
    Private Sub Stop_ProgIndx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stop_ProgIndx.Click
        Dim iTxStr As String
        ' A new MR_ComPort helper is made on each click and used only to push command strings onto
        ' the shared port.
        Dim CmStopPort As New MR_ComPort
        ' The handler sets this to False when any axis still has bit 256 or 512 in
        ' gMR440AU_Prg_Axis after an EDI. In that case bit 4 of gMR440AU_Running_Mng is left set.
        Dim iStopMng_Flg As Boolean = True

        ' ibuf(axis) = 1 marks an axis that phase one has cleared for stopping; phase two acts
        ' only on those axes.
        Dim ibuf(4) As Integer
        ' Read_INRAll fills this array, so it is not cleared in the loop below. The value 2 is the
        ' only one tested.
        Dim iINRbuf(4) As Integer
        ' iPEGSbuf(axis) = 1 records that the axis was admitted through the INR fallback rather
        ' than through Check_OperationExe. Mode 2 uses it to allow PST/EDP even when no program
        ' bits are set.
        Dim iPEGSbuf(4) As Integer

        ' These exits come before the timer is stopped, so they need no ReStart_ReadReq_Timer
        ' call. Every later exit does call it.
        If gMR440AU_Select.gSerialPort Is Nothing Then Exit Sub
        If gMR440AU_Select.gSerialPort.IsOpen = False Then Exit Sub

        ' Clears ibuf and iPEGSbuf each time, so candidates from a previous click are never
        ' carried over.
        For ikk As Integer = 1 To 4
            ibuf(ikk) = 0
            iPEGSbuf(ikk) = 0
        Next

        ' The timer is stopped before any command is sent. Each return path below, and the normal
        ' end, restarts it with ReStart_ReadReq_Timer(True).
        ReadReq_Timer.Enabled = False 'タイマー停止

        Wait_CycleRead_Rcv() 'Receive来るまで待ち（No Wait)

        ' Reads the INR state of all four axes once, up front, so every axis decision below uses
        ' the same snapshot.
        Read_INRAll(iINRbuf(1), iINRbuf(2), iINRbuf(3), iINRbuf(4))

        'X軸
        If Slct_ProgIndxAxis_X.Checked = True Then
            ' For X, only a result of 1 from Check_OperationExe admits the axis. Unlike Y, Z and
            ' U, there is no INR fallback here.
            If Check_OperationExe(RunningReq.Req_StopProgramX) = 1 Then
                ibuf(1) = 1
            End If
        End If

        'Y軸
        If Slct_ProgIndxAxis_Y.Checked = True Then
            If Check_OperationExe(RunningReq.Req_StopProgramY) = 1 Then
                ibuf(2) = 1
            Else
                ' Fallback: when Check_OperationExe refuses Y, the axis is still admitted if its
                ' INR value is 2 and gMR440AU_Running_Mng is not exactly 8. The test compares the
                ' whole value, so for example 12 passes and only 8 itself blocks.
                If iINRbuf(2) = 2 Then
                    If gMR440AU_Running_Mng <> 8 Then
                        ibuf(2) = 1

                        ' PegStopState is set to 1 here, so on this same click phase two finds the
                        ' axis already in its second step. In mode 2 that leads straight to the
                        ' confirmation and EDP path.
                        iPEGSbuf(2) = 1
                        PegStopState(2) = 1
                    End If
                End If
            End If
        End If

        'Z軸
        If Slct_ProgIndxAxis_Z.Checked = True Then
            ' Same admission rule as Y, applied to Z: Check_OperationExe first, then the INR = 2
            ' fallback.
            If Check_OperationExe(RunningReq.Req_StopProgramZ) = 1 Then
                ibuf(3) = 1
            Else
                If iINRbuf(3) = 2 Then
                    If gMR440AU_Running_Mng <> 8 Then
                        ibuf(3) = 1

                        iPEGSbuf(3) = 1
                        PegStopState(3) = 1
                    End If
                End If
            End If
        End If

        'U軸
        If Slct_ProgIndxAxis_U.Checked = True Then
            ' Same admission rule as Y, applied to U.
            If Check_OperationExe(RunningReq.Req_StopProgramU) = 1 Then
                ibuf(4) = 1
            Else
                If iINRbuf(4) = 2 Then
                    If gMR440AU_Running_Mng <> 8 Then
                        ibuf(4) = 1

                        iPEGSbuf(4) = 1
                        PegStopState(4) = 1
                    End If
                End If
            End If
        End If

        ' Mode 1 uses IST/EDI and mode 2 uses PST/EDP. Any other value of Select_PrgMode sends
        ' nothing, and the handler only restarts the timer.
        Select Case Select_PrgMode
            Case 1

                'PROGRAM INDEX

                'X軸
                If Slct_ProgIndxAxis_X.Checked = True Then
                    ' In mode 1 an axis is acted on only if it is admitted, not driving
                    ' (gMR440AU_Drive_Axis = 0), and its program flags have bit 512 set with bit
                    ' 256 clear. For example, flags of 512 pass, while 768 (512+256) or 256 fail.
                    If ibuf(1) = 1 Then
                        If gMR440AU_Drive_Axis(1) = 0 Then   '駆動中の時は止められない
                            If (gMR440AU_Prg_Axis(1) And 512) = 512 Then
                                If (gMR440AU_Prg_Axis(1) And 256) <> 256 Then

                                    ' With PegStopState 0 the first click sends IST and sets the
                                    ' state to 1. The next click on this axis then asks for
                                    ' confirmation and sends EDI.
                                    If PegStopState(1) = 0 Then 'UNIT DIRECT?
                                        If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                            ' An empty command string ends the whole handler at
                                            ' this point. Axes after X are then not processed on
                                            ' this click, and the timer is restarted first.
                                            iTxStr = Get_ISTCommand_SendStr("X")
                                            If iTxStr = "" Then
                                                Debug_Disp("ISTコマンド生成に失敗しました　X軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                            PegStopState(1) = 1

                                        End If
                                    ElseIf PegStopState(1) = 1 Then
                                        ' Button2 (No) is the default, so pressing Enter on the
                                        ' dialog does not send EDI. Answering No leaves
                                        ' PegStopState at 1, so the next click asks again.
                                        If MessageBox.Show(MR440AU_Message.mMain_StopIndex_XAxisConfirm_Message, _
                                                           "MR440AU", _
                                                           MessageBoxButtons.YesNo, _
                                                           MessageBoxIcon.Exclamation, _
                                                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                            If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                                iTxStr = Get_EDICommand_SendStr("X")
                                                If iTxStr = "" Then
                                                    Debug_Disp("EDIコマンド生成に失敗しました　X軸")
                                                    ReStart_ReadReq_Timer(True)
                                                    Exit Sub
                                                End If
                                                CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                                PegStopState(1) = 0
                                                ' After EDI, the X program flags are zeroed. All
                                                ' four axes are then scanned to decide whether
                                                ' program running is over as a whole.
                                                gMR440AU_Prg_Axis(1) = 0
                                                iStopMng_Flg = True
                                                ' The scan stops at the first axis that still has
                                                ' bit 256 or bit 512 set. For example, if Y still
                                                ' holds 512, iStopMng_Flg becomes False and the
                                                ' running bit is kept.
                                                For ig As Integer = 1 To 4
                                                    If (gMR440AU_Prg_Axis(ig) And 256) = 256 Then
                                                        iStopMng_Flg = False
                                                        Exit For
                                                    End If
                                                    If (gMR440AU_Prg_Axis(ig) And 512) = 512 Then
                                                        iStopMng_Flg = False
                                                        Exit For
                                                    End If
                                                Next
                                                If iStopMng_Flg = True Then
                                                    ' Only bit 4 is cleared and the other bits of
                                                    ' gMR440AU_Running_Mng stay. For example, 12 becomes
                                                    ' 8, and 5 becomes 1.
                                                    gMR440AU_Running_Mng = gMR440AU_Running_Mng And (Not 4)
                                                End If
                                                ' Clears the X running label, since this axis no
                                                ' longer has a program in progress.
                                                Run_ProgIndxAxis_X.Text = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                'Y軸
                If Slct_ProgIndxAxis_Y.Checked = True Then
                    ' Y follows the same mode 1 rules as X. The one difference is that an axis
                    ' admitted by the INR fallback already has PegStopState 1, so it goes directly
                    ' to the EDI confirmation if its flags match.
                    If ibuf(2) = 1 Then
                        If gMR440AU_Drive_Axis(2) = 0 Then   '駆動中の時は止められない
                            If (gMR440AU_Prg_Axis(2) And 512) = 512 Then
                                If (gMR440AU_Prg_Axis(2) And 256) <> 256 Then
                                    ' State 0 sends IST and moves to 1. State 1 asks for
                                    ' confirmation and then sends EDI.
                                    If PegStopState(2) = 0 Then 'UNIT DIRECT?
                                        If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                            iTxStr = Get_ISTCommand_SendStr("Y")
                                            If iTxStr = "" Then
                                                Debug_Disp("ISTコマンド生成に失敗しました　Y軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                            PegStopState(2) = 1
                                        End If
                                    ElseIf PegStopState(2) = 1 Then
                                        If MessageBox.Show(MR440AU_Message.mMain_StopIndex_YAxisConfirm_Message, _
                                                           "MR440AU", _
                                                           MessageBoxButtons.YesNo, _
                                                           MessageBoxIcon.Exclamation, _
                                                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                            If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                                iTxStr = Get_EDICommand_SendStr("Y")
                                                If iTxStr = "" Then
                                                    Debug_Disp("EDIコマンド生成に失敗しました　Y軸")
                                                    ReStart_ReadReq_Timer(True)
                                                    Exit Sub
                                                End If
                                                CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                                PegStopState(2) = 0
                                                ' Zeroing the Y flags before the scan means Y itself
                                                ' can no longer keep bit 4 of gMR440AU_Running_Mng
                                                ' set.
                                                gMR440AU_Prg_Axis(2) = 0
                                                iStopMng_Flg = True
                                                For ig As Integer = 1 To 4
                                                    If (gMR440AU_Prg_Axis(ig) And 256) = 256 Then
                                                        iStopMng_Flg = False
                                                        Exit For
                                                    End If
                                                    If (gMR440AU_Prg_Axis(ig) And 512) = 512 Then
                                                        iStopMng_Flg = False
                                                        Exit For
                                                    End If
                                                Next
                                                If iStopMng_Flg = True Then
                                                    gMR440AU_Running_Mng = gMR440AU_Running_Mng And (Not 4)
                                                End If
                                                Run_ProgIndxAxis_Y.Text = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                'Z軸
                If Slct_ProgIndxAxis_Z.Checked = True Then
                    ' Z follows the same mode 1 rules: not driving, bit 512 set, bit 256 clear,
                    ' then IST on the first click and confirmed EDI on the next.
                    If ibuf(3) = 1 Then
                        If gMR440AU_Drive_Axis(3) = 0 Then   '駆動中の時は止められない
                            If (gMR440AU_Prg_Axis(3) And 512) = 512 Then
                                If (gMR440AU_Prg_Axis(3) And 256) <> 256 Then
                                    If PegStopState(3) = 0 Then 'UNIT DIRECT?
                                        If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                            iTxStr = Get_ISTCommand_SendStr("Z")
                                            If iTxStr = "" Then
                                                Debug_Disp("ISTコマンド生成に失敗しました　Z軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                            PegStopState(3) = 1
                                        End If
                                    ElseIf PegStopState(3) = 1 Then
                                        If MessageBox.Show(MR440AU_Message.mMain_StopIndex_ZAxisConfirm_Message, _
                                                           "MR440AU", _
                                                           MessageBoxButtons.YesNo, _
                                                           MessageBoxIcon.Exclamation, _
                                                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                            If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                                iTxStr = Get_EDICommand_SendStr("Z")
                                                If iTxStr = "" Then
                                                    Debug_Disp("EDIコマンド生成に失敗しました　Z軸")
                                                    ReStart_ReadReq_Timer(True)
                                                    Exit Sub
                                                End If
                                                CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                                PegStopState(3) = 0
                                                ' Zeroing the Z flags before the scan means only X,
                                                ' Y or U can keep the running bit.
                                                gMR440AU_Prg_Axis(3) = 0
                                                iStopMng_Flg = True
                                                For ig As Integer = 1 To 4
                                                    If (gMR440AU_Prg_Axis(ig) And 256) = 256 Then
                                                        iStopMng_Flg = False
                                                        Exit For
                                                    End If
                                                    If (gMR440AU_Prg_Axis(ig) And 512) = 512 Then
                                                        iStopMng_Flg = False
                                                        Exit For
                                                    End If
                                                Next
                                                If iStopMng_Flg = True Then
                                                    gMR440AU_Running_Mng = gMR440AU_Running_Mng And (Not 4)
                                                End If
                                                Run_ProgIndxAxis_Z.Text = ""

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                'U軸
                If Slct_ProgIndxAxis_U.Checked = True Then
                    ' U follows the same mode 1 rules as the other axes.
                    If ibuf(4) = 1 Then
                        If gMR440AU_Drive_Axis(4) = 0 Then   '駆動中の時は止められない
                            If (gMR440AU_Prg_Axis(4) And 512) = 512 Then
                                If (gMR440AU_Prg_Axis(4) And 256) <> 256 Then
                                    If PegStopState(4) = 0 Then 'UNIT DIRECT?
                                        If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                            iTxStr = Get_ISTCommand_SendStr("U")
                                            If iTxStr = "" Then
                                                Debug_Disp("ISTコマンド生成に失敗しました　U軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                            PegStopState(4) = 1

                                        End If
                                    ElseIf PegStopState(4) = 1 Then
                                        If MessageBox.Show(MR440AU_Message.mMain_StopIndex_UAxisConfirm_Message, _
                                                           "MR440AU", _
                                                           MessageBoxButtons.YesNo, _
                                                           MessageBoxIcon.Exclamation, _
                                                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                            If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                                iTxStr = Get_EDICommand_SendStr("U")
                                                If iTxStr = "" Then
                                                    Debug_Disp("EDIコマンド生成に失敗しました　U軸")
                                                    ReStart_ReadReq_Timer(True)
                                                    Exit Sub
                                                End If
                                                CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                                PegStopState(4) = 0

                                                ' Zeroing the U flags before the scan means only X,
                                                ' Y or Z can keep the running bit.
                                                gMR440AU_Prg_Axis(4) = 0
                                                iStopMng_Flg = True
                                                For ig As Integer = 1 To 4
                                                    If (gMR440AU_Prg_Axis(ig) And 256) = 256 Then
                                                        iStopMng_Flg = False
                                                        Exit For
                                                    End If
                                                    If (gMR440AU_Prg_Axis(ig) And 512) = 512 Then
                                                        iStopMng_Flg = False
                                                        Exit For
                                                    End If
                                                Next
                                                If iStopMng_Flg = True Then
                                                    gMR440AU_Running_Mng = gMR440AU_Running_Mng And (Not 4)
                                                End If
                                                Run_ProgIndxAxis_U.Text = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            ' Mode 2 does not check gMR440AU_Drive_Axis. An admitted axis gets PST when its flags
            ' have bit 256 or bit 1024 set, and EDP on the confirmed next click.
            Case 2

                'X軸
                If Slct_ProgIndxAxis_X.Checked = True Then
                    If ibuf(1) = 1 Then
                        If PegStopState(1) = 0 Then 'PST?
                            ' For example, flags of 1024 or 256 allow PST for X, while 512 alone
                            ' does not. X has no iPEGSbuf term because it has no INR fallback.
                            If (gMR440AU_Prg_Axis(1) And 256) = 256 OrElse (gMR440AU_Prg_Axis(1) And 1024) = 1024 Then
                                If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                    iTxStr = Get_PSTCommand_SendStr("X")
                                    If iTxStr = "" Then
                                        Debug_Disp("PSTコマンド生成に失敗しました　X軸")
                                        ReStart_ReadReq_Timer(True)
                                        Exit Sub
                                    End If
                                    CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                    ' PegStopState is set to 1 only after the command has been
                                    ' sent, so a failed build leaves X ready to try PST again.
                                    PegStopState(1) = 1
                                End If
                            End If
                        Else
                            If PegStopState(1) = 1 Then
                                ' This confirmation runs on the click after PST, or right away
                                ' when the state was already 1.
                                If MessageBox.Show(MR440AU_Message.mMain_Stop_XAxisConfirm_Message, _
                                                    "MR440AU", _
                                                    MessageBoxButtons.YesNo, _
                                                    MessageBoxIcon.Exclamation, _
                                                    MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                    ' The flags are checked again after confirmation. If neither
                                    ' bit 256 nor bit 1024 is set any more, no EDP is sent, but
                                    ' PegStopState still goes back to 0 on the next line.
                                    If ((gMR440AU_Prg_Axis(1) And 256) = 256 OrElse (gMR440AU_Prg_Axis(1) And 1024) = 1024) Then
                                        If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                            iTxStr = Get_EDPCommand_SendStr("X")
                                            If iTxStr = "" Then
                                                Debug_Disp("EDPコマンド生成に失敗しました　X軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                        End If
                                        ' The state is reset even when the port was closed and
                                        ' nothing was sent, so the next click starts again from
                                        ' PST.
                                        PegStopState(1) = 0
                                    End If
                                End If

                            End If
                        End If
                    End If
                End If

                'Y軸
                If Slct_ProgIndxAxis_Y.Checked = True Then
                    If ibuf(2) = 1 Then
                        If PegStopState(2) = 0 Then 'PST?
                            ' Y also allows PST when iPEGSbuf(2) is 1. Because the fallback also
                            ' sets PegStopState(2) = 1, a fallback-admitted Y reaches the else
                            ' branch on this click instead.
                            If (gMR440AU_Prg_Axis(2) And 256) = 256 OrElse (gMR440AU_Prg_Axis(2) And 1024) = 1024 _
                                OrElse (iPEGSbuf(2) = 1) Then
                                If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                    iTxStr = Get_PSTCommand_SendStr("Y")
                                    If iTxStr = "" Then
                                        Debug_Disp("PSTコマンド生成に失敗しました　Y軸")
                                        ReStart_ReadReq_Timer(True)
                                        Exit Sub
                                    End If
                                    CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                    PegStopState(2) = 1
                                End If
                            End If
                        Else
                            ' Confirmation step for Y. It is reached either after an earlier PST
                            ' or right after the INR fallback on this click.
                            If PegStopState(2) = 1 Then

                                If MessageBox.Show(MR440AU_Message.mMain_Stop_YAxisConfirm_Message, _
                                                   "MR440AU", _
                                                   MessageBoxButtons.YesNo, _
                                                   MessageBoxIcon.Exclamation, _
                                                   MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                    ' iPEGSbuf(2) = 1 lets EDP be sent for a fallback-admitted Y
                                    ' even when its program flags show neither bit 256 nor bit
                                    ' 1024.
                                    If ((gMR440AU_Prg_Axis(2) And 256) = 256 OrElse (gMR440AU_Prg_Axis(2) And 1024) = 1024) OrElse (iPEGSbuf(2) = 1) Then
                                        If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                            iTxStr = Get_EDPCommand_SendStr("Y")
                                            If iTxStr = "" Then
                                                Debug_Disp("EDPコマンド生成に失敗しました　Y軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                        End If
                                        ' Reset to 0 after the confirmed step, so the next stop
                                        ' click on Y starts with PST again.
                                        PegStopState(2) = 0
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If

                'Z軸
                If Slct_ProgIndxAxis_Z.Checked = True Then
                    ' Z uses the same mode 2 rules as Y, including the iPEGSbuf(3) term.
                    If ibuf(3) = 1 Then
                        If PegStopState(3) = 0 Then 'PST?
                            If (gMR440AU_Prg_Axis(3) And 256) = 256 OrElse (gMR440AU_Prg_Axis(3) And 1024) = 1024 _
                                OrElse (iPEGSbuf(3) = 1) Then
                                If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                    iTxStr = Get_PSTCommand_SendStr("Z")
                                    If iTxStr = "" Then
                                        Debug_Disp("PSTコマンド生成に失敗しました　Z軸")
                                        ReStart_ReadReq_Timer(True)
                                        Exit Sub
                                    End If
                                    CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                    PegStopState(3) = 1
                                End If
                            End If
                        Else
                            If PegStopState(3) = 1 Then
                                If MessageBox.Show(MR440AU_Message.mMain_Stop_ZAxisConfirm_Message, _
                                                   "MR440AU", _
                                                   MessageBoxButtons.YesNo, _
                                                   MessageBoxIcon.Exclamation, _
                                                   MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                    ' As for Y, a Z admitted through the INR fallback gets EDP
                                    ' whatever its program flags hold.
                                    If ((gMR440AU_Prg_Axis(3) And 256) = 256 OrElse (gMR440AU_Prg_Axis(3) And 1024) = 1024) OrElse _
                                       (iPEGSbuf(3) = 1) Then
                                        If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                            iTxStr = Get_EDPCommand_SendStr("Z")
                                            If iTxStr = "" Then
                                                Debug_Disp("EDPコマンド生成に失敗しました　Z軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                        End If
                                        PegStopState(3) = 0
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                'U軸
                If Slct_ProgIndxAxis_U.Checked = True Then
                    ' U uses the same mode 2 rules as Y, including the iPEGSbuf(4) term.
                    If ibuf(4) = 1 Then
                        If PegStopState(4) = 0 Then 'PST?
                            If (gMR440AU_Prg_Axis(4) And 256) = 256 OrElse (gMR440AU_Prg_Axis(4) And 1024) = 1024 _
                                OrElse (iPEGSbuf(4) = 1) Then
                                If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                    iTxStr = Get_PSTCommand_SendStr("U")
                                    If iTxStr = "" Then
                                        Debug_Disp("PSTコマンド生成に失敗しました　U軸")
                                        ReStart_ReadReq_Timer(True)
                                        Exit Sub
                                    End If
                                    CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                    PegStopState(4) = 1
                                End If
                            End If
                        Else
                            If PegStopState(4) = 1 Then
                                If MessageBox.Show(MR440AU_Message.mMain_Stop_UAxisConfirm_Message, _
                                                   "MR440AU", _
                                                   MessageBoxButtons.YesNo, _
                                                   MessageBoxIcon.Exclamation, _
                                                   MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                    ' As for Y, a U admitted through the INR fallback gets EDP
                                    ' whatever its program flags hold.
                                    If ((gMR440AU_Prg_Axis(4) And 256) = 256 OrElse (gMR440AU_Prg_Axis(4) And 1024) = 1024) OrElse _
                                       (iPEGSbuf(4) = 1) Then
                                        If gMR440AU_Select.gSerialPort.IsOpen = True Then
                                            iTxStr = Get_EDPCommand_SendStr("U")
                                            If iTxStr = "" Then
                                                Debug_Disp("EDPコマンド生成に失敗しました　U軸")
                                                ReStart_ReadReq_Timer(True)
                                                Exit Sub
                                            End If
                                            CmStopPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
                                        End If
                                        PegStopState(4) = 0
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
        End Select

        ' Normal end: the periodic read cycle stopped at the top of the handler resumes here.
        ReStart_ReadReq_Timer(True)
    End Sub

#End Region

#Region "Display Parameter Mode クリック時"
    ''' <summary>
    ''' Makes a new parameter window if the old one has been closed and disposed. A window that is
    ''' already visible is activated, and Show then displays it or keeps it shown.
    ''' </summary>
    Private Sub Disp_ParameterMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Disp_ParameterMode.Click
        If mMR440AU_ParameterMode.IsDisposed = True Then
            mMR440AU_ParameterMode = New MR440AU_ParameterMode
        End If
        If mMR440AU_ParameterMode.Visible = True Then
            mMR440AU_ParameterMode.Activate()
        End If
        mMR440AU_ParameterMode.Show()
    End Sub
#End Region

#Region "Display Program Edit クリック時"

    ''' <summary>
    ''' Uses the single shared program-edit window: it is activated if already visible, then shown.
    ''' </summary>
    Private Sub Disp_ProgramEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Disp_ProgramEdit.Click
        If mMR440AU_ProgramEdit.Visible = True Then
            mMR440AU_ProgramEdit.Activate()
        End If
        mMR440AU_ProgramEdit.Show()
    End Sub
#End Region

#Region "Display Input Output クリック時"
    ''' <summary>
    ''' Same pattern as the parameter window: a disposed I/O window is replaced by a new one before
    ''' it is activated or shown.
    ''' </summary>
    Private Sub Disp_InputOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Disp_InputOutput.Click
        If mMR440AU_IO.IsDisposed = True Then
            mMR440AU_IO = New MR440AU_IO
        End If
        If mMR440AU_IO.Visible = True Then
            mMR440AU_IO.Activate()
        End If
        mMR440AU_IO.Show()
    End Sub
#End Region

#Region "Set ABSPOsition クリック時"
    ''' <summary>
    ''' Set ABSPOsition
    ''' </summary>
    Private Sub Disp_ABSPositionSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Disp_ABSPositionSet.Click
        ' Nothing happens unless at least one axis checkbox is selected, because only selected
        ' axes produce program lines.
        If Slct_ProgIndxAxis_X.Checked = True OrElse Slct_ProgIndxAxis_Y.Checked = True OrElse Slct_ProgIndxAxis_Z.Checked = True OrElse Slct_ProgIndxAxis_U.Checked = True Then
            'データ範囲チェック
            If Check_ABSSet_Data() <> 1 Then
                ' If any selected axis position is out of range, the handler stops here, before
                ' the timer is paused or anything is written.
                MessageBox.Show(MR440AU_Message.mMain_ABSSetDATAError_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' A result of 1 from Check_OperationExe is needed before any program line is written.
            If Check_OperationExe(RunningReq.Req_ABSSet) = 1 Then
                If gMR440AU_Select.gSerialPort Is Nothing = False Then
                    If gMR440AU_Select.gSerialPort.IsOpen = True Then
                        ' The main timer is stopped only while the port is open. The matching
                        ' restart below uses the same condition.
                        MainTimerMng_StopReq()
                    End If
                End If

                ' When Get_ABSQuestionMng returns True, the user must confirm in a modal dialog.
                ' Only DialogResult.OK writes the lines.
                If Get_ABSQuestionMng() = True Then
                    mMR440AU_ABSQuestion = New MR440AU_ABSQuestion
                    If mMR440AU_ABSQuestion.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ABSPositionSet_CommMng()
                    End If
                    ' A form opened with ShowDialog is not disposed when it closes, so it is
                    ' disposed here after each use.
                    mMR440AU_ABSQuestion.Dispose()
                Else
                    ' With the question turned off, the lines are written without asking.
                    ABSPositionSet_CommMng()
                End If

                ' The timer is restarted only if the port is still open at this point.
                If gMR440AU_Select.gSerialPort Is Nothing = False Then
                    If gMR440AU_Select.gSerialPort.IsOpen = True Then
                        MainTimerMng_StartReq()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' ABSPositionSet内で使用するデータ
    ''' </summary>
    Structure ABS_SetInfotStructure
        ''' <summary>　REG</summary>
        Dim REG As Integer
        ''' <summary>　Command Program用コマンド文字　MOV/ABS</summary>
        Dim Cmd As String
        ''' <summary>　Command Data</summary>
        Dim Data As Double
        ''' <summary>　Command Selector</summary>
        Dim SPD As Integer
        ''' <summary>　Command TIME</summary>
        Dim TIM As Integer
        Dim Comment As String
    End Structure

    ''' <summary>
    ''' ABSPOsition　指令変換
    ''' </summary>
    Private Sub ABSPositionSet_CommMng()
        ' One entry per axis, indexes 1 to 4, passed whole to the program-edit form. Index 0 keeps
        ' its default values.
        Dim RegInfo(4) As ABS_SetInfotStructure     ' ProgramEditフォームに渡す

        '対象軸毎に出力
        '１　以上　　入力された軸数分PROGRAMEFORMの機能使ってReg出力(動作自体はPROGRAMEFORMのFUNCTION)
        'なお、ここでは軸番と入力軸番号の認識

        Dim SendData As Boolean    '送信フラグ 
        ' Becomes True if any axis is selected. The program-edit form is called only then.
        Dim iEntryFlg As Boolean = False    'データ入力ありフラグ
        Dim SetData As String   '入力データ

        '軸
        For i As Integer = 1 To 4
            ' Reset for each axis, so values from the previous axis never leak into this one.
            SendData = False
            SetData = ""
            '入力の有無チェック
            Select Case i
                Case 1
                    '入力有り
                    If Slct_ProgIndxAxis_X.Checked = True Then
                        SendData = True
                        SetData = Set_Pos_X.Text
                    End If
                Case 2
                    '入力有り
                    If Slct_ProgIndxAxis_Y.Checked = True Then
                        SendData = True
                        SetData = Set_Pos_Y.Text
                    End If
                Case 3
                    '入力有り
                    If Slct_ProgIndxAxis_Z.Checked = True Then
                        SendData = True
                        SetData = Set_Pos_Z.Text
                    End If
                Case 4
                    '入力有り
                    If Slct_ProgIndxAxis_U.Checked = True Then
                        SendData = True
                        SetData = Set_Pos_U.Text
                    End If
            End Select

            If SendData = True Then
                ' Each selected axis gets the current REG spin value, command "ABS", its typed
                ' position as a Double, and TIM 0. An empty text box counts as 0.
                iEntryFlg = True
                If SetData = "" Then
                    SetData = "0"   'スペース：0
                End If

                'REG
                RegInfo(i).REG = Set_ProgIndx_REG.Value

                '指令
                RegInfo(i).Cmd = "ABS"

                '座標
                RegInfo(i).Data = CDbl(SetData)

                'SPDセレクタ
                If SpeedInfo(i).Mode = 5 Then
                    ' A speed selector mode of 5 is written as 4, and any other mode is copied as
                    ' it is. For example, Mode 5 gives SPD 4 and Mode 2 gives SPD 2.
                    RegInfo(i).SPD = 4
                Else
                    RegInfo(i).SPD = SpeedInfo(i).Mode
                End If

                'コマンドタイム
                RegInfo(i).TIM = 0
            Else
                ' REG = -1 with an empty command marks an unselected axis in the array that
                ' Set_ABSPosition receives.
                RegInfo(i).REG = -1
                RegInfo(i).Cmd = ""
                RegInfo(i).Data = 0
                RegInfo(i).SPD = 0
                RegInfo(i).TIM = 0

            End If

        Next

        If iEntryFlg = True Then
            ' The form is shown before Set_ABSPosition is called, so the new line is written into
            ' a visible form.
            mMR440AU_ProgramEdit.Show()
            ' A result of 1 from Set_ABSPosition means the line was taken. The REG selector then
            ' moves to the next register, ready for the next entry.
            If mMR440AU_ProgramEdit.Set_ABSPosition(RegInfo) = 1 Then
                ' The register does not move past the last index. For example, with gProgramMax =
                ' 100, REG 42 becomes 43, but REG 99 stays at 99.
                If Set_ProgIndx_REG.Value <> (mMR440AU_ProgramEdit.gProgramMax - 1) Then
                    Set_ProgIndx_REG.Value = Set_ProgIndx_REG.Value + 1
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' ABSPositionSet 座標設定のチェック
    ''' </summary>
    Private Function Check_ABSSet_Data() As Integer
        ' Starts as 1 (all in range). It becomes -1 at the first selected axis whose converted
        ' position falls outside the ABS limits.
        Dim iRtn As Integer = 1

        ' Uses the same axis and text box selection as ABSPositionSet_CommMng, so the values
        ' checked here are the ones written there.
        For i As Integer = 1 To 4
            Dim SendData As Boolean    '送信フラグ 
            Dim SetData As String   '入力データ
            SendData = False
            SetData = ""
            '入力の有無チェック
            Select Case i
                Case 1
                    '入力有り
                    If Slct_ProgIndxAxis_X.Checked = True Then
                        SendData = True
                        SetData = Set_Pos_X.Text
                    End If
                Case 2
                    '入力有り
                    If Slct_ProgIndxAxis_Y.Checked = True Then
                        SendData = True
                        SetData = Set_Pos_Y.Text
                    End If
                Case 3
                    '入力有り
                    If Slct_ProgIndxAxis_Z.Checked = True Then
                        SendData = True
                        SetData = Set_Pos_Z.Text
                    End If
                Case 4
                    '入力有り
                    If Slct_ProgIndxAxis_U.Checked = True Then
                        SendData = True
                        SetData = Set_Pos_U.Text
                    End If
            End Select
            ' An empty box counts as 0, the same rule as when the lines are built. Unselected axes
            ' are skipped by the SendData test below.
            If SetData = "" Then
                SetData = "0"   'スペース：0
            End If

            If SendData = True Then
                Dim ConvData As Double
                Dim iData As Double

                ' CDbl raises an exception for text that is not numeric. This check runs before
                ' ABSPositionSet_CommMng, so that input stops here.
                iData = CDbl(SetData)
                ' The typed value is turned into pulses using the axis scale selector. Selectors 2
                ' to 4 divide by ValueOf1Pulse at that index. Selector 1 or any other value uses
                ' the number as it is.
                Select Case gMR440AU_ScaleInfo(i).Slct
                    Case 1
                        ConvData = iData
                    Case 2
                        ConvData = iData / gMR440AU_ScaleInfo(i).ValueOf1Pulse(2)
                    Case 3
                        ConvData = iData / gMR440AU_ScaleInfo(i).ValueOf1Pulse(3)
                    Case 4
                        ConvData = iData / gMR440AU_ScaleInfo(i).ValueOf1Pulse(4)
                    Case Else
                        ConvData = iData
                End Select
                ' Halves round away from zero. For example, 1.25 with ValueOf1Pulse(2) = 0.5 gives
                ' 2.5, which rounds to 3, and -2.5 rounds to -3.
                ConvData = Math.Round(ConvData, System.MidpointRounding.AwayFromZero)
                Dim DataInt As Integer
                ' The implicit conversion to Integer raises an OverflowException for a value
                ' outside the Integer range. In that case the range test below is never reached.
                DataInt = ConvData
                ' The limits are the program-edit form's ABS data bounds, in pulses. The first
                ' axis found outside them ends the loop.
                If (DataInt < MR440AU_ProgramEdit.ABS_DATA_MINVALUE) OrElse (DataInt > MR440AU_ProgramEdit.ABS_DATA_MAXVALUE) Then
                    iRtn = -1
                    Exit For
                End If
            End If

        Next

        Return iRtn
    End Function
#End Region

    ''' <summary>
    ''' Speed Parameter 設定
    ''' </summary>
    Private Sub SetSpeedParameter_CommMng(ByVal iAxis As Integer, ByVal ipos As Integer, ByVal iMode As Integer, ByVal iDVSlctUse As Boolean)
        ' Sends one SPD command that sets the speed value taken from SpeedInfo(ipos).DV(iMode) for
        ' a single axis.
        Dim ikk As Integer
        Dim iTxStr As String = ""
        Dim SendPort As New MR_ComPort

        If iDVSlctUse = True Then
            ' ipos chooses the SpeedInfo entry and iMode chooses the DV slot. Both branches read
            ' from the same place.
            ikk = SpeedInfo(ipos).DV(iMode)
        Else
            ikk = SpeedInfo(ipos).DV(iMode)
        End If


        ' iAxis is a single-bit axis mask. The number of leading commas sets the field: 1 gives
        ' "SPD ", 2 gives "SPD ,", 4 gives "SPD ,,", and 8 gives "SPD ,,,".
        Select Case iAxis
            Case 1
                iTxStr = "SPD" & " "
            Case 2
                iTxStr = "SPD" & " ,"
            Case 4
                iTxStr = "SPD" & " ,,"
            Case 8
                iTxStr = "SPD" & " ,,,"
            Case 3
                '存在しない
            Case Else
                '存在しない
        End Select

        ' For example, iAxis 4 with a value of 1500 sends "SPD ,,1500" followed by a carriage
        ' return.
        iTxStr = iTxStr & ikk.ToString & vbCr

        ' The command is sent only when the port exists and is open. Otherwise it is dropped with
        ' no error.
        If gMR440AU_Select.gSerialPort Is Nothing = False Then
            If gMR440AU_Select.gSerialPort.IsOpen = True Then
                SendPort.SendCommand(gMR440AU_Select.gSerialPort, iTxStr)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Send-Recieve
    ''' </summary>
    Private Function SendRcv_CommandMng(ByVal iSndStr As String, ByVal iSndCmd As String) As Integer
        ' Sends iSndStr through the shared producer and waits for the reply. The result is 1 when
        ' the reply's first three characters equal iSndCmd, -1 when there is no open port, and -2
        ' for any other reply.
        Dim iRcvCmd As String
        Dim iRtn As Integer = 1

        ' Returns -1 right away, before Set_Flag or Produce is called.
        If gMR440AU_Select.gSerialPort Is Nothing Then
            iRtn = -1
            Return iRtn
        End If
        If gMR440AU_Select.gSerialPort.IsOpen = False Then
            iRtn = -1
            Return iRtn
        End If

        Set_Flag(True)

        MR440AU_CommDef.producer.Produce(iSndStr, gMR440AU_Select.gSerialPort)
        ' Only the first three characters are compared. For example, with iSndCmd "ABS", a reply
        ' "ABS 100" gives 1. A reply shorter than three characters is compared as it is.
        iRcvCmd = Mid$(MR440AU_CommDef.producer.RcvWait, 1, 3)
        ' A "TOE" reply and any other mismatch both give -2, so callers cannot tell them apart
        ' from the return value.
        If iRcvCmd <> iSndCmd Then
            If iRcvCmd = "TOE" Then
                iRtn = -2
            Else
                iRtn = -2
            End If
        End If

        Return iRtn
    End Function

    ''' <summary>
    ''' StartOnDataAvailable割込関数
    ''' </summary>
    Private Sub StartOnDataReceivedDev(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        ' Sends the received-data event to the handler for the selected model: Model 2 uses the
        ' MR440AU handler and Model 1 uses the KR340AU handler. Its signature matches
        ' SerialPort.DataReceived, which is raised on a thread-pool thread, not on the UI thread.
        If gMR440AU_Select.Model = 2 Then
            MR440AU_StartOnDataReceivedDev2(sender, e)
        Else
            If gMR440AU_Select.Model = 1 Then
                KR340AU_StartOnDataReceivedDev(sender, e)
            Else
                ' Any other model value writes a console line and is then handled as Model 2.
                Console.WriteLine("StartOnDataReceivedDev KR340AU or MR440AU NG")  '本来はエラー処理
                MR440AU_StartOnDataReceivedDev2(sender, e)
            End If
        End If
    End Sub

End Class
