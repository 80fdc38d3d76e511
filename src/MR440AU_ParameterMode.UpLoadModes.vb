' Reads three groups of per-axis settings (MO1, MO2 and HOS) from the controller over the selected
' serial port and unpacks each reply into the caller's Mode and HomeSearch arrays. Each UpLoad
' function turns an axis bit mask into a range of axes and sends "<group> <axis>" plus EndCode. It
' then polls a shared parameter flag with a 100 ms timeout and a retry count, reading the reply
' through Get_ParamFlag's argument. An accepted 9-character reply yields a 16-bit word, which a DU
' table walk hands to the matching GetInfo helper to turn masked bits into setting values.
' Wait_FlagToFalse must come before Set_ParamFlag(True) and the send, so that only one exchange is
' in flight; each function returns 1 on success and -1 on failure.
Imports System.Threading

Partial Public Class MR440AU_ParameterMode
    Inherits System.Windows.Forms.Form

    '*********************************************************************************
    ' Module resume GUI sign(MO1 DU Infomation Update)
    Private Function UpLoad_MO1(ByRef oModeInfo() As Mode, ByRef oHOMInfo() As HomeSearch, Optional iAxis As Integer = &HF) As Object

        ' Bit of the axis being read in this pass (X=&H1 … U=&H8); a value of 0 means the axis
        ' number matched no case.
        Dim Axis As Integer
        Dim BufRecvCnt As Integer = 0
        Dim RecvData As Integer = 0
        ' iS_Flg and iE_Flg bound the For loop over axis numbers 1 to 4, where 1 is X and 4 is U.
        Dim iS_Flg As Integer
        Dim iE_Flg As Integer
        Dim SendComand As String = ""
        Dim ComRecvDataMSG As String
        Dim i, j As Integer
        ' Counts failed replies for the current axis. The value 10 is reused as the accepted
        ' marker, so the check after the retry loop tests for exactly 10.
        Dim iRCVERRCnt As Integer
        ' Despite its name, this is True once the retry prompt has been shown for the current
        ' axis, so the user is asked at most once per axis.
        Dim RcvTOE_Flg As Boolean = False

        Dim checkaxis As String
        Dim match_flg As Boolean

        ' A new MR_ComPort is built on each call, but the port it writes to is the shared
        ' gMR440AU_Select.gSerialPort.
        Dim ComPort As MR_ComPort = New MR_ComPort()
        Dim mSWTimer As Stopwatch = New Stopwatch()

        ' Start with success (1); any failure below overwrites the result with -1 and leaves the
        ' For loop.
        UpLoad_MO1 = 1
        ' Axis Check
        iS_Flg = 1
        iE_Flg = 4
        ' &HF is tested first; otherwise only the lowest set bit counts. For example, a mask of
        ' &H6 reads only Y, because the &H2 test wins and Z is never reached.
        If (iAxis And &HF) = &HF Then
            iS_Flg = 1
            iE_Flg = 4
        ElseIf (iAxis And &H1) = &H1 Then
            iS_Flg = 1
            iE_Flg = 1
        ElseIf (iAxis And &H2) = &H2 Then
            iS_Flg = 2
            iE_Flg = 2
        ElseIf (iAxis And &H4) = &H4 Then
            iS_Flg = 3
            iE_Flg = 3
        ElseIf (iAxis And &H8) = &H8 Then
            iS_Flg = 4
            iE_Flg = 4
        End If

        Axis = 0
        ' -- Get Upload->IC(MO1 X-U) --
        For j = iS_Flg To iE_Flg
            ' Maps the axis number to the array index i and the command text. i runs 1 to 4, so
            ' oModeInfo and oHOMInfo need an upper bound of at least 4.
            Select Case j
                Case 1 ' X
                    Axis = &H1
                    i = 1
                    SendComand = "MO1 X"
                Case 2 ' Y
                    Axis = &H2
                    i = 2
                    SendComand = "MO1 Y"
                Case 3 ' Z
                    Axis = &H4
                    i = 3
                    SendComand = "MO1 Z"
                Case 4 ' U
                    Axis = &H8
                    i = 4
                    SendComand = "MO1 U"
            End Select
            ' Axis check
            If Axis = 0 Then
                ' Guard for an axis number that no case handled, so that no command with stale
                ' text is ever sent.
                UpLoad_MO1 = -1
                Exit For
            End If
            ' Set End Code String
            SendComand += EndCode

            ' Set Receive Error and Timeout Error repeat number
            iRCVERRCnt = 0
            ' Both retry counters are reset for each axis, so every axis gets a full set of
            ' retries and its own prompt.
            RcvTOE_Flg = False
            ' Receive Error rate count loop
            Do
                ' compulsion control only one process
                Call MR440AU_CommDef.Wait_FlagToFalse()
                ' Enable flag ON (Cmd_MO1StatusRead:I/F UpLoad Event Process)
                Call Set_ParamFlag(True, "")
                ' Command send
                Call ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SendComand)
                ' Cleared before each send so that a reply from an earlier attempt cannot be
                ' mistaken for this one.
                ComRecvDataMSG = ""
                ' receive timeout start
                mSWTimer.Reset()
                ' Busy-wait with no sleep. The inner loop ends when Get_ParamFlag reports the flag
                ' cleared, which is when the reply is handed back in ComRecvDataMSG, or when the
                ' timeout fires.
                mSWTimer.Start()
                ' receive check
                Do Until (Get_ParamFlag(ComRecvDataMSG) = False)
                    ' receive timeout check
                    If mSWTimer.ElapsedMilliseconds > 100 Then
                        ' After more than 100 ms with no reply, the attempt is marked as a
                        ' timeout.
                        System.Console.WriteLine("mSWTimer.ElapsedMilliseconds 100  = " & mSWTimer.ElapsedMilliseconds.ToString)
                        ' "TOE" is only 3 characters long, so a timeout is counted by the Length <
                        ' 4 test below and not by the "TOE" case in the prefix check.
                        ComRecvDataMSG = "TOE"
                        Exit Do
                    End If
                Loop
                ' receive timeout stop
                mSWTimer.Stop()
                ' Logs how long this exchange took, for timing diagnosis on the console.
                System.Console.WriteLine("UpLoad_MO1 mSWTimer.ElapsedMilliseconds = " & mSWTimer.ElapsedMilliseconds.ToString)
                ' Receive data check
                If (ComRecvDataMSG.IndexOf(MR440AU_CommDef.mRcvErrStr) <> -1) Then
                    ' A reply containing the receive-error marker anywhere counts as one failed
                    ' attempt, whatever its length.
                    iRCVERRCnt = iRCVERRCnt + 1
                ElseIf ComRecvDataMSG.Length < 4 Then
                    ' Catches the empty string and the "TOE" timeout marker.
                    System.Console.WriteLine("Parameter UpLoad RcvData MO1 Error")
                    iRCVERRCnt = iRCVERRCnt + 1
                ElseIf ComRecvDataMSG.Length <> 9 Then
                    ' An accepted reply is exactly 9 characters: a 3-letter group name, one
                    ' separator, an axis letter at position 5, and four hex digits at positions
                    ' 6–9, for example "MO1 X0123".
                    System.Console.WriteLine("Parameter UpLoad RcvData MO1 Fromat Error")
                    iRCVERRCnt = iRCVERRCnt + 1
                Else
                    ' Mid is 1-based, so position 5 is the axis letter. Any of X, Y, Z or U is
                    ' accepted, and it is not compared with the axis that was sent.
                    checkaxis = MR_VbStrings.Mid(ComRecvDataMSG, 5, 1)
                    If checkaxis <> "X" AndAlso checkaxis <> "Y" AndAlso checkaxis <> "Z" AndAlso checkaxis <> "U" Then
                        System.Console.WriteLine("Parameter UpLoad RcvData MO1 Fromat Axis Error")
                        match_flg = False
                    Else
                        match_flg = True
                        Try
                            ' Base-16 parse of four digits gives 0 to 65535; for example "0123"
                            ' gives 291. A non-hex digit throws FormatException, which counts as a
                            ' failed attempt.
                            RecvData = Convert.ToInt32(MR_VbStrings.Mid(ComRecvDataMSG, 6, 4), 16)
                        Catch ex As FormatException
                            System.Console.WriteLine("Parameter UpLoad RcvData MO1 Fromat Num Error")
                            match_flg = False
                        End Try
                    End If
                    If match_flg = False Then
                        iRCVERRCnt = iRCVERRCnt + 1
                    Else
                        ' Only the exact "MO1" prefix is accepted. A 9-character reply starting
                        ' with "TOE" or with any other text counts as a failure.
                        Select Case MR_VbStrings.Mid(ComRecvDataMSG, 1, 3)
                            Case "MO1"
                                ' Accepted
                                iRCVERRCnt = 10
                            Case "TOE"
                                iRCVERRCnt = iRCVERRCnt + 1
                            Case Else
                                ' Error
                                iRCVERRCnt = iRCVERRCnt + 1
                        End Select
                    End If
                End If

                ' end error repeat display for check
                If iRCVERRCnt = mCmdRcvErrRepNum Then
                    ' When the failures reach the retry limit for the first time, the user is
                    ' asked whether to retry. The default button is No, which lets the loop end
                    ' with the count at the limit.
                    If RcvTOE_Flg = False Then
                        If MessageBox.Show(MR440AU_Message.mCmdRcv_Error_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            ' Choosing Yes zeroes the count, which gives one more full round of
                            ' attempts.
                            iRCVERRCnt = 0
                        End If
                        ' Set whether or not Yes was chosen, so a second exhaustion ends the loop
                        ' without asking again.
                        RcvTOE_Flg = True
                    End If
                End If
            Loop While iRCVERRCnt < mCmdRcvErrRepNum ' Receive Error times

            ' Receive Error check
            If iRCVERRCnt <> 10 Then
                ' Any count other than the accepted marker 10 means the retries were used up. The
                ' remaining axes are then skipped, and values already written for earlier axes
                ' stay in the arrays.
                UpLoad_MO1 = -1
                Exit For
            End If

            ' Converts the data digits of the accepted reply again; this is the word that the DU
            ' table walk below decodes.
            RecvData = Convert.ToInt32(MR_VbStrings.Mid(ComRecvDataMSG, 6, 4), 16)

            '********************************************************
            '  Get Parameter DU data
            '********************************************************
            ' Cmd_MO1StatusRead
            BufRecvCnt = 0
            ' Walks the MO1 DU table until an entry with Kind 0. That entry acts as the
            ' terminator, so the table must contain one or the index runs out of range.
            Do Until gMR440AU_MO1_DUInfo(BufRecvCnt).Kind = 0
                ' The entry's Kind chooses the target field, and the entry's position is passed on
                ' so that GetInfo reads the same entry's mask and choices. Kinds not listed here
                ' are skipped.
                Select Case gMR440AU_MO1_DUInfo(BufRecvCnt).Kind
                    Case 1 ' Limit_Stop_Mode
                        ' Exit For leaves the outer axis loop and not just this table walk, so one
                        ' undecodable field aborts the whole upload and skips the send interval.
                        ' Fields already written for this axis remain.
                        If CInt(GetInfo_MO1UpLoadData(RecvData, BufRecvCnt, oModeInfo(i).Limit_Stop_Mode)) <> 1 Then
                            UpLoad_MO1 = -1
                            Exit For
                        End If
                    Case 2 ' Limit_Active_Level
                        If CInt(GetInfo_MO1UpLoadData(RecvData, BufRecvCnt, oModeInfo(i).Limit_Active_Level)) <> 1 Then
                            UpLoad_MO1 = -1
                            Exit For
                        End If
                    Case 3 ' Servo_Inposition_Enable
                        If CInt(GetInfo_MO1UpLoadData(RecvData, BufRecvCnt, oModeInfo(i).Servo_Inposition_Enable)) <> 1 Then
                            UpLoad_MO1 = -1
                            Exit For
                        End If
                    Case 4 ' Servo_Inposition_Level
                        If CInt(GetInfo_MO1UpLoadData(RecvData, BufRecvCnt, oModeInfo(i).Servo_Inposition_Level)) <> 1 Then
                            UpLoad_MO1 = -1
                            Exit For
                        End If
                    Case 5 ' Servo_Alarm_Enable
                        If CInt(GetInfo_MO1UpLoadData(RecvData, BufRecvCnt, oModeInfo(i).Servo_Alarm_Enable)) <> 1 Then
                            UpLoad_MO1 = -1
                            Exit For
                        End If
                    Case 6 ' Servo_Alarm_Level
                        If CInt(GetInfo_MO1UpLoadData(RecvData, BufRecvCnt, oModeInfo(i).Servo_Alarm_Level)) <> 1 Then
                            UpLoad_MO1 = -1
                            Exit For
                        End If
                    Case 19 ' DevCounter_Clear
                        ' The MO1 reply also carries a home-search setting, so this kind writes
                        ' into oHOMInfo instead of oModeInfo.
                        If CInt(GetInfo_MO1UpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).DevCounter_Clear)) <> 1 Then
                            UpLoad_MO1 = -1
                            Exit For
                        End If
                End Select
                ' Advances to the next table entry.
                BufRecvCnt = BufRecvCnt + 1
            Loop

            ' Send command interval
            System.Threading.Thread.Sleep(mSendMSg_Time)
            ' Reset so that the guard after the next Select only passes if that axis number sets
            ' it again.
            Axis = 0
        Next j
    End Function


    '********************************************************
    '  buffer value = DU value
    '********************************************************
    Private Function GetInfo_MO1UpLoadData(ByVal idata As Integer, iItem_pos As Integer, ByRef oInfo As Integer) As Object
        ' Decodes one DU field: the reply word is masked with the entry's DUJudge, then compared
        ' with DUSlct1 to DUSlct5 in order. The first match stores that choice's Slct value in
        ' oInfo.
        Dim iJudge As Integer
        Dim idat As Integer
        ' Success is returned boxed as an Object, so callers unbox it with CInt before comparing
        ' it with 1.
        GetInfo_MO1UpLoadData = 1
        iJudge = gMR440AU_MO1_DUInfo(iItem_pos).DUJudge
        ' For example, a word of &H0123 with a DUJudge of &H0C gives &H0; a word of &H012C with
        ' the same mask gives &H0C.
        idat = idata And iJudge
        ' Judge DU bit
        If idat = gMR440AU_MO1_DUInfo(iItem_pos).DUSlct1 Then
            oInfo = gMR440AU_MO1_DUInfo(iItem_pos).Slct1
        ElseIf idat = gMR440AU_MO1_DUInfo(iItem_pos).DUSlct2 Then
            oInfo = gMR440AU_MO1_DUInfo(iItem_pos).Slct2
        ElseIf idat = gMR440AU_MO1_DUInfo(iItem_pos).DUSlct3 Then
            oInfo = gMR440AU_MO1_DUInfo(iItem_pos).Slct3
        ElseIf idat = gMR440AU_MO1_DUInfo(iItem_pos).DUSlct4 Then
            oInfo = gMR440AU_MO1_DUInfo(iItem_pos).Slct4
        ElseIf idat = gMR440AU_MO1_DUInfo(iItem_pos).DUSlct5 Then
            oInfo = gMR440AU_MO1_DUInfo(iItem_pos).Slct5
        Else
            ' No choice matched the masked bits: -1 is returned and oInfo keeps its previous
            ' value.
            Return -1
        End If
    End Function

    ' Module resume GUI sign(MO2 DU Infomation Update)
    Private Function UpLoad_MO2(ByRef oModeInfo() As Mode, ByRef oHOMInfo() As HomeSearch, Optional iAxis As Integer = &HF) As Object

        ' Same flow as UpLoad_MO1, applied to the MO2 group and its own DU table.
        Dim Axis As Integer
        Dim BufRecvCnt As Integer = 0
        Dim RecvData As Integer = 0
        Dim iS_Flg As Integer
        Dim iE_Flg As Integer
        Dim SendComand As String = ""
        Dim ComRecvDataMSG As String
        Dim i, j As Integer
        Dim iRCVERRCnt As Integer
        Dim RcvTOE_Flg As Boolean = False

        Dim checkaxis As String
        Dim match_flg As Boolean

        Dim ComPort As MR_ComPort = New MR_ComPort()
        Dim mSWTimer As Stopwatch = New Stopwatch()

        ' Unlike UpLoad_MO1, iS_Flg and iE_Flg get no defaults here, so a mask without any low bit
        ' leaves both at 0. The loop then runs once with j = 0, no case matches, Axis stays 0, and
        ' the result is -1.
        UpLoad_MO2 = 1
        ' Axis Check
        If (iAxis And &HF) = &HF Then
            iS_Flg = 1
            iE_Flg = 4
        ElseIf (iAxis And &H1) = &H1 Then
            iS_Flg = 1
            iE_Flg = 1
        ElseIf (iAxis And &H2) = &H2 Then
            iS_Flg = 2
            iE_Flg = 2
        ElseIf (iAxis And &H4) = &H4 Then
            iS_Flg = 3
            iE_Flg = 3
        ElseIf (iAxis And &H8) = &H8 Then
            iS_Flg = 4
            iE_Flg = 4
        End If

        Axis = 0
        ' -- Get Upload->IC(MO2 X-U) --
        For j = iS_Flg To iE_Flg
            ' Same axis-to-index mapping as UpLoad_MO1, with the MO2 command text.
            Select Case j
                Case 1 ' X
                    Axis = &H1
                    i = 1
                    SendComand = "MO2 X"
                Case 2 ' Y
                    Axis = &H2
                    i = 2
                    SendComand = "MO2 Y"
                Case 3 ' Z
                    Axis = &H4
                    i = 3
                    SendComand = "MO2 Z"
                Case 4 ' U
                    Axis = &H8
                    i = 4
                    SendComand = "MO2 U"
            End Select
            ' Axis check
            If Axis = 0 Then
                ' Reached when the mask had none of its low four bits set, as described above.
                UpLoad_MO2 = -1
                Exit For
            End If
            ' Set End Code String
            SendComand += EndCode

            ' Set Receive Error and Timeout Error repeat number
            iRCVERRCnt = 0
            ' Per-axis reset of the retry counters, as in UpLoad_MO1.
            RcvTOE_Flg = False
            ' Receive Error rate count loop
            Do
                ' compulsion control only one process
                Call MR440AU_CommDef.Wait_FlagToFalse()
                ' Enable flag ON (Cmd_MO2StatusRead:I/F UpLoad Event Process)
                Call Set_ParamFlag(True, "")
                ' Command send
                Call ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SendComand)
                ComRecvDataMSG = ""
                ' receive timeout start
                mSWTimer.Reset()
                mSWTimer.Start()
                ' receive check
                Do Until (Get_ParamFlag(ComRecvDataMSG) = False)
                    ' receive timeout check
                    If mSWTimer.ElapsedMilliseconds > 100 Then
                        System.Console.WriteLine("mSWTimer.ElapsedMilliseconds 100  = " & mSWTimer.ElapsedMilliseconds.ToString)
                        ' Timeout marker; its 3-character length sends it to the Length < 4 branch
                        ' below.
                        ComRecvDataMSG = "TOE"
                        Exit Do
                    End If
                Loop
                ' receive timeout stop
                mSWTimer.Stop()
                System.Console.WriteLine("UpLoad_MO2 mSWTimer.ElapsedMilliseconds = " & mSWTimer.ElapsedMilliseconds.ToString)
                ' Receive data check
                If (ComRecvDataMSG.IndexOf(MR440AU_CommDef.mRcvErrStr) <> -1) Then
                    iRCVERRCnt = iRCVERRCnt + 1
                ElseIf ComRecvDataMSG.Length < 4 Then
                    System.Console.WriteLine("Parameter UpLoad RcvData MO2 Error")
                    iRCVERRCnt = iRCVERRCnt + 1
                ElseIf ComRecvDataMSG.Length <> 9 Then
                    System.Console.WriteLine("Parameter UpLoad RcvData MO2 Fromat Error")
                    iRCVERRCnt = iRCVERRCnt + 1
                Else
                    checkaxis = MR_VbStrings.Mid(ComRecvDataMSG, 5, 1)
                    If checkaxis <> "X" AndAlso checkaxis <> "Y" AndAlso checkaxis <> "Z" AndAlso checkaxis <> "U" Then
                        System.Console.WriteLine("Parameter UpLoad RcvData MO2 Fromat Axis Error")
                        match_flg = False
                    Else
                        match_flg = True
                        Try
                            RecvData = Convert.ToInt32(MR_VbStrings.Mid(ComRecvDataMSG, 6, 4), 16)
                        Catch ex As FormatException
                            System.Console.WriteLine("Parameter UpLoad RcvData MO2 Fromat Num Error")
                            match_flg = False
                        End Try
                    End If
                    If match_flg = False Then
                        iRCVERRCnt = iRCVERRCnt + 1
                    Else
                        ' The reply must start with "MO2" for it to be accepted.
                        Select Case MR_VbStrings.Mid(ComRecvDataMSG, 1, 3)
                            Case "MO2"
                                ' Accepted
                                iRCVERRCnt = 10
                            Case "TOE"
                                iRCVERRCnt = iRCVERRCnt + 1
                            Case Else
                                ' Error
                                iRCVERRCnt = iRCVERRCnt + 1
                        End Select
                    End If
                End If

                ' end error repeat display for check
                If iRCVERRCnt = mCmdRcvErrRepNum Then
                    If RcvTOE_Flg = False Then
                        ' One prompt per axis, and No is the default; Yes restarts the count from
                        ' 0.
                        If MessageBox.Show(MR440AU_Message.mCmdRcv_Error_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            iRCVERRCnt = 0
                        End If
                        RcvTOE_Flg = True
                    End If
                End If
            Loop While iRCVERRCnt < mCmdRcvErrRepNum ' Receive Error times

            ' Receive Error check
            If iRCVERRCnt <> 10 Then
                ' Retries used up: remaining axes are skipped, and earlier axes keep their
                ' uploaded values.
                UpLoad_MO2 = -1
                Exit For
            End If

            ' Data digits 6–9 of the accepted reply, as a 16-bit word for the MO2 table walk.
            RecvData = Convert.ToInt32(MR_VbStrings.Mid(ComRecvDataMSG, 6, 4), 16)

            '********************************************************
            '  Get Parameter DU data
            '********************************************************
            ' Cmd_MO2StatusRead
            BufRecvCnt = 0
            ' Walks the MO2 DU table up to its Kind-0 terminator; each listed kind decodes one
            ' field from the same word.
            Do Until gMR440AU_MO2_DUInfo(BufRecvCnt).Kind = 0
                Select Case gMR440AU_MO2_DUInfo(BufRecvCnt).Kind
                    ' The case order does not matter; table order decides the order of decoding,
                    ' and kinds not handled here are skipped.
                    Case 9 ' Near_Home_Signal_Level
                        If CInt(GetInfo_MO2UpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Near_Home_Signal_Level)) <> 1 Then
                            UpLoad_MO2 = -1
                            ' Leaves the whole axis loop, so one failed decode ends the upload.
                            Exit For
                        End If
                    Case 10 ' Home_Signal_Level
                        If CInt(GetInfo_MO2UpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Home_Signal_Level)) <> 1 Then
                            UpLoad_MO2 = -1
                            Exit For
                        End If
                    Case 11 ' Z_Signal_Level
                        If CInt(GetInfo_MO2UpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Z_Signal_Level)) <> 1 Then
                            UpLoad_MO2 = -1
                            Exit For
                        End If
                    Case 7 ' End_Pulse
                        ' End_Pulse comes in the MO2 reply but belongs to Mode, so it is written
                        ' to oModeInfo while the signal levels go to oHOMInfo.
                        If CInt(GetInfo_MO2UpLoadData(RecvData, BufRecvCnt, oModeInfo(i).End_Pulse)) <> 1 Then
                            UpLoad_MO2 = -1
                            Exit For
                        End If
                End Select
                BufRecvCnt = BufRecvCnt + 1
            Loop

            ' Send command interval
            System.Threading.Thread.Sleep(mSendMSg_Time)
            ' Cleared so that the next pass must set Axis again before it can send.
            Axis = 0
        Next j
    End Function


    '********************************************************
    '  buffer value = DU value
    '********************************************************
    Private Function GetInfo_MO2UpLoadData(ByVal idata As Integer, iItem_pos As Integer, ByRef oInfo As Integer) As Object
        Dim iJudge As Integer
        Dim idat As Integer
        ' Same masked-compare decoding as GetInfo_MO1UpLoadData, but it reads gMR440AU_MO2_DUInfo.
        ' The iItem_pos passed in must therefore index the MO2 table.
        GetInfo_MO2UpLoadData = 1
        iJudge = gMR440AU_MO2_DUInfo(iItem_pos).DUJudge
        ' Only the bits chosen by this entry's DUJudge take part in the comparison.
        idat = idata And iJudge
        ' Judge DU bit
        If idat = gMR440AU_MO2_DUInfo(iItem_pos).DUSlct1 Then
            oInfo = gMR440AU_MO2_DUInfo(iItem_pos).Slct1
        ElseIf idat = gMR440AU_MO2_DUInfo(iItem_pos).DUSlct2 Then
            oInfo = gMR440AU_MO2_DUInfo(iItem_pos).Slct2
        ElseIf idat = gMR440AU_MO2_DUInfo(iItem_pos).DUSlct3 Then
            oInfo = gMR440AU_MO2_DUInfo(iItem_pos).Slct3
        ElseIf idat = gMR440AU_MO2_DUInfo(iItem_pos).DUSlct4 Then
            oInfo = gMR440AU_MO2_DUInfo(iItem_pos).Slct4
        ElseIf idat = gMR440AU_MO2_DUInfo(iItem_pos).DUSlct5 Then
            oInfo = gMR440AU_MO2_DUInfo(iItem_pos).Slct5
        Else
            ' No matching pattern: -1 is returned and the target field is left untouched.
            Return -1
        End If
    End Function

    ' Module resume GUI sign(HOS DU Infomation Update)
    Private Function UpLoad_HOS(ByRef oModeInfo() As Mode, ByRef oHOMInfo() As HomeSearch, Optional iAxis As Integer = &HF) As Object

        ' Same flow as UpLoad_MO1, applied to the HOS group, whose fields all belong to
        ' HomeSearch.
        Dim Axis As Integer
        Dim BufRecvCnt As Integer = 0
        Dim RecvData As Integer = 0
        Dim iS_Flg As Integer
        Dim iE_Flg As Integer
        Dim SendComand As String = ""
        Dim ComRecvDataMSG As String
        Dim i, j As Integer
        Dim iRCVERRCnt As Integer
        Dim RcvTOE_Flg As Boolean = False

        Dim checkaxis As String
        Dim match_flg As Boolean

        Dim ComPort As MR_ComPort = New MR_ComPort()
        Dim mSWTimer As Stopwatch = New Stopwatch()

        ' As in UpLoad_MO2, a mask without any low bit leaves the range at 0..0 and produces -1.
        UpLoad_HOS = 1
        ' Axis Check
        If (iAxis And &HF) = &HF Then
            iS_Flg = 1
            iE_Flg = 4
        ElseIf (iAxis And &H1) = &H1 Then
            iS_Flg = 1
            iE_Flg = 1
        ElseIf (iAxis And &H2) = &H2 Then
            iS_Flg = 2
            iE_Flg = 2
        ElseIf (iAxis And &H4) = &H4 Then
            iS_Flg = 3
            iE_Flg = 3
        ElseIf (iAxis And &H8) = &H8 Then
            iS_Flg = 4
            iE_Flg = 4
        End If

        Axis = 0
        ' -- Get Upload->IC(HOS X-U) --
        For j = iS_Flg To iE_Flg
            ' Same axis-to-index mapping, with the HOS command text.
            Select Case j
                Case 1 ' X
                    Axis = &H1
                    i = 1
                    SendComand = "HOS X"
                Case 2 ' Y
                    Axis = &H2
                    i = 2
                    SendComand = "HOS Y"
                Case 3 ' Z
                    Axis = &H4
                    i = 3
                    SendComand = "HOS Z"
                Case 4 ' U
                    Axis = &H8
                    i = 4
                    SendComand = "HOS U"
            End Select
            ' Axis check
            If Axis = 0 Then
                ' Only taken when j is 0, that is, when the mask selected no axis.
                UpLoad_HOS = -1
                Exit For
            End If
            ' Set End Code String
            SendComand += EndCode

            ' Set Receive Error and Timeout Error repeat number
            iRCVERRCnt = 0
            RcvTOE_Flg = False
            ' Receive Error rate count loop
            Do
                ' compulsion control only one process
                Call MR440AU_CommDef.Wait_FlagToFalse()
                ' Enable flag ON (Cmd_HOSStatusRead:I/F UpLoad Event Process)
                Call Set_ParamFlag(True, "")
                ' Command send
                Call ComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, SendComand)
                ComRecvDataMSG = ""
                ' receive timeout start
                mSWTimer.Reset()
                mSWTimer.Start()
                ' receive check
                Do Until (Get_ParamFlag(ComRecvDataMSG) = False)
                    ' receive timeout check
                    If mSWTimer.ElapsedMilliseconds > 100 Then
                        System.Console.WriteLine("mSWTimer.ElapsedMilliseconds 100  = " & mSWTimer.ElapsedMilliseconds.ToString)
                        ' Timeout marker, rejected by the length test below.
                        ComRecvDataMSG = "TOE"
                        Exit Do
                    End If
                Loop
                ' receive timeout stop
                mSWTimer.Stop()
                System.Console.WriteLine("UpLoad_HOS mSWTimer.ElapsedMilliseconds = " & mSWTimer.ElapsedMilliseconds.ToString)
                ' Receive data check
                If (ComRecvDataMSG.IndexOf(MR440AU_CommDef.mRcvErrStr) <> -1) Then
                    iRCVERRCnt = iRCVERRCnt + 1
                ElseIf ComRecvDataMSG.Length < 4 Then
                    System.Console.WriteLine("Parameter UpLoad RcvData HOS Error")
                    iRCVERRCnt = iRCVERRCnt + 1
                ElseIf ComRecvDataMSG.Length <> 9 Then
                    System.Console.WriteLine("Parameter UpLoad RcvData HOS Fromat Error")
                    iRCVERRCnt = iRCVERRCnt + 1
                Else
                    checkaxis = MR_VbStrings.Mid(ComRecvDataMSG, 5, 1)
                    If checkaxis <> "X" AndAlso checkaxis <> "Y" AndAlso checkaxis <> "Z" AndAlso checkaxis <> "U" Then
                        System.Console.WriteLine("Parameter UpLoad RcvData HOS Fromat Axis Error")
                        match_flg = False
                    Else
                        match_flg = True
                        Try
                            RecvData = Convert.ToInt32(MR_VbStrings.Mid(ComRecvDataMSG, 6, 4), 16)
                        Catch ex As FormatException
                            System.Console.WriteLine("Parameter UpLoad RcvData HOS Fromat Num Error")
                            match_flg = False
                        End Try
                    End If
                    If match_flg = False Then
                        iRCVERRCnt = iRCVERRCnt + 1
                    Else
                        Select Case MR_VbStrings.Mid(ComRecvDataMSG, 1, 3)
                            ' Only an "HOS" prefix is accepted and sets the count to the marker
                            ' 10.
                            Case "HOS"
                                ' Accepted
                                iRCVERRCnt = 10
                            Case "TOE"
                                iRCVERRCnt = iRCVERRCnt + 1
                            Case Else
                                ' Error
                                iRCVERRCnt = iRCVERRCnt + 1
                        End Select
                    End If
                End If

                ' end error repeat display for check
                If iRCVERRCnt = mCmdRcvErrRepNum Then
                    If RcvTOE_Flg = False Then
                        ' One prompt per axis once the retry limit is reached; Yes gives another
                        ' full round.
                        If MessageBox.Show(MR440AU_Message.mCmdRcv_Error_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            iRCVERRCnt = 0
                        End If
                        RcvTOE_Flg = True
                    End If
                End If
            Loop While iRCVERRCnt < mCmdRcvErrRepNum ' Receive Error times

            ' Receive Error check
            If iRCVERRCnt <> 10 Then
                ' Retries used up for this axis: the upload stops with -1.
                UpLoad_HOS = -1
                Exit For
            End If

            ' The 16-bit data word of the accepted HOS reply, decoded by the table walk below.
            RecvData = Convert.ToInt32(MR_VbStrings.Mid(ComRecvDataMSG, 6, 4), 16)

            '********************************************************
            '  Get Parameter DU data
            '********************************************************
            ' Cmd_HOSStatusRead
            BufRecvCnt = 0
            ' Walks the HOS DU table up to its Kind-0 terminator; every handled kind writes into
            ' oHOMInfo(i).
            Do Until gMR440AU_HOS_DUInfo(BufRecvCnt).Kind = 0
                Select Case gMR440AU_HOS_DUInfo(BufRecvCnt).Kind
                    ' Home search mode, the step enables and speeds, and the offset speed are all
                    ' packed in the one word and separated by each entry's mask.
                    Case 8 ' HomeSearch_Mode
                        If CInt(GetInfo_HOSUpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).HomeSearch_Mode)) <> 1 Then
                            UpLoad_HOS = -1
                            ' Leaves the axis loop and skips the send interval, so a failure
                            ' returns at once.
                            Exit For
                        End If
                    Case 12 ' Step1_Enable
                        If CInt(GetInfo_HOSUpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Step1_Enable)) <> 1 Then
                            UpLoad_HOS = -1
                            Exit For
                        End If
                    Case 13 ' Step1_Speed
                        If CInt(GetInfo_HOSUpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Step1_Speed)) <> 1 Then
                            UpLoad_HOS = -1
                            Exit For
                        End If
                    Case 14 ' Step2_Enable
                        If CInt(GetInfo_HOSUpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Step2_Enable)) <> 1 Then
                            UpLoad_HOS = -1
                            Exit For
                        End If
                    Case 15 ' Step2_Speed
                        If CInt(GetInfo_HOSUpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Step2_Speed)) <> 1 Then
                            UpLoad_HOS = -1
                            Exit For
                        End If
                    Case 16 ' Step3_Enable
                        If CInt(GetInfo_HOSUpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Step3_Enable)) <> 1 Then
                            UpLoad_HOS = -1
                            Exit For
                        End If
                    Case 17 ' Step3_Speed
                        If CInt(GetInfo_HOSUpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Step3_Speed)) <> 1 Then
                            UpLoad_HOS = -1
                            Exit For
                        End If
                    Case 18 ' Offset_Speed
                        If CInt(GetInfo_HOSUpLoadData(RecvData, BufRecvCnt, oHOMInfo(i).Offset_Speed)) <> 1 Then
                            UpLoad_HOS = -1
                            Exit For
                        End If
                End Select
                BufRecvCnt = BufRecvCnt + 1
            Loop

            ' Send command interval
            System.Threading.Thread.Sleep(mSendMSg_Time)
            ' Reset so that the next axis number has to set Axis again.
            Axis = 0
        Next j
    End Function


    '********************************************************
    '  buffer value = DU value
    '********************************************************
    Private Function GetInfo_HOSUpLoadData(ByVal idata As Integer, iItem_pos As Integer, ByRef oInfo As Integer) As Object
        Dim iJudge As Integer
        Dim idat As Integer
        ' Same masked-compare decoding, but it reads gMR440AU_HOS_DUInfo, so iItem_pos must index
        ' the HOS table.
        GetInfo_HOSUpLoadData = 1
        iJudge = gMR440AU_HOS_DUInfo(iItem_pos).DUJudge
        ' For example, a word of &H0123 with a DUJudge of &H3 gives &H3, which must equal one of
        ' the DUSlct values for the field to be set.
        idat = idata And iJudge
        ' Judge DU bit
        If idat = gMR440AU_HOS_DUInfo(iItem_pos).DUSlct1 Then
            oInfo = gMR440AU_HOS_DUInfo(iItem_pos).Slct1
        ElseIf idat = gMR440AU_HOS_DUInfo(iItem_pos).DUSlct2 Then
            oInfo = gMR440AU_HOS_DUInfo(iItem_pos).Slct2
        ElseIf idat = gMR440AU_HOS_DUInfo(iItem_pos).DUSlct3 Then
            oInfo = gMR440AU_HOS_DUInfo(iItem_pos).Slct3
        ElseIf idat = gMR440AU_HOS_DUInfo(iItem_pos).DUSlct4 Then
            oInfo = gMR440AU_HOS_DUInfo(iItem_pos).Slct4
        ElseIf idat = gMR440AU_HOS_DUInfo(iItem_pos).DUSlct5 Then
            oInfo = gMR440AU_HOS_DUInfo(iItem_pos).Slct5
        Else
            ' No choice matched: -1 is returned and the field keeps its earlier value.
            Return -1
        End If
    End Function

End Class
