' Moves per-axis registers between the editor and the MR440AU controller over the serial port, as
' a download or an upload run on a BackgroundWorker behind a progress dialog. Download fetches
' each register from MR440AU_ProgramEdit and sends write commands, plus comment commands where
' enabled. It throttles on a per-axis send count and steps back when the shared error slot is
' raised or a wait times out. Upload sends one read at a time and waits for the reply passed in
' through Set_ProgFlag. Worker and buttons coordinate through locked Shared fields, chiefly the
' gTrans state. Load counts registers and starts the worker; completion reports the result and a
' timer closes the form.
Option Explicit On

Imports System.ComponentModel
Imports System.Text
Imports System.Threading

''' <summary>
''' The form's long-running work runs in BackgroundWorker_PrgDULoad. The buttons and FormClosing
''' steer it only by writing the Shared transfer state through Set_Trans, which the worker polls
''' between registers.
''' </summary>
Public Class MR440AU_DULoadMng

    ''' <summary>
    ''' Values kept in gTrans. RUN lets the worker send the next register, STOPIT makes it sleep 100
    ''' ms per pass, and CANCEL ends every remaining axis loop. DISCONNECT marks a run stopped
    ''' because the port was found closed or the worker was cancelled. NONE is set by the
    ''' constructor and by the closing timer.
    ''' </summary>
    Public Enum State
        NONE = 0
        RUN = 1
        STOPIT = 2
        CANCEL = 3
        DISCONNECT = 4
    End Enum
    ''' <summary>
    ''' Return value of MR440AU_ProgramEdit.Get_DownLoadDataEx: 0 is an error, 1 is success.
    ''' </summary>
    Public Enum CommRet
        Comm_Success = 1
    End Enum
    Public Structure Axis_DgvColumnInfoTBL '座標とデータグリッドコラム位置の関係構造体
        Public Axis As Integer
        Public ColumnPos As Integer
        Public Sub New(ByVal iAxis As Integer, ByVal iColumn As Integer)
            Axis = iAxis
            ColumnPos = iColumn
        End Sub
    End Structure

    ''' <summary>
    ''' Retry limit for one command. Each failed attempt adds 1 to snd_rcv_error_cnt, and reaching
    ''' this value asks the user whether to go on, so gCmdRcvErrRepNum + 1 failures come before the
    ''' prompt.
    ''' </summary>
    Private mCmdRcvErrRepNum As Integer = MR440AU_CommDef.gCmdRcvErrRepNum + 1
    ''' <summary>
    ''' Milliseconds slept before each retry and after each successful comment command.
    ''' </summary>
    Private mSendMSg_Time As Integer = 1

    Private mMR440AU_ProgramEdit As MR440AU_ProgramEdit
    ''' <summary>
    ''' Each lock guards only its own Shared fields, so the worker thread and the UI thread can
    ''' touch them in any order. lockProgFlag keeps the upload flag and its reply string consistent
    ''' as a pair.
    ''' </summary>
    Public Shared lockTransStatedMng As Object = New Object()
    Public Shared lockTrandMng As Object = New Object()
    Public Shared lockProgFlag As Object = New Object()
    ''' <summary>
    ''' True once a run has finished or the user cancelled; while False, closing the form asks for
    ''' confirmation first.
    ''' </summary>
    Private mMngEndFlag As Boolean = False
    ''' <summary>
    ''' Registers to transfer over all running axes, filled by Init_mng. It is the progress bar
    ''' maximum and the value reported when a run ends early or completes.
    ''' </summary>
    Private mTransAllNum As Integer
    ''' <summary>
    ''' Set by the worker on any failure and read in RunWorkerCompleted to choose the error message.
    ''' </summary>
    Private mErrorFlag As Boolean


    ''' <summary>
    ''' Maps each axis bit (1, 2, 4, 8, the same values as nAxis) to the grid column handed to
    ''' MR440AU_ProgramEdit. The row of -1 ends the table, and the lookup stops there and reports an
    ''' error.
    ''' </summary>
    Private gMR440AU_Axis_DgvColumnInfo As Axis_DgvColumnInfoTBL() = {
                                                                    New Axis_DgvColumnInfoTBL(&H1, 1), '→ボード情報
                                                                    New Axis_DgvColumnInfoTBL(&H2, 7), '→軸情報
                                                                    New Axis_DgvColumnInfoTBL(&H4, 14), '→軸情報
                                                                    New Axis_DgvColumnInfoTBL(&H8, 20), '→軸情報
                                                                    New Axis_DgvColumnInfoTBL(-1, -1)}

    ''' <summary>
    ''' Status line written by the worker and read in ProgressChanged.
    ''' </summary>
    Public Shared mTransStateStr As String
    ''' <summary>
    ''' Current State value. Being Shared, every instance and every caller of Get_Trans sees the
    ''' same value.
    ''' </summary>
    Public Shared gTrans As Integer
    ''' <summary>
    ''' Chooses the download or upload path; compared against MR440AU_DULoadSlct.TransKind.
    ''' </summary>
    Dim mTransKind As Integer

    ''' <summary>
    ''' Upload handshake: the worker sets the flag True with an empty string before each read, and
    ''' treats the reply as arrived once the flag reads False, taking the string with it.
    ''' </summary>
    Public Shared ProgSendMng_Flag As Boolean
    Public Shared ProgSendMng_Str As String

    ''' <summary>
    ''' Set to 1 while a download worker runs, and to 0 by the constructor and on completion; the
    ''' upload path leaves it at 0.
    ''' </summary>
    Public Shared mPrgDownUpLoadExe As Integer
    ''' <summary>
    ''' Maximum sends counted per axis before the download waits: the first value for write
    ''' commands, the second for axes with comments. Both are Shared, so each new form resets them
    ''' for every user.
    ''' </summary>
    Public Shared mPrgDUSendMaxNum As Integer = 10
    Public Shared mPrgDUSendCMaxNum As Integer = 8
    Public Shared lockPrgDULoadExeMng As Object = New Object()
    ''' <summary>
    ''' Each array has slots 0 to 4. Slots 1 to 4 belong to axis bits 1, 2, 4 and 8, and slot 0 is
    ''' what the getters use for any other key, including 0 and combined bits.
    ''' </summary>
    Public Shared mPrgDownUpLoadError(4) As Integer
    Public Shared lockPrgDULoadErrMng As Object = New Object()
    Public Shared mPrgDownUpLoadReg(4) As Integer
    Public Shared lockPrgDULoadRegMng As Object = New Object()
    Public Shared mPrgDownUpLoadNum(4) As Integer
    Public Shared lockPrgDULoadNumMng As Object = New Object()

    ''' <summary>
    ''' Resets the Shared transfer state and execution flag before the form shows, so a CANCEL or
    ''' DISCONNECT left from an earlier form does not carry over.
    ''' </summary>
    Public Sub New(ByVal iProgramEdit As MR440AU_ProgramEdit, ByVal iKind As Integer, Optional ByVal isndrcv_num As Integer = 10)
        InitializeComponent()
        mMR440AU_ProgramEdit = iProgramEdit
        mTransKind = iKind
        Set_Trans(0)
        Set_PrgDULoadExe(0)
        mPrgDUSendMaxNum = isndrcv_num
        If (mPrgDUSendMaxNum < 1) Then
            mPrgDUSendMaxNum = 1
        End If
        ' Example: isndrcv_num 10 gives floor(10 × 0.8947…) = 8, the field default; isndrcv_num 1
        ' gives 0, which the next check raises to 1.
        mPrgDUSendCMaxNum = CInt(Math.Floor(mPrgDUSendMaxNum * 0.8947368421052632))
        If (mPrgDUSendCMaxNum < 1) Then
            mPrgDUSendCMaxNum = 1
        End If
    End Sub

    ''' <summary>
    ''' Runs when the form first shows. It titles the form by transfer kind, counts the registers
    ''' and, if the worker is idle, sets up the progress bar and starts the run.
    ''' </summary>
    Private Sub MR440AU_DownLoadMng_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Flips the close box from whatever the designer set.
        Me.ControlBox = Not Me.ControlBox
        If Me.mTransKind = MR440AU_DULoadSlct.TransKind.DownLoad Then
            Me.Text = "MR440AU Program  DownLoad"
        ElseIf Me.mTransKind = MR440AU_DULoadSlct.TransKind.UpLoad Then
            Me.Text = "MR440AU Program  UpLoad"
        End If

        ' Must come before the progress bar setup, since it fills mTransAllNum, which becomes the
        ' bar maximum.
        Init_mng()

        mErrorFlag = False

        If BackgroundWorker_PrgDULoad.IsBusy = False Then
            ProgressBar_PrgDULoad.Minimum = 0
            ' The bar counts registers, not percent: ReportProgress passes register counts in its
            ' percentage field.
            ProgressBar_PrgDULoad.Maximum = mTransAllNum
            ProgressBar_PrgDULoad.Value = 0
            BackgroundWorker_PrgDULoad.WorkerReportsProgress = True 'BGWの進捗状況報告を有効にする
            mMngEndFlag = False
            'DoWorkイベントハンドラを呼び出し、非同期操作を開始する
            BackgroundWorker_PrgDULoad.RunWorkerAsync(mTransAllNum)
            ' Restart and Cancel stay disabled until Stop is pressed.
            ReStart_DULoadMng.Enabled = False
            Stop_DULoadMng.Enabled = True
            Cancel_DULoadMng.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Closing mid-run needs a Yes, which sets CANCEL so the worker leaves its loop at the next
    ''' register; No keeps the form open. Once mMngEndFlag is True the form closes without asking.
    ''' </summary>
    Private Sub MR440AU_DULoadMng_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mMngEndFlag = False Then
            If MessageBox.Show(MR440AU_Message.mDULoadMng_Close_Confirmation_Message,
                               "MR440AU",
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Exclamation,
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                ' 3 is State.CANCEL.
                Set_Trans(3)
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums EndREG - StartREG + 1 over every axis marked Run; StartREG 10 and EndREG 14 count 5
    ''' registers. A range with EndREG below StartREG is repaired in the shared table by setting
    ''' EndREG to StartREG, so it counts, and later transfers, exactly one register.
    ''' </summary>
    Private Sub Init_mng()
        mTransAllNum = 0
        For cntAxis As Integer = MR440AU_ParameterMode.Cells_Axis.X To MR440AU_ParameterMode.Cells_Axis.U
            If (MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).Run = True) Then
                Dim snum_spare As Integer = (MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).EndREG - MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG)
                If (snum_spare < 0) Then
                    snum_spare = 0
                    MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).EndREG = MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG
                End If
                mTransAllNum += (snum_spare + 1)

            End If
        Next
    End Sub
    Private Sub SetProcessInfo()
        ' Raises the current process to AboveNormal priority, refreshing the Process object before
        ' and after.
        Dim mp As Process = System.Diagnostics.Process.GetCurrentProcess()
        mp.Refresh()
        mp.PriorityClass = System.Diagnostics.ProcessPriorityClass.AboveNormal
        mp.Refresh()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and passes sender and e on, so the chosen path can report progress
    ''' and set e.Cancel.
    ''' </summary>
    Private Sub BackgroundWorker_PrgDownLoad_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_PrgDULoad.DoWork

        Console.WriteLine("BackgroundWorker_PrgDownLoad_DoWork")

        If Me.mTransKind = MR440AU_DULoadSlct.TransKind.DownLoad Then
            Program_DownLoadMng(sender, e)
        ElseIf Me.mTransKind = MR440AU_DULoadSlct.TransKind.UpLoad Then
            Program_UpLoadMng(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Downloads every running axis from X to U, one register per pass. For each register it
    ''' fetches the value, sends the write command and, when the axis has comments, a comment
    ''' command, each in its own retry loop. Replies are not read here: an attempt succeeds when the
    ''' command went out while the shared error slot read 0. The per-axis send count decides when to
    ''' pause. After an error slot or a 1 s timeout, snum steps back and sending resumes there. An
    ''' unrecoverable failure sets mErrorFlag and ends the whole run.
    ''' </summary>
    Private Sub Program_DownLoadMng(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)

        Dim sound_spare As String = ""
        Dim sAxis As String = ""
        Dim iAxisKind As Integer
        Dim iAxisData As Integer
        Dim sAxisName As String = ""
        Dim nAxis As Integer = 0
        Dim snum As Integer
        Dim scolumn As Integer
        Dim bGetProgram As Boolean = False
        Dim sdata As String = ""
        Dim CSendStr As String = ""
        ' One MR_ComPort per run; every command goes through it to the port selected in
        ' gMR440AU_Select.
        Dim MR440AUComPort As MR_ComPort = New MR_ComPort

        Dim swTimer As Stopwatch = New Stopwatch
        Dim snd_snum As Integer
        Dim snd_rcv_error_cnt As Integer
        Dim CommandKind As String = ""

        ' Marks a download as running and sets RUN before the first register.
        Set_PrgDULoadExe(1)
        Set_Trans(1)
        mErrorFlag = False

        snd_snum = 0
        ' nAxis is the axis bit used as the key into the shared arrays and the column table;
        ' CommandKind heads each comment command.
        For cntAxis As MR440AU_ParameterMode.Cells_Axis = MR440AU_ParameterMode.Cells_Axis.X To MR440AU_ParameterMode.Cells_Axis.U
            Select Case cntAxis
                Case MR440AU_ParameterMode.Cells_Axis.X
                    sAxisName = "DownLoad Axis-X  "
                    nAxis = 1
                    sAxis = "X"
                    CommandKind = "PCX"

                Case MR440AU_ParameterMode.Cells_Axis.Y
                    sAxisName = "DownLoad Axis-Y  "
                    nAxis = 2
                    sAxis = "Y"
                    CommandKind = "PCY"

                Case MR440AU_ParameterMode.Cells_Axis.Z
                    sAxisName = "DownLoad Axis-Z  "
                    nAxis = 4
                    sAxis = "Z"
                    CommandKind = "PCZ"

                Case MR440AU_ParameterMode.Cells_Axis.U
                    sAxisName = "DownLoad Axis-U  "
                    nAxis = 8
                    sAxis = "U"
                    CommandKind = "PCU"

            End Select
            ' Linear search of the column table for nAxis, stopping at the -1 row.
            iAxisKind = 0
            scolumn = -1
            Do While (True)
                ' &HFFFFFFFF is an Integer literal equal to -1, so this matches the terminating
                ' row.
                If (gMR440AU_Axis_DgvColumnInfo(iAxisKind).Axis = &HFFFFFFFF) Then
                    Exit Do
                End If
                If (gMR440AU_Axis_DgvColumnInfo(iAxisKind).Axis = nAxis) Then
                    scolumn = gMR440AU_Axis_DgvColumnInfo(iAxisKind).ColumnPos
                    Exit Do
                End If
                iAxisKind += 1
            Loop
            ' With no column for this axis the run ends at once, with the bar filled and
            ' mErrorFlag set.
            If (scolumn = -1) Then
                mErrorFlag = True
                bw.ReportProgress(mTransAllNum)
                Exit Sub
            End If

            snum = MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG

            ' Clears this axis's error and count slots before its first send; Set_PrgDULoadErr
            ' also writes 0 to slot 0, which the send loops read.
            Set_PrgDULoadErr(nAxis, 0)
            Set_PrgDULoadNum(nAxis, 0)
            MR440AU_CommDef.Set_Flag(False)
            Dim ComSndNum As Integer
            Dim LimitCnt As Integer = 0
            ' Axes with comments send two commands per register, so they use the smaller window
            ' and, when it is full, only wait down to LimitCnt instead of 0. Example: a window of
            ' 8 gives LimitCnt 4, and 7 gives 3.
            If (MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).CmmntMng = True) Then
                ComSndNum = mPrgDUSendCMaxNum
                LimitCnt = CInt(Math.Floor(CDbl(mPrgDUSendCMaxNum / 2)))
            Else
                ComSndNum = mPrgDUSendMaxNum
            End If
            ' One pass per register. Stop and Cancel are only seen between registers, so a command
            ' already in its retry loop finishes first. CANCEL stays set, so every remaining axis
            ' also leaves this loop at once. A button that found the port closed has cancelled the
            ' worker, which then ends here too, also while paused.
            Do While MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).Run = True
                If bw.CancellationPending Then
                    Set_Trans(MR440AU_DULoadMng.State.DISCONNECT)
                    e.Cancel = True
                    Exit Sub
                End If
                ' No case handles NONE or DISCONNECT, so in those states the loop only repeats its
                ' cancellation and port checks.
                Select Case Get_Trans()
                    Case MR440AU_DULoadMng.State.STOPIT
                        System.Threading.Thread.Sleep(100)
                    Case MR440AU_DULoadMng.State.CANCEL
                        bw.ReportProgress(mTransAllNum)
                        Exit Do
                    Case MR440AU_DULoadMng.State.RUN
                        ' A failed fetch or an empty command string ends this axis with mErrorFlag
                        ' set, which then ends the run.
                        If (mMR440AU_ProgramEdit.Get_DownLoadDataEx(cntAxis, scolumn, snum, iAxisData, sound_spare) <> CommRet.Comm_Success) Then
                            mErrorFlag = True
                            Exit Do
                        Else
                            sdata = MR440AU_MakeCmdStr.Get_PRWriteCommand_SendStr(sAxis, snum, iAxisData)
                            If (sdata = "") Then
                                mErrorFlag = True
                                Exit Do
                            End If
                        End If

                        System.Console.WriteLine("SendStr = " & sdata)

                        ' Retry loop for the write command. snd_rcv_error_cnt counts failed
                        ' attempts, the value 10 marks success, and bGetProgram limits the user
                        ' prompt to once per register.
                        snd_rcv_error_cnt = 0
                        bGetProgram = False
                        Do
                            If bw.CancellationPending Then
                                System.Console.WriteLine("bgWorker Cancel !!!")
                                Set_Trans(MR440AU_DULoadMng.State.DISCONNECT)
                                e.Cancel = True
                                Exit Sub
                            End If
                            MR440AU_CommDef.Wait_FlagToFalse()
                            Dim sndwaticheck As Integer = 0
                            Dim waiti As Integer = 0
                            ' When the window is full, the code spins until the count falls to 0.
                            ' It gives up with sndwaticheck 1 if the shared error slot turns 1, or
                            ' with 2 after 1000 ms. Nothing in this loop lowers the count, so only
                            ' another thread can end it early. waiti keeps the count at that
                            ' moment for the step-back.
                            If (Get_PrgDULoadNum(nAxis) >= ComSndNum) Then
                                swTimer.Reset()
                                swTimer.Start()
                                Do While Get_PrgDULoadNum(nAxis) > 0
                                    If (Get_PrgDULoadErr(&H0) = 1) Then
                                        sndwaticheck = 1
                                        waiti = Get_PrgDULoadNum(nAxis)
                                        Exit Do
                                    End If
                                    If (swTimer.ElapsedMilliseconds > 1000) Then
                                        System.Console.WriteLine("mSWTimer.ElapsedMilliseconds 1000  = " & swTimer.ElapsedMilliseconds.ToString())
                                        sndwaticheck = 2
                                        waiti = Get_PrgDULoadNum(nAxis)
                                        Exit Do
                                    End If
                                Loop
                                System.Console.WriteLine("mSWTimer.ElapsedMilliseconds = " & swTimer.ElapsedMilliseconds.ToString())
                                swTimer.Stop()
                            End If
                            ' Sends only if the wait had no problem and the error slot still reads
                            ' 0, counting the command before it goes out.
                            If (sndwaticheck = 0) Then
                                If (Get_PrgDULoadErr(&H0) = 0) Then
                                    CntUp_PrgDULoadNum(nAxis)
                                    MR440AUComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, sdata)
                                End If
                            End If
                            Dim snd_data_wait As Integer = 0
                            ' Grades the attempt. An error seen while waiting counts a failure and
                            ' drains; a timeout counts a failure without draining. Otherwise, an
                            ' error slot still at 0 after sending marks success with 10, while a
                            ' slot turned 1 counts a failure, notes the send count and drains.
                            If (sndwaticheck = 1) Then
                                snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→4ん回
                                snd_data_wait = 1
                            ElseIf (sndwaticheck = 2) Then
                                snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→4ん回
                            Else
                                If (Get_PrgDULoadErr(&H0) = 0) Then
                                    snd_rcv_error_cnt = 10
                                Else
                                    snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→４ん回
                                    waiti = Get_PrgDULoadNum(nAxis)
                                    snd_data_wait = 1
                                End If
                            End If
                            ' Waits, for up to 1000 ms, until at most one counted command remains,
                            ' before the step-back resets the counters.
                            If (snd_data_wait = 1) Then
                                swTimer.Reset()
                                swTimer.Start()
                                Do While Get_PrgDULoadNum(nAxis) > 1
                                    If (swTimer.ElapsedMilliseconds > 1000) Then
                                        System.Console.WriteLine("Data snd_waticheck mSWTimer.ElapsedMilliseconds 1000  = " & swTimer.ElapsedMilliseconds.ToString())
                                        Exit Do
                                    End If
                                Loop
                                swTimer.Stop()
                            End If
                            ' At the limit the user decides: Yes restarts the attempt count from
                            ' 0, and No leaves it at the limit so the loop ends in failure. After
                            ' the single prompt, reaching the limit again ends the loop without
                            ' asking.
                            If (snd_rcv_error_cnt = mCmdRcvErrRepNum) Then
                                If (bGetProgram = False) Then
                                    If MessageBox.Show(MR440AU_Message.mCmdRcv_Error_Message, _
                                                       "MR440AU", _
                                                       MessageBoxButtons.YesNo, _
                                                       MessageBoxIcon.Exclamation, _
                                                       MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                        snd_rcv_error_cnt = 0
                                    End If
                                    bGetProgram = True
                                End If
                            End If

                            ' Every attempt that did not succeed resets this axis's error and
                            ' count slots. It then moves snum back by waiti - 1 registers, never
                            ' before StartREG, and rebuilds the command for that register.
                            If (snd_rcv_error_cnt <> 10) Then
                                Set_PrgDULoadErr(nAxis, 0)
                                Set_PrgDULoadNum(nAxis, 0)
                                ' Example: StartREG 0, snum 20 and waiti 5 give snum_spare 16, so
                                ' snum becomes 16 and snd_snum drops by 4. With snum 2 instead,
                                ' the result -2 is clamped to 0 and sending resumes at StartREG.
                                Dim snum_spare As Integer = (snum - MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG - (waiti - 1))
                                If (snum_spare < 0) Then
                                    snum_spare = 0
                                End If
                                ' Progress rolls back by the registers stepped back, so resent
                                ' registers are not counted twice.
                                snd_snum = snd_snum - (snum - MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG - snum_spare)
                                snum = MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG + snum_spare
                                ' A failed refetch or empty command pushes the count past the
                                ' limit, so the loop ends without a prompt and the register fails.
                                If (mMR440AU_ProgramEdit.Get_DownLoadDataEx(cntAxis, scolumn, snum, iAxisData, sound_spare) <> CommRet.Comm_Success) Then
                                    snd_rcv_error_cnt = mCmdRcvErrRepNum + 1
                                Else
                                    sdata = MR440AU_MakeCmdStr.Get_PRWriteCommand_SendStr(sAxis, snum, iAxisData)
                                    If (sdata = "") Then
                                        snd_rcv_error_cnt = mCmdRcvErrRepNum + 1
                                    End If
                                End If
                                System.Threading.Thread.Sleep(mSendMSg_Time)
                            End If
                        Loop While (snd_rcv_error_cnt < mCmdRcvErrRepNum)
                        ' Any value other than 10 means the attempts ran out or the user answered
                        ' No.
                        If (snd_rcv_error_cnt <> 10) Then
                            mErrorFlag = True
                            Exit Do
                        End If
                        ' The comment command goes out after the write for the same register, with
                        ' its own retry loop, window wait and step-back.
                        If (MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).CmmntMng = True) Then

                            Dim sep_data As String = String.Format("{0:D4}", snum)
                            ' Example: CommandKind "PCX", snum 7 and comment text T give "PCX
                            ' 0007,T" plus a carriage return; {0:D4} pads the register to four
                            ' digits.
                            CSendStr = CommandKind & " " & sep_data & "," & sound_spare & vbCr
                            System.Console.WriteLine("CSendStr = " & CSendStr)
                            snd_rcv_error_cnt = 0
                            bGetProgram = False
                            Do
                                If bw.CancellationPending Then
                                    System.Console.WriteLine("bgWorker Cancel !!!")
                                    Set_Trans(MR440AU_DULoadMng.State.DISCONNECT)
                                    e.Cancel = True
                                    Exit Sub
                                End If
                                MR440AU_CommDef.Wait_FlagToFalse()
                                Dim sndwaticheck As Integer = 0
                                Dim waiti As Integer = 0
                                If (Get_PrgDULoadNum(nAxis) >= ComSndNum) Then
                                    swTimer.Reset()
                                    swTimer.Start()
                                    ' Waits only until the count falls to LimitCnt, half the
                                    ' comment window, rather than to 0.
                                    Do While Get_PrgDULoadNum(nAxis) > LimitCnt
                                        If (Get_PrgDULoadErr(&H0) = 1) Then
                                            sndwaticheck = 1
                                            waiti = Get_PrgDULoadNum(nAxis)
                                            Exit Do
                                        End If
                                        If (swTimer.ElapsedMilliseconds > 1000) Then
                                            System.Console.WriteLine("Comment mSWTimer.ElapsedMilliseconds 1000  = " & swTimer.ElapsedMilliseconds.ToString())
                                            sndwaticheck = 2
                                            waiti = Get_PrgDULoadNum(nAxis)
                                            Exit Do
                                        End If
                                    Loop
                                    System.Console.WriteLine("Comment mSWTimer.ElapsedMilliseconds = " & swTimer.ElapsedMilliseconds.ToString())
                                    swTimer.Stop()
                                End If
                                ' Unlike the write loop, this sends whenever the error slot reads
                                ' 0, also after a wait that timed out.
                                If (Get_PrgDULoadErr(&H0) = 0) Then
                                    CntUp_PrgDULoadNum(nAxis)
                                    MR440AUComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, CSendStr)
                                End If
                                Dim snd_data_wait As Integer = 0
                                If (sndwaticheck = 1) Then
                                    snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→4ん回
                                    snd_data_wait = 1
                                ElseIf (sndwaticheck = 2) Then
                                    snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→4ん回
                                Else
                                    If (Get_PrgDULoadErr(&H0) = 0) Then
                                        snd_rcv_error_cnt = 10
                                    Else
                                        snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→４ん回
                                        waiti = Get_PrgDULoadNum(nAxis)
                                        snd_data_wait = 1
                                    End If
                                End If
                                If (snd_data_wait = 1) Then
                                    swTimer.Reset()
                                    swTimer.Start()
                                    Do While Get_PrgDULoadNum(nAxis) > 1
                                        If (swTimer.ElapsedMilliseconds > 1000) Then
                                            System.Console.WriteLine("Comment snd_waticheck mSWTimer.ElapsedMilliseconds 1000  = " & swTimer.ElapsedMilliseconds.ToString())
                                            Exit Do
                                        End If
                                    Loop
                                    System.Console.WriteLine("Comment snd_waticheck mSWTimer.ElapsedMilliseconds = " & swTimer.ElapsedMilliseconds.ToString())
                                    swTimer.Stop()
                                End If
                                If (snd_rcv_error_cnt = mCmdRcvErrRepNum) Then
                                    If (bGetProgram = False) Then
                                        If MessageBox.Show(MR440AU_Message.mCmdRcv_Error_Message, _
                                                           "MR440AU", _
                                                           MessageBoxButtons.YesNo, _
                                                           MessageBoxIcon.Exclamation, _
                                                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                            snd_rcv_error_cnt = 0
                                        End If
                                        bGetProgram = True
                                    End If
                                End If
                                ' Same step-back as the write loop; CSendStr is rebuilt from the
                                ' comment refetched for the new snum.
                                If (snd_rcv_error_cnt <> 10) Then
                                    Set_PrgDULoadErr(nAxis, 0)
                                    Set_PrgDULoadNum(nAxis, 0)
                                    Dim snum_spare As Integer = (snum - MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG - (waiti - 1))
                                    If (snum_spare < 0) Then
                                        snum_spare = 0
                                    End If
                                    snd_snum = snd_snum - (snum - MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG - snum_spare)
                                    snum = MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG + snum_spare
                                    sdata = MR440AU_MakeCmdStr.Get_PRWriteCommand_SendStr(sAxis, snum, iAxisData)
                                    If (mMR440AU_ProgramEdit.Get_DownLoadDataEx(cntAxis, scolumn, snum, iAxisData, sound_spare) <> CommRet.Comm_Success) Then
                                        snd_rcv_error_cnt = mCmdRcvErrRepNum + 1
                                    End If
                                    sep_data = String.Format("{0:D4}", snum)
                                    CSendStr = CommandKind & " " & sep_data & "," & sound_spare & vbCr
                                    System.Threading.Thread.Sleep(mSendMSg_Time)
                                End If
                            Loop While (snd_rcv_error_cnt < mCmdRcvErrRepNum)
                            If (snd_rcv_error_cnt <> 10) Then
                                mErrorFlag = True
                                Exit Do
                            End If
                            ' Pause after a successful comment command before the next register.
                            System.Threading.Thread.Sleep(mSendMSg_Time)
                        End If

                        ' Status text and progress are published only after every command for the
                        ' register succeeded.
                        Set_TransStated(sAxisName & " REG " & snum.ToString)
                        ' ProgressBar.Value throws when set above Maximum, so a count past
                        ' mTransAllNum is reported as the maximum instead.
                        If (snd_snum > mTransAllNum) Then
                            System.Console.WriteLine("AllTransNum Error !!! = " & snd_snum.ToString & " " & mTransAllNum.ToString)
                            bw.ReportProgress(mTransAllNum)
                        Else
                            bw.ReportProgress(snd_snum)
                            snd_snum += 1
                        End If

                        ' Past EndREG the axis is done, and snum is left at EndREG.
                        snum += 1
                        If (snum > MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).EndREG) Then
                            snum = MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).EndREG
                            Exit Do
                        End If
                End Select
                ' A closed port is only logged here; stopping is left to the buttons, which cancel
                ' the worker.
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
                    System.Console.WriteLine("Connect Error !!!")
                End If
            Loop
            ' A failure on one axis ends the run without touching the remaining axes.
            If (mErrorFlag = True) Then
                bw.ReportProgress(mTransAllNum)
                Exit Sub
            End If
            ' Gives this axis's counted commands up to 1000 ms to drain to 0 before the next axis
            ' starts; the run goes on either way.
            System.Console.WriteLine("Axis EndWait mSWTimer Start " & Get_PrgDULoadNum(nAxis).ToString())
            swTimer.Reset()
            swTimer.Start()
            Do While Get_PrgDULoadNum(nAxis) > 0
                If (swTimer.ElapsedMilliseconds > 1000) Then
                    System.Console.WriteLine("Axis EndWait mSWTimer.ElapsedMilliseconds 1000  = " & swTimer.ElapsedMilliseconds.ToString())
                    Exit Do
                End If
            Loop
            System.Console.WriteLine("Axis EndWait mSWTimer.ElapsedMilliseconds = " & swTimer.ElapsedMilliseconds.ToString())
            swTimer.Stop()
        Next
        ' Fills the bar and marks the run finished so closing no longer asks; a cancelled run also
        ' ends here.
        bw.ReportProgress(mTransAllNum)
        mMngEndFlag = True
    End Sub

    ''' <summary>
    ''' Uploads every running axis, one register per pass, one command at a time. It sends, then
    ''' waits up to 100 ms for the reply through the ProgFlag handshake. A data reply is checked and
    ''' handed to Analyze_UpLoadData. For axes with comments, a second read fetches text that is
    ''' checked and decoded for Analyze_UpLoadData_Comment. Failed or malformed data replies are
    ''' retried under the same limit and prompt as download, while a malformed comment reply ends
    ''' the run.
    ''' </summary>
    Private Sub Program_UpLoadMng(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)

        Dim sdata As String = ""
        Dim sAxis As String = ""
        Dim sAxisName As String = ""
        Dim nAxis As Integer = 0
        Dim snum As Integer
        Dim snd_snum As Integer
        Dim RcvStr As String
        Dim bGetProgram As Boolean = False
        Dim CSendStr As String = ""
        Dim snd_rcv_error_cnt As Integer
        Dim CommandCsntKind As String = ""
        Dim pSendStr As String = ""
        Dim sbuf As String
        Dim SplitDataStr() As String
        Dim spareBytes() As Byte
        Dim sLenCnt As Integer
        Dim CmmntMssgCodeFail As Boolean = False
        Dim SplitCommand() As String
        Dim iRcvData As Integer
        Dim LastIntIndex As Integer

        Dim MR440AUComPort As MR_ComPort = New MR_ComPort

        Dim swTimer As Stopwatch = New Stopwatch

        ' Upload sets RUN but leaves the execution flag from the constructor at 0.
        Set_Trans(1)
        mErrorFlag = False

        snd_snum = 0
        For cntAxis As MR440AU_ParameterMode.Cells_Axis = MR440AU_ParameterMode.Cells_Axis.X To MR440AU_ParameterMode.Cells_Axis.U
            Select Case cntAxis
                Case MR440AU_ParameterMode.Cells_Axis.X
                    sAxisName = "UpLoad Axis-X  "
                    nAxis = 1
                    pSendStr = "PRX"
                    sAxis = "X"
                    CommandCsntKind = "PCX"
                Case MR440AU_ParameterMode.Cells_Axis.Y
                    sAxisName = "UpLoad Axis-Y  "
                    nAxis = 2
                    pSendStr = "PRY"
                    sAxis = "Y"
                    CommandCsntKind = "PCY"
                Case MR440AU_ParameterMode.Cells_Axis.Z
                    sAxisName = "UpLoad Axis-Z  "
                    nAxis = 4
                    pSendStr = "PRZ"
                    sAxis = "Z"
                    CommandCsntKind = "PCZ"
                Case MR440AU_ParameterMode.Cells_Axis.U
                    sAxisName = "UpLoad Axis-U  "
                    nAxis = 8
                    pSendStr = "PRU"
                    sAxis = "U"
                    CommandCsntKind = "PCU"
            End Select

            ' Same column lookup as the download path.
            Dim iAxisKind As Integer = 0
            Dim scolumn As Integer = -1

            Do While (True)
                If (gMR440AU_Axis_DgvColumnInfo(iAxisKind).Axis = &HFFFFFFFF) Then
                    Exit Do
                End If
                If (gMR440AU_Axis_DgvColumnInfo(iAxisKind).Axis = nAxis) Then
                    scolumn = gMR440AU_Axis_DgvColumnInfo(iAxisKind).ColumnPos
                    Exit Do
                End If
                iAxisKind += 1
            Loop
            If (scolumn = -1) Then
                mErrorFlag = True
                bw.ReportProgress(mTransAllNum)
                Exit Sub
            End If

            snum = MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).StartREG

            MR440AU_CommDef.Set_Flag(False)
            Do While MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).Run = True
                If bw.CancellationPending Then
                    Set_Trans(MR440AU_DULoadMng.State.DISCONNECT)
                    e.Cancel = True
                    Exit Sub
                End If
                Select Case Get_Trans()
                    Case MR440AU_DULoadMng.State.STOPIT
                        System.Threading.Thread.Sleep(100)
                    Case MR440AU_DULoadMng.State.CANCEL
                        bw.ReportProgress(mTransAllNum)
                        Exit Do
                    Case MR440AU_DULoadMng.State.RUN
                        ' An empty read command ends the run with mErrorFlag set.
                        sdata = MR440AU_MakeCmdStr.Get_PRReadCommand_SendStr(sAxis, snum)
                        If (sdata = "") Then
                            mErrorFlag = True
                            Exit Do
                        End If
                        System.Console.WriteLine("SendStr = " & sdata)

                        snd_rcv_error_cnt = 0
                        bGetProgram = False
                        Do
                            If bw.CancellationPending Then
                                System.Console.WriteLine("bgWorker Cancel !!!")
                                Set_Trans(MR440AU_DULoadMng.State.DISCONNECT)
                                e.Cancel = True
                                Exit Sub
                            End If
                            MR440AU_CommDef.Wait_FlagToFalse()
                            ' The flag is raised before the send, so a reply arriving right after
                            ' it can lower it.
                            Set_ProgFlag(True, "")
                            MR440AUComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, sdata)

                            RcvStr = ""
                            swTimer.Reset()
                            swTimer.Start()
                            ' Spins while the flag is still True. After 100 ms RcvStr becomes
                            ' "TOE", which the checks below count as one failed attempt, at the
                            ' latest by its length of 3.
                            Do While (True)
                                If (Get_ProgFlag(RcvStr) <> False) Then
                                    If (swTimer.ElapsedMilliseconds > 100) Then
                                        System.Console.WriteLine("mSWTimer.ElapsedMilliseconds 100  = " & swTimer.ElapsedMilliseconds.ToString())
                                        RcvStr = "TOE"
                                    Else
                                        Continue Do
                                    End If
                                End If
                                Exit Do
                            Loop
                            swTimer.Stop()
                            System.Console.WriteLine("PrgUpLoad mSWTimer.ElapsedMilliseconds = " & swTimer.ElapsedMilliseconds.ToString())
                            ' A reply containing mRcvErrStr anywhere counts as a failure.
                            If (Not RcvStr.IndexOf(MR440AU_CommDef.mRcvErrStr) = -1) Then
                                snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→4ん回
                            ElseIf (RcvStr.Length < 4) Then
                                System.Console.WriteLine("Program UpLoad RcvData Length Error")
                                snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→4ん回
                            Else
                                Dim DataOK As Boolean = True
                                ' Expects exactly one comma. The part before it must hold four
                                ' digits after its first space, and the trimmed part after it
                                ' eight hex digits. The parsed numbers only serve as checks; the
                                ' raw RcvStr is what Analyze_UpLoadData receives.
                                SplitDataStr = RcvStr.ToString.Split(",")
                                Do While (True)
                                    If (SplitDataStr.Length <> 2) Then
                                        System.Console.WriteLine("Program UpLoad RcvData Format Error")
                                        DataOK = False
                                        Exit Do
                                    End If
                                    sbuf = SplitDataStr(0)
                                    ' InStr is 1-based and gives 0 when there is no space, so
                                    ' LastIntIndex is the position just past the first space, or 1
                                    ' when there is none.
                                    LastIntIndex = InStr(sbuf, " ")
                                    LastIntIndex += 1
                                    sbuf = MR_VbStrings.Mid(sbuf, LastIntIndex)
                                    If (sbuf.Length <> 4) Then
                                        System.Console.WriteLine("Program UpLoad RcvData Index Error")
                                        DataOK = False
                                        Exit Do
                                    End If
                                    If (Int32.TryParse(sbuf, iRcvData)) Then
                                    Else
                                        System.Console.WriteLine("Program UpLoad RcvData Index Num Error")
                                        DataOK = False
                                        Exit Do
                                    End If
                                    sbuf = SplitDataStr(1).Trim
                                    If (sbuf.Length <> 8) Then
                                        System.Console.WriteLine("Program UpLoad RcvData Data Error")
                                        DataOK = False
                                        Exit Do
                                    End If
                                    '【バグ対応】16進数フォーマットエラー例外処理
                                    Try
                                        ' Convert.ToInt32 with base 16 accepts every eight-digit
                                        ' value, turning those above 7FFFFFFF negative; a non-hex
                                        ' character throws FormatException, which marks the reply
                                        ' bad.
                                        iRcvData = Convert.ToInt32(sbuf, 16)
                                    Catch ex As FormatException
                                        Console.WriteLine("Program UpLoad RcvData Data Num Error")
                                        DataOK = False
                                    End Try
                                    Exit Do
                                Loop
                                If (DataOK = False) Then
                                    snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→4ん回
                                Else
                                    ' The reply's prefix must equal pSendStr, such as "PRX" for
                                    ' axis X; any other prefix is a failed attempt.
                                    Dim baseSUpLoadString As String = MR_VbStrings.Mid(RcvStr, 1, 3)
                                    If (baseSUpLoadString = pSendStr) Then
                                        snd_rcv_error_cnt = 10
                                    ElseIf (baseSUpLoadString = "TOE") Then
                                        snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→４ん回
                                    Else
                                        snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→４ん回
                                    End If
                                End If
                            End If

                            ' Same single-prompt rule as the download loops.
                            If (snd_rcv_error_cnt = mCmdRcvErrRepNum) Then
                                If (bGetProgram = False) Then
                                    If MessageBox.Show(MR440AU_Message.mCmdRcv_Error_Message, _
                                                       "MR440AU", _
                                                       MessageBoxButtons.YesNo, _
                                                       MessageBoxIcon.Exclamation, _
                                                       MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                        snd_rcv_error_cnt = 0
                                    End If
                                    bGetProgram = True
                                End If
                            End If
                            ' Pause only before a retry; a success goes straight on.
                            If (snd_rcv_error_cnt <> 10) Then
                                System.Threading.Thread.Sleep(mSendMSg_Time)
                            End If
                        Loop While (snd_rcv_error_cnt < mCmdRcvErrRepNum)
                        If (snd_rcv_error_cnt <> 10) Then
                            mErrorFlag = True
                            Exit Do
                        End If
                        ' The register's data is stored only after its reply passed every check.
                        mMR440AU_ProgramEdit.Analyze_UpLoadData(scolumn, snum, RcvStr)
                        ' The comment read sends CommandCsntKind with the four-digit register and
                        ' a carriage return, such as "PCX 0007". It uses the same handshake and
                        ' retry rules, and succeeds when the reply's prefix equals
                        ' CommandCsntKind.
                        If (MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).CmmntMng = True) Then
                            Dim sep_data As String = String.Format("{0:D4}", snum)
                            CSendStr = CommandCsntKind & " " & sep_data & vbCr
                            System.Console.WriteLine("CSendStr = " & CSendStr)
                            snd_rcv_error_cnt = 0
                            bGetProgram = False
                            Do
                                If bw.CancellationPending Then
                                    System.Console.WriteLine("bgWorker Cancel !!!")
                                    Set_Trans(MR440AU_DULoadMng.State.DISCONNECT)
                                    e.Cancel = True
                                    Exit Sub
                                End If
                                MR440AU_CommDef.Wait_FlagToFalse()
                                Set_ProgFlag(True, "")
                                MR440AUComPort.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, CSendStr)

                                RcvStr = ""
                                swTimer.Reset()
                                swTimer.Start()
                                Do While (True)
                                    If (Get_ProgFlag(RcvStr) <> False) Then
                                        If (swTimer.ElapsedMilliseconds > 100) Then
                                            RcvStr = "TOE"
                                        Else
                                            Continue Do
                                        End If
                                    End If
                                    Exit Do
                                Loop
                                swTimer.Stop()
                                If (Not RcvStr.IndexOf(MR440AU_CommDef.mRcvErrStr) = -1) Then
                                    snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→4ん回
                                ElseIf (RcvStr.Length < 4) Then
                                    System.Console.WriteLine("Program Comment UpLoad RcvData Data Error")
                                    snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→4ん回
                                Else
                                    Dim baseSUpLoadString As String = MR_VbStrings.Mid(RcvStr, 1, 3)
                                    If (baseSUpLoadString = CommandCsntKind) Then
                                        snd_rcv_error_cnt = 10
                                    ElseIf (baseSUpLoadString = "TOE") Then
                                        snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→４ん回
                                    Else
                                        snd_rcv_error_cnt += 1 '0から始まるので最大はSndRcvRepNum-1　0X4→４ん回
                                    End If
                                End If
                                If (snd_rcv_error_cnt = mCmdRcvErrRepNum) Then
                                    If (bGetProgram = False) Then
                                        If MessageBox.Show(MR440AU_Message.mCmdRcv_Error_Message, _
                                                           "MR440AU", _
                                                           MessageBoxButtons.YesNo, _
                                                           MessageBoxIcon.Exclamation, _
                                                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                            snd_rcv_error_cnt = 0
                                        End If
                                        bGetProgram = True
                                    End If
                                End If
                                If (snd_rcv_error_cnt <> 10) Then

                                    System.Threading.Thread.Sleep(mSendMSg_Time)
                                End If
                            Loop While (snd_rcv_error_cnt < mCmdRcvErrRepNum)
                            If (snd_rcv_error_cnt <> 10) Then
                                mErrorFlag = True
                                Exit Do
                            End If

                            ' From here a bad comment reply is not retried; it sets mErrorFlag and
                            ' ends the run.
                            SplitCommand = RcvStr.ToString.Split(",")
                            If (SplitCommand.Length <> 2) Then
                                mErrorFlag = True
                                Exit Do
                            End If

                            ' The text after the comma is rejected when IsZenkaku reports it, or
                            ' when longer than mCmmntSndRcvByte characters.
                            If (MR440AU_CommDef.IsZenkaku(SplitCommand(1))) Then
                                System.Console.WriteLine("Program Comment UpLoad RcvData Zenkaku Error")
                                mErrorFlag = True
                                Exit Do
                            End If

                            If (SplitCommand(1).Length > MR440AU_CommDef.mCmmntSndRcvByte) Then
                                System.Console.WriteLine("Program Comment UpLoad RcvData Format Error")
                                mErrorFlag = True
                                Exit Do
                            End If


                            Dim AnalyzeDatastr As String
                            Try
                                ' Round-trips the text through Shift_JIS. Any &HF0 byte, or any
                                ' exception from the encoding, stores an empty comment instead of
                                ' failing the register.
                                spareBytes = Encoding.GetEncoding("Shift_JIS").GetBytes(SplitCommand(1))

                                AnalyzeDatastr = Encoding.GetEncoding("Shift_JIS").GetString(spareBytes)
                                If (spareBytes.Length() <> 0) Then
                                    CmmntMssgCodeFail = False
                                    For sLenCnt = 0 To spareBytes.Length() - 1
                                        If (spareBytes(sLenCnt) = &HF0) Then
                                            CmmntMssgCodeFail = True
                                        End If
                                    Next
                                    If (CmmntMssgCodeFail = True) Then
                                        AnalyzeDatastr = ""
                                    End If
                                End If
                            Catch e1 As Exception
                                AnalyzeDatastr = ""
                            End Try
                            mMR440AU_ProgramEdit.Analyze_UpLoadData_Comment(scolumn, snum, AnalyzeDatastr)

                        End If

                        ' Upload has no step-back, so each register is counted exactly once.
                        Set_TransStated(sAxisName & " REG " & snum.ToString)
                        bw.ReportProgress(snd_snum)
                        snd_snum += 1
                        snum += 1
                        If (snum > MR440AU_CommDef.gPrgEditDULoadInfo(cntAxis).EndREG) Then
                            Exit Do
                        End If
                End Select

            Loop
            If (mErrorFlag = True) Then
                bw.ReportProgress(mTransAllNum)
                Exit Sub
            End If
        Next
        bw.ReportProgress(mTransAllNum)
        mMngEndFlag = True
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. ProgressPercentage carries a register count within the bar's range,
    ''' and the status text is read through its lock.
    ''' </summary>
    Private Sub BackgroundWorker_PrgDownLoad_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker_PrgDULoad.ProgressChanged
        ProgressBar_PrgDULoad.Value = e.ProgressPercentage
        Disp_TransState.Text = Get_TransStated()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once the worker returns. It resets the execution flag, disables all
    ''' buttons and shows one message, then starts the timer that closes the form.
    ''' </summary>
    Private Sub BackgroundWorker_PrgDownLoad_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_PrgDULoad.RunWorkerCompleted
        Set_PrgDULoadExe(0)
        ReStart_DULoadMng.Enabled = False
        Stop_DULoadMng.Enabled = False
        Cancel_DULoadMng.Enabled = False

        ' An error, or an exception that ended the worker, takes priority over the final state.
        If (mErrorFlag = True OrElse e.Error IsNot Nothing) Then
            MessageBox.Show(MR440AU_Message.mDULoadMng_Error_Run_Message,
                            MR440AU_Message.mComm_Info_Error,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Stop)
        Else
            If (Get_Trans() = State.CANCEL) Then
                MessageBox.Show(MR440AU_Message.mDULoadMng_Cancel_Message,
                            MR440AU_Message.mComm_Info_Info,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
            ElseIf (Get_Trans() = State.DISCONNECT) Then
                ' DISCONNECT shows nothing and skips the timer here, because the button that set
                ' it already started DULoad_Timer.
                Exit Sub
            Else
                MessageBox.Show(MR440AU_Message.mDULoadMng_Success_Message,
                            MR440AU_Message.mComm_Info_Info,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
            End If
        End If
        DULoad_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' One-shot: disables itself, resets the Shared state to NONE and closes; mMngEndFlag decides
    ''' whether FormClosing still asks.
    ''' </summary>
    Private Sub DownLoad_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DULoad_Timer.Tick
        DULoad_Timer.Enabled = False


        Set_Trans(State.NONE)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each button first checks the port. If it is closed, the button cancels the worker, sets
    ''' DISCONNECT and starts the closing timer, and the worker leaves at its next cancellation
    ''' check, even while paused.
    ''' </summary>
    Private Sub ReStart_DULoadMng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReStart_DULoadMng.Click
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
            System.Console.WriteLine("Connect Error !!!")
            BackgroundWorker_PrgDULoad.CancelAsync()
            Set_Trans(MR440AU_DULoadMng.State.DISCONNECT)
            DULoad_Timer.Enabled = True
        Else
            ReStart_DULoadMng.Enabled = False
            Stop_DULoadMng.Enabled = True
            Cancel_DULoadMng.Enabled = False

            ' The worker resumes sending on the next pass of its loop.
            Set_Trans(MR440AU_DULoadMng.State.RUN)
        End If
    End Sub

    ''' <summary>
    ''' Pauses between registers, since a command already in its retry loop completes first; Restart
    ''' and Cancel become available.
    ''' </summary>
    Private Sub Stop_DULoadMng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stop_DULoadMng.Click
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
            System.Console.WriteLine("Connect Error !!!")
            BackgroundWorker_PrgDULoad.CancelAsync()
            Set_Trans(MR440AU_DULoadMng.State.DISCONNECT)
            DULoad_Timer.Enabled = True
        Else
            ReStart_DULoadMng.Enabled = True
            Stop_DULoadMng.Enabled = False
            Cancel_DULoadMng.Enabled = True

            Set_Trans(MR440AU_DULoadMng.State.STOPIT)
        End If
    End Sub

    Private Sub Cancel_DULoadMng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_DULoadMng.Click
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
            System.Console.WriteLine("Connect Error !!!")
            BackgroundWorker_PrgDULoad.CancelAsync()
            Set_Trans(MR440AU_DULoadMng.State.DISCONNECT)
            DULoad_Timer.Enabled = True
        Else
            ReStart_DULoadMng.Enabled = False
            Stop_DULoadMng.Enabled = False
            Cancel_DULoadMng.Enabled = False

            ' CANCEL makes the worker fill the bar and skip all remaining registers; the
            ' completion handler then shows the cancel message.
            Set_Trans(MR440AU_DULoadMng.State.CANCEL)
            ' Set here so the timer's Close after completion does not ask for confirmation.
            mMngEndFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Status text accessors; the worker writes, ProgressChanged reads.
    ''' </summary>
    Public Shared Sub Set_TransStated(ByVal iset_data As String)
        SyncLock lockTransStatedMng
            mTransStateStr = iset_data
        End SyncLock
    End Sub
    Public Shared Function Get_TransStated() As String
        Dim ret_data As String

        SyncLock lockTransStatedMng
            ret_data = mTransStateStr
        End SyncLock
        Return ret_data
    End Function

    ''' <summary>
    ''' Locked access to gTrans, the channel from the buttons and FormClosing to the worker.
    ''' </summary>
    Public Shared Sub Set_Trans(ByVal iset_data As Integer)
        SyncLock lockTrandMng
            gTrans = iset_data
        End SyncLock
    End Sub
    Public Shared Function Get_Trans() As Integer
        Dim ret_data As Integer

        SyncLock lockTrandMng
            ret_data = gTrans
        End SyncLock
        Return ret_data
    End Function

    ''' <summary>
    ''' Writes the flag and reply string under one lock, so Get_ProgFlag never sees one updated
    ''' without the other.
    ''' </summary>
    Public Shared Sub Set_ProgFlag(ByVal iset_state As Boolean, ByVal iRcvStr As String)
        SyncLock lockProgFlag
            ProgSendMng_Flag = iset_state
            ProgSendMng_Str = iRcvStr
        End SyncLock
    End Sub
    ''' <summary>
    ''' Declared without an As clause, so it returns the Boolean boxed in an Object; callers compare
    ''' it with False. The reply string is copied out under the same lock.
    ''' </summary>
    Public Shared Function Get_ProgFlag(ByRef oRcvStr As String)
        Dim ret_flag As Boolean

        SyncLock lockProgFlag
            oRcvStr = ProgSendMng_Str
            ret_flag = ProgSendMng_Flag
        End SyncLock

        Return ret_flag

    End Function

    Public Shared Sub Set_PrgDULoadExe(ByVal iset_data As Integer)
        SyncLock lockPrgDULoadExeMng
            mPrgDownUpLoadExe = iset_data
        End SyncLock
    End Sub
    Public Shared Function Get_PrgDULoadExe() As Integer
        Dim ret_data As Integer

        SyncLock lockPrgDULoadExeMng
            ret_data = mPrgDownUpLoadExe
        End SyncLock
        Return ret_data
    End Function

    ''' <summary>
    ''' Writes every slot whose bit is set in iAxis, and always slot 0. Example: iAxis &amp;H5
    ''' writes slots 1, 3 and 0, while iAxis 0 writes only slot 0. Slot 0 thus holds the value from
    ''' the latest call for any axis, which is what the download loops test.
    ''' </summary>
    Public Shared Sub Set_PrgDULoadErr(ByVal iAxis As Integer, ByVal iset_data As Integer)
        SyncLock lockPrgDULoadErrMng
            If ((iAxis And &H1) = &H1) Then
                mPrgDownUpLoadError(1) = iset_data
            End If
            If ((iAxis And &H2) = &H2) Then
                mPrgDownUpLoadError(2) = iset_data
            End If
            If ((iAxis And &H4) = &H4) Then
                mPrgDownUpLoadError(3) = iset_data
            End If
            If ((iAxis And &H8) = &H8) Then
                mPrgDownUpLoadError(4) = iset_data
            End If
            mPrgDownUpLoadError(0) = iset_data
        End SyncLock
    End Sub
    ''' <summary>
    ''' Exact match only: &amp;H1 to &amp;H8 pick slots 1 to 4, while 0 or a combination such as
    ''' &amp;H3 returns slot 0.
    ''' </summary>
    Public Shared Function Get_PrgDULoadErr(ByVal iAxis As Integer) As Integer
        Dim ret_data As Integer

        SyncLock lockPrgDULoadErrMng
            If (iAxis = &H1) Then
                ret_data = mPrgDownUpLoadError(1)
            ElseIf (iAxis = &H2) Then
                ret_data = mPrgDownUpLoadError(2)
            ElseIf (iAxis = &H4) Then
                ret_data = mPrgDownUpLoadError(3)
            ElseIf (iAxis = &H8) Then
                ret_data = mPrgDownUpLoadError(4)
            Else
                ret_data = mPrgDownUpLoadError(0)
            End If
        End SyncLock
        Return ret_data
    End Function

    ''' <summary>
    ''' Works like Set_PrgDULoadErr but never writes slot 0, so Get_PrgDULoadReg with a non-single
    ''' key returns a slot this setter does not change.
    ''' </summary>
    Public Shared Sub Set_PrgDULoadReg(ByVal iAxis As Integer, ByVal iset_data As Integer)
        SyncLock lockPrgDULoadRegMng
            If ((iAxis And &H1) = &H1) Then
                mPrgDownUpLoadReg(1) = iset_data
            End If
            If ((iAxis And &H2) = &H2) Then
                mPrgDownUpLoadReg(2) = iset_data
            End If
            If ((iAxis And &H4) = &H4) Then
                mPrgDownUpLoadReg(3) = iset_data
            End If
            If ((iAxis And &H8) = &H8) Then
                mPrgDownUpLoadReg(4) = iset_data
            End If
        End SyncLock
    End Sub
    Public Shared Function Get_PrgDULoadReg(ByVal iAxis As Integer) As Integer
        Dim ret_data As Integer

        SyncLock lockPrgDULoadRegMng
            If (iAxis = &H1) Then
                ret_data = mPrgDownUpLoadReg(1)
            ElseIf (iAxis = &H2) Then
                ret_data = mPrgDownUpLoadReg(2)
            ElseIf (iAxis = &H4) Then
                ret_data = mPrgDownUpLoadReg(3)
            ElseIf (iAxis = &H8) Then
                ret_data = mPrgDownUpLoadReg(4)
            Else
                ret_data = mPrgDownUpLoadReg(0)
            End If
        End SyncLock
        Return ret_data
    End Function

    ''' <summary>
    ''' Writes each slot whose bit is set and leaves slot 0 alone, unlike the increment, decrement
    ''' and getter, which use slot 0 for any non-single key.
    ''' </summary>
    Public Shared Sub Set_PrgDULoadNum(ByVal iAxis As Integer, ByVal iset_data As Integer)
        SyncLock lockPrgDULoadNumMng
            If ((iAxis And &H1) = &H1) Then
                mPrgDownUpLoadNum(1) = iset_data
            End If
            If ((iAxis And &H2) = &H2) Then
                mPrgDownUpLoadNum(2) = iset_data
            End If
            If ((iAxis And &H4) = &H4) Then
                mPrgDownUpLoadNum(3) = iset_data
            End If
            If ((iAxis And &H8) = &H8) Then
                mPrgDownUpLoadNum(4) = iset_data
            End If
        End SyncLock
    End Sub
    ''' <summary>
    ''' Adds 1 for each command the download loops send, with the same exact-match keys as the
    ''' getter.
    ''' </summary>
    Public Shared Sub CntUp_PrgDULoadNum(ByVal iAxis As Integer)
        SyncLock lockPrgDULoadNumMng
            If (iAxis = &H1) Then
                mPrgDownUpLoadNum(1) += 1
            ElseIf (iAxis = &H2) Then
                mPrgDownUpLoadNum(2) += 1
            ElseIf (iAxis = &H4) Then
                mPrgDownUpLoadNum(3) += 1
            ElseIf (iAxis = &H8) Then
                mPrgDownUpLoadNum(4) += 1
            Else
                mPrgDownUpLoadNum(0) += 1
            End If
        End SyncLock
    End Sub
    ''' <summary>
    ''' Subtracts 1 from the slot CntUp_PrgDULoadNum would use. The download wait loops rely on the
    ''' count dropping, which no statement inside those loops does.
    ''' </summary>
    Public Shared Sub CntDown_PrgDULoadNum(ByVal iAxis As Integer)
        SyncLock lockPrgDULoadNumMng
            If (iAxis = &H1) Then
                mPrgDownUpLoadNum(1) -= 1
            ElseIf (iAxis = &H2) Then
                mPrgDownUpLoadNum(2) -= 1
            ElseIf (iAxis = &H4) Then
                mPrgDownUpLoadNum(3) -= 1
            ElseIf (iAxis = &H8) Then
                mPrgDownUpLoadNum(4) -= 1
            Else
                mPrgDownUpLoadNum(0) -= 1
            End If
        End SyncLock
    End Sub
    ''' <summary>
    ''' Read by the download window and drain loops.
    ''' </summary>
    Public Shared Function Get_PrgDULoadNum(ByVal iAxis As Integer) As Integer
        Dim ret_data As Integer

        SyncLock lockPrgDULoadNumMng
            If (iAxis = &H1) Then
                ret_data = mPrgDownUpLoadNum(1)
            ElseIf (iAxis = &H2) Then
                ret_data = mPrgDownUpLoadNum(2)
            ElseIf (iAxis = &H4) Then
                ret_data = mPrgDownUpLoadNum(3)
            ElseIf (iAxis = &H8) Then
                ret_data = mPrgDownUpLoadNum(4)
            Else
                ret_data = mPrgDownUpLoadNum(0)
            End If
        End SyncLock
        Return ret_data
    End Function

    ''' <summary>
    ''' Disables itself on its first tick and does nothing else.
    ''' </summary>
    Private Sub CmdSendMng_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSendMng_Timer.Tick
        CmdSendMng_Timer.Enabled = False
    End Sub
End Class
