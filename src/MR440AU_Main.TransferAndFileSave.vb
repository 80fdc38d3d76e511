' Moves MR440AU parameters and programs between the controller and the application over the serial
' port, and writes the held parameter, scale and program data as text sections into a StreamWriter
' the caller supplies. Each transfer routine stops the main polling timer and refuses to run while
' another access is active or any of the four axes is driving. It then sets gMR440AU_Running_Mng
' to 2 and opens a modal transfer dialog. On return it copies the results into the parameter form
' and speed display, sets the flag back to 0 and restarts the timer. The save routines only write
' lines; the caller owns the writer and chooses which sections to write and in what order. Program
' rows are read from the program editor's DataGridView, so that form is shown before its rows are
' read.
Imports System.IO
Imports System.Math

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form


    ' *************************************************************************************************
    '	機能：MR440AU パラメータをアップロード/ダウンロード Windowを立ち上げる一つ手前の処理
    '	引数：in iAxis (X:1, Y:2, Z:4, U:8 / All:15)
    '	戻値：なし
    ' **************************************************************************************************/
    Private Sub ParameterDownLoad_CommMng(ByVal iAxis As Integer)
        ' The dialog is modal, so everything after ShowDialog runs only once the transfer window
        ' has closed, and the outcome is read back through Get_UpLoadDownLoad_Result rather than
        ' from the dialog object.
        Dim mMR440AU_DULoad As MR440AU_UpLoadDownLoad
        Dim ret As Integer

        ' Without an open port the method returns before the timer is stopped, so this exit has
        ' nothing to restart.
        If gMR440AU_Select.gSerialPort Is Nothing Then Return
        If gMR440AU_Select.gSerialPort.IsOpen = False Then Return
        ' Every exit after this point must call MainTimerMng_StartReq, otherwise polling stays
        ' stopped after the method returns.
        Call MainTimerMng_StopReq()

        '各軸の駆動状態を確認
        If Check_OperationExe(RunningReq.Req_MR440AUAccess) <> 1 Then
            ' Check_OperationExe must report 1 for this access to go ahead; any other value aborts
            ' with the shared "other operation running" message.
            MessageBox.Show(mMain_ParameterDownLoad_Error_OtherRun_Message, mComm_Info_Error)
            Call MainTimerMng_StartReq()
            Return
        End If
        'X軸 or Y軸 or Z軸 or U軸の駆動状態を確認
        If Check_DriveState(&HF) = 1 Then
            ' The mask &HF covers all four axes (X:1, Y:2, Z:4, U:8), so the transfer is refused
            ' if any one of them reports a drive state of 1.
            MessageBox.Show(mMain_ParameterDownLoad_Error_OtherRun_Message, mComm_Info_Error)
            Call MainTimerMng_StartReq()
            Return
        End If

        ' Set to 2 only after both checks pass, and set back to 0 on every branch that follows the
        ' dialog.
        gMR440AU_Running_Mng = 2

        ' PRM DL WINDOW
        mMR440AU_DULoad = New MR440AU_UpLoadDownLoad(mMR440AU_ParameterMode, 2, iAxis)
        ' The second constructor argument is 2 here, while ParameterUpLoad_CommMng passes 1. Both
        ' pass the same mMR440AU_ParameterMode form and the axis mask unchanged.
        mMR440AU_DULoad.ShowDialog()

        ' 結果取得
        ret = Get_UpLoadDownLoad_Result()

        ' Result 1 pushes the application-side values to the firmware-side variables for iAxis and
        ' refreshes the main speed display. Result 6 ends quietly. Every other result shows the
        ' download error.
        Select Case ret
            Case 1
                'パラメータデータを更新
                Call mMR440AU_ParameterMode.SetVariable_ApToFw(iAxis)       ' AP->FW VARIABLE SET
                ' SetVariable_ApToFw must run before this call so the main speed variables are
                ' copied from the values that were just set for the selected axes.
                Call mMR440AU_ParameterMode.SetSpeedParameter_FwToMainVariable()
                Call UpDate_DispSpeedInfo()
            ' Result 6 clears the running flag and restarts the timer without showing any message.
            Case 6 : gMR440AU_Running_Mng = 0 : Call MainTimerMng_StartReq() : Exit Sub
            ' Any result other than 1 or 6, including unexpected codes, is reported as a download
            ' failure, and no parameter variables are changed.
            Case Else
                MessageBox.Show(mMain_ParameterDownLoad_Error_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                gMR440AU_Running_Mng = 0
                Call MainTimerMng_StartReq()
                Exit Sub
        End Select

        ' Only result 1 reaches this point; the other two branches have already cleaned up and
        ' exited.
        gMR440AU_Running_Mng = 0
        Call MainTimerMng_StartReq()

    End Sub

    ''' <summary>
    ''' Runs a full parameter upload and then a full program upload. Each call stops and restarts
    ''' the timer and repeats the drive checks on its own, so the second one can still be refused
    ''' after the first has succeeded.
    ''' </summary>
    Private Sub ALLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ALLToolStripMenuItem.Click
        'Parameter
        Call ParameterUpLoad_CommMng(&HF)
        'Program
        Call ProgramUpLoad_CommMng(&HF)
    End Sub

    ''' <summary>
    ''' The menu handlers that follow pass a single-axis mask (1, 2, 4 or 8) or &amp;HF for all axes
    ''' straight through to the upload routine.
    ''' </summary>
    Private Sub ALLToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ALLToolStripMenuItem1.Click
        'Program
        Call ProgramUpLoad_CommMng(&HF)
    End Sub

    Private Sub XaxisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles XaxisToolStripMenuItem.Click
        'Program X
        Call ProgramUpLoad_CommMng(1)
    End Sub

    Private Sub YaxisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles YaxisToolStripMenuItem.Click
        'Program y
        Call ProgramUpLoad_CommMng(2)
    End Sub

    Private Sub ZaxisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZaxisToolStripMenuItem.Click
        'Program Z
        Call ProgramUpLoad_CommMng(4)
    End Sub

    Private Sub UaxisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UaxisToolStripMenuItem.Click
        'Program U
        Call ProgramUpLoad_CommMng(8)
    End Sub

    Private Sub ALLToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ALLToolStripMenuItem2.Click
        'Parameter
        Call ParameterUpLoad_CommMng(&HF)
    End Sub

    Private Sub XaxisToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles XaxisToolStripMenuItem1.Click
        'Parameter X
        Call ParameterUpLoad_CommMng(1)
    End Sub

    Private Sub YaxisToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles YaxisToolStripMenuItem1.Click
        'Parameter Y
        Call ParameterUpLoad_CommMng(2)
    End Sub

    Private Sub ZaxisToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ZaxisToolStripMenuItem1.Click
        'Parameter Z
        Call ParameterUpLoad_CommMng(4)
    End Sub

    Private Sub UaxisToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles UaxisToolStripMenuItem1.Click
        'Parameter U
        Call ParameterUpLoad_CommMng(8)
    End Sub

    '------------------------------------------------------
    ' PRGUPLOAD Commミドルウエア
    '------------------------------------------------------
    Private Sub ProgramUpLoad_CommMng(ByVal iAxis As Integer)
        ' Unlike the parameter routines, this one returns focus to the main form with Activate()
        ' on every exit, because it has already brought the program editor to the front.
        Dim mMR440AU_UUILoadSlct As MR440AU_DULoadSlct

        ' The editor is shown even when no port is open, so the user always sees it, whether or
        ' not an upload follows.
        If mMR440AU_ProgramEdit.Visible Then
            mMR440AU_ProgramEdit.Activate()
        End If

        'Form表示
        mMR440AU_ProgramEdit.Show()

        ' This exit comes before the timer is stopped, so no restart is needed here.
        If gMR440AU_Select.gSerialPort Is Nothing Then
            Activate()
            Exit Sub
        End If
        If gMR440AU_Select.gSerialPort.IsOpen = False Then
            Activate()
            Exit Sub
        End If

        'PCダウンロード中にポーリングが走ると通信プロトコルが崩れるため
        'ポーリングスレッドを停止する
        Call MainTimerMng_StopReq()

        '駆動状態を確認
        If Check_OperationExe(RunningReq.Req_MR440AUAccess) <> 1 Then
            ' Both refusal paths restart the timer and give focus back to the main form before
            ' exiting.
            MessageBox.Show(mMain_ProgramUpLoad_Error_OtherRun_Message, mComm_Info_Error)
            Call MainTimerMng_StartReq()
            Activate()
            Exit Sub
        End If

        'X軸 or Y軸 or Z軸 or U軸の駆動状態を確認
        If Check_DriveState(&HF) = 1 Then
            MessageBox.Show(mMain_ProgramUpLoad_Error_OtherRun_Message, mComm_Info_Error)
            Call MainTimerMng_StartReq()
            Activate()
            Exit Sub
        End If

        ' Marks the transfer as running while the selection dialog is open; both exits after the
        ' dialog reset it to 0.
        gMR440AU_Running_Mng = 2

        ' The dialog receives the editor form itself, so it works on the editor's grid directly
        ' and nothing is copied back here.
        mMR440AU_UUILoadSlct = New MR440AU_DULoadSlct(mMR440AU_ProgramEdit, 2, iAxis)
        mMR440AU_UUILoadSlct.ShowDialog()

        ' The port is checked again because it can be closed while the dialog is open. In that
        ' case the edit rows for iAxis are cleared, and the speed update and scale conversion are
        ' skipped.
        If gMR440AU_Select.gSerialPort.IsOpen = False Then
            ' CLEAR PROGRAM CONT
            Call mMR440AU_ProgramEdit.Clear_EditRow(iAxis)
            gMR440AU_Running_Mng = 0
            Call MainTimerMng_StartReq()
            Exit Sub
        End If

        ' This path does not call Get_UpLoadDownLoad_Result, so the speed refresh and scale
        ' conversion run whenever the port is still open, whatever the dialog's outcome.
        Call mMR440AU_ParameterMode.SetSpeedParameter_FwToMainVariable()
        Call UpDate_DispSpeedInfo()

        'CMD,DATAのスケール変換
        Call mMR440AU_ProgramEdit.Set_ScaleDATAOfCMD()

        ' CLEAR PROGRAM CONT
        Call mMR440AU_ProgramEdit.Clear_EditRow(iAxis)

        ' The flag is cleared before polling restarts, so the timer never resumes while the
        ' transfer is still marked as running.
        gMR440AU_Running_Mng = 0

        Call MainTimerMng_StartReq()

        ' Returns focus to the main form, which the editor took at the start.
        Activate()

    End Sub

    '------------------------------------------------------
    ' PRMUPLOAD Commミドルウエア
    '------------------------------------------------------
    Private Sub ParameterUpLoad_CommMng(ByVal iAxis As Integer)
        ' mSpeed_X is an axis bit (1, 2, 4, 8) and mSPeedInfo is a 1-based index into SpeedInfo
        ' for the same axis; both default to X in case no speed-axis option is checked.
        Dim mMR440AU_UvLoad As MR440AU_UpLoadDownLoad

        '-追加F-Pulse/P-Pulse切離し
        Dim mSpeed_X As Integer = 1
        Dim mSPeedInfo As Integer = 1
        Dim ret As Integer


        ' These exits come before the timer is stopped, so nothing needs restarting.
        If gMR440AU_Select.gSerialPort Is Nothing Then Return
        If gMR440AU_Select.gSerialPort.IsOpen = False Then Return

        'PCダウンロード中にポーリングが走ると通信プロトコルが崩れるため
        'ポーリングスレッドを停止する
        Call MainTimerMng_StopReq()

        '各軸の駆動状態を確認
        If Check_OperationExe(RunningReq.Req_MR440AUAccess) <> 1 Then
            MessageBox.Show(mMain_ParameterUpLoad_Error_OtherRun_Message, mComm_Info_Error)
            Call MainTimerMng_StartReq()
            Return
        End If
        'X軸 or Y軸 or Z軸 or U軸の駆動状態を確認
        If Check_DriveState(&HF) = 1 Then
            MessageBox.Show(mMain_ParameterUpLoad_Error_OtherRun_Message, mComm_Info_Error)
            Call MainTimerMng_StartReq()
            Return
        End If

        ' Set to 2 only after both checks pass; every result branch below resets it to 0.
        gMR440AU_Running_Mng = 2

        ' PRM UL WINDOW
        mMR440AU_UvLoad = New MR440AU_UpLoadDownLoad(mMR440AU_ParameterMode, 1, iAxis)
        ' Mode argument 1 here, where ParameterDownLoad_CommMng passes 2 to the same dialog type.
        mMR440AU_UvLoad.ShowDialog()

        ' 結果取得
        ret = Get_UpLoadDownLoad_Result()

        ' Result 1 loads the uploaded data into the parameter form and speed display, result 6
        ' ends quietly, and any other code shows the upload error.
        Select Case ret
            Case 1
                'APのメモリへFWのデータを書き込む
                Call mMR440AU_ParameterMode.SetVariable_UpLoadToFw(mMR440AU_ParameterMode.mPM_Mode, _
                                                         mMR440AU_ParameterMode.mPM_HomeSearch, _
                                                         mMR440AU_ParameterMode.mPM_Parameter, iAxis)
                ' The order matters: the uploaded mode, home-search and parameter blocks go to the
                ' firmware-side variables first, then to the application side, then to the screen
                ' and the main speed variables.
                Call mMR440AU_ParameterMode.SetVariable_FwToAp(iAxis)
                Call mMR440AU_ParameterMode.Update_Disp()
                Call mMR440AU_ParameterMode.SetSpeedParameter_FwToMainVariable()
                '-追加F-Pulse/P-Pulse切離し
                If Slct_SpeedAxis_X.Checked Then
                    ' Maps the checked speed-axis option to both the bit and the index. For
                    ' example, Z checked gives mSpeed_X = 4 and mSPeedInfo = 3, so the call below
                    ' receives 4 and SpeedInfo(3).Mode.
                    mSpeed_X = 1
                    mSPeedInfo = 1
                ElseIf Slct_SpeedAxis_Y.Checked Then
                    mSpeed_X = 2
                    mSPeedInfo = 2
                ElseIf Slct_SpeedAxis_Z.Checked Then
                    mSpeed_X = 4
                    mSPeedInfo = 3
                ElseIf Slct_SpeedAxis_U.Checked Then
                    mSpeed_X = 8
                    mSPeedInfo = 4
                End If
                ' Refreshes the displayed speed data for whichever axis the main form currently
                ' shows, whatever iAxis was uploaded.
                Call DispSpeedInfo_SpeedData(mSpeed_X, SpeedInfo(mSPeedInfo).Mode)


            ' Same quiet exit as in the download routine: the flag is cleared and polling
            ' restarts, with no message.
            Case 6 : gMR440AU_Running_Mng = 0 : Call MainTimerMng_StartReq() : Exit Sub
            Case Else
                ' Any other result leaves the parameter form unchanged and only reports the
                ' failure.
                MessageBox.Show(mMain_ParameterUpLoad_Error_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                gMR440AU_Running_Mng = 0
                Call MainTimerMng_StartReq()
                Exit Sub
        End Select

        ' Only result 1 reaches this common cleanup.
        gMR440AU_Running_Mng = 0
        Call MainTimerMng_StartReq()

    End Sub

    '************************************************************************
    'UPLOAD PARAMETER FILE SAVE
    '************************************************************************
    Public Function SaveFile_Parameter(ByVal iFile As StreamWriter) As Integer
        ' Always returns 1; failures from the writer are not caught here and reach the caller as
        ' exceptions.
        Dim ret As Integer
        Dim fStr As String
        Dim wStr As String
        Dim rStr As String
        Dim mAxis As Integer
        Dim mCnt As Integer
        Dim mTitle As String = ""
        ' The application's assembly version is written below under the "#App" line.
        Dim fVer As System.Version = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version
        Dim mPulse As Double
        Dim mIndex As Integer
        ' These placeholders are written to the file when no open port is available to supply
        ' firmware version and release values.
        Dim Format_mVer As String = "--.--.--"
        Dim Format_mRel As String = "--.--.--"

        ' The writer is not checked, so the caller must pass an open StreamWriter.
        ret = 1

        ' MR440AU MODE
        fStr = ""
        fStr += "# MR440AU Data file "
        wStr = Now.ToShortDateString
        ' The header stamps the current local time as yyyy-MM-dd HH:mm:ss after the fixed title;
        ' the short-date string built just before it is not written.
        rStr = Format(Now(), "yyyy-MM-dd HH:mm:ss")
        fStr += rStr
        iFile.WriteLine(fStr)

        fStr = ""
        fStr += "# "
        iFile.WriteLine(fStr)

        fStr = ""
        fStr += "# "
        iFile.WriteLine(fStr)

        fStr = ""
        iFile.WriteLine(fStr)

        fStr = ""
        fStr += "# MR440AU Mode(Option) "
        iFile.WriteLine(fStr)

        ' The mode value is written as its own line, between the "# MR440AU Mode(Option)" comment
        ' line and two blank lines.
        fStr = ""
        fStr += gMR440AU_Select.Mode.ToString
        iFile.WriteLine(fStr)
        fStr = ""
        iFile.WriteLine(fStr)
        fStr = ""
        iFile.WriteLine(fStr)

        ' MR440AU VERSION
        Dim AppVer As String = fVer.ToString

        ' DRIVER CHECK
        If gMR440AU_Select.gSerialPort IsNot Nothing Then
            ' Firmware version and release are taken from gMR440AU_Select only while the port is
            ' open, so a file saved offline records the placeholders instead.
            If gMR440AU_Select.gSerialPort.IsOpen Then
                Format_mVer = gMR440AU_Select.Ver
                Format_mRel = gMR440AU_Select.Rel
            End If
        End If

        ' fStr is still empty here, so this writes one more blank line before the version block.
        iFile.WriteLine(fStr)
        fStr = ""
        fStr += "# MR440AU Version "
        iFile.WriteLine(fStr)
        fStr = "#App "
        iFile.WriteLine(fStr)
        fStr = AppVer
        iFile.WriteLine(fStr)
        fStr = "#Firm "
        iFile.WriteLine(fStr)
        ' Firmware version and release share one line, separated by a comma.
        fStr = Format_mVer
        fStr += ","
        fStr += Format_mRel
        iFile.WriteLine(fStr)
        fStr = ""
        iFile.WriteLine(fStr)
        fStr = ""
        iFile.WriteLine(fStr)

        fStr = ""
        fStr += "# Contorl parameter "
        iFile.WriteLine(fStr)
        ' fStr holds a CR/LF pair and WriteLine adds its own line ending, so this step produces
        ' two empty lines.
        fStr = ""
        fStr += ControlChars.CrLf
        iFile.WriteLine(fStr)

        '----------------------------------------------
        ' DATA
        '----------------------------------------------
        For mAxis = 1 To 4

            ' mAxis runs 1 to 4 and is also the index into the Mode, HomeSearch, Parameter and
            ' gMR440AU_ScaleInfo arrays, so those arrays must hold axes at indexes 1 to 4.
            Select Case mAxis
                Case 1 : mTitle = "# X axis"
                Case 2 : mTitle = "# Y axis"
                Case 3 : mTitle = "# Z axis"
                Case 4 : mTitle = "# U axis"
            End Select

            ' AXIS
            fStr = ""
            fStr += mTitle
            iFile.WriteLine(fStr)
            ' MODE
            fStr = ""
            fStr += "# MODE"
            iFile.WriteLine(fStr)
            fStr = ""
            ' Each section writes one comma-separated line whose fields are chosen and ordered by
            ' a code list (gMR440AU_File_MODE here). The list ends at the first zero code, so it
            ' must contain a zero or the index runs past its end.
            mCnt = 0
            Do
                'Title
                If mMR440AU_ParameterMode.gMR440AU_File_MODE(mCnt) = 0 Then
                    ' The line is written only when the zero code is reached, so an empty code
                    ' list still produces one empty line.
                    iFile.WriteLine(fStr)
                    Exit Do
                End If

                ' A code with no matching Case adds an empty field, but the comma after it is
                ' still added, so the number of columns always follows the code list.
                Select Case mMR440AU_ParameterMode.gMR440AU_File_MODE(mCnt)
                    Case &H1
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Mode(mAxis).Limit_Stop_Mode.ToString
                    Case &H2
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Mode(mAxis).Limit_Active_Level.ToString
                    Case &H3
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Mode(mAxis).Servo_Inposition_Enable.ToString
                    Case &H4
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Mode(mAxis).Servo_Inposition_Level.ToString
                    Case &H5
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Mode(mAxis).Servo_Alarm_Enable.ToString
                    Case &H6
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Mode(mAxis).Servo_Alarm_Level.ToString
                    ' These codes, and &HE0, always write a literal 0 instead of a stored value.
                    Case &HA1
                        fStr += "0"
                    Case &HA2
                        fStr += "0"
                    Case &HA3
                        fStr += "0"
                    Case &H7
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Mode(mAxis).End_Pulse.ToString
                    Case &HE0
                        fStr += "0"
                End Select

                ' A comma is added only when the next code is not zero, so no line ends with a
                ' comma. For example, the code list {&H1, &H2, 0} gives "stop mode,active level"
                ' with one comma.
                mCnt += 1
                If mMR440AU_ParameterMode.gMR440AU_File_MODE(mCnt) <> 0 Then
                    fStr += ","
                End If
            Loop
            ' Clears fStr and writes a blank line to separate this section from the next.
            fStr = ""
            iFile.WriteLine(fStr)

            ' HOME SEARCH
            fStr = ""
            fStr += "# HOME SEARCH"
            iFile.WriteLine(fStr)
            fStr = ""
            mCnt = 0
            Do
                ' Same zero-terminated pattern, driven by gMR440AU_File_HOM and reading from the
                ' HomeSearch block for this axis.
                If mMR440AU_ParameterMode.gMR440AU_File_HOM(mCnt) = 0 Then
                    iFile.WriteLine(fStr)
                    Exit Do
                End If
                ' Codes &H8 to &H13 select home-search fields; &HE0 writes a literal 0, and any
                ' other code leaves an empty field.
                Select Case mMR440AU_ParameterMode.gMR440AU_File_HOM(mCnt)
                    Case &H8
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).HomeSearch_Mode.ToString
                    Case &H9
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Near_Home_Signal_Level.ToString
                    Case &HA
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Home_Signal_Level.ToString
                    Case &HB
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Z_Signal_Level.ToString
                    Case &HC
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Step1_Enable.ToString
                    Case &HD
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Step1_Speed.ToString
                    Case &HE
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Step2_Enable.ToString
                    Case &HF
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Step2_Speed.ToString
                    Case &H10
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Step3_Enable.ToString
                    Case &H11
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Step3_Speed.ToString
                    Case &H12
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).Offset_Speed.ToString
                    Case &H13
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(mAxis).DevCounter_Clear.ToString
                    Case &HE0
                        fStr += "0"
                End Select

                ' The look-ahead comma rule also applies here.
                mCnt += 1
                If mMR440AU_ParameterMode.gMR440AU_File_HOM(mCnt) <> 0 Then
                    fStr += ","
                End If
            Loop
            ' Blank separator line after the home-search data.
            fStr = ""
            iFile.WriteLine(fStr)


            'Parameter
            fStr = ""
            fStr += "# PARAMETER"
            iFile.WriteLine(fStr)
            fStr = ""

            mCnt = 0
            Do
                ' Same pattern again, driven by gMR440AU_File_PARAM and reading from the Parameter
                ' block.
                If mMR440AU_ParameterMode.gMR440AU_File_PARAM(mCnt) = 0 Then
                    iFile.WriteLine(fStr)
                    Exit Do
                End If

                ' Only &H14 to &H20 are handled here; unlike the other two sections there is no
                ' &HE0 case, so that code would give an empty field.
                Select Case mMR440AU_ParameterMode.gMR440AU_File_PARAM(mCnt)
                    Case &H14
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Speed_Multiplier.ToString
                    Case &H15
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Acceleration_Rate.ToString
                    Case &H16
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Start_Speed.ToString
                    Case &H17
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Drive_Speed1.ToString
                    Case &H18
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Drive_Speed2.ToString
                    Case &H19
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Drive_Speed3.ToString
                    Case &H1A
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Drive_Speed4.ToString
                    Case &H1B
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Post_Timer1.ToString
                    Case &H1C
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Post_Timer2.ToString
                    Case &H1D
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).Post_Timer3.ToString
                    Case &H1E
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).HomeSearch_LowSpeed.ToString
                    Case &H1F
                        fStr += mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).HomeSearch_HighSpeed.ToString
                    Case &H20
                        ' The home-search offset is stored as an integer pulse count and is
                        ' written in the axis's selected scale unit.
                        mIndex = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(mAxis).HomeSearch_Offset_Pulse
                        ' Slct 1, or any value outside 1 to 4, writes the raw count; 2 to 4
                        ' multiply by ValueOf1Pulse at the same index. For example, 100 pulses
                        ' with Slct 2 and ValueOf1Pulse(2) = 0.01 is written as 1.
                        Select Case gMR440AU_ScaleInfo(mAxis).Slct
                            Case 1 : mPulse = mIndex
                            Case 2 : mPulse = mIndex * gMR440AU_ScaleInfo(mAxis).ValueOf1Pulse(2)
                            Case 3 : mPulse = mIndex * gMR440AU_ScaleInfo(mAxis).ValueOf1Pulse(3)
                            Case 4 : mPulse = mIndex * gMR440AU_ScaleInfo(mAxis).ValueOf1Pulse(4)
                            Case Else : mPulse = mIndex
                        End Select
                        fStr += mPulse.ToString
                End Select
                ' The comma is added only when another code follows.
                mCnt += 1
                If mMR440AU_ParameterMode.gMR440AU_File_PARAM(mCnt) <> 0 Then
                    fStr += ","
                End If
            Loop

            ' Two blank lines close each axis block.
            fStr = ""
            iFile.WriteLine(fStr)
            fStr = ""
            iFile.WriteLine(fStr)

        Next

        Return ret
    End Function

    ''' <summary>
    ''' Writes a "# SCALE" section: one line with each axis's scale selection, then four lines of
    ''' per-pulse values. Always returns 1.
    ''' </summary>
    Public Function SaveFile_Scale(ByVal iFile As StreamWriter) As Integer
        Dim ret As Integer
        Dim fStr As String
        Dim mAxis As Integer
        Dim mAxis_W As Integer
        Dim i As Integer
        ret = 1

        fStr = ""
        iFile.WriteLine(fStr)
        fStr = ""
        fStr += "# SCALE"
        iFile.WriteLine(fStr)

        ' SCALE
        fStr = ""

        ' Slct values 1 to 4 are written as 0 to 3, and any other value is written as 0, so the
        ' file uses a zero-based selection.
        For mAxis = 1 To 4
            Select Case gMR440AU_ScaleInfo(mAxis).Slct
                Case 1 : fStr += "0"
                Case 2 : fStr += "1"
                Case 3 : fStr += "2"
                Case 4 : fStr += "3"
                Case Else : fStr += "0"
            End Select
            ' A comma follows only the first three axes, so the line always has exactly four
            ' fields.
            If mAxis <= 3 Then fStr += ","
        Next
        iFile.WriteLine(fStr)

        ' The table is written transposed: line i holds ValueOf1Pulse(i) for axes X, Y, Z, U, so
        ' there is one line per scale unit rather than one per axis.
        For i = 1 To 4
            fStr = ""
            ' Axis indexes 1 to 4 match those used for gMR440AU_ScaleInfo in SaveFile_Parameter.
            For mAxis_W = 1 To 4
                fStr += gMR440AU_ScaleInfo(mAxis_W).ValueOf1Pulse(i).ToString
                If mAxis_W <= 3 Then fStr += ","
            Next
            iFile.WriteLine(fStr)
        Next

        ' Two blank lines end the scale section.
        fStr = ""
        iFile.WriteLine(fStr)
        fStr = ""
        iFile.WriteLine(fStr)

        Return ret
    End Function

    ''' <summary>
    ''' Writes one line per program register, from 0 to gProgramMax - 1, between a tag line and "#
    ''' PRGEND". iFileSave chooses between the "# PROGRAM" file header with a column-name line and
    ''' gOpeHisInfo_ProgramTag with no column line.
    ''' </summary>
    Public Function SaveFile_Program(ByVal iFile As StreamWriter, Optional ByVal iFileSave As Boolean = True) As Integer
        Dim ret As Integer
        Dim register As Integer
        Dim fStrProgram As String
        Dim fStr As String

        ret = 1

        ' The rows are read from the editor's DataGridView, so the form is brought up first;
        ' Activate() at the end gives focus back to the main form.
        If mMR440AU_ProgramEdit.Visible Then
            mMR440AU_ProgramEdit.Activate()
        End If

        'Form表示
        mMR440AU_ProgramEdit.Show()

        fStr = ""
        iFile.WriteLine(fStr)
        fStr = ""
        ' With iFileSave False the section is tagged with gOpeHisInfo_ProgramTag instead of the
        ' file header.
        If iFileSave Then
            fStr += "# PROGRAM"
        Else
            fStr += gOpeHisInfo_ProgramTag
        End If
        iFile.WriteLine(fStr)
        ' The column-name line lists 20 fields, matching the 20 quoted fields that
        ' GetFileStr_Program returns for each register.
        If iFileSave Then
            fStr = "CMD,DATA,SPD,TIM,COMMENT,CMD,DATA,SPD,TIM,COMMENT,CMD,DATA,SPD,TIM,COMMENT,CMD,DATA,SPD,TIM,COMMENT"
            iFile.WriteLine(fStr)
        End If

        ' PROGRAM
        For register = 0 To mMR440AU_ProgramEdit.gProgramMax - 1
            ' The grid must have at least gProgramMax rows, because each register index is used
            ' directly as a row index.
            fStrProgram = GetFileStr_Program(register, iFileSave)

            iFile.WriteLine(fStrProgram)
        Next

        ' The end marker is written in both modes.
        fStr = "# PRGEND"
        iFile.WriteLine(fStr)

        ' Returns focus to the main form after the editor was shown.
        Activate()
        Return ret
    End Function

    ''' <summary>
    ''' Builds one CSV line for a grid row by wrapping each cell value in double quotes
    ''' (Chr(&amp;H22)). The first loop reads cells 1 to 5 and 7 to 11; the second reads cells 14 to
    ''' 18 and 20 to 24.
    ''' </summary>
    Public Function GetFileStr_Program(ByVal iReg As Integer, ByVal iFileSave As Boolean) As String
        Dim retPrg As String
        Dim fStr As String
        Dim wStr As String
        Dim i As Integer
        fStr = ""
        retPrg = ""

        ' Each pass of this loop adds five quoted fields, each followed by a comma. With i = 0 it
        ' reads cells 1 to 5, and with i = 1 it reads cells 7 to 11.
        For i = 0 To 1
            fStr += Chr(&H22)
            ' Cell values are appended exactly as they are stored; quotes or commas inside a value
            ' are not escaped.
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 1).Value
            fStr += Chr(&H22)
            fStr += ","
            ' 命令
            fStr += Chr(&H22)
            If iFileSave Then
                wStr = mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 2).Value
                fStr += wStr
            Else
                fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 2).Value
            End If

            fStr += Chr(&H22)
            fStr += ","

            ' データ
            fStr += Chr(&H22)
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 3).Value
            fStr += Chr(&H22)
            fStr += ","

            ' スピード
            fStr += Chr(&H22)
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 4).Value
            fStr += Chr(&H22)
            fStr += ","

            ' タイマー
            fStr += Chr(&H22)
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 5).Value
            fStr += Chr(&H22)
            fStr += ","
        Next

        'コメント
        For i = 0 To 1
            ' This loop reads cells 14 to 18 when i = 0 and cells 20 to 24 when i = 1, giving 10
            ' more fields.
            fStr += Chr(&H22)
            ' Cell 14 is read by the second loop; cells 12, 13 and 19 are skipped by both loops.
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 14).Value
            fStr += Chr(&H22)
            fStr += ","

            ' 命令
            fStr += Chr(&H22)
            If iFileSave Then
                wStr = mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 15).Value
                fStr += wStr
            Else
                fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 15).Value
            End If
            fStr += Chr(&H22)
            fStr += ","

            ' データ
            fStr += Chr(&H22)
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 16).Value
            fStr += Chr(&H22)
            fStr += ","

            ' スピード
            fStr += Chr(&H22)
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 17).Value
            fStr += Chr(&H22)
            fStr += ","

            ' タイマー
            fStr += Chr(&H22)
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 18).Value
            fStr += Chr(&H22)
            ' The comma is left out after the final field, so the line ends on a closing quote.
            If i = 0 Then
                fStr += ","
            End If
        Next
        ' The finished line holds 20 quoted fields separated by 19 commas.
        retPrg = fStr

        Return retPrg

    End Function

    ' ****************************************************************
    'UPLOAD PROGRAM PULSE FILE SAVE
    '                '-追加F-Pulse/P-Pulse切離し'
    ' ****************************************************************/
    Public Function SaveFile_Program_Pulse(ByVal iFile As StreamWriter) As Integer
        ' Writes the gOpeHisInfo_ProgramPulseTag section, with one line per register and no
        ' column-name line or end marker. Always returns 1.
        Dim ret As Integer
        Dim register As Integer
        Dim fStrProgram As String
        Dim fStr As String

        ret = 1

        '-追加F-Pulse/P-Pulse切離し'
        If mMR440AU_ProgramEdit.Visible Then
            mMR440AU_ProgramEdit.Activate()
        End If

        'Form表示
        mMR440AU_ProgramEdit.Show()
        '-追加F-Pulse/P-Pulse切離し終'

        fStr = ""
        iFile.WriteLine(fStr)
        fStr = ""
        ' The section has a blank line and then the pulse tag before the register lines.
        fStr += gOpeHisInfo_ProgramPulseTag
        iFile.WriteLine(fStr)

        ' PROGRAM
        For register = 0 To mMR440AU_ProgramEdit.gProgramMax - 1
            ' Uses the same register range as SaveFile_Program, so the grid must hold at least
            ' gProgramMax rows.
            fStrProgram = GetFileStr_Program_Pulse(register)

            '-追加F-Pulse/P-Pulse切離し'
            iFile.WriteLine(fStrProgram)
        Next

        ' Returns focus to the main form, which the editor took when it was shown.
        Activate()
        Return ret
    End Function

    '                           '-追加F-Pulse/P-Pulse切離し'
    Public Function GetFileStr_Program_Pulse(ByVal iReg As Integer) As String
        ' Returns four quoted fields per row: cells 6 and 12 from the first loop, then cells 19
        ' and 25 from the second. These are cells that GetFileStr_Program does not read.
        Dim retPrg As String

        Dim fStr As String
        Dim i As Integer

        ' The caller passes only the row index, so this method always reads the same four cell
        ' positions.
        fStr = ""
        retPrg = ""

        ' 命令
        For i = 0 To 1

            ' Both fields from this loop are followed by a comma, because the second loop supplies
            ' more fields.
            fStr += Chr(&H22)
            ' With i = 0 this reads cell 6, and with i = 1 cell 12.
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 6).Value
            fStr += Chr(&H22)
            fStr += ","
        Next

        'コメント
        For i = 0 To 1
            ' This loop reads cell 19, then cell 25.
            fStr += Chr(&H22)
            fStr += mMR440AU_ProgramEdit.DGV_Program.Rows(iReg).Cells(i * &H6 + 19).Value
            fStr += Chr(&H22)
            ' Only the first field of this loop gets a trailing comma, so the line has four fields
            ' and three commas.
            If i = 0 Then
                fStr += ","
            End If
        Next

        retPrg = fStr
        Return retPrg

    End Function

End Class
