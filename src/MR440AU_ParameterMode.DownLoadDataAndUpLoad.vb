' Moves MR440AU axis settings between this form and the controller over the serial port held in
' gMR440AU_Select. Downloads walk the gMR440AU_Parameter_CmdInfo table for each selected axis
' node, send each value as a hex command, wait for the controller's echo, and finish with a SET
' command. Uploads run the MO1, MO2, HOS and parameter read stages, then pass the results through
' SetVariable_UpLoadToFw and SetVariable_FwToAp before redrawing. Full uploads stop the main
' timer, claim the controller through Check_OperationExe and gMR440AU_Running_Mng, and restart the
' timer on every exit after stopping it. When no port is open, the Mng entry points fall back to
' NoConnect methods that return 1 with no serial traffic.
Imports System.IO.Ports

Partial Public Class MR440AU_ParameterMode
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Finds the data position of the Servo_Alarm_Level setting for the given axis with
    ''' GetDgv_ModeData_Axis. It then reads the item at iItem_pos from that position through the MO1
    ''' reader. The value is returned untyped, as Object.
    ''' </summary>
    Private Function GetDUData_Servo_Alarm_Level(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_ModeData_Axis(ParameterMode_Kind.Servo_Alarm_Level, iAxis)

        mDgvData = Get_MO1_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    ''' <summary>
    ''' Uses the same two-step lookup, but takes the position from the home-search table while still
    ''' reading the value through the MO1 reader.
    ''' </summary>
    Private Function GetDUData_DevCounter_Clear(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.DevCounter_Clear, iAxis)
        mDgvData = Get_MO1_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function


    ''' <summary>
    ''' Takes the position from the home-search table and reads it through the MO2 reader.
    ''' Home_Signal_Level and Z_Signal_Level below use the same pairing.
    ''' </summary>
    Private Function GetDUData_Near_Home_Signal_Level(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Near_Home_Signal_Level, iAxis)
        mDgvData = Get_MO2_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    Private Function GetDUData_Home_Signal_Level(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Home_Signal_Level, iAxis)
        mDgvData = Get_MO2_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function


    Private Function GetDUData_Z_Signal_Level(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Z_Signal_Level, iAxis)
        mDgvData = Get_MO2_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    ''' <summary>
    ''' End_Pulse is looked up in the mode table yet read through the MO2 reader, so the table and
    ''' the reader are chosen per setting, not per group.
    ''' </summary>
    Private Function GetDUData_End_Pulse(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_ModeData_Axis(ParameterMode_Kind.End_Pulse, iAxis)
        mDgvData = Get_MO2_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    ''' <summary>
    ''' Takes the position from the home-search table and reads it through the HOS reader. The Step
    ''' and Offset_Speed helpers that follow use this same pairing.
    ''' </summary>
    Private Function GetDUData_HomeSearch_Mode(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.HomeSearch_Mode, iAxis)
        mDgvData = Get_HOS_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function
    Private Function GetDUData_Step1_Enable(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Step1_Enable, iAxis)
        mDgvData = Get_HOS_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    Private Function GetDUData_Step1_Speed(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Step1_Speed, iAxis)
        mDgvData = Get_HOS_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    Private Function GetDUData_Step2_Enable(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Step2_Enable, iAxis)
        mDgvData = Get_HOS_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    Private Function GetDUData_Step2_Speed(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Step2_Speed, iAxis)
        mDgvData = Get_HOS_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function


    Private Function GetDUData_Step3_Enable(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Step3_Enable, iAxis)
        mDgvData = Get_HOS_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    Private Function GetDUData_Step3_Speed(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Step3_Speed, iAxis)
        mDgvData = Get_HOS_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    Private Function GetDUData_Offset_Speed(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        Dim mData_pos As Integer
        Dim mDgvData

        mData_pos = GetDgv_HomeSearchData_Axis(ParameterMode_Kind.Offset_Speed, iAxis)
        mDgvData = Get_HOS_DUPosDataOfDgvData(iItem_pos, mData_pos)

        Return mDgvData
    End Function

    ''' <summary>
    ''' Returns 1 when the port is missing or closed, without sending anything. It returns -1 only
    ''' when a download was attempted and DownLoad_Parameter did not return 1.
    ''' </summary>
    Public Function MR440AU_DownLoadMng_Parameter(Optional iAxis As Integer = 15) As Integer
        MR440AU_DownLoadMng_Parameter = 1

        If gMR440AU_Select.gSerialPort IsNot Nothing Then
            If (gMR440AU_Select.gSerialPort.IsOpen) Then
                If (DownLoad_Parameter(iAxis) <> 1) Then
                    MR440AU_DownLoadMng_Parameter = -1
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Sends every table entry for the selected axis nodes, one command at a time, and returns 1
    ''' only if each command got its echo. Any failure returns -1 at once, so later entries and the
    ''' final SET are not sent.
    ''' </summary>
    Private Function DownLoad_Parameter(Optional iAxis As Integer = 15)
        Dim mCmdRequest_No As Integer = 0
        Dim mCmd As String = ""
        Dim argStatus_Str As String
        Dim mRcvData As String
        Dim mSetSts_Int As Integer
        Dim mStartNode As Integer
        Dim mEndNode As Integer
        ' This MR_ComPort instance is used only to send. The port itself is the shared
        ' gMR440AU_Select.gSerialPort.
        Dim mWMr440AU_ComPort As MR_ComPort = New MR_ComPort
        Dim i As Integer

        Dim mRcvNGCounter As Integer
        Dim mCmdRcvResendFlag As Boolean = False

        ' One stopwatch is reset and restarted for each send attempt to time the reply.
        Dim mSWTimer As System.Diagnostics.Stopwatch
        mSWTimer = New System.Diagnostics.Stopwatch

        DownLoad_Parameter = 1

        mStartNode = 1
        mEndNode = 4

        ' Axis bits are tested in the order ALL, X, Y, Z, U, and the first match wins. A mask with
        ' the X and Y bits but not all of them selects node 1 alone. A mask that matches none
        ' keeps the default range of nodes 1 to 4.
        If ((iAxis And Axis.ALL) = Axis.ALL) Then
            mStartNode = 1
            mEndNode = 4
        ElseIf (iAxis And Axis.X) = Axis.X Then
            mStartNode = 1
            mEndNode = 1
        ElseIf (iAxis And Axis.Y) = Axis.Y Then
            mStartNode = 2
            mEndNode = 2
        ElseIf (iAxis And Axis.Z) = Axis.Z Then
            mStartNode = 3
            mEndNode = 3
        ElseIf (iAxis And Axis.U) = Axis.U Then
            mStartNode = 4
            mEndNode = 4
        End If

        mSetSts_Int = 0

        For i = mStartNode To mEndNode
            ' The command table restarts from index 0 for each node, so every entry is sent once
            ' per axis.
            mCmdRequest_No = 0
            ' Kind None marks the end of the table, so the table must contain such an entry for
            ' this loop to stop.
            Do Until gMR440AU_Parameter_CmdInfo(mCmdRequest_No).Kind = ParameterMode_Kind.None

                mCmd = gMR440AU_Parameter_CmdInfo(mCmdRequest_No).Cmd

                ' Each value becomes upper-case hex padded to at least 4 digits, or 8 for the
                ' home-search offset. For example, 200 gives 00C8 and an offset of 1000 gives
                ' 000003E8. A kind with no case here aborts the whole download.
                Select Case gMR440AU_Parameter_CmdInfo(mCmdRequest_No).Kind
                    Case ParameterMode_Kind.Speed_Multiplier
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Speed_Multiplier.ToString("X4")
                    Case ParameterMode_Kind.Acceleration_Rate
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Acceleration_Rate.ToString("X4")
                    Case ParameterMode_Kind.Start_Speed
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Start_Speed.ToString("X4")
                    Case ParameterMode_Kind.Drive_Speed1
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Drive_Speed1.ToString("X4")
                    Case ParameterMode_Kind.Drive_Speed2
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Drive_Speed2.ToString("X4")
                    Case ParameterMode_Kind.Drive_Speed3
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Drive_Speed3.ToString("X4")
                    Case ParameterMode_Kind.Drive_Speed4
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Drive_Speed4.ToString("X4")
                    Case ParameterMode_Kind.Post_Timer1
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Post_Timer1.ToString("X4")
                    Case ParameterMode_Kind.Post_Timer2
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Post_Timer2.ToString("X4")
                    Case ParameterMode_Kind.Post_Timer3
                        argStatus_Str = gAp_ParameterMode.Parameter(i).Post_Timer3.ToString("X4")
                    Case ParameterMode_Kind.HomeSearch_LowSpeed
                        argStatus_Str = gAp_ParameterMode.Parameter(i).HomeSearch_LowSpeed.ToString("X4")
                    Case ParameterMode_Kind.HomeSearch_HighSpeed
                        argStatus_Str = gAp_ParameterMode.Parameter(i).HomeSearch_HighSpeed.ToString("X4")
                    Case ParameterMode_Kind.HomeSearch_Offset
                        argStatus_Str = gAp_ParameterMode.Parameter(i).HomeSearch_Offset_Pulse.ToString("X8")
                    Case Else
                        DownLoad_Parameter = -1
                        Exit Function
                End Select
                ' The node number picks the axis letter. For axis 2 with value 00C8, the command
                ' is the table's command text, then a space, Y00C8 and a carriage return.
                ' mSetSts_Int stays 0 only for a node outside 1 to 4, which aborts the download.
                Select Case i
                    Case 1
                        mSetSts_Int = 1
                        mCmd &= " X" & argStatus_Str & vbCr
                    Case 2
                        mSetSts_Int = &H2
                        mCmd &= " Y" & argStatus_Str & vbCr
                    Case 3
                        mSetSts_Int = &H4
                        mCmd &= " Z" & argStatus_Str & vbCr
                    Case 4
                        mSetSts_Int = &H8
                        mCmd &= " U" & argStatus_Str & vbCr
                End Select
                If (mSetSts_Int = 0) Then
                    DownLoad_Parameter = -1
                    Exit Function
                End If

                ' For each command, the failure counter and the one-time retry prompt flag start
                ' fresh.
                mRcvNGCounter = 0
                mCmdRcvResendFlag = False
                Do
                    ' The param flag is raised before the send. The loop below then spins until
                    ' Get_ParamFlag reports False, which fills mRcvData.
                    Wait_FlagToFalse()
                    Set_ParamFlag(True, "")

                    mWMr440AU_ComPort.SendCommand(gMR440AU_Select.gSerialPort, mCmd)                      'Send Command
                    mRcvData = ""                                       'Initialize 

                    ' Busy-waits without sleeping for up to 100 ms. On timeout mRcvData becomes
                    ' TOE, which is only 3 characters long, so the length test below counts it as
                    ' a failure.
                    mSWTimer.Reset()
                    mSWTimer.Start()
                    Do Until Get_ParamFlag(mRcvData) = False
                        If (mSWTimer.ElapsedMilliseconds > 100) Then
                            System.Console.WriteLine("mSWTimer.ElapsedMilliseconds 100  = " & mSWTimer.ElapsedMilliseconds.ToString)
                            mRcvData = "TOE"
                            Exit Do
                        End If
                    Loop
                    mSWTimer.Stop()
                    System.Console.WriteLine("DownLoad_Parameter mSWTimer.ElapsedMilliseconds = " & mSWTimer.ElapsedMilliseconds.ToString)

                    ' A reply that contains mRcvErrStr, or is shorter than 4 characters, counts as
                    ' one failure. Otherwise its first 3 characters must equal the table's command
                    ' text. A match jumps the counter to 10 to leave the loop, and any other reply
                    ' adds one failure.
                    If (mRcvData.IndexOf(mRcvErrStr) <> -1) Then
                        mRcvNGCounter = mRcvNGCounter + 1
                    Else
                        If (mRcvData.Length < 4) Then
                            mRcvNGCounter = mRcvNGCounter + 1
                        Else
                            mRcvData = MR_VbStrings.Mid(mRcvData, 1, 3)
                            If (mRcvData = gMR440AU_Parameter_CmdInfo(mCmdRequest_No).Cmd) Then
                                mRcvNGCounter = 10
                            ElseIf (mRcvData = "TOE") Then
                                mRcvNGCounter = mRcvNGCounter + 1
                            Else
                                mRcvNGCounter = mRcvNGCounter + 1
                            End If
                        End If
                    End If

                    ' When failures first reach mCmdRcvErrRepNum, the user is asked once whether
                    ' to retry. Yes resets the counter for another full round; No leaves it at the
                    ' limit, so the loop ends. For example, with a limit of 3: three timeouts,
                    ' Yes, then three more timeouts end the loop with 3, and the download returns
                    ' -1.
                    If (mRcvNGCounter = mCmdRcvErrRepNum) Then
                        If (mCmdRcvResendFlag = False) Then
                            If MessageBox.Show(mCmdRcv_Error_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                mRcvNGCounter = 0
                            End If
                            mCmdRcvResendFlag = True
                        End If
                    End If

                Loop Until mRcvNGCounter >= mCmdRcvErrRepNum
                ' After the loop, exactly 10 is the success marker set by a matching echo. The
                ' loop's exit test needs that 10 to reach mCmdRcvErrRepNum. Any other count aborts
                ' the download.
                If (mRcvNGCounter <> 10) Then
                    DownLoad_Parameter = -1
                    Exit Function
                End If

                mCmdRequest_No = mCmdRequest_No + 1
            Loop
            ' Cleared between nodes; the next node sets it again before it is checked.
            mSetSts_Int = 0
        Next

        ' Once all entries are acknowledged, one SET names the axes written. It uses XYZU whenever
        ' the range spans more than one node, otherwise the single letter. Its reply is not
        ' awaited, so the result stays 1.
        If mStartNode <> mEndNode Then
            mCmd = "SET XYZU" & vbCr
            mWMr440AU_ComPort.SendCommand(gMR440AU_Select.gSerialPort, mCmd)      'Send Command
        Else
            Select Case mStartNode
                Case 1
                    mCmd = "SET X" & vbCr
                    mWMr440AU_ComPort.SendCommand(gMR440AU_Select.gSerialPort, mCmd)      'Send Command
                Case 2
                    mCmd = "SET Y" & vbCr
                    mWMr440AU_ComPort.SendCommand(gMR440AU_Select.gSerialPort, mCmd)      'Send Command
                Case 3
                    mCmd = "SET Z" & vbCr
                    mWMr440AU_ComPort.SendCommand(gMR440AU_Select.gSerialPort, mCmd)      'Send Command

                Case 4
                    mCmd = "SET U" & vbCr
                    mWMr440AU_ComPort.SendCommand(gMR440AU_Select.gSerialPort, mCmd)      'Send Command
            End Select
        End If
    End Function

    ''' <summary>
    ''' With no open port, the dialog still runs. The form's mPM_* values are then pushed into the
    ''' firmware and application variables and redrawn, without checking the dialog result.
    ''' </summary>
    Private Sub UpLoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpLoadToolStripMenuItem.Click
        Dim mDiag_UpLoadDownLoad As MR440AU_UpLoadDownLoad
        Dim mResult As Integer

        If (mDbg_MSg = 1) Then
            Dbg_Msg.Text = ""
        End If

        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            mDiag_UpLoadDownLoad = New MR440AU_UpLoadDownLoad(Me, eMR440AU_DownLoadUpLoad.UpLoad, Axis.ALL)
            mDiag_UpLoadDownLoad.ShowDialog()
            SetVariable_UpLoadToFw(mPM_Mode, mPM_HomeSearch, mPM_Parameter, Axis.ALL)
            SetVariable_FwToAp(Axis.ALL)
            Update_Disp()
            Exit Sub
        End If

        ' The main timer is stopped before the exclusivity and drive checks, and every exit from
        ' here on restarts it.
        MR440AU_Main.MainTimerMng_StopReq()
        If (Check_OperationExe(RunningReq.Req_MR440AUAccess) <> 1) Then
            If (mDbg_MSg = 1) Then
                ' Debug text: it cannot run because another operation is in progress.
                Dbg_Msg.Text = "他が動作中のため、実行できません"
            End If
            MR440AU_Main.MainTimerMng_StartReq()
            Exit Sub
        End If
        If (Check_DriveState(Axis.ALL) = 1) Then
            If (mDbg_MSg = 1) Then
                ' Debug text: it cannot run because an axis is driving.
                Dbg_Msg.Text = "いずれかの軸がドライブ中のため、実行できません"
            End If
            MR440AU_Main.MainTimerMng_StartReq()
            Exit Sub
        End If

        If MessageBox.Show(mParamMode_Menu_ConfirmUpLoad_Message, mComm_Info_Question, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.Yes Then
            MR440AU_Main.MainTimerMng_StartReq()
            Exit Sub
        End If
        ' Claims the controller for the dialog. Every outcome below sets Running_None again.
        gMR440AU_Running_Mng = RunningStatus.Running_MR440AUAccess

        mDiag_UpLoadDownLoad = New MR440AU_UpLoadDownLoad(Me, eMR440AU_DownLoadUpLoad.UpLoad, Axis.ALL)

        mDiag_UpLoadDownLoad.ShowDialog()

        ' Only OK copies the uploaded values onward and refreshes both this form and the main
        ' window. Disconnect resets quietly, and any other result shows the upload error message.
        mResult = Get_UpLoadDownLoad_Result()

        If (mResult = UpLoadDownLoad_Result.OK) Then
            SetVariable_UpLoadToFw(mPM_Mode, mPM_HomeSearch, mPM_Parameter, Axis.ALL)
            SetVariable_FwToAp(Axis.ALL)

            Update_Disp()

            ' Pushes the new speed settings into the main window's variables before it redraws its
            ' speed info.
            SetSpeedParameter_FwToMainVariable()
            MR440AU_Main.UpDate_DispSpeedInfo()

            gMR440AU_Running_Mng = RunningStatus.Running_None

            MR440AU_Main.MainTimerMng_StartReq()
        ElseIf (mResult = UpLoadDownLoad_Result.Disconnect) Then
            gMR440AU_Running_Mng = RunningStatus.Running_None
            MR440AU_Main.MainTimerMng_StartReq()
        Else
            MessageBox.Show(mParamMode_ParameterUpLoad_Error_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            gMR440AU_Running_Mng = RunningStatus.Running_None
            MR440AU_Main.MainTimerMng_StartReq()
        End If
    End Sub

    ''' <summary>
    ''' Returns the NoConnect result, which is 1, when no port is open. Otherwise it returns 1 or -1
    ''' from MR440AU_UpLoad.
    ''' </summary>
    Public Function MR440AU_UpLoadMng(ByVal iDispMng As Boolean) As Integer

        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            MR440AU_UpLoadMng = MR440AU_NoConnectUpLoad(iDispMng)
        Else
            MR440AU_UpLoadMng = MR440AU_UpLoad(iDispMng)
        End If

    End Function
    ''' <summary>
    ''' Returns 1 without contacting the controller, filling Mode, HomeSearch and Parameter
    ''' structures from the mInitValue_ defaults.
    ''' </summary>
    Private Function MR440AU_NoConnectUpLoad(ByVal iDispMng As Boolean) As Integer

        MR440AU_NoConnectUpLoad = 1


        'Limit Stop / Active Mode
        Dim mMode As MR440AU_ParameterMode.Mode
        mMode.Limit_Stop_Mode = mInitValue_Limit_Stop_Mode
        mMode.Limit_Active_Level = mInitValue_Limit_Active_Level

        'In-Position
        mMode.Servo_Inposition_Enable = mInitValue_Servo_Inposition_Enable
        mMode.Servo_Inposition_Level = mInitValue_Servo_Inposition_Level

        'Alarm
        mMode.Servo_Alarm_Enable = mInitValue_Servo_Alarm_Enable
        mMode.Servo_Alarm_Level = mInitValue_Servo_Alarm_Level

        ' End Pulse
        mMode.End_Pulse = mInitValue_End_Pulse


        'Home Search Mode
        Dim mHomeSearch As MR440AU_ParameterMode.HomeSearch
        mHomeSearch.HomeSearch_Mode = mInitValue_HomeSearch_Mode

        'Near Home Signal Level
        mHomeSearch.Near_Home_Signal_Level = mInitValue_Near_Home_Signal_Level

        'Home Signal Level
        mHomeSearch.Home_Signal_Level = mInitValue_Home_Signal_Level

        'Z Signal Level
        mHomeSearch.Z_Signal_Level = mInitValue_Z_Signal_Level


        mHomeSearch.Step1_Enable = mInitValue_Step1_Enable
        mHomeSearch.Step1_Speed = mInitValue_Step1_Speed
        mHomeSearch.Step2_Enable = mInitValue_Step2_Enable
        mHomeSearch.Step2_Speed = mInitValue_Step2_Speed
        mHomeSearch.Step3_Enable = mInitValue_Step3_Enable
        mHomeSearch.Step3_Speed = mInitValue_Step3_Speed

        mHomeSearch.Offset_Speed = mInitValue_Offset_Speed
        mHomeSearch.DevCounter_Clear = mInitValue_DevCounter_Clear

        'Parameter
        Dim mParameter As MR440AU_ParameterMode.Parameter
        mParameter.Speed_Multiplier = mInitValue_Speed_Multiplier
        mParameter.Acceleration_Rate = mInitValue_Acceleration_Rate
        mParameter.Start_Speed = mInitValue_Start_Speed


        mParameter.Drive_Speed1 = mInitValue_Drive_Speed1
        mParameter.Drive_Speed2 = mInitValue_Drive_Speed2
        mParameter.Drive_Speed3 = mInitValue_Drive_Speed3
        mParameter.Drive_Speed4 = mInitValue_Drive_Speed4

        mParameter.Post_Timer1 = mInitValue_Post_Timer1
        mParameter.Post_Timer2 = mInitValue_Post_Timer2
        mParameter.Post_Timer3 = mInitValue_Post_Timer3

        ' 以下目的pulse数に対する％設定値である。
        mParameter.HomeSearch_LowSpeed = mInitValue_HomeSearch_LowSpeed
        mParameter.HomeSearch_HighSpeed = mInitValue_HomeSearch_HighSpeed
        mParameter.HomeSearch_Offset = mInitValue_HomeSearch_Offset

    End Function

    ''' <summary>
    ''' Full upload of all axes. New Mode(4) and the others give five elements, indices 0 to 4,
    ''' because VB bounds are upper indices. The four read stages fill these local arrays and must
    ''' each return 1. Only then are the results handed to SetVariable_UpLoadToFw and
    ''' SetVariable_FwToAp.
    ''' </summary>
    Private Function MR440AU_UpLoad(ByVal iDispMng As Boolean) As Integer
        Dim mPM_UpLoadMode() As Mode = New Mode(4) {}
        Dim mPM_UpLoadHomeSearch() As HomeSearch = New HomeSearch(4) {}
        Dim mPM_UpLoadParameter() As Parameter = New Parameter(4) {}

        MR440AU_UpLoad = -1

        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            Exit Function
        End If

        ' Uses the same gating as the menu handler, but silently: a busy controller or a driving
        ' axis returns -1 after the timer is restarted.
        MR440AU_Main.MainTimerMng_StopReq()
        If (Check_OperationExe(RunningReq.Req_MR440AUAccess) <> 1) Then
            MR440AU_Main.MainTimerMng_StartReq()
            Exit Function
        End If
        If (Check_DriveState(Axis.ALL) = 1) Then
            MR440AU_Main.MainTimerMng_StartReq()
            Exit Function
        End If
        gMR440AU_Running_Mng = RunningStatus.Running_MR440AUAccess


        ' Stages run in the order MO1, MO2, HOS, Parameter. The first failure resets the running
        ' status, restarts the timer and returns -1, skipping the later stages.
        If UpLoad_MO1(mPM_UpLoadMode, mPM_UpLoadHomeSearch, Axis.ALL) <> 1 Then
            gMR440AU_Running_Mng = RunningStatus.Running_None
            MR440AU_Main.MainTimerMng_StartReq()
            Exit Function
        End If


        If UpLoad_MO2(mPM_UpLoadMode, mPM_UpLoadHomeSearch, Axis.ALL) <> 1 Then
            gMR440AU_Running_Mng = RunningStatus.Running_None
            MR440AU_Main.MainTimerMng_StartReq()
            Exit Function
        End If


        If UpLoad_HOS(mPM_UpLoadMode, mPM_UpLoadHomeSearch, Axis.ALL) <> 1 Then
            gMR440AU_Running_Mng = RunningStatus.Running_None
            MR440AU_Main.MainTimerMng_StartReq()
            Exit Function
        End If


        If UpLoad_Parameter(mPM_UpLoadParameter, Axis.ALL) <> 1 Then
            gMR440AU_Running_Mng = RunningStatus.Running_None
            MR440AU_Main.MainTimerMng_StartReq()
            Exit Function
        End If


        SetVariable_UpLoadToFw(mPM_UpLoadMode, mPM_UpLoadHomeSearch, mPM_UpLoadParameter, Axis.ALL)
        SetVariable_FwToAp(Axis.ALL)
        ' iDispMng controls only the redraw; the variables are updated either way.
        If (iDispMng = True) Then
            Update_Disp()
        End If

        gMR440AU_Running_Mng = RunningStatus.Running_None
        MR440AU_Main.MainTimerMng_StartReq()
        MR440AU_UpLoad = 1
    End Function

    ''' <summary>
    ''' Partial upload entry points. Each picks the NoConnect variant when no port is open,
    ''' otherwise the matching upload for iAxis.
    ''' </summary>
    Public Function MR440AU_UpLoadMng_Mode(ByVal iDispMng As Boolean,
                                      Optional iAxis As Integer = Axis.ALL) As Integer

        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            MR440AU_UpLoadMng_Mode = MR440AU_NoConnectUpLoad_Mode(iDispMng)
        Else
            MR440AU_UpLoadMng_Mode = MR440AU_UpLoad_Mode(iDispMng, iAxis)
        End If

    End Function

    Public Function MR440AU_UpLoadMng_HomeSearch(ByVal iDispMng As Boolean,
                                      Optional iAxis As Integer = Axis.ALL) As Integer

        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            MR440AU_UpLoadMng_HomeSearch = MR440AU_NoConnectUpLoad_HomeSearch(iDispMng)
        Else
            MR440AU_UpLoadMng_HomeSearch = MR440AU_UpLoad_HomeSearch(iDispMng, iAxis)
        End If
    End Function

    Public Function MR440AU_UpLoadMng_Parameter(ByVal iDispMng As Boolean,
                                      Optional iAxis As Integer = Axis.ALL) As Integer

        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            MR440AU_UpLoadMng_Parameter = MR440AU_NoConnectUpLoad_Parameter(iDispMng)
        Else
            MR440AU_UpLoadMng_Parameter = MR440AU_UpLoad_Parameter(iDispMng, iAxis)
        End If

    End Function

    ''' <summary>
    ''' Unlike MR440AU_UpLoad, this reads straight into the form's mPM_Mode and mPM_HomeSearch. It
    ''' does not stop the timer, check exclusivity, set the running status, copy through SetVariable
    ''' or redraw. On failure it still sets Running_None.
    ''' </summary>
    Private Function MR440AU_UpLoad_Mode(ByVal iDispMng As Boolean,
                                      Optional iAxis As Integer = Axis.ALL) As Integer

        MR440AU_UpLoad_Mode = -1

        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            Exit Function
        End If

        If UpLoad_MO1(mPM_Mode, mPM_HomeSearch, iAxis) <> 1 Then
            gMR440AU_Running_Mng = RunningStatus.Running_None
            Exit Function
        End If

        MR440AU_UpLoad_Mode = 1
    End Function

    ''' <summary>
    ''' Runs MO2 and then HOS into the form's arrays. A failing MO2 skips HOS, and the result is -1.
    ''' </summary>
    Private Function MR440AU_UpLoad_HomeSearch(ByVal iDispMng As Boolean,
                                     Optional iAxis As Integer = Axis.ALL) As Integer

        MR440AU_UpLoad_HomeSearch = -1

        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            Exit Function
        End If

        If UpLoad_MO2(mPM_Mode, mPM_HomeSearch, iAxis) <> 1 Then
            gMR440AU_Running_Mng = RunningStatus.Running_None
            Exit Function
        End If

        If UpLoad_HOS(mPM_Mode, mPM_HomeSearch, iAxis) <> 1 Then
            gMR440AU_Running_Mng = RunningStatus.Running_None
            Exit Function
        End If
        MR440AU_UpLoad_HomeSearch = 1
    End Function

    ''' <summary>
    ''' Reads into the form's mPM_Parameter for iAxis and returns 1 or -1, like the other partial
    ''' uploads.
    ''' </summary>
    Private Function MR440AU_UpLoad_Parameter(ByVal iDispMng As Boolean,
                                      Optional iAxis As Integer = Axis.ALL) As Integer
        Dim mPM_UpLoadMode() As Mode = New Mode(4) {}
        Dim mPM_UpLoadHomeSearch() As HomeSearch = New HomeSearch(4) {}
        Dim mPM_UpLoadParameter() As Parameter = New Parameter(4) {}

        MR440AU_UpLoad_Parameter = -1

        If gMR440AU_Select.gSerialPort Is Nothing OrElse gMR440AU_Select.gSerialPort.IsOpen = False Then
            Exit Function
        End If

        If UpLoad_Parameter(mPM_Parameter, iAxis) <> 1 Then
            gMR440AU_Running_Mng = RunningStatus.Running_None
            Exit Function
        End If

        MR440AU_UpLoad_Parameter = 1
    End Function

    ''' <summary>
    ''' Returns 1 without contacting the controller; every Mode field here is set to 0.
    ''' </summary>
    Private Function MR440AU_NoConnectUpLoad_Mode(ByVal iDispMng As Boolean) As Integer

        MR440AU_NoConnectUpLoad_Mode = 1


        'Limit Stop / Active Mode
        Dim mMode As MR440AU_ParameterMode.Mode
        mMode.Limit_Stop_Mode = 0
        mMode.Limit_Active_Level = 0

        'In-Position
        mMode.Servo_Inposition_Enable = 0
        mMode.Servo_Inposition_Level = 0

        'Alarm
        mMode.Servo_Alarm_Enable = 0
        mMode.Servo_Alarm_Level = 0

        ' End Pulse
        mMode.End_Pulse = 0

    End Function

    ''' <summary>
    ''' Returns 1 without contacting the controller. Home-search fields are 0, except Step1_Speed
    ''' and Offset_Speed, which are 1.
    ''' </summary>
    Private Function MR440AU_NoConnectUpLoad_HomeSearch(ByVal iDispMng As Boolean) As Integer

        MR440AU_NoConnectUpLoad_HomeSearch = 1

        'Home Search Mode
        Dim mHomeSearch As MR440AU_ParameterMode.HomeSearch
        mHomeSearch.HomeSearch_Mode = 0

        'Near Home Signal Level
        mHomeSearch.Near_Home_Signal_Level = 0

        'Home Signal Level
        mHomeSearch.Home_Signal_Level = 0

        'Z Signal Level
        mHomeSearch.Z_Signal_Level = 0


        mHomeSearch.Step1_Enable = 0
        mHomeSearch.Step1_Speed = 1
        mHomeSearch.Step2_Enable = 0
        mHomeSearch.Step2_Speed = 0
        mHomeSearch.Step3_Enable = 0
        mHomeSearch.Step3_Speed = 0

        mHomeSearch.Offset_Speed = 1
        mHomeSearch.DevCounter_Clear = 0

    End Function

    ''' <summary>
    ''' Returns 1 without contacting the controller, using the same mInitValue_ defaults as
    ''' MR440AU_NoConnectUpLoad rather than zeros.
    ''' </summary>
    Private Function MR440AU_NoConnectUpLoad_Parameter(ByVal iDispMng As Boolean) As Integer

        MR440AU_NoConnectUpLoad_Parameter = 1

        'Parameter
        Dim mParameter As MR440AU_ParameterMode.Parameter
        mParameter.Speed_Multiplier = mInitValue_Speed_Multiplier
        mParameter.Acceleration_Rate = mInitValue_Acceleration_Rate
        mParameter.Start_Speed = mInitValue_Start_Speed


        mParameter.Drive_Speed1 = mInitValue_Drive_Speed1
        mParameter.Drive_Speed2 = mInitValue_Drive_Speed2
        mParameter.Drive_Speed3 = mInitValue_Drive_Speed3
        mParameter.Drive_Speed4 = mInitValue_Drive_Speed4

        mParameter.Post_Timer1 = mInitValue_Post_Timer1
        mParameter.Post_Timer2 = mInitValue_Post_Timer2
        mParameter.Post_Timer3 = mInitValue_Post_Timer3

        ' 以下目的pulse数に対する％設定値である。
        mParameter.HomeSearch_LowSpeed = mInitValue_HomeSearch_LowSpeed
        mParameter.HomeSearch_HighSpeed = mInitValue_HomeSearch_HighSpeed
        mParameter.HomeSearch_Offset = mInitValue_HomeSearch_Offset

    End Function

End Class
