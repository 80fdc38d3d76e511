' Reads per-axis motion parameters from the controller over a serial port and shows them in the
' form's grids. UpLoad_Parameter sends each command in gMR440AU_Parameter_CmdInfo to each selected
' axis, polls a shared flag for the reply, retries and asks the user when replies keep failing,
' then converts the hex payload into the caller's Parameter array. The SetVariable_* helpers copy
' that array into gFw_ParameterMode and then into gAp_ParameterMode, and
' SetSpeedParameter_FwToMainVariable fans the gFw values out into SpeedInfo. Update_Disp walks
' four Kind tables and dispatches to per-row updaters that write the four gAp axis values into
' grid cells, so gAp must be filled before the display is refreshed.
Option Explicit On

Imports System.Diagnostics.Process
Imports System.Threading
Imports System.Windows.Forms.Application
Imports System.Math
Imports System.Convert

Partial Public Class MR440AU_ParameterMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 1 on success and -1 on the first failure, and fills oParamInfo(1..4) indexed by axis
    ''' number. For each selected axis it sends every command in the table with an axis letter
    ''' appended, waits up to 100 ms per attempt for the reply, and parses it according to the
    ''' entry's Kind.
    ''' </summary>
    Private Function UpLoad_Parameter(ByRef oParamInfo() As Parameter, Optional ByVal iAxis As Integer = &HF) As Object
        Dim i As Integer = 0
        Dim rSendStr As String = ""
        Dim rRecvStr As String
        Dim rMainAxis As Integer
        Dim rLoop As Integer
        Dim rLoopStart As Integer
        Dim rLoopMax As Integer
        Dim rRetryCount As Integer
        Dim rError As Boolean = False
        Dim rWorkDouble As Double
        Dim cCom As New MR_ComPort
        Dim mSWTimer As New System.Diagnostics.Stopwatch

        UpLoad_Parameter = 1

        ' iAxis is a bit mask: 1 = X, 2 = Y, 4 = Z, 8 = U. If all four low bits are set, every
        ' axis is read. Otherwise only the lowest set bit is used. For example, iAxis = 6 (Y and
        ' Z) reads only axis 2. If iAxis is 0, nothing matches, so the 1..4 defaults stay and all
        ' axes are read.
        rLoopStart = 1
        rLoopMax = 4
        If (iAxis And &HF) = &HF Then
            rLoopStart = 1
            rLoopMax = 4
        ElseIf (iAxis And 1) = 1 Then
            rLoopStart = 1
            rLoopMax = 1
        ElseIf (iAxis And 2) = 2 Then
            rLoopStart = 2
            rLoopMax = 2
        ElseIf (iAxis And 4) = 4 Then
            rLoopStart = 3
            rLoopMax = 3
        ElseIf (iAxis And 8) = 8 Then
            rLoopStart = 4
            rLoopMax = 4
        End If

        ' rMainAxis gets the axis bit inside the Select. It stays 0 only when rLoop is outside
        ' 1..4, which the check below turns into a -1 result.
        rMainAxis = 0
        For rLoop = rLoopStart To rLoopMax
            i = 0

            ' The command table ends at the first entry whose Kind is 0, because the integer is
            ' used as a Boolean. i restarts at 0 for each axis, so every axis gets the same
            ' command sequence.
            Do While (gMR440AU_Parameter_CmdInfo(i).Kind)
                rSendStr = gMR440AU_Parameter_CmdInfo(i).Cmd
                Select Case rLoop
                    Case 1
                        rMainAxis = 1
                        rSendStr = rSendStr & " X"
                    Case 2
                        rMainAxis = 2
                        rSendStr = rSendStr & " Y"
                    Case 3
                        rMainAxis = 4
                        rSendStr = rSendStr & " Z"
                    Case 4
                        rMainAxis = 8
                        rSendStr = rSendStr & " U"
                End Select
                If rMainAxis = 0 Then
                    UpLoad_Parameter = -1
                    Exit Function
                End If
                ' The sent line is Cmd, a space, the axis letter, then EndCode. For axis 2 a
                ' three-character Cmd becomes Cmd & " Y" & EndCode.
                rSendStr = rSendStr & EndCode
                rRetryCount = 0
                rError = False
                Do
                    ' Wait_FlagToFalse and Set_ParamFlag(True, "") run before sending, so the
                    ' polling loop below starts from a raised flag and an empty reply.
                    Call Wait_FlagToFalse()
                    Call Set_ParamFlag(True, "")
                    cCom.SendCommand(gMR440AU_Select.gSerialPort, rSendStr)

                    rRecvStr = ""
                    mSWTimer.Reset()
                    mSWTimer.Start()
                    ' This is a busy poll with no sleep. A False return from Get_ParamFlag ends
                    ' the wait, and rRecvStr is then read as the reply. After 100 ms the sentinel
                    ' "TOE" is put in rRecvStr instead.
                    Do
                        If Get_ParamFlag(rRecvStr) = False Then
                            Exit Do
                        Else
                            If mSWTimer.ElapsedMilliseconds > 100 Then
                                Console.WriteLine("mSWTimer.ElapsedMilliseconds 100  = " & mSWTimer.ElapsedMilliseconds.ToString)
                                rRecvStr = "TOE"
                                Exit Do
                            End If
                        End If
                    Loop
                    mSWTimer.Stop()
                    Console.WriteLine("UpLoad_Parameter mSWTimer.ElapsedMilliseconds = " & mSWTimer.ElapsedMilliseconds.ToString)

                    ' A reply that contains mRcvErrStr anywhere counts as a failed attempt.
                    ' Otherwise a reply is accepted only when it has at least 4 characters and its
                    ' first three equal this entry's Cmd. Timeouts, short replies and echoes of
                    ' other commands all add one to the count.
                    If rRecvStr.IndexOf(mRcvErrStr) <> -1 Then
                        rRetryCount = rRetryCount + 1
                    Else
                        If rRecvStr.Length >= 4 Then
                            Select Case MR_VbStrings.Mid(rRecvStr, 1, 3)
                                Case gMR440AU_Parameter_CmdInfo(i).Cmd
                                    ' 10 is the success marker. It ends the retry loop only while
                                    ' mCmdRcvErrRepNum is at most 10, and it is checked again
                                    ' after the loop.
                                    rRetryCount = 10
                                Case "TOE"
                                    rRetryCount = rRetryCount + 1
                                Case Else
                                    rRetryCount = rRetryCount + 1
                            End Select
                        Else
                            rRetryCount = rRetryCount + 1
                        End If
                    End If
                    ''''' TimeOut error Is retry.

                    If rRetryCount = mCmdRcvErrRepNum Then
                        ' When the failure count reaches mCmdRcvErrRepNum, the user is asked once
                        ' per command, because rError blocks a second prompt. Yes resets the count
                        ' for one more full round of attempts. No, the default button, leaves the
                        ' count at the limit, so the loop ends and the function returns -1.
                        If rError = False Then
                            If MessageBox.Show(mCmdRcv_Error_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                                rRetryCount = 0
                            End If
                            rError = True
                        End If
                    End If
                Loop While rRetryCount < mCmdRcvErrRepNum

                ' Any count other than the marker means the command failed. The function exits
                ' with -1 and leaves the entries already written in oParamInfo as they are.
                If rRetryCount <> 10 Then
                    UpLoad_Parameter = -1
                    Exit Function
                End If

                '''' Data変換
                Try
                    ' The payload starts at character 6 (1-based Mid) and is parsed as
                    ' hexadecimal. Kinds 20-31 take 4 digits, so "0A0F" gives 2575. Kind 32 takes
                    ' 8 digits as a signed 32-bit value, so "FFFFFFFF" gives -1.
                    Select Case gMR440AU_Parameter_CmdInfo(i).Kind
                        Case 20
                            oParamInfo(rLoop).Speed_Multiplier = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 21
                            oParamInfo(rLoop).Acceleration_Rate = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 22
                            oParamInfo(rLoop).Start_Speed = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 23
                            oParamInfo(rLoop).Drive_Speed1 = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 24
                            oParamInfo(rLoop).Drive_Speed2 = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 25
                            oParamInfo(rLoop).Drive_Speed3 = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 26
                            oParamInfo(rLoop).Drive_Speed4 = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 27
                            oParamInfo(rLoop).Post_Timer1 = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 28
                            oParamInfo(rLoop).Post_Timer2 = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 29
                            oParamInfo(rLoop).Post_Timer3 = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 30
                            oParamInfo(rLoop).HomeSearch_LowSpeed = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 31
                            oParamInfo(rLoop).HomeSearch_HighSpeed = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 4), 16)
                        Case 32
                            oParamInfo(rLoop).HomeSearch_Offset_Pulse = Convert.ToInt32(MR_VbStrings.Mid(rRecvStr, 6, 8), 16)
                            ' The raw pulse count is kept in HomeSearch_Offset_Pulse, and a scaled
                            ' Double goes to HomeSearch_Offset. Slct values 2-4 multiply by
                            ' ValueOf1Pulse(Slct); for example, 1000 pulses with a factor of 0.001
                            ' give 1.0. Slct 1 or any other value keeps the pulse count unchanged.
                            Select Case gMR440AU_ScaleInfo(rLoop).Slct
                                Case 1
                                    rWorkDouble = oParamInfo(rLoop).HomeSearch_Offset_Pulse
                                Case 2
                                    rWorkDouble = oParamInfo(rLoop).HomeSearch_Offset_Pulse * gMR440AU_ScaleInfo(rLoop).ValueOf1Pulse(2)
                                Case 3
                                    rWorkDouble = oParamInfo(rLoop).HomeSearch_Offset_Pulse * gMR440AU_ScaleInfo(rLoop).ValueOf1Pulse(3)
                                Case 4
                                    rWorkDouble = oParamInfo(rLoop).HomeSearch_Offset_Pulse * gMR440AU_ScaleInfo(rLoop).ValueOf1Pulse(4)
                                Case Else
                                    rWorkDouble = oParamInfo(rLoop).HomeSearch_Offset_Pulse
                            End Select
                            oParamInfo(rLoop).HomeSearch_Offset = rWorkDouble
                        ' A Kind with no parse rule ends the whole upload with -1, even though the
                        ' reply itself was accepted.
                        Case Else
                            UpLoad_Parameter = -1
                            Exit Function
                    End Select
                Catch ex As FormatException
                    UpLoad_Parameter = -1
                    Exit Function
                End Try
                ' The mSendMSg_Time pause comes only after a successfully parsed reply, so it
                ' separates consecutive commands.
                Call Threading.Thread.Sleep(mSendMSg_Time)

                i = i + 1
            Loop
            ' rMainAxis is reset before the next axis. It is set again inside the Select for every
            ' command.
            rMainAxis = 0
        Next
    End Function
    ''' <summary>
    ''' Uses the three caller arrays as the source and the Mode, HomeSearch and Parameter arrays of
    ''' gFw_ParameterMode as the destination in SetVariable_AToB. The same axis mask is passed
    ''' through, so only the selected axes are affected.
    ''' </summary>
    Sub SetVariable_UpLoadToFw(ByVal iModeInfo() As Mode, ByVal iHOMInfo() As HomeSearch, ByVal iParamInfo() As Parameter, Optional ByVal iAxis As Integer = &HF)
        SetVariable_AToB(iModeInfo, iHOMInfo, iParamInfo, gFw_ParameterMode.Mode, gFw_ParameterMode.HomeSearch, gFw_ParameterMode.Parameter, iAxis)
    End Sub
    ''' <summary>
    ''' Copies gFw_ParameterMode into gAp_ParameterMode for the masked axes. Update_Disp reads only
    ''' gAp, so uploaded values appear on screen only after this call.
    ''' </summary>
    Sub SetVariable_FwToAp(Optional ByVal iAxis As Integer = &HF)
        SetVariable_Copy(gFw_ParameterMode, gAp_ParameterMode, iAxis)
    End Sub
    ''' <summary>
    ''' Always covers axes 1..4, whatever mask was used for the upload. The single multiplier, start
    ''' speed and acceleration from gFw_ParameterMode fill all five slots of Range, SV and AC. DV
    ''' gets the four drive speeds in slots 1..4, and DV(5) is not written here.
    ''' </summary>
    Public Sub SetSpeedParameter_FwToMainVariable()
        Dim i As Integer
        For i = 1 To 4
            SpeedInfo(i).Range(1) = gFw_ParameterMode.Parameter(i).Speed_Multiplier
            SpeedInfo(i).Range(2) = gFw_ParameterMode.Parameter(i).Speed_Multiplier
            SpeedInfo(i).Range(3) = gFw_ParameterMode.Parameter(i).Speed_Multiplier
            SpeedInfo(i).Range(4) = gFw_ParameterMode.Parameter(i).Speed_Multiplier
            SpeedInfo(i).Range(5) = gFw_ParameterMode.Parameter(i).Speed_Multiplier

            SpeedInfo(i).SV(1) = gFw_ParameterMode.Parameter(i).Start_Speed
            SpeedInfo(i).SV(2) = gFw_ParameterMode.Parameter(i).Start_Speed
            SpeedInfo(i).SV(3) = gFw_ParameterMode.Parameter(i).Start_Speed
            SpeedInfo(i).SV(4) = gFw_ParameterMode.Parameter(i).Start_Speed
            SpeedInfo(i).SV(5) = gFw_ParameterMode.Parameter(i).Start_Speed

            SpeedInfo(i).DV(1) = gFw_ParameterMode.Parameter(i).Drive_Speed1
            SpeedInfo(i).DV(2) = gFw_ParameterMode.Parameter(i).Drive_Speed2
            SpeedInfo(i).DV(3) = gFw_ParameterMode.Parameter(i).Drive_Speed3
            SpeedInfo(i).DV(4) = gFw_ParameterMode.Parameter(i).Drive_Speed4

            SpeedInfo(i).AC(1) = gFw_ParameterMode.Parameter(i).Acceleration_Rate
            SpeedInfo(i).AC(2) = gFw_ParameterMode.Parameter(i).Acceleration_Rate
            SpeedInfo(i).AC(3) = gFw_ParameterMode.Parameter(i).Acceleration_Rate
            SpeedInfo(i).AC(4) = gFw_ParameterMode.Parameter(i).Acceleration_Rate
            SpeedInfo(i).AC(5) = gFw_ParameterMode.Parameter(i).Acceleration_Rate

        Next i
    End Sub
    ''' <summary>
    ''' Each of the four tables ends at the first Kind of 0 and is walked in order. A Kind not
    ''' listed in a table's Select is skipped silently. The Kind number is also the row selector
    ''' passed to the SetDgv_* helpers, so a table entry and its grid row must use the same code.
    ''' </summary>
    Public Sub Update_Disp()
        Dim i As Integer
        i = 0
        'Parameter Mode 1
        Do While gMR440AU_MO1_DUInfo(i).Kind
            Select Case gMR440AU_MO1_DUInfo(i).Kind
                Case 1
                    Call Update_Limit_Stop_Mode()
                Case 2
                    Call Update_Limit_Active_Level()
                Case 3
                    Call Update_Servo_Inposition_Enable()
                Case 4
                    Call Update_Servo_Inposition_Level()
                Case 5
                    Call Update_Servo_Alarm_Enable()
                Case 6
                    Call Update_Servo_Alarm_Level()
                Case 19
                    Call Update_DevCounter_Clear()
            End Select
            i = i + 1
        Loop
        'Parameter Mode 2
        i = 0
        ' This table also handles Kind 7 (End_Pulse), which writes to DGV_Mode row 6 rather than
        ' through the home-search helper.
        Do While gMR440AU_MO2_DUInfo(i).Kind
            Select Case gMR440AU_MO2_DUInfo(i).Kind
                Case 9
                    Call Update_Near_Home_Signal_Level()
                Case 10
                    Call Update_Home_Signal_Level()
                Case 11
                    Call Update_Z_Signal_Level()
                Case 7
                    Call Update_End_Pulse()
            End Select
            i = i + 1
        Loop
        'Home Search Mode
        i = 0
        ' Kinds 8 and 12-18 all go through SetDgv_HomeSearchData with their own code as the row
        ' selector.
        Do While gMR440AU_HOS_DUInfo(i).Kind
            Select Case gMR440AU_HOS_DUInfo(i).Kind
                Case 8
                    Call Update_HomeSearch_Mode()
                Case 12
                    Call Update_Step1_Enable()
                Case 13
                    Call Update_Step1_Speed()
                Case 14
                    Call Update_Step2_Enable()
                Case 15
                    Call Update_Step2_Speed()
                Case 16
                    Call Update_Step3_Enable()
                Case 17
                    Call Update_Step3_Speed()
                Case 18
                    Call Update_Offset_Speed()
            End Select
            i = i + 1
        Loop

        i = 0
        ' Uses the same Kind codes, 20-32, that UpLoad_Parameter uses to decide which Parameter
        ' field to parse.
        Do While gMR440AU_Parameter_RowsPosInfo(i).Kind
            Select Case gMR440AU_Parameter_RowsPosInfo(i).Kind
                Case 20
                    Call Update_Speed_Multiplier()
                Case 21
                    Call Update_Acceleration_Rate()
                Case 22
                    Call Update_Start_Speed()
                Case 23
                    Call Update_Drive_Speed1()
                Case 24
                    Call Update_Drive_Speed2()
                Case 25
                    Call Update_Drive_Speed3()
                Case 26
                    Call Update_Drive_Speed4()
                Case 27
                    Call Update_Post_Timer1()
                Case 28
                    Call Update_Post_Timer2()
                Case 29
                    Call Update_Post_Timer3()
                Case 30
                    Call Update_HomeSearch_LowSpeed()
                Case 31
                    Call Update_HomeSearch_HighSpeed()
                Case 32
                    Call Update_HomeSearch_Offset()
            End Select
            i = i + 1
        Loop
    End Sub
    ''' <summary>
    ''' Each Update_* method reads one field for axes 1..4 from gAp_ParameterMode and passes them as
    ''' X, Y, Z and U, along with its Kind code.
    ''' </summary>
    Private Sub Update_Limit_Stop_Mode()
        Call SetDgv_ModeData(1, gAp_ParameterMode.Mode(1).Limit_Stop_Mode, gAp_ParameterMode.Mode(2).Limit_Stop_Mode, gAp_ParameterMode.Mode(3).Limit_Stop_Mode, gAp_ParameterMode.Mode(4).Limit_Stop_Mode)
    End Sub
    Private Sub Update_Limit_Active_Level()
        Call SetDgv_ModeData(2, gAp_ParameterMode.Mode(1).Limit_Active_Level, gAp_ParameterMode.Mode(2).Limit_Active_Level, gAp_ParameterMode.Mode(3).Limit_Active_Level, gAp_ParameterMode.Mode(4).Limit_Active_Level)
    End Sub
    Private Sub Update_Servo_Inposition_Enable()
        Call SetDgv_ModeData(3, gAp_ParameterMode.Mode(1).Servo_Inposition_Enable, gAp_ParameterMode.Mode(2).Servo_Inposition_Enable, gAp_ParameterMode.Mode(3).Servo_Inposition_Enable, gAp_ParameterMode.Mode(4).Servo_Inposition_Enable)
    End Sub
    Private Sub Update_Servo_Inposition_Level()
        Call SetDgv_ModeData(4, gAp_ParameterMode.Mode(1).Servo_Inposition_Level, gAp_ParameterMode.Mode(2).Servo_Inposition_Level, gAp_ParameterMode.Mode(3).Servo_Inposition_Level, gAp_ParameterMode.Mode(4).Servo_Inposition_Level)
    End Sub
    Private Sub Update_Servo_Alarm_Enable()
        Call SetDgv_ModeData(5, gAp_ParameterMode.Mode(1).Servo_Alarm_Enable, gAp_ParameterMode.Mode(2).Servo_Alarm_Enable, gAp_ParameterMode.Mode(3).Servo_Alarm_Enable, gAp_ParameterMode.Mode(4).Servo_Alarm_Enable)
    End Sub
    Private Sub Update_Servo_Alarm_Level()
        Call SetDgv_ModeData(6, gAp_ParameterMode.Mode(1).Servo_Alarm_Level, gAp_ParameterMode.Mode(2).Servo_Alarm_Level, gAp_ParameterMode.Mode(3).Servo_Alarm_Level, gAp_ParameterMode.Mode(4).Servo_Alarm_Level)
    End Sub
    ''' <summary>
    ''' Kind 19 comes from the Parameter Mode 1 table, but it reads a HomeSearch field and goes
    ''' through the home-search helper.
    ''' </summary>
    Private Sub Update_DevCounter_Clear()
        Call SetDgv_HomeSearchData(19, gAp_ParameterMode.HomeSearch(1).DevCounter_Clear, gAp_ParameterMode.HomeSearch(2).DevCounter_Clear, gAp_ParameterMode.HomeSearch(3).DevCounter_Clear, gAp_ParameterMode.HomeSearch(4).DevCounter_Clear)
    End Sub
    Private Sub Update_Near_Home_Signal_Level()
        Call SetDgv_HomeSearchData(9, gAp_ParameterMode.HomeSearch(1).Near_Home_Signal_Level, gAp_ParameterMode.HomeSearch(2).Near_Home_Signal_Level, gAp_ParameterMode.HomeSearch(3).Near_Home_Signal_Level, gAp_ParameterMode.HomeSearch(4).Near_Home_Signal_Level)
    End Sub
    Private Sub Update_Home_Signal_Level()
        Call SetDgv_HomeSearchData(10, gAp_ParameterMode.HomeSearch(1).Home_Signal_Level, gAp_ParameterMode.HomeSearch(2).Home_Signal_Level, gAp_ParameterMode.HomeSearch(3).Home_Signal_Level, gAp_ParameterMode.HomeSearch(4).Home_Signal_Level)
    End Sub
    Private Sub Update_Z_Signal_Level()
        Call SetDgv_HomeSearchData(11, gAp_ParameterMode.HomeSearch(1).Z_Signal_Level, gAp_ParameterMode.HomeSearch(2).Z_Signal_Level, gAp_ParameterMode.HomeSearch(3).Z_Signal_Level, gAp_ParameterMode.HomeSearch(4).Z_Signal_Level)
    End Sub
    Private Sub Update_End_Pulse()
        Call SetDgv_ModeData(7, gAp_ParameterMode.Mode(1).End_Pulse, gAp_ParameterMode.Mode(2).End_Pulse, gAp_ParameterMode.Mode(3).End_Pulse, gAp_ParameterMode.Mode(4).End_Pulse)
    End Sub
    Private Sub Update_HomeSearch_Mode()
        Call SetDgv_HomeSearchData(8, gAp_ParameterMode.HomeSearch(1).HomeSearch_Mode, gAp_ParameterMode.HomeSearch(2).HomeSearch_Mode, gAp_ParameterMode.HomeSearch(3).HomeSearch_Mode, gAp_ParameterMode.HomeSearch(4).HomeSearch_Mode)
    End Sub
    Private Sub Update_Step1_Enable()
        Call SetDgv_HomeSearchData(12, gAp_ParameterMode.HomeSearch(1).Step1_Enable, gAp_ParameterMode.HomeSearch(2).Step1_Enable, gAp_ParameterMode.HomeSearch(3).Step1_Enable, gAp_ParameterMode.HomeSearch(4).Step1_Enable)
    End Sub
    Private Sub Update_Step1_Speed()
        Call SetDgv_HomeSearchData(13, gAp_ParameterMode.HomeSearch(1).Step1_Speed, gAp_ParameterMode.HomeSearch(2).Step1_Speed, gAp_ParameterMode.HomeSearch(3).Step1_Speed, gAp_ParameterMode.HomeSearch(4).Step1_Speed)
    End Sub
    Private Sub Update_Step2_Enable()
        Call SetDgv_HomeSearchData(14, gAp_ParameterMode.HomeSearch(1).Step2_Enable, gAp_ParameterMode.HomeSearch(2).Step2_Enable, gAp_ParameterMode.HomeSearch(3).Step2_Enable, gAp_ParameterMode.HomeSearch(4).Step2_Enable)
    End Sub
    Private Sub Update_Step2_Speed()
        Call SetDgv_HomeSearchData(15, gAp_ParameterMode.HomeSearch(1).Step2_Speed, gAp_ParameterMode.HomeSearch(2).Step2_Speed, gAp_ParameterMode.HomeSearch(3).Step2_Speed, gAp_ParameterMode.HomeSearch(4).Step2_Speed)
    End Sub
    Private Sub Update_Step3_Enable()
        Call SetDgv_HomeSearchData(16, gAp_ParameterMode.HomeSearch(1).Step3_Enable, gAp_ParameterMode.HomeSearch(2).Step3_Enable, gAp_ParameterMode.HomeSearch(3).Step3_Enable, gAp_ParameterMode.HomeSearch(4).Step3_Enable)
    End Sub
    Private Sub Update_Step3_Speed()
        Call SetDgv_HomeSearchData(17, gAp_ParameterMode.HomeSearch(1).Step3_Speed, gAp_ParameterMode.HomeSearch(2).Step3_Speed, gAp_ParameterMode.HomeSearch(3).Step3_Speed, gAp_ParameterMode.HomeSearch(4).Step3_Speed)
    End Sub
    Private Sub Update_Offset_Speed()
        Call SetDgv_HomeSearchData(18, gAp_ParameterMode.HomeSearch(1).Offset_Speed, gAp_ParameterMode.HomeSearch(2).Offset_Speed, gAp_ParameterMode.HomeSearch(3).Offset_Speed, gAp_ParameterMode.HomeSearch(4).Offset_Speed)
    End Sub
    ''' <summary>
    ''' The Parameter rows use SetDgv_ParameterData, except the offset, which needs the Double
    ''' variant.
    ''' </summary>
    Private Sub Update_Speed_Multiplier()
        Call SetDgv_ParameterData(20, gAp_ParameterMode.Parameter(1).Speed_Multiplier, gAp_ParameterMode.Parameter(2).Speed_Multiplier, gAp_ParameterMode.Parameter(3).Speed_Multiplier, gAp_ParameterMode.Parameter(4).Speed_Multiplier)
    End Sub
    Private Sub Update_Acceleration_Rate()
        Call SetDgv_ParameterData(21, gAp_ParameterMode.Parameter(1).Acceleration_Rate, gAp_ParameterMode.Parameter(2).Acceleration_Rate, gAp_ParameterMode.Parameter(3).Acceleration_Rate, gAp_ParameterMode.Parameter(4).Acceleration_Rate)
    End Sub
    Private Sub Update_Start_Speed()
        Call SetDgv_ParameterData(22, gAp_ParameterMode.Parameter(1).Start_Speed, gAp_ParameterMode.Parameter(2).Start_Speed, gAp_ParameterMode.Parameter(3).Start_Speed, gAp_ParameterMode.Parameter(4).Start_Speed)
    End Sub
    Private Sub Update_Drive_Speed1()
        Call SetDgv_ParameterData(23, gAp_ParameterMode.Parameter(1).Drive_Speed1, gAp_ParameterMode.Parameter(2).Drive_Speed1, gAp_ParameterMode.Parameter(3).Drive_Speed1, gAp_ParameterMode.Parameter(4).Drive_Speed1)
    End Sub
    Private Sub Update_Drive_Speed2()
        Call SetDgv_ParameterData(24, gAp_ParameterMode.Parameter(1).Drive_Speed2, gAp_ParameterMode.Parameter(2).Drive_Speed2, gAp_ParameterMode.Parameter(3).Drive_Speed2, gAp_ParameterMode.Parameter(4).Drive_Speed2)
    End Sub
    Private Sub Update_Drive_Speed3()
        Call SetDgv_ParameterData(25, gAp_ParameterMode.Parameter(1).Drive_Speed3, gAp_ParameterMode.Parameter(2).Drive_Speed3, gAp_ParameterMode.Parameter(3).Drive_Speed3, gAp_ParameterMode.Parameter(4).Drive_Speed3)
    End Sub
    Private Sub Update_Drive_Speed4()
        Call SetDgv_ParameterData(26, gAp_ParameterMode.Parameter(1).Drive_Speed4, gAp_ParameterMode.Parameter(2).Drive_Speed4, gAp_ParameterMode.Parameter(3).Drive_Speed4, gAp_ParameterMode.Parameter(4).Drive_Speed4)
    End Sub
    Private Sub Update_Post_Timer1()
        Call SetDgv_ParameterData(27, gAp_ParameterMode.Parameter(1).Post_Timer1, gAp_ParameterMode.Parameter(2).Post_Timer1, gAp_ParameterMode.Parameter(3).Post_Timer1, gAp_ParameterMode.Parameter(4).Post_Timer1)
    End Sub
    Private Sub Update_Post_Timer2()
        Call SetDgv_ParameterData(28, gAp_ParameterMode.Parameter(1).Post_Timer2, gAp_ParameterMode.Parameter(2).Post_Timer2, gAp_ParameterMode.Parameter(3).Post_Timer2, gAp_ParameterMode.Parameter(4).Post_Timer2)
    End Sub
    Private Sub Update_Post_Timer3()
        Call SetDgv_ParameterData(29, gAp_ParameterMode.Parameter(1).Post_Timer3, gAp_ParameterMode.Parameter(2).Post_Timer3, gAp_ParameterMode.Parameter(3).Post_Timer3, gAp_ParameterMode.Parameter(4).Post_Timer3)
    End Sub
    Private Sub Update_HomeSearch_LowSpeed()
        Call SetDgv_ParameterData(30, gAp_ParameterMode.Parameter(1).HomeSearch_LowSpeed, gAp_ParameterMode.Parameter(2).HomeSearch_LowSpeed, gAp_ParameterMode.Parameter(3).HomeSearch_LowSpeed, gAp_ParameterMode.Parameter(4).HomeSearch_LowSpeed)
    End Sub
    Private Sub Update_HomeSearch_HighSpeed()
        Call SetDgv_ParameterData(31, gAp_ParameterMode.Parameter(1).HomeSearch_HighSpeed, gAp_ParameterMode.Parameter(2).HomeSearch_HighSpeed, gAp_ParameterMode.Parameter(3).HomeSearch_HighSpeed, gAp_ParameterMode.Parameter(4).HomeSearch_HighSpeed)
    End Sub
    ''' <summary>
    ''' Passes the scaled Double computed during upload, not the raw pulse count, so the grid shows
    ''' the value after the Slct conversion.
    ''' </summary>
    Private Sub Update_HomeSearch_Offset()
        Call SetDgv_ParameterData_Double(32, gAp_ParameterMode.Parameter(1).HomeSearch_Offset, gAp_ParameterMode.Parameter(2).HomeSearch_Offset, gAp_ParameterMode.Parameter(3).HomeSearch_Offset, gAp_ParameterMode.Parameter(4).HomeSearch_Offset)
    End Sub
    ''' <summary>
    ''' Maps iKind 1..7 to DGV_Mode row iKind - 1; for example, iKind 7 writes row 6. Columns 1..4
    ''' receive X, Y, Z and U, and column 0 is left untouched. Any other iKind writes nothing.
    ''' </summary>
    Private Sub SetDgv_ModeData(ByVal iKind As Integer, ByVal iDataX As Integer, ByVal iDataY As Integer, ByVal iDataZ As Integer, ByVal iDataU As Integer)
        Select Case iKind
            Case 1
                DGV_Mode.Rows.Item(0).Cells(1).Value = iDataX
                DGV_Mode.Rows.Item(0).Cells(2).Value = iDataY
                DGV_Mode.Rows.Item(0).Cells(3).Value = iDataZ
                DGV_Mode.Rows.Item(0).Cells(4).Value = iDataU
            Case 2
                DGV_Mode.Rows.Item(1).Cells(1).Value = iDataX
                DGV_Mode.Rows.Item(1).Cells(2).Value = iDataY
                DGV_Mode.Rows.Item(1).Cells(3).Value = iDataZ
                DGV_Mode.Rows.Item(1).Cells(4).Value = iDataU
            Case 3
                DGV_Mode.Rows.Item(2).Cells(1).Value = iDataX
                DGV_Mode.Rows.Item(2).Cells(2).Value = iDataY
                DGV_Mode.Rows.Item(2).Cells(3).Value = iDataZ
                DGV_Mode.Rows.Item(2).Cells(4).Value = iDataU
            Case 4
                DGV_Mode.Rows.Item(3).Cells(1).Value = iDataX
                DGV_Mode.Rows.Item(3).Cells(2).Value = iDataY
                DGV_Mode.Rows.Item(3).Cells(3).Value = iDataZ
                DGV_Mode.Rows.Item(3).Cells(4).Value = iDataU
            Case 5
                DGV_Mode.Rows.Item(4).Cells(1).Value = iDataX
                DGV_Mode.Rows.Item(4).Cells(2).Value = iDataY
                DGV_Mode.Rows.Item(4).Cells(3).Value = iDataZ
                DGV_Mode.Rows.Item(4).Cells(4).Value = iDataU
            Case 6
                DGV_Mode.Rows.Item(5).Cells(1).Value = iDataX
                DGV_Mode.Rows.Item(5).Cells(2).Value = iDataY
                DGV_Mode.Rows.Item(5).Cells(3).Value = iDataZ
                DGV_Mode.Rows.Item(5).Cells(4).Value = iDataU
            Case 7
                DGV_Mode.Rows.Item(6).Cells(1).Value = iDataX
                DGV_Mode.Rows.Item(6).Cells(2).Value = iDataY
                DGV_Mode.Rows.Item(6).Cells(3).Value = iDataZ
                DGV_Mode.Rows.Item(6).Cells(4).Value = iDataU
        End Select
    End Sub
End Class
