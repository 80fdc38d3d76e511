' Decodes one reply string from the controller by its three-character prefix and updates the main
' form's state. Prefixes with no main-screen work are ignored; parameter replies go to the
' parameter mode, and program replies go to the download manager, whose per-axis counters use the
' bit codes 1, 2, 4 and 8 for X, Y, Z and U. POS, SPD, INR, IDC and INP replies are first checked
' by a matching Check_ function, then read from fixed hex fields into shared arrays and display
' setters. Each of these five branches ends by calling its ...Mng setter with 0, on success and on
' a failed check alike.
Option Strict Off
Option Explicit On

Partial Public Class MR440AU_Main
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a single received line; every branch reads only Command plus shared module state, so
    ''' one call fully processes one reply.
    ''' </summary>
    Private Sub Dev1_AnalyzeReceivedCommand(Command As String)
        Dim Pulse_X As Integer
        Dim Pulse_Y As Integer
        Dim Pulse_Z As Integer
        Dim Pulse_U As Integer
        Dim Scale_X As Double
        Dim Scale_Y As Double
        Dim Scale_Z As Double
        Dim Scale_U As Double
        Dim VC_X As String
        Dim VC_Y As String
        Dim VC_Z As String
        Dim VC_U As String
        Dim ParaLen As Integer
        Dim ParaPos As Integer
        ' Starts True and is cleared as soon as any axis still has a pending origin or move bit;
        ' only a True value lets bit &H4 of gMR440AU_Running_Mng be cleared.
        Dim Err_Chk_Flg As Boolean = True
        Dim Cnt As Integer
        ' Becomes &H1 when any entry of gMR440AU_Drive_Axis is still nonzero after the INR run
        ' bits are applied; it decides bit &H8 of gMR440AU_Running_Mng.
        Dim Running_Axis As Integer = 0
        Dim Portion As Integer
        Dim err_message As String = ""
        Dim alm_m_message As String = ""
        Dim alm_p_message As String = ""
        ' Indexed 1 to 4 for X to U; element 0 is never used. Each entry holds 1 for STOP or 2 for
        ' RUN.
        Dim Drive_Cnd(4) As Integer
        ' Only indices 0 to 15 are filled, one per expanded signal bit, and the array is reused
        ' for the output and then the input pass.
        Dim SignalDat(16) As Integer
        ' A reply containing the receive-error marker is logged, but the method does not return
        ' here, so it still goes through the length check and prefix dispatch below.
        If Command.IndexOf(MR440AU_CommDef.mRcvErrStr) <> -1 Then
            System.Console.WriteLine("受信エラー " + Command)
            If dbgListMng = True Then Me.BeginInvoke(New Dbg_ListDelegate(AddressOf Dbg_ListAdd), Command)
            If MR440AU_DULoadMng.Get_PrgDULoadExe() = 1 Then
                System.Console.WriteLine("プログラムDownLoad/UpLoad中の受信エラー " + Command)
                MR440AU_DULoadMng.Set_PrgDULoadErr(0, 1)
            End If
        End If
        ' Replies shorter than three characters have no full prefix. They stop here, and during a
        ' program download or upload they also set that manager's error flag.
        If Command.Length < 3 Then
            System.Console.WriteLine("受信エラー 文字列が3文字以下" + Command)
            If (MR440AU_DULoadMng.Get_PrgDULoadExe() = 1) Then
                System.Console.WriteLine("プログラムDownLoad/UpLoad中の受信エラー 文字列が3文字以下エラー " + Command)
                MR440AU_DULoadMng.Set_PrgDULoadErr(0, 1)
            End If
            Return
        End If
        ' Dispatch is on the first three characters only; anything after them is read by position
        ' inside each branch.
        Select Case Mid(Command, 1, 3)
            Case "PRG", "PSP", "EDP", "PST", "PRS", "JOG", "PIC", "STO", "HOM", "OGE", "IDX", "EDI", "IST", "IRS",
             "CLL", "CLR", "OUT", "OTP", "SET", "SCI", "VER", "POT", "IXR", "IXS", "SC0"
                'メイン画面の処理なし
            Case "ACS", "HOS", "OFS", "OG1", "OG2", "MO1", "MO2", "RAT", "DRS", "DR1", "DR2", "DR3", "DR4", "TM1", "TM2",
                 "TM3"
                ' Parameter replies are handed over whole with False and need no further work on
                ' the main screen.
                MR440AU_ParameterMode.Set_ParamFlag(False, Command)
                Return
            Case "PRX", "PRY", "PRZ", "PRU", "PCX", "PCY", "PCZ", "PCU"
                ' While a download or upload is running, each program reply counts down the
                ' remaining total for its axis (PRX/PCX use 1, PRY/PCY 2, PRZ/PCZ 4, PRU/PCU 8).
                ' The count is only decremented while it is above zero.
                MR440AU_DULoadMng.Set_ProgFlag(False, Command)
                If (MR440AU_DULoadMng.Get_PrgDULoadExe() = 1) Then
                    Select Case Mid(Command, 1, 3)
                        Case "PRX", "PCX"
                            If (MR440AU_DULoadMng.Get_PrgDULoadNum(1) <= 0) Then
                                Exit Select
                            End If
                            MR440AU_DULoadMng.CntDown_PrgDULoadNum(1)
                        Case "PRY", "PCY"
                            If (MR440AU_DULoadMng.Get_PrgDULoadNum(2) <= 0) Then
                                Exit Select
                            End If
                            MR440AU_DULoadMng.CntDown_PrgDULoadNum(2)
                        Case "PRZ", "PCZ"
                            If (MR440AU_DULoadMng.Get_PrgDULoadNum(4) <= 0) Then
                                Exit Select
                            End If
                            MR440AU_DULoadMng.CntDown_PrgDULoadNum(4)
                        Case "PRU", "PCU"
                            If (MR440AU_DULoadMng.Get_PrgDULoadNum(8) <= 0) Then
                                Exit Select
                            End If
                            MR440AU_DULoadMng.CntDown_PrgDULoadNum(8)
                    End Select
                End If
                ' Leaves the outer Select, which is the end of the method, so this branch ends the
                ' same way as a Return.
                Exit Select
            Case "POS"
                '受信文字列チェック
                If Check_POSRcvData(Command) = False Then
                    If (dbgListMng = True) Then Me.BeginInvoke(New Dbg_ListDelegate(AddressOf Dbg_ListAdd), Command)
                    System.Console.WriteLine("POS 受信文字列エラー " + Command)
                    Call Set_LPMng(0)
                    Return
                End If
                ' Fields are eight hex digits starting at 1-based positions 5, 15, 25 and 35, so
                ' each field is followed by two separator characters. Base-16 parsing into Int32
                ' treats them as two's complement: "00000064" gives 100 and "FFFFFFFF" gives -1.
                Pulse_X = Convert.ToInt32(Mid(Command, 5, 8), 16)
                Pulse_Y = Convert.ToInt32(Mid(Command, 15, 8), 16)
                Pulse_Z = Convert.ToInt32(Mid(Command, 25, 8), 16)
                Pulse_U = Convert.ToInt32(Mid(Command, 35, 8), 16)
                PositionInfo(1).Pulse = Pulse_X
                PositionInfo(2).Pulse = Pulse_Y
                PositionInfo(3).Pulse = Pulse_Z
                PositionInfo(4).Pulse = Pulse_U
                ' Slct chooses the display unit. A value of 1 or any value outside 2 to 4 keeps
                ' the raw pulse count, while 2 to 4 multiply by ValueOf1Pulse of that index. For
                ' example, a count of 100 with ValueOf1Pulse(2) set to 0.5 gives 50.
                Select Case gMR440AU_ScaleInfo(1).Slct
                    Case 1
                        PositionInfo(1).Scale = PositionInfo(1).Pulse
                    Case 2
                        PositionInfo(1).Scale = PositionInfo(1).Pulse *
                                                gMR440AU_ScaleInfo(1).ValueOf1Pulse(2)
                    Case 3
                        PositionInfo(1).Scale = PositionInfo(1).Pulse *
                                                gMR440AU_ScaleInfo(1).ValueOf1Pulse(3)
                    Case 4
                        PositionInfo(1).Scale = PositionInfo(1).Pulse *
                                                gMR440AU_ScaleInfo(1).ValueOf1Pulse(4)
                    Case Else
                        PositionInfo(1).Scale = PositionInfo(1).Pulse
                End Select
                Select Case gMR440AU_ScaleInfo(2).Slct
                    Case 1
                        PositionInfo(2).Scale = PositionInfo(2).Pulse
                    Case 2
                        PositionInfo(2).Scale = PositionInfo(2).Pulse *
                                                gMR440AU_ScaleInfo(2).ValueOf1Pulse(2)
                    Case 3
                        PositionInfo(2).Scale = PositionInfo(2).Pulse *
                                                gMR440AU_ScaleInfo(2).ValueOf1Pulse(3)
                    Case 4
                        PositionInfo(2).Scale = PositionInfo(2).Pulse *
                                                gMR440AU_ScaleInfo(2).ValueOf1Pulse(4)
                    Case Else
                        PositionInfo(2).Scale = PositionInfo(2).Pulse
                End Select
                Select Case gMR440AU_ScaleInfo(3).Slct
                    Case 1
                        PositionInfo(3).Scale = PositionInfo(3).Pulse
                    Case 2
                        PositionInfo(3).Scale = PositionInfo(3).Pulse *
                                                gMR440AU_ScaleInfo(3).ValueOf1Pulse(2)
                    Case 3
                        PositionInfo(3).Scale = PositionInfo(3).Pulse *
                                                gMR440AU_ScaleInfo(3).ValueOf1Pulse(3)
                    Case 4
                        PositionInfo(3).Scale = PositionInfo(3).Pulse *
                                                gMR440AU_ScaleInfo(3).ValueOf1Pulse(4)
                    Case Else
                        PositionInfo(3).Scale = PositionInfo(3).Pulse
                End Select
                Select Case gMR440AU_ScaleInfo(4).Slct
                    Case 1
                        PositionInfo(4).Scale = PositionInfo(4).Pulse
                    Case 2
                        PositionInfo(4).Scale = PositionInfo(4).Pulse *
                                                gMR440AU_ScaleInfo(4).ValueOf1Pulse(2)
                    Case 3
                        PositionInfo(4).Scale = PositionInfo(4).Pulse *
                                                gMR440AU_ScaleInfo(4).ValueOf1Pulse(3)
                    Case 4
                        PositionInfo(4).Scale = PositionInfo(4).Pulse *
                                                gMR440AU_ScaleInfo(4).ValueOf1Pulse(4)
                    Case Else
                        PositionInfo(4).Scale = PositionInfo(4).Pulse
                End Select
                Scale_X = PositionInfo(1).Scale
                Scale_Y = PositionInfo(2).Scale
                Scale_Z = PositionInfo(3).Scale
                Scale_U = PositionInfo(4).Scale
                ' The display is updated with all four converted values at once, and only then is
                ' the pending position request cleared.
                Call Set_LPAll(Scale_X, Scale_Y, Scale_Z, Scale_U)
                Call Set_LPMng(0)
                Return
            Case "SPD"
                '受信文字列チェック
                If Check_SPDRcvData(Command) = False Then
                    If (dbgListMng = True) Then Me.BeginInvoke(New Dbg_ListDelegate(AddressOf Dbg_ListAdd), Command)
                    System.Console.WriteLine("SPD 受信文字列エラー " + Command)
                    Call Set_VCMng(0)
                    Return
                End If
                ' Same field layout as POS, but each value goes on as a decimal string with no
                ' unit scaling; "0000012C" becomes "300".
                VC_X = Convert.ToInt32(Mid(Command, 5, 8), 16).ToString
                VC_Y = Convert.ToInt32(Mid(Command, 15, 8), 16).ToString
                VC_Z = Convert.ToInt32(Mid(Command, 25, 8), 16).ToString
                VC_U = Convert.ToInt32(Mid(Command, 35, 8), 16).ToString
                Call Set_VCAll(VC_X, VC_Y, VC_Z, VC_U)
                Call Set_VCMng(0)
                Return
            Case "INR"
                '受信文字列チェック
                If Check_INRRcvData(Command) = False Then
                    If (dbgListMng = True) Then Me.BeginInvoke(New Dbg_ListDelegate(AddressOf Dbg_ListAdd), Command)
                    System.Console.WriteLine("INR 受信文字列エラー " + Command)
                    Call Set_INRMng(0)
                    Return
                End If
                '現在の状態を保存する
                MR440AU_IO.Set_ParallelData(Command)
                MR440AU_IO.Set_ParallelFlag(1)
                ' ParaPos ends on the character after the first space, so Mid(ParaPos + 1, 2)
                ' reads the two hex digits that start two characters after that space. The Y, Z
                ' and U bytes are found the same way, each relative to the next space.
                ParaPos = InStr(Command, " ")
                ParaPos = ParaPos + 1
                '面倒な処理
                If (Convert.ToInt32(Mid(Command, ParaPos + 1, 2), 16) And &H20) <> &H20 Then
                    If (gMR440AU_Prg_Axis(1) And &H100) = &H100 Then
                        gMR440AU_Prg_Axis(1) = gMR440AU_Prg_Axis(1) And Not &H100 'Originを要求中の場合解除する
                        If PegStopState(1) = 1 Then '原点完了済みの場合
                            gMR440AU_Prg_Axis(1) = gMR440AU_Prg_Axis(1) Or &H2800  'Originを完了済みにする
                        End If
                    End If
                    If (gMR440AU_Prg_Axis(1) And &H400) = &H400 Then
                        '制御部へのポジション移動が始まっていない場合解除する
                        gMR440AU_Prg_Axis(1) = gMR440AU_Prg_Axis(1) And Not &H400
                        gMR440AU_Prg_Axis(1) = gMR440AU_Prg_Axis(1) Or &H4400
                    End If
                End If
                ' Status bits: &H1 is the plus limit and &H2 is the minus limit. X always assigns
                ' all three messages, which resets them from any earlier text on each INR reply.
                If ((Convert.ToInt32(Mid(Command, ParaPos + 1, 2), 16) And &H1) = &H1) Then '＋リミット
                    err_message = "LIMIT+ X"
                Else
                    err_message = ""
                End If
                If ((Convert.ToInt32(Mid(Command, ParaPos + 1, 2), 16) And &H2) = &H2) Then
                    alm_m_message = "LIMIT- X"
                Else
                    alm_m_message = ""
                End If
                If ((Convert.ToInt32(Mid(Command, ParaPos + 1, 2), 16) And &H80) = &H80) Then
                    ' Alarm bit &H80 is only reported when alarms are enabled for the axis.
                    ' Get_AlarmEnable is called with the bit codes 1, 2, 4 and 8, not with the
                    ' axis numbers.
                    If mMR440AU_ParameterMode.Get_AlarmEnable(1) = True Then
                        alm_p_message = "ALARM X"
                    Else
                        alm_p_message = ""
                    End If
                Else
                    alm_p_message = ""
                End If
                '面倒な処理 Y
                ParaLen = InStr(ParaPos + 1, Command, " ")
                ParaLen = ParaLen + 1
                If (Convert.ToInt32(Mid(Command, ParaLen + 1, 2), 16) And &H20) <> &H20 Then
                    If (gMR440AU_Prg_Axis(2) And &H100) = &H100 Then
                        gMR440AU_Prg_Axis(2) = gMR440AU_Prg_Axis(2) And Not &H100
                        If PegStopState(2) = 1 Then
                            gMR440AU_Prg_Axis(2) = gMR440AU_Prg_Axis(2) Or &H2800
                        End If
                    End If
                    If (gMR440AU_Prg_Axis(2) And &H400) = &H400 Then
                        '制御部へのポジション移動が始まっていない場合解除する
                        gMR440AU_Prg_Axis(2) = gMR440AU_Prg_Axis(2) And Not &H400
                        gMR440AU_Prg_Axis(2) = gMR440AU_Prg_Axis(2) Or &H4400
                    End If
                End If
                ' The first axis in a group writes the full text, and later axes only add their
                ' letter. For example, plus limits on X and Z give "LIMIT+ XZ".
                If ((Convert.ToInt32(Mid(Command, ParaLen + 1, 2), 16) And &H1) = &H1) Then '＋リミット
                    If (err_message = "") Then
                        err_message = "LIMIT+ Y"
                    Else
                        err_message = err_message + "Y"
                    End If
                End If
                If ((Convert.ToInt32(Mid(Command, ParaLen + 1, 2), 16) And &H2) = &H2) Then
                    If (alm_m_message = "") Then
                        alm_m_message = "LIMIT- Y"
                    Else
                        alm_m_message = alm_m_message + "Y"
                    End If
                End If
                If ((Convert.ToInt32(Mid(Command, ParaLen + 1, 2), 16) And &H80) = &H80) Then
                    If (mMR440AU_ParameterMode.Get_AlarmEnable(2) = True) Then
                        If (alm_p_message = "") Then
                            alm_p_message = "ALARM Y"
                        Else
                            alm_p_message = alm_p_message + "Y"
                        End If
                    End If
                End If
                '面倒な処理 Z
                ParaPos = InStr(ParaLen + 1, Command, " ")
                If (Convert.ToInt32(Mid(Command, ParaPos + 2, 2), 16) And &H20) <> &H20 Then
                    If (gMR440AU_Prg_Axis(3) And &H100) = &H100 Then
                        gMR440AU_Prg_Axis(3) = gMR440AU_Prg_Axis(3) And Not &H100
                        If PegStopState(3) = 1 Then
                            gMR440AU_Prg_Axis(3) = gMR440AU_Prg_Axis(3) Or &H2800
                        End If
                    End If
                    If (gMR440AU_Prg_Axis(3) And &H400) = &H400 Then
                        '制御部へのポジション移動が始まっていない場合解除する
                        gMR440AU_Prg_Axis(3) = gMR440AU_Prg_Axis(3) And Not &H400
                        gMR440AU_Prg_Axis(3) = gMR440AU_Prg_Axis(3) Or &H4400
                    End If
                End If
                If ((Convert.ToInt32(Mid(Command, ParaPos + 2, 2), 16) And &H1) = &H1) Then '＋リミット
                    If (err_message = "") Then
                        err_message = "LIMIT+ Z"
                    Else
                        err_message = err_message + "Z"
                    End If
                End If
                If ((Convert.ToInt32(Mid(Command, ParaPos + 2, 2), 16) And &H2) = &H2) Then
                    If (alm_m_message = "") Then
                        alm_m_message = "LIMIT- Z"
                    Else
                        alm_m_message = alm_m_message + "Z"
                    End If
                End If
                If ((Convert.ToInt32(Mid(Command, ParaPos + 2, 2), 16) And &H80) = &H80) Then
                    If (mMR440AU_ParameterMode.Get_AlarmEnable(4) = True) Then
                        If (alm_p_message = "") Then
                            alm_p_message = "ALARM Z"
                        Else
                            alm_p_message = alm_p_message + "Z"
                        End If
                    End If
                End If
                '面倒な処理 U
                ParaLen = InStr(ParaPos + 1, Command, " ")
                If (Convert.ToInt32(Mid(Command, ParaLen + 2, 2), 16) And &H20) <> &H20 Then
                    If (gMR440AU_Prg_Axis(4) And &H100) = &H100 Then
                        gMR440AU_Prg_Axis(4) = gMR440AU_Prg_Axis(4) And Not &H100
                        If PegStopState(4) = 1 Then
                            gMR440AU_Prg_Axis(4) = gMR440AU_Prg_Axis(4) Or &H2800
                        End If
                    End If
                    If (gMR440AU_Prg_Axis(4) And &H400) = &H400 Then
                        '制御部へのポジション移動が始まっていない場合解除する
                        gMR440AU_Prg_Axis(4) = gMR440AU_Prg_Axis(4) And Not &H400
                        gMR440AU_Prg_Axis(4) = gMR440AU_Prg_Axis(4) Or &H4400
                    End If
                End If
                If ((Convert.ToInt32(Mid(Command, ParaLen + 2, 2), 16) And &H1) = _
                    &H1) Then '＋リミット
                    If (err_message = "") Then
                        err_message = "LIMIT+ U"
                    Else
                        err_message = err_message + "U"
                    End If
                End If
                If ((Convert.ToInt32(Mid(Command, ParaLen + 2, 2), 16) And &H2) = _
                    &H2) Then
                    If (alm_m_message = "") Then
                        alm_m_message = "LIMIT- U"
                    Else
                        alm_m_message = alm_m_message + "U"
                    End If
                End If
                If ((Convert.ToInt32(Mid(Command, ParaLen + 2, 2), 16) And &H80) = _
                    &H80) Then
                    If (mMR440AU_ParameterMode.Get_AlarmEnable(8) = True) Then
                        If (alm_p_message = "") Then
                            alm_p_message = "ALARM U"
                        Else
                            alm_p_message = alm_p_message + "U"
                        End If
                    End If
                End If
                ' The three groups are always joined with two spaces each. If only the Y alarm is
                ' active, the result is "    ALARM Y".
                mErr_Message = err_message + "  " + alm_m_message + "  " + alm_p_message
                ' Any of the checked origin or move bits on any axis stops the scan and keeps bit
                ' &H4 of gMR440AU_Running_Mng set.
                For Cnt = 1 To 4
                    If (gMR440AU_Prg_Axis(Cnt) And &H100) = &H100 Then
                        Err_Chk_Flg = False
                        Exit For
                    End If
                    If (gMR440AU_Prg_Axis(Cnt) And &H200) = &H200 Then
                        Err_Chk_Flg = False
                        Exit For
                    End If
                    If (gMR440AU_Prg_Axis(Cnt) And &H400) = &H400 Then
                        Err_Chk_Flg = False
                        Exit For
                    End If
                    If (gMR440AU_Prg_Axis(Cnt) And &H4400) = &H4400 Then
                        Err_Chk_Flg = False
                        Exit For
                    End If
                    If (gMR440AU_Prg_Axis(Cnt) And &H2800) = &H2800 Then
                        Err_Chk_Flg = False
                        Exit For
                    End If
                Next Cnt
                If (Err_Chk_Flg = True) Then
                    If (gMR440AU_Running_Mng And &H4) = &H4 Then
                        gMR440AU_Running_Mng = gMR440AU_Running_Mng And Not &H4
                    End If
                End If
                ' The run-state word is the eight hex digits that start two characters after the
                ' first comma following the U space.
                ParaPos = InStr(ParaLen + 1, Command, ",")
                Dim Axis_Data As Integer = Convert.ToInt32(Mid(Command, ParaPos + 2, 8), 16)
                ' Bits &H20000, &H40000, &H80000 and &H100000 are the RUN flags for X to U. For
                ' example, &H60000 gives states 2, 2, 1, 1 and zeroes gMR440AU_Drive_Axis for Z
                ' and U.
                If (Axis_Data And &H20000) = &H20000 Then
                    'RUN状態
                    Drive_Cnd(1) = 2
                Else
                    Drive_Cnd(1) = 1  'STOP状態
                    gMR440AU_Drive_Axis(1) = 0
                End If
                If (Axis_Data And &H40000) = &H40000 Then
                    'RUN状態
                    Drive_Cnd(2) = 2
                Else
                    Drive_Cnd(2) = 1  'STOP状態
                    gMR440AU_Drive_Axis(2) = 0
                End If
                If (Axis_Data And &H80000) = &H80000 Then
                    'RUN状態
                    Drive_Cnd(3) = 2
                Else
                    Drive_Cnd(3) = 1  'STOP状態
                    gMR440AU_Drive_Axis(3) = 0
                End If
                If (Axis_Data And &H100000) = &H100000 Then
                    'RUN状態
                    Drive_Cnd(4) = 2
                Else
                    Drive_Cnd(4) = 1  'STOP状態
                    gMR440AU_Drive_Axis(4) = 0
                End If
                Call Set_DriveStateAll(Drive_Cnd(1), Drive_Cnd(2), Drive_Cnd(3), Drive_Cnd(4))
                ' Only stopped axes are zeroed above, so an axis marked in gMR440AU_Drive_Axis
                ' that is still running keeps bit &H8 of gMR440AU_Running_Mng set.
                For Cnt = 1 To 4
                    If (gMR440AU_Drive_Axis(Cnt) <> 0) Then
                        Running_Axis = &H1
                        Exit For
                    End If
                Next Cnt
                If (Running_Axis = 0) Then
                    gMR440AU_Running_Mng = gMR440AU_Running_Mng And Not &H8
                Else
                    gMR440AU_Running_Mng = gMR440AU_Running_Mng Or &H8
                End If
                ' The INR request is released only after limits, alarms, program flags and drive
                ' states have all been updated.
                Call Set_INRMng(0)
                Return
            Case "IDC"
                '受信文字列チェック
                If Check_IDCRcvData(Command) = False Then
                    If (dbgListMng = True) Then Me.BeginInvoke(New Dbg_ListDelegate(AddressOf Dbg_ListAdd), Command)
                    System.Console.WriteLine("IDC 受信文字列エラー " + Command)
                    Call Set_PrgIndxRegMng(1, 0)
                    Return
                End If
                ' Character 5 names the axis and characters 6 to 9 hold a four-digit hex program
                ' number. That number is checked as hex before parsing and passed with the upper
                ' bound gProgramMax - 1.
                If (Mid(Command, 5, 1) = "X") Then
                    If (MR_VbStrings.CHeck_HexString(Mid(Command, 6, 4)) = True) Then
                        Call Set_PrgIndxReg(1, Convert.ToInt32(Mid(Command, 6, 4), 16), mMR440AU_ProgramEdit.gProgramMax - 1)
                    Else
                        System.Console.WriteLine("IDC X 受信プログラム番号エラー " + Mid(Command, 6, 4))
                    End If
                    ' The pending flag for the axis is cleared whether or not the program number
                    ' was valid. Set_PrgIndxReg takes the axis numbers 1 to 4, while
                    ' Set_PrgIndxRegMng takes the bit codes 1, 2, 4 and 8.
                    Call Set_PrgIndxRegMng(1, 0)
                End If
                If (Mid(Command, 5, 1) = "Y") Then
                    If (MR_VbStrings.CHeck_HexString(Mid(Command, 6, 4)) = True) Then
                        Call Set_PrgIndxReg(2, Convert.ToInt32(Mid(Command, 6, 4), 16), mMR440AU_ProgramEdit.gProgramMax - 1)
                    Else
                        System.Console.WriteLine("IDC Y 受信プログラム番号エラー " + Mid(Command, 6, 4))
                    End If
                    Call Set_PrgIndxRegMng(2, 0)
                End If
                If (Mid(Command, 5, 1) = "Z") Then
                    If (MR_VbStrings.CHeck_HexString(Mid(Command, 6, 4)) = True) Then
                        Call Set_PrgIndxReg(3, Convert.ToInt32(Mid(Command, 6, 4), 16), mMR440AU_ProgramEdit.gProgramMax - 1)
                    Else
                        System.Console.WriteLine("IDC Z 受信プログラム番号エラー " + Mid(Command, 6, 4))
                    End If
                    Call Set_PrgIndxRegMng(4, 0)
                End If
                If (Mid(Command, 5, 1) = "U") Then
                    If (MR_VbStrings.CHeck_HexString(Mid(Command, 6, 4)) = True) Then
                        Call Set_PrgIndxReg(4, Convert.ToInt32(Mid(Command, 6, 4), 16), mMR440AU_ProgramEdit.gProgramMax - 1)
                    Else
                        System.Console.WriteLine("IDC U 受信プログラム番号エラー " + Mid(Command, 6, 4))
                    End If
                    Call Set_PrgIndxRegMng(8, 0)
                End If
                Return
            Case "INP"
                '受信文字列チェック
                If Check_INPRcvData(Command) = False Then
                    If (dbgListMng = True) Then Me.BeginInvoke(New Dbg_ListDelegate(AddressOf Dbg_ListAdd), Command)
                    System.Console.WriteLine("INP 受信文字列エラー " + Command)
                    Call Set_INPMng(0)
                    Return
                End If
                '出力
                Portion = Convert.ToInt32(Mid(Command, 5, 4), 16)

                For Cnt = 0 To 15
                    If (Portion And Expanded_BitMap(Cnt)) = Expanded_BitMap(Cnt) Then
                        SignalDat(Cnt) = 1
                    Else
                        SignalDat(Cnt) = 0
                    End If
                Next

                MR440AU_IO.Set_ExpandedSignalOUTAll(SignalDat)  '出力保存
                ' Characters 9 to 12 hold the input bits, decoded the opposite way: a set mask
                ' gives 0 and a clear mask gives 1.
                Portion = Convert.ToInt32(Mid(Command, 9, 4), 16)
                '入力信号
                For Cnt = 0 To 15
                    If (Portion And Expanded_BitMap(Cnt)) = Expanded_BitMap(Cnt) Then
                        SignalDat(Cnt) = 0
                    Else
                        SignalDat(Cnt) = 1
                    End If
                Next
                '入力信号保存
                MR440AU_IO.Set_ExpandedSignalINAll(SignalDat)
                ' Both signal sets are saved before the INP request flag is cleared.
                Call Set_INPMng(0)
                Return
            ' An unknown prefix is only logged; no pending-request flag is changed.
            Case Else
                System.Console.WriteLine("メイン画面　受信文字列エラー " + Command)
        End Select
    End Sub
End Class
