' Handles double-clicks on the signal labels of the MR440AU IO screen and stores the label names.
' With Chk_NameChange checked, a double-click on an axis OUT0/OUT1, axis input or extended input
' label opens MR440AU_IOTitleEdit and writes the edited name back into the label. With it
' unchecked, a double-click on the OUT0/OUT1 axis labels flips one output bit and sends an "OUT"
' command over gMR440AU_Select.gSerialPort instead. Each send first halts the main timer and
' IO_Timer polling, then runs a flag handshake before every attempt, and restarts polling
' afterwards. Label texts reach the global gOpeHisInfo_InOut structures only when Save_SignalName
' runs, which the exit button does before hiding the form.
Imports System.IO.Ports
Imports System.Threading
Imports MR_Lib

Partial Public Class MR440AU_IO
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで必要です。"
#End Region

    '-------------------------------------------------------------------------------
    '　機能：MR440AU IO画面でのセーブ信号名サブ関数
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Public Sub Save_SignalName()
        ' Axis slots are numbered X=1, Y=2, Z=3, U=4 here, unlike the 1/2/4/8 axis codes the OUT
        ' handlers pass to the command routines; each label's current Text is copied as it stands,
        ' including names changed through the edit dialog.
        gOpeHisInfo_InOutInputAxis.Lmtp(1) = LMTP_X.Text    'X+方向制限
        gOpeHisInfo_InOutInputAxis.Lmtm(1) = LMTM_X.Text    'X-方向制限
        gOpeHisInfo_InOutInputAxis.Nhome(1) = NHOME_X.Text  '原点−
        gOpeHisInfo_InOutInputAxis.Home(1) = HOME_X.Text    '原点
        gOpeHisInfo_InOutInputAxis.Ecz(1) = ECZ_X.Text      'ECZ
        gOpeHisInfo_InOutInputAxis.Inpos(1) = INPOS_X.Text  'INPOS
        gOpeHisInfo_InOutInputAxis.Alarm(1) = ALARM_X.Text  'ERR X

        gOpeHisInfo_InOutInputAxis.Lmtp(2) = LMTP_Y.Text    'Y+方向制限
        gOpeHisInfo_InOutInputAxis.Lmtm(2) = LMTM_Y.Text    'Y−方向制限
        gOpeHisInfo_InOutInputAxis.Nhome(2) = NHOME_Y.Text  '原点−
        gOpeHisInfo_InOutInputAxis.Home(2) = HOME_Y.Text    '原点
        gOpeHisInfo_InOutInputAxis.Ecz(2) = ECZ_Y.Text      'ECZ
        gOpeHisInfo_InOutInputAxis.Inpos(2) = INPOS_Y.Text  'INPOS
        gOpeHisInfo_InOutInputAxis.Alarm(2) = ALARM_Y.Text  'ERR Y

        gOpeHisInfo_InOutInputAxis.Lmtp(3) = LMTP_Z.Text    'Z+方向制限
        gOpeHisInfo_InOutInputAxis.Lmtm(3) = LMTM_Z.Text    'Z−方向制限
        gOpeHisInfo_InOutInputAxis.Nhome(3) = NHOME_Z.Text  '原点−
        gOpeHisInfo_InOutInputAxis.Home(3) = HOME_Z.Text    '原点
        gOpeHisInfo_InOutInputAxis.Ecz(3) = ECZ_Z.Text      'ECZ
        gOpeHisInfo_InOutInputAxis.Inpos(3) = INPOS_Z.Text  'INPOS
        gOpeHisInfo_InOutInputAxis.Alarm(3) = ALARM_Z.Text  'ERR Z
        ' The U axis takes slot 4 of the same input arrays, directly after Z.
        gOpeHisInfo_InOutInputAxis.Lmtp(4) = LMTP_U.Text    'U+方向制限
        gOpeHisInfo_InOutInputAxis.Lmtm(4) = LMTM_U.Text    'U−方向制限
        gOpeHisInfo_InOutInputAxis.Nhome(4) = NHOME_U.Text  '原点−
        gOpeHisInfo_InOutInputAxis.Home(4) = HOME_U.Text    '原点
        gOpeHisInfo_InOutInputAxis.Ecz(4) = ECZ_U.Text      'ECZ
        gOpeHisInfo_InOutInputAxis.Inpos(4) = INPOS_U.Text  'INPOS
        gOpeHisInfo_InOutInputAxis.Alarm(4) = ALARM_U.Text  'ERR U

        ' Output names use the same 1..4 slot numbering; Out0 and Out1 are the two outputs whose
        ' bits the double-click routines below toggle.
        gOpeHisInfo_InOutOutputAxis.Out0(1) = OUT0_X.Text
        gOpeHisInfo_InOutOutputAxis.Out1(1) = OUT1_X.Text
        gOpeHisInfo_InOutOutputAxis.Out0(2) = OUT0_Y.Text
        gOpeHisInfo_InOutOutputAxis.Out1(2) = OUT1_Y.Text
        gOpeHisInfo_InOutOutputAxis.Out0(3) = OUT0_Z.Text
        gOpeHisInfo_InOutOutputAxis.Out1(3) = OUT1_Z.Text
        gOpeHisInfo_InOutOutputAxis.Out0(4) = OUT0_U.Text
        gOpeHisInfo_InOutOutputAxis.Out1(4) = OUT1_U.Text

        ' Extended inputs and outputs are stored in sixteen named members each, not indexed
        ' arrays, so a new signal needs its own line here.
        gOpeHisInfo_InOutExInput.Inp0 = EX_INP0.Text
        gOpeHisInfo_InOutExInput.Inp1 = EX_INP1.Text
        gOpeHisInfo_InOutExInput.Inp2 = EX_INP2.Text
        gOpeHisInfo_InOutExInput.Inp3 = EX_INP3.Text
        gOpeHisInfo_InOutExInput.Inp4 = EX_INP4.Text
        gOpeHisInfo_InOutExInput.Inp5 = EX_INP5.Text
        gOpeHisInfo_InOutExInput.Inp6 = EX_INP6.Text
        gOpeHisInfo_InOutExInput.Inp7 = EX_INP7.Text
        gOpeHisInfo_InOutExInput.Inp8 = EX_INP8.Text
        gOpeHisInfo_InOutExInput.Inp9 = EX_INP9.Text
        gOpeHisInfo_InOutExInput.Inp10 = EX_INP10.Text
        gOpeHisInfo_InOutExInput.Inp11 = EX_INP11.Text
        gOpeHisInfo_InOutExInput.Inp12 = EX_INP12.Text
        gOpeHisInfo_InOutExInput.Inp13 = EX_INP13.Text
        gOpeHisInfo_InOutExInput.Inp14 = EX_INP14.Text
        gOpeHisInfo_InOutExInput.Inp15 = EX_INP15.Text

        gOpeHisInfo_InOutExOutput.Outp0 = EX_OUTP0.Text
        gOpeHisInfo_InOutExOutput.Outp1 = EX_OUTP1.Text
        gOpeHisInfo_InOutExOutput.Outp2 = EX_OUTP2.Text
        gOpeHisInfo_InOutExOutput.Outp3 = EX_OUTP3.Text
        gOpeHisInfo_InOutExOutput.Outp4 = EX_OUTP4.Text
        gOpeHisInfo_InOutExOutput.Outp5 = EX_OUTP5.Text
        gOpeHisInfo_InOutExOutput.Outp6 = EX_OUTP6.Text
        gOpeHisInfo_InOutExOutput.Outp7 = EX_OUTP7.Text
        gOpeHisInfo_InOutExOutput.Outp8 = EX_OUTP8.Text
        gOpeHisInfo_InOutExOutput.Outp9 = EX_OUTP9.Text
        gOpeHisInfo_InOutExOutput.Outp10 = EX_OUTP10.Text
        gOpeHisInfo_InOutExOutput.Outp11 = EX_OUTP11.Text

        ' Outputs 12 to 15 complete the sixteen extended output names.
        gOpeHisInfo_InOutExOutput.Outp12 = EX_OUTP12.Text
        gOpeHisInfo_InOutExOutput.Outp13 = EX_OUTP13.Text
        gOpeHisInfo_InOutExOutput.Outp14 = EX_OUTP14.Text
        gOpeHisInfo_InOutExOutput.Outp15 = EX_OUTP15.Text
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：MR440AU IO画面でのセーブ信号名
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub Mng_Exit_Click(sender As Object, e As EventArgs) Handles Mng_Exit.Click
        ' Names are saved before hiding so that renames made on this screen reach the global
        ' structures; Hide keeps the form instance and its label texts alive rather than disposing
        ' it.
        Save_SignalName()

        Hide()

    End Sub

    '**********************************
    'DoubleClick
    '**********************************
    ''
    '　機能：OUT0 AXIS "X"DoubleClick処理
    '　引数：なし
    '　戻値：なし
    ''
    Private Sub OUT0_X_DoubleClick(sender As Object, e As EventArgs) Handles OUT0_X.DoubleClick
        ' Axis codes are bit values, X=1, Y=2, Z=4, U=8; OUT0_DClick_CommMng passes the code to
        ' Get_AxisOutSignal and maps it to the axis letter in the command.
        OUT0_DClick_CommMng(OUT0_X, 1)
    End Sub
    ''
    '　機能：OUT0 AXIS "Y"DoubleClick処理
    '　引数：なし
    '　戻値：なし
    ''
    Private Sub OUT0_Y_DoubleClick(sender As Object, e As EventArgs) Handles OUT0_Y.DoubleClick
        OUT0_DClick_CommMng(OUT0_Y, 2)
    End Sub
    ''
    '　機能： OUT0 AXIS "Z"DoubleClick処理
    '　引数：なし
    '　戻値：なし
    ''
    Private Sub OUT0_Z_DoubleClick(sender As Object, e As EventArgs) Handles OUT0_Z.DoubleClick
        ' Z is code 4, not 3, to match the Select Case in OUT0_DClick_CommMng; a code of 3 would
        ' fall to Case Else and address X.
        OUT0_DClick_CommMng(OUT0_Z, 4)
    End Sub
    ''
    '　機能：OUT0 AXIS "U"DoubleClick処理
    '　引数：なし
    '　戻値：なし
    ''
    Private Sub OUT0_U_DoubleClick(sender As Object, e As EventArgs) Handles OUT0_U.DoubleClick
        OUT0_DClick_CommMng(OUT0_U, 8)
    End Sub

    ''
    '　機能：MR440AU IO画面でのOUT0出力切替サブ関数
    '　引数：対象信号ラベル、軸
    '　戻値：なし
    ''
    Private Sub OUT0_DClick_CommMng(ByVal iText As Label, ByVal iAxis As Integer)
        ' OutData starts at -1 as the marker for an unreadable current state; Acmd_Retry_Error
        ' records whether the command exchange failed.
        Dim mPrgmStr As String
        Dim OutData As Integer = -1
        Dim updnstr As String
        mPrgmStr = ""
        Dim Acmd_Retry_Error As Boolean = False

        '名称変換処理
        If (Chk_NameChange.Checked = True) Then

            ' A new dialog is created for every edit and disposed before returning; the early
            ' Return means rename mode never reaches the port check or sends anything.
            mMR440AU_IOTitleEdit = New MR440AU_IOTitleEdit
            ' updnstr starts as the current name, is what Get_NewSignalName receives, and is what
            ' gets written back to the label.
            updnstr = iText.Text
            mMR440AU_IOTitleEdit.ShowEditDialog(iText.Text)
            mMR440AU_IOTitleEdit.Get_NewSignalName(updnstr)
            iText.Text = updnstr
            mMR440AU_IOTitleEdit.Close()
            mMR440AU_IOTitleEdit.Dispose()
            Return
        End If

        ' Without an open port, or when Check_OperationExe does not return 1 for
        ' Req_InputOutputAccess, the double-click does nothing and polling is left untouched.
        If gMR440AU_Select.gSerialPort IsNot Nothing AndAlso gMR440AU_Select.gSerialPort.IsOpen Then

            If Check_OperationExe(RunningReq.Req_InputOutputAccess) = 1 Then

                'ポーリング動作を止める
                gMR440AU_Running_Mng = &H1000
                ' gMR440AU_Running_Mng is set to &H1000 and both the main timer and IO_Timer are
                ' stopped so no poll uses the port while this command waits for its reply; every
                ' path below reaches DoubleClickEnd, which undoes all three.
                MR440AU_Main.MainTimerMng_StopReq()
                IO_Timer.Enabled = False

                '値セット"0"の場合
                If Get_AxisOutSignal(iAxis, 0) = 1 Then
                    ' The new OUT0 bit is the inverse of the current one: 1 gives 0 and 0 gives 1.
                    ' Any other return leaves OutData at -1.
                    OutData = 0
                ElseIf Get_AxisOutSignal(iAxis, 0) = 0 Then
                    OutData = 1
                End If

                If OutData = -1 Then
                    ' With the current state unreadable no command is sent, but the jump still
                    ' lands on DoubleClickEnd so polling is restarted.
                    GoTo DoubleClickEnd
                End If

                If Get_AxisOutSignal(iAxis, 1) = 1 Then
                    ' Bit 1 carries the current OUT1 state unchanged, since one command sets both
                    ' outputs. Example: OUT0 on and OUT1 on gives 0 Or &H2 = 2, sent for X as "OUT
                    ' X02" plus CR; OUT0 off and OUT1 off gives 1, "OUT X01".
                    OutData = OutData Or &H2
                ElseIf Get_AxisOutSignal(iAxis, 1) = 0 Then
                    ' Or &H0 leaves OutData as it is; if the OUT1 read returns neither 0 nor 1,
                    ' bit 1 is likewise sent as 0.
                    OutData = OutData Or &H0
                End If

                Select Case iAxis
                    Case 1
                        ' OutData is 0 to 3 at this point, so the value is a single digit after
                        ' the fixed "0", and the command ends in a carriage return.
                        mPrgmStr = "OUT X0" + OutData.ToString + vbCr
                    Case 2
                        mPrgmStr = "OUT Y0" + OutData.ToString + vbCr
                    Case 4
                        mPrgmStr = "OUT Z0" + OutData.ToString + vbCr
                    Case 8
                        mPrgmStr = "OUT U0" + OutData.ToString + vbCr
                    Case Else
                        ' Unknown axis codes fall back to addressing X.
                        mPrgmStr = "OUT X0" + OutData.ToString + vbCr
                End Select

                ' The shared flag is cleared before the loop; each pass then calls
                ' Wait_FlagToFalse and Set_Flag(True) before Produce, the same order the OUT1
                ' routine uses.
                Set_Flag(False)

                ' RerayCount counts failed replies; the value 10 is reserved as the success marker
                ' set by an "OUT" reply.
                Dim RerayCount As Integer = 0
                Do
                    Wait_FlagToFalse()

                    Set_Flag(True)
                    ' The same command string is resent on every pass, so a retry repeats the
                    ' whole OUT command rather than only waiting again for a reply.
                    MR440AU_CommDef.producer.Produce(mPrgmStr, gMR440AU_Select.gSerialPort)

                    Dim RcvData As String
                    Dim RcvCode As String

                    ' RcvWait supplies the reply for this send; only the three characters taken
                    ' from position 1 with MR_VbStrings.Mid decide the outcome.
                    RcvData = MR440AU_CommDef.producer.RcvWait

                    RcvCode = MR_VbStrings.Mid(RcvData, 1, 3)

                    ' A reply starting with "OUT" counts as success; "TOE" and any other reply
                    ' each count as one more failed attempt until the count reaches
                    ' mCmdRcvErrRepNum.
                    Select Case RcvCode
                        Case "OUT"
                            RerayCount = 10
                        Case "TOE"
                            RerayCount = RerayCount + 1
                        Case Else
                            RerayCount = RerayCount + 1

                    End Select

                Loop Until (RerayCount >= mCmdRcvErrRepNum)

                ' Only a count of exactly 10 is taken as success; for example with
                ' mCmdRcvErrRepNum of 3, three "TOE" replies leave the count at 3 and the error
                ' box is shown.
                If RerayCount <> 10 Then
                    Acmd_Retry_Error = True
                End If

                If Acmd_Retry_Error = True Then
                    ' The message box is modal, so polling stays stopped until the operator
                    ' dismisses it.
                    MessageBox.Show(mIO_OUT_Error_Command_Message, mComm_Info_Error _
                                                    , MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
' Reached both after the exchange and from the GoTo when the current OUT0 state could not be read.
DoubleClickEnd:
                'ポーリング再開
                gMR440AU_Running_Mng = 0
                ' Clearing gMR440AU_Running_Mng and restarting both timers undoes the stop made
                ' before the send.
                MR440AU_Main.MainTimerMng_StartReq()
                IO_Timer.Enabled = True
            End If
        End If

    End Sub
    ''
    '　機能：OUT1 AXIS "X軸"DoubleClick処理
    '　引数：なし
    '　戻値：なし
    ''
    Private Sub OUT1_X_DoubleClick(sender As Object, e As EventArgs) Handles OUT1_X.DoubleClick
        ' Uses the same 1/2/4/8 axis codes as the OUT0 handlers.
        OUT1_DClick_CommMng(OUT1_X, 1)
    End Sub
    Private Sub OUT1_Y_DoubleClick(sender As Object, e As EventArgs) Handles OUT1_Y.DoubleClick
        OUT1_DClick_CommMng(OUT1_Y, 2)
    End Sub
    Private Sub OUT1_Z_DoubleClick(sender As Object, e As EventArgs) Handles OUT1_Z.DoubleClick
        OUT1_DClick_CommMng(OUT1_Z, 4)
    End Sub
    Private Sub OUT1_U_DoubleClick(sender As Object, e As EventArgs) Handles OUT1_U.DoubleClick
        OUT1_DClick_CommMng(OUT1_U, 8)
    End Sub
    ''
    '　機能：MR440AU IO画面でのOUT1出力切替サブ関数
    '　引数：対象信号ラベル、軸
    '　戻値：なし
    ''
    Private Sub OUT1_DClick_CommMng(ByVal iText As Label, ByVal iAxis As Integer)
        ' Mirror of OUT0_DClick_CommMng with the two bits swapped: here bit 1 is toggled and bit 0
        ' is copied from the current OUT0 state.
        Dim mPrgmStr As String
        Dim OutData As Integer = -1
        Dim updnstr As String
        mPrgmStr = ""
        Dim Acmd_Retry_Error As Boolean = False

        '名称変換処理
        If (Chk_NameChange.Checked = True) Then

            ' Rename mode returns here before the port check, so no OUT1 command is sent while
            ' Chk_NameChange is checked.
            mMR440AU_IOTitleEdit = New MR440AU_IOTitleEdit
            updnstr = iText.Text
            mMR440AU_IOTitleEdit.ShowEditDialog(iText.Text)
            mMR440AU_IOTitleEdit.Get_NewSignalName(updnstr)
            iText.Text = updnstr
            mMR440AU_IOTitleEdit.Close()
            mMR440AU_IOTitleEdit.Dispose()
            Return
        End If

        If gMR440AU_Select.gSerialPort IsNot Nothing AndAlso gMR440AU_Select.gSerialPort.IsOpen Then

            If Check_OperationExe(RunningReq.Req_InputOutputAccess) = 1 Then

                'ポーリング動作を止める
                gMR440AU_Running_Mng = &H1000
                ' Same polling stop as in the OUT0 routine, undone at DoubleClickEnd on every
                ' path.
                MR440AU_Main.MainTimerMng_StopReq()
                IO_Timer.Enabled = False

                '値セット"0"の場合
                If Get_AxisOutSignal(iAxis, 1) = 1 Then
                    ' The new OUT1 value is already shifted into bit 1: current 1 gives 0, current
                    ' 0 gives 2.
                    OutData = 0
                ElseIf Get_AxisOutSignal(iAxis, 1) = 0 Then
                    OutData = 2
                End If

                If OutData = -1 Then
                    GoTo DoubleClickEnd
                End If

                If Get_AxisOutSignal(iAxis, 0) = 1 Then
                    ' Example: OUT1 off and OUT0 on gives 2 Or &H1 = 3, sent for Y as "OUT Y03";
                    ' OUT1 on and OUT0 off gives 0, "OUT Y00".
                    OutData = OutData Or &H1
                ElseIf Get_AxisOutSignal(iAxis, 0) = 0 Then
                    OutData = OutData Or &H0
                End If

                Select Case iAxis
                    Case 1
                        mPrgmStr = "OUT X0" + OutData.ToString + vbCr
                    Case 2
                        mPrgmStr = "OUT Y0" + OutData.ToString + vbCr
                    Case 4
                        mPrgmStr = "OUT Z0" + OutData.ToString + vbCr
                    Case 8
                        mPrgmStr = "OUT U0" + OutData.ToString + vbCr
                    Case Else
                        mPrgmStr = "OUT X0" + OutData.ToString + vbCr
                End Select

                Set_Flag(False)

                Dim RerayCount As Integer = 0
                Do
                    ' Same flag handshake and retry rule as the OUT0 routine.
                    Wait_FlagToFalse()

                    Set_Flag(True)
                    MR440AU_CommDef.producer.Produce(mPrgmStr, gMR440AU_Select.gSerialPort)

                    Dim RcvData As String
                    Dim RcvCode As String

                    RcvData = MR440AU_CommDef.producer.RcvWait

                    RcvCode = MR_VbStrings.Mid(RcvData, 1, 3)

                    Select Case RcvCode
                        Case "OUT"
                            RerayCount = 10
                        Case "TOE"
                            RerayCount = RerayCount + 1
                        Case Else
                            RerayCount = RerayCount + 1

                    End Select

                Loop Until (RerayCount >= mCmdRcvErrRepNum)

                ' Exactly 10 means an "OUT" reply arrived; anything else shows the command error
                ' message.
                If RerayCount <> 10 Then
                    Acmd_Retry_Error = True
                End If

                If Acmd_Retry_Error = True Then
                    MessageBox.Show(mIO_OUT_Error_Command_Message, mComm_Info_Error _
                                                    , MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
DoubleClickEnd:
                'ポーリング再開
                gMR440AU_Running_Mng = 0
                MR440AU_Main.MainTimerMng_StartReq()
                ' Polling restarts on this path as well as after the GoTo.
                IO_Timer.Enabled = True
            End If
        End If

    End Sub
    ''
    '　機能：MR440AU IO画面でのLMTP方向DoubleClick処理
    '　引数：なし
    '　戻値：なし
    ''

    Private Sub LMTP_X_DoubleClick(sender As Object, e As EventArgs) Handles LMTP_X.DoubleClick
        ' Limit, home, ECZ, INPOS and alarm labels go to EditSig_DblClick_CommMng, which only
        ' renames and never sends a command.
        EditSig_DblClick_CommMng(LMTP_X)
    End Sub

    ''
    '　機能：MR440AU IO画面でのLMTM方向DoubleClick処理
    '　引数：なし
    '　戻値：なし
    ''
    Private Sub LMTM_X_DoubleClick(sender As Object, e As EventArgs) Handles LMTM_X.DoubleClick
        EditSig_DblClick_CommMng(LMTM_X)
    End Sub

    Private Sub NHOME_X_DoubleClick(sender As Object, e As EventArgs) Handles NHOME_X.DoubleClick
        EditSig_DblClick_CommMng(NHOME_X)
    End Sub

    Private Sub HOME_X_DoubleClick(sender As Object, e As EventArgs) Handles HOME_X.DoubleClick
        EditSig_DblClick_CommMng(HOME_X)
    End Sub

    Private Sub ECZ_X_DoubleClick(sender As Object, e As EventArgs) Handles ECZ_X.DoubleClick
        EditSig_DblClick_CommMng(ECZ_X)
    End Sub


    Private Sub INPOS_X_DoubleClick(sender As Object, e As EventArgs) Handles INPOS_X.DoubleClick
        EditSig_DblClick_CommMng(INPOS_X)
    End Sub

    Private Sub ALARM_X_DoubleClick(sender As Object, e As EventArgs) Handles ALARM_X.DoubleClick
        EditSig_DblClick_CommMng(ALARM_X)
    End Sub

    ' Y Editting
    Private Sub LMTP_Y_DoubleClick(sender As Object, e As EventArgs) Handles LMTP_Y.DoubleClick
        EditSig_DblClick_CommMng(LMTP_Y)
    End Sub
    Private Sub LMTM_Y_DoubleClick(sender As Object, e As EventArgs) Handles LMTM_Y.DoubleClick
        EditSig_DblClick_CommMng(LMTM_Y)
    End Sub
    Private Sub NHOME_Y_DoubleClick(sender As Object, e As EventArgs) Handles NHOME_Y.DoubleClick
        EditSig_DblClick_CommMng(NHOME_Y)
    End Sub
    Private Sub HOME_Y_DoubleClick(sender As Object, e As EventArgs) Handles HOME_Y.DoubleClick
        EditSig_DblClick_CommMng(HOME_Y)
    End Sub
    Private Sub ECZ_Y_DoubleClick(sender As Object, e As EventArgs) Handles ECZ_Y.DoubleClick
        EditSig_DblClick_CommMng(ECZ_Y)
    End Sub
    Private Sub INPOS_Y_DoubleClick(sender As Object, e As EventArgs) Handles INPOS_Y.DoubleClick
        EditSig_DblClick_CommMng(INPOS_Y)
    End Sub
    Private Sub ALARM_Y_DoubleClick(sender As Object, e As EventArgs) Handles ALARM_Y.DoubleClick
        EditSig_DblClick_CommMng(ALARM_Y)
    End Sub


    ' Z Editting
    Private Sub LMTP_Z_DoubleClick(sender As Object, e As EventArgs) Handles LMTP_Z.DoubleClick
        EditSig_DblClick_CommMng(LMTP_Z)
    End Sub
    Private Sub LMTM_Z_DoubleClick(sender As Object, e As EventArgs) Handles LMTM_Z.DoubleClick
        EditSig_DblClick_CommMng(LMTM_Z)
    End Sub
    Private Sub NHOME_Z_DoubleClick(sender As Object, e As EventArgs) Handles NHOME_Z.DoubleClick
        EditSig_DblClick_CommMng(NHOME_Z)
    End Sub
    Private Sub HOME_Z_DoubleClick(sender As Object, e As EventArgs) Handles HOME_Z.DoubleClick
        EditSig_DblClick_CommMng(HOME_Z)
    End Sub
    Private Sub ECZ_Z_DoubleClick(sender As Object, e As EventArgs) Handles ECZ_Z.DoubleClick
        EditSig_DblClick_CommMng(ECZ_Z)
    End Sub
    Private Sub INPOS_Z_DoubleClick(sender As Object, e As EventArgs) Handles INPOS_Z.DoubleClick
        EditSig_DblClick_CommMng(INPOS_Z)
    End Sub
    Private Sub ALARM_Z_DoubleClick(sender As Object, e As EventArgs) Handles ALARM_Z.DoubleClick
        EditSig_DblClick_CommMng(ALARM_Z)
    End Sub

    ' U Editing
    Private Sub LMTP_U_DoubleClick(sender As Object, e As EventArgs) Handles LMTP_U.DoubleClick
        EditSig_DblClick_CommMng(LMTP_U)
    End Sub
    Private Sub LMTM_U_DoubleClick(sender As Object, e As EventArgs) Handles LMTM_U.DoubleClick
        EditSig_DblClick_CommMng(LMTM_U)
    End Sub
    Private Sub NHOME_U_DoubleClick(sender As Object, e As EventArgs) Handles NHOME_U.DoubleClick
        EditSig_DblClick_CommMng(NHOME_U)
    End Sub
    Private Sub HOME_U_DoubleClick(sender As Object, e As EventArgs) Handles HOME_U.DoubleClick
        EditSig_DblClick_CommMng(HOME_U)
    End Sub
    Private Sub ECZ_U_DoubleClick(sender As Object, e As EventArgs) Handles ECZ_U.DoubleClick
        EditSig_DblClick_CommMng(ECZ_U)
    End Sub
    Private Sub INPOS_U_DoubleClick(sender As Object, e As EventArgs) Handles INPOS_U.DoubleClick
        EditSig_DblClick_CommMng(INPOS_U)
    End Sub
    Private Sub ALARM_U_DoubleClick(sender As Object, e As EventArgs) Handles ALARM_U.DoubleClick
        EditSig_DblClick_CommMng(ALARM_U)
    End Sub

    Private Sub EX_INP0_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP0.DoubleClick
        ' Extended input labels follow the same rename-only path as the axis inputs.
        EditSig_DblClick_CommMng(EX_INP0)
    End Sub

    Private Sub EX_INP1_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP1.DoubleClick
        EditSig_DblClick_CommMng(EX_INP1)
    End Sub

    Private Sub EX_INP2_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP2.DoubleClick
        EditSig_DblClick_CommMng(EX_INP2)
    End Sub

    Private Sub EX_INP3_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP3.DoubleClick
        EditSig_DblClick_CommMng(EX_INP3)
    End Sub

    Private Sub EX_INP4_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP4.DoubleClick
        EditSig_DblClick_CommMng(EX_INP4)
    End Sub

    Private Sub EX_INP5_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP5.DoubleClick
        EditSig_DblClick_CommMng(EX_INP5)
    End Sub

    Private Sub EX_INP6_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP6.DoubleClick
        EditSig_DblClick_CommMng(EX_INP6)
    End Sub

    Private Sub EX_INP7_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP7.DoubleClick
        EditSig_DblClick_CommMng(EX_INP7)
    End Sub

    Private Sub EX_INP8_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP8.DoubleClick
        EditSig_DblClick_CommMng(EX_INP8)
    End Sub

    Private Sub EX_INP9_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP9.DoubleClick
        EditSig_DblClick_CommMng(EX_INP9)
    End Sub

    Private Sub EX_INP10_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP10.DoubleClick
        EditSig_DblClick_CommMng(EX_INP10)
    End Sub

    Private Sub EX_INP11_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP11.DoubleClick
        EditSig_DblClick_CommMng(EX_INP11)
    End Sub

    Private Sub EX_INP12_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP12.DoubleClick
        EditSig_DblClick_CommMng(EX_INP12)
    End Sub

    Private Sub EX_INP13_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP13.DoubleClick
        EditSig_DblClick_CommMng(EX_INP13)
    End Sub

    Private Sub EX_INP14_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP14.DoubleClick
        EditSig_DblClick_CommMng(EX_INP14)
    End Sub

    Private Sub EX_INP15_DoubleClick(sender As Object, e As EventArgs) Handles EX_INP15.DoubleClick
        EditSig_DblClick_CommMng(EX_INP15)
    End Sub

    Private Sub EX_OUTP0_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP0.DoubleClick
        ' Extended output labels pass their output number, 0 to 15, together with the label to
        ' EditOutSig_DblClick_CommMng.
        EditOutSig_DblClick_CommMng(EX_OUTP0, 0)
    End Sub

    Private Sub EX_OUTP1_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP1.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP1, 1)
    End Sub

    Private Sub EX_OUTP2_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP2.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP2, 2)

    End Sub

    Private Sub EX_OUTP3_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP3.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP3, 3)
    End Sub

    Private Sub EX_OUTP4_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP4.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP4, 4)
    End Sub

    Private Sub EX_OUTP5_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP5.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP5, 5)
    End Sub

    Private Sub EX_OUTP6_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP6.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP6, 6)
    End Sub

    Private Sub EX_OUTP7_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP7.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP7, 7)
    End Sub

    Private Sub EX_OUTP8_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP8.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP8, 8)
    End Sub

    Private Sub EX_OUTP9_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP9.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP9, 9)
    End Sub

    Private Sub EX_OUTP10_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP10.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP10, 10)
    End Sub

    Private Sub EX_OUTP11_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP11.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP11, 11)
    End Sub

    Private Sub EX_OUTP12_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP12.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP12, 12)
    End Sub

    Private Sub EX_OUTP13_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP13.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP13, 13)
    End Sub

    Private Sub EX_OUTP14_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP14.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP14, 14)
    End Sub

    Private Sub EX_OUTP15_DoubleClick(sender As Object, e As EventArgs) Handles EX_OUTP15.DoubleClick
        EditOutSig_DblClick_CommMng(EX_OUTP15, 15)
    End Sub

    ''
    '　機能：MR440AU IO画面での信号名変更サブ関数
    '　引数：対象信号ラベル
    '　戻値：なし
    ''
    Private Sub EditSig_DblClick_CommMng(ByVal iText As Label)
        ' When Chk_NameChange is unchecked this returns without doing anything; a new name lives
        ' only in the label until Save_SignalName copies it into the global structures.
        Dim updnstr As String

        '名称変換処理
        If (Chk_NameChange.Checked = True) Then

            ' Same create, show, read back, close and dispose sequence as in the two OUT routines.
            mMR440AU_IOTitleEdit = New MR440AU_IOTitleEdit
            updnstr = iText.Text
            mMR440AU_IOTitleEdit.ShowEditDialog(iText.Text)
            mMR440AU_IOTitleEdit.Get_NewSignalName(updnstr)
            iText.Text = updnstr
            mMR440AU_IOTitleEdit.Close()
            mMR440AU_IOTitleEdit.Dispose()
            Return
        End If

    End Sub

End Class
