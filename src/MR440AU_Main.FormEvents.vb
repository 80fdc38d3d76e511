' Main window logic for a four-axis motion controller tool, with the shared state it uses. The
' Set_/Get_ pairs each guard their own field with a separate lock object, so they can be called
' from more than one thread, and the All variants copy the four axis entries under a single lock.
' Load shows the selection dialog first and then builds child forms, timers and the speed, preset
' and program panels. Activated then opens the serial port with retries or falls back to
' non-connected mode. Closing confirms, stops the timers, resets every management flag, saves
' signal names and history, closes the child forms and releases the port.
Option Explicit On

Imports System.IO.Ports.SerialPort
Imports System.Threading
Imports System.Threading.Thread

Imports MR440AUApp.MR440AU_CommDef

Partial Public Class MR440AU_Main
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Stores the INP command-management value under lockINPMng; both successful connection and
	''' closing reset it to 0.
	''' </summary>
	Public Shared Sub Set_INPMng(iset_data As Integer)
		SyncLock lockINPMng
			mINPCmdMng = iset_data
		End SyncLock
	End Sub
	Public Shared Function Get_INPMng() As Integer
		SyncLock lockINPMng
			Get_INPMng = mINPCmdMng
		End SyncLock
	End Function
	''' <summary>
	''' Values below 0 or above iPrgMax are dropped without change, e.g. with iPrgMax 1999 a value
	''' of 2000 leaves the register as it was; iset_axis itself is not range-checked.
	''' </summary>
	Public Shared Sub Set_PrgIndxReg(iset_axis As Integer, iset_data As Integer, iPrgMax As Integer)
		SyncLock lockPrgIndxReg
			If iset_data < 0 Then
				Exit Sub
			End If
			If iset_data > iPrgMax Then
				Exit Sub
			End If
			mPrgIndxReg(iset_axis) = iset_data
		End SyncLock
	End Sub
	Public Shared Function Get_PrgIndxReg(iset_axis As Integer) As Integer
		SyncLock lockPrgIndxReg
			Get_PrgIndxReg = mPrgIndxReg(iset_axis)
		End SyncLock
	End Function
	''' <summary>
	''' Reads slots 1 to 4 under one lock so the four axis values come from the same moment; slot 0
	''' is not read here.
	''' </summary>
	Public Shared Sub Get_PrgIndxRegAll(ByRef oX As Integer, ByRef oY As Integer, ByRef oZ As Integer, ByRef oU As Integer)
		SyncLock lockPrgIndxReg
			oX = mPrgIndxReg(1)
			oY = mPrgIndxReg(2)
			oZ = mPrgIndxReg(3)
			oU = mPrgIndxReg(4)
		End SyncLock
	End Sub
	''' <summary>
	''' iAxis is not used, so every axis shares the single mIDCCmdMng value and the 15 passed on
	''' connect and close resets that one value.
	''' </summary>
	Public Shared Sub Set_PrgIndxRegMng(iAxis As Integer, iset_data As Integer)
		SyncLock lockPrgIndxRegMng
			mIDCCmdMng = iset_data
		End SyncLock
	End Sub
	Public Shared Function Get_PrgIndxRegMng(iAxis As Integer) As Integer
		SyncLock lockPrgIndxRegMng
			Get_PrgIndxRegMng = mIDCCmdMng
		End SyncLock
	End Function
	Public Shared Sub Set_DriveState(iset_axis As Integer, iset_state As Integer)
		SyncLock lockDriveState
			mDriveState(iset_axis) = iset_state
		End SyncLock
	End Sub
	''' <summary>
	''' Writes all four axes under one lock so Get_DriveStateAll never returns a mix of old and new
	''' states.
	''' </summary>
	Public Shared Sub Set_DriveStateAll(iX As Integer, iY As Integer, iZ As Integer, iU As Integer)
		SyncLock lockDriveState
			mDriveState(1) = iX
			mDriveState(2) = iY
			mDriveState(3) = iZ
			mDriveState(4) = iU
		End SyncLock
	End Sub
	Public Shared Function Get_DriveState(iset_axis As Integer) As Integer
		SyncLock lockDriveState
			Get_DriveState = mDriveState(iset_axis)
		End SyncLock
	End Function
	Public Shared Sub Get_DriveStateAll(ByRef oX As Integer, ByRef oY As Integer, ByRef oZ As Integer, ByRef oU As Integer)
		SyncLock lockDriveState
			oX = mDriveState(1)
			oY = mDriveState(2)
			oZ = mDriveState(3)
			oU = mDriveState(4)
		End SyncLock
	End Sub
	''' <summary>
	''' Load sets this flag to True during start-up.
	''' </summary>
	Public Shared Sub Set_ABSQuestionMng(iMng As Boolean)
		SyncLock lockABSQMng
			mABS_QuestionMng = iMng
		End SyncLock
	End Sub
	Public Shared Function Get_ABSQuestionMng() As Boolean
		SyncLock lockABSQMng
			Get_ABSQuestionMng = mABS_QuestionMng
		End SyncLock
	End Function

	''' <summary>
	''' Reset to False just before the serial port is created in Activated.
	''' </summary>
	Public Property ThreadEnd_Main As Boolean

	''' <summary>
	''' mInit_Flag = 1 marks the first activation as pending; Activated shows its error messages
	''' only while the flag is 1 and then moves it to 2, so each message appears at most once.
	''' </summary>
	Private Sub MR_Main_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		'始動時初期設定
		mInit_Flag = 1
		mMR440AU_Select = New MR440AU_Select(True)
		Me.Hide()
		' The form stays hidden while the selection dialog is modal; on any result but OK,
		' mAppEnd_Mng = True lets FormClosing skip the confirmation, and Exit Sub keeps the rest
		' of the start-up from running.
		If mMR440AU_Select.ShowDialog() = DialogResult.OK Then
			mAppEnd_Mng = False
			mMR440AU_Select.Dispose()
		Else
			mMR440AU_Select.Dispose()
			mAppEnd_Mng = True
			Me.Close()
			Exit Sub
		End If
		mMR440AU_ParameterMode = New MR440AU_ParameterMode
		mMR440AU_IO = New MR440AU_IO
		mMR440AU_ScanTime = New MR440AU_ScanTime
		mMR440AU_Version = New MR440AU_Version

		'Bit Mapping Setting
		Expanded_BitMap(0) = 1
		' Entry n holds 2 to the power n, giving masks for bits 0 to 15 of a 16-bit word, e.g.
		' Expanded_BitMap(5) = 32.
		Expanded_BitMap(1) = 2
		Expanded_BitMap(2) = 4
		Expanded_BitMap(3) = 8
		Expanded_BitMap(4) = 16
		Expanded_BitMap(5) = 32
		Expanded_BitMap(6) = 64
		Expanded_BitMap(7) = 128
		Expanded_BitMap(8) = 256
		Expanded_BitMap(9) = 512
		Expanded_BitMap(10) = 1024
		Expanded_BitMap(11) = 2048
		Expanded_BitMap(12) = 4096
		Expanded_BitMap(13) = 8192
		Expanded_BitMap(14) = 16384
		Expanded_BitMap(15) = 32768

		'Set ScanTimer Value
		gMR440AU_MainScanTime = 20
		gMR440AU_MainDispTime = mSndCmd_Cycle
		' Windows Forms timer intervals are in milliseconds: ReadReq_Timer ticks every 20 ms and
		' RcvMng_Timer follows the send-command cycle.
		ReadReq_Timer.Interval = gMR440AU_MainScanTime
		RcvMng_Timer.Interval = gMR440AU_MainDispTime

		'Encoder Data Unit Set
		DispUnit_PositionData()

		'Select Speed Disp Information Initialize Processing
		For Axis = AxisPos.X To AxisPos.U
			' Six slots (0 to 5) let speed modes 1 to 5 index directly; SetSpeedInfo_SpeedData
			' never fills slot 0.
			SpeedInfo(Axis).Range = New Integer(5) {}
			SpeedInfo(Axis).SV = New Integer(5) {}
			SpeedInfo(Axis).DV = New Integer(5) {}
			SpeedInfo(Axis).AC = New Integer(5) {}
		Next
		For Axis = AxisPos.X To AxisPos.U
			SpeedInfo(Axis).Mode = 1
			SpeedInfo(Axis).Rate = 0
		Next

		' Axis X and speed mode 1 start selected and are highlighted light green, the others use
		' the default control colour.
		Slct_SpeedAxis_X.Checked = True
		Slct_SpeedAxis_Y.Checked = False
		Slct_SpeedAxis_Z.Checked = False
		Slct_SpeedAxis_U.Checked = False
		Slct_SpeedAxis_X.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
		Slct_SpeedAxis_Y.BackColor = SystemColors.Control
		Slct_SpeedAxis_Z.BackColor = SystemColors.Control
		Slct_SpeedAxis_U.BackColor = SystemColors.Control
		Slct_SpeedMode_1.Checked = True
		Slct_SpeedMode_2.Checked = False
		Slct_SpeedMode_3.Checked = False
		Slct_SpeedMode_4.Checked = False
		Slct_SpeedMode_5.Checked = False
		Slct_SpeedMode_1.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
		Slct_SpeedMode_2.BackColor = SystemColors.Control
		Slct_SpeedMode_3.BackColor = SystemColors.Control
		Slct_SpeedMode_4.BackColor = SystemColors.Control
		Slct_SpeedMode_5.BackColor = SystemColors.Control
		Slct_SpeedUpDown_Rate.SelectedIndex = 0
		SetSpeedInfo_SpeedData()
		Select_JogMode = 1
		Set_SelectJogModeDisp()

		'Setup Operation Panel
		Set_DriveSpeed_X.Minimum = 1
		Set_DriveSpeed_X.Maximum = 8000
		Set_DriveSpeed_Y.Minimum = 1
		Set_DriveSpeed_Y.Maximum = 8000
		Set_DriveSpeed_Z.Minimum = 1
		Set_DriveSpeed_Z.Maximum = 8000
		Set_DriveSpeed_U.Minimum = 1
		Set_DriveSpeed_U.Maximum = 8000
		' SelectedIndex was set to 0 above, so the first rate list entry must parse as an integer
		' or Integer.Parse throws here.
		Set_DriveSpeed_X.Increment = Integer.Parse(CStr(Slct_SpeedUpDown_Rate.SelectedItem))
		Set_DriveSpeed_Y.Increment = Integer.Parse(CStr(Slct_SpeedUpDown_Rate.SelectedItem))
		Set_DriveSpeed_Z.Increment = Integer.Parse(CStr(Slct_SpeedUpDown_Rate.SelectedItem))
		Set_DriveSpeed_U.Increment = Integer.Parse(CStr(Slct_SpeedUpDown_Rate.SelectedItem))
		DispSpeedInfo_JogSpeed(AxisPos.X)
		Rate_SpeedUpDown_X.Text = CStr(Integer.Parse(CStr(Slct_SpeedUpDown_Rate.SelectedItem)))
		Rate_SpeedUpDown_Y.Text = CStr(Integer.Parse(CStr(Slct_SpeedUpDown_Rate.SelectedItem)))
		Rate_SpeedUpDown_Z.Text = CStr(Integer.Parse(CStr(Slct_SpeedUpDown_Rate.SelectedItem)))
		Rate_SpeedUpDown_U.Text = CStr(Integer.Parse(CStr(Slct_SpeedUpDown_Rate.SelectedItem)))
		SetPresetInfo_PresetData()
		DispPresetInfo_PresetData()
		' Program mode (2) is preselected; the 0 to 1999 register range is provisional and is
		' narrowed to gProgramMax - 1 once the program editor is created.
		Select_PrgMode = 2
		Slct_PrgMode_Index.BackColor = SystemColors.Control
		Slct_PrgMode_Program.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
		Set_ProgIndx_REG.Minimum = 0
		Set_ProgIndx_REG.Maximum = 1999
		Set_ProgIndx_REG.Increment = 1

		' Slot 0 and the four axis slots of both state tables start cleared.
		PegStopState(0) = 0
		PegStopState(AxisPos.X) = 0
		PegStopState(AxisPos.Y) = 0
		PegStopState(AxisPos.Z) = 0
		PegStopState(AxisPos.U) = 0
		ScanDriverState(0) = 0
		ScanDriverState(AxisPos.X) = 0
		ScanDriverState(AxisPos.Y) = 0
		ScanDriverState(AxisPos.Z) = 0
		ScanDriverState(AxisPos.U) = 0
		Set_ABSQuestionMng(True)

		MyBase.Show()
		Debug_Disp("")

	End Sub

	''' <summary>
	''' When mAppEnd_Mng is True (selection was cancelled) the form closes without asking; otherwise
	''' only a return of 1 from Check_AppClose lets it close.
	''' </summary>
	Private Sub MR_Main_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		'終了処理の確認
		If mAppEnd_Mng = False Then
			If Check_AppClose() <> 1 Then
				e.Cancel = True
			End If
		End If
	End Sub
	''' <summary>
	''' Returns 1 to allow closing and 0 to keep running. The main timers are stopped first so
	''' polling does not run while the confirmation box is open, and the box is skipped when
	''' Check_OperationExe reports 1 for the app-end request.
	''' </summary>
	Private Function Check_AppClose() As Integer
		'終了処理の確認
		Check_AppClose = 1
		MainTimerMng_StopReq()
		If Check_OperationExe(RunningReq.Req_AppEnd) <> 1 Then
			' Button2 (No) is the default, so pressing Enter does not end the application.
			If MessageBox.Show(MR440AU_Message.mMain_Closing_EndConfirm_Message,
							   "MR440AU",
							   MessageBoxButtons.YesNo,
							   MessageBoxIcon.Warning,
							   MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
				'終了処理キャンセル
				Check_AppClose = 0
				' Timers restart only if a port exists and is still open; in non-connected mode
				' they stay stopped.
				If gMR440AU_Select.gSerialPort IsNot Nothing Then
					If gMR440AU_Select.gSerialPort.IsOpen Then
						MainTimerMng_StartReq()
					End If
				End If
				Exit Function
			End If
		End If
		' Motion is stopped before the timers are disabled and the flags reset to 0, so the
		' closing sequence is not disturbed by a later timer tick.
		AllStopMng()
		'Timer 停止
		ReadReq_Timer.Enabled = False
		RcvMng_Timer.Enabled = False
		Set_LPMng(0)
		Set_VCMng(0)
		Set_INRMng(0)
		Set_INRSendMng(0)
		Set_SendCmdMng(0)
		Set_OUTMng(0)
		Set_PrgIndxRegMng(15, 0)
		Set_INPMng(0)
		mMR440AU_IO.Save_SignalName()
		Save_OperationHistory(gMR440AU_Select.SWNo, gMR440AU_Select.Mode)
		'他のフォーム停止
		If mMR440AU_ParameterMode IsNot Nothing Then
			If mMR440AU_ParameterMode.IsDisposed = False Then
				mMR440AU_ParameterMode.Close()
				mMR440AU_ParameterMode.Dispose()
			End If
		End If
		If mMR440AU_ProgramEdit IsNot Nothing Then
			If mMR440AU_ProgramEdit.IsDisposed = False Then
				mMR440AU_ProgramEdit.Close()
				mMR440AU_ProgramEdit.Dispose()
			End If
		End If
		If mMR440AU_IO IsNot Nothing Then
			If mMR440AU_IO.IsDisposed = False Then
				mMR440AU_IO.Close()
				mMR440AU_IO.Dispose()
			End If
		End If
		If mMR440AU_ScanTime IsNot Nothing Then
			If mMR440AU_ScanTime.IsDisposed = False Then
				mMR440AU_ScanTime.Close()
				mMR440AU_ScanTime.Dispose()
			End If
		End If
		If mMR440AU_Version IsNot Nothing Then
			If mMR440AU_Version.IsDisposed = False Then
				mMR440AU_Version.Close()
				mMR440AU_Version.Dispose()
			End If
		End If
		Clear_MngSerialPort(True)
	End Function
	''' <summary>
	''' Application.Exit ends the message loop for every open form, not just this one.
	''' </summary>
	Private Sub MR_Main_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		'Process "MR440AU-Main"のhistory残り対応
		Application.Exit()
	End Sub
	Private Sub MR_Main_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
	End Sub

	''' <summary>
	''' Runs on every activation, but only the first connection attempt does any work: once
	''' gSerialPort exists the handler returns at once, and an empty ComNo enters non-connected mode
	''' a single time.
	''' </summary>
	Private Sub MR_Main_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
		'Activate変換操作
		Dim mcmnCom As New MR_ComPort
		Dim Ret As Boolean
		Dim Index As Integer
		Dim BrIndx As Integer
		Dim RtyCount As Integer

		If gMR440AU_Select.gSerialPort Is Nothing = False Then
			If mInit_Flag = 1 Then
				mInit_Flag = 2
				MessageBox.Show(MR440AU_Message.mMain_Activated_Error_SerialPort_Message,
								MR440AU_Message.mComm_Info_Error)
			End If
			Exit Sub
		End If
		If gMR440AU_Select.ComNo = "" Then
			If mInit_Flag = 1 Then
				mInit_Flag = 2
				NonConnect_InitSet()
			End If
			Exit Sub
		End If
		ThreadEnd_Main = False
		gMR440AU_Select.gSerialPort = New System.IO.Ports.SerialPort(gMR440AU_Select.ComNo)
		AddHandler gMR440AU_Select.gSerialPort.DataReceived, AddressOf StartOnDataReceivedDev
		Index = 0
		BrIndx = -1
		' BRate_List ends with -1; BrIndx becomes the position of the selected rate, or stays -1
		' if the rate is not listed.
		While BRate_List(Index) <> -1
			If gMR440AU_Select.BaudRate = BRate_List(Index) Then
				BrIndx = Index
				Exit While
			End If
			Index += 1
		End While
		If BrIndx = -1 Then
			If mInit_Flag = 1 Then
				mInit_Flag = 2
				MessageBox.Show(MR440AU_Message.mMain_Activated_Error_SpeedSet_Message,
								MR440AU_Message.mComm_Info_Error)
			End If
			Exit Sub
		End If
		RtyCount = 0
		' Opens are tried up to mComOpenRepNum times, with Thread.Sleep blocking the UI thread for
		' mComReOpenTime between attempts; success sets RtyCount to 10, the value tested after the
		' loop to tell success from exhausted retries.
		Do
			Ret = mcmnCom.ConnectOpen(gMR440AU_Select.gSerialPort,
									  gMR440AU_Select.ComNo,
									  BRate_List(BrIndx))
			If Ret = True Then
				'プログラム最大数を設定
				If gMR440AU_Select.Model = Model.KR340AU Then
					' Only the MR440AUD model in Program mode gets MR440AU_ProgramEdit.PROGRAMMAX_MODE2; every
					' other model and mode combination gets MR440AU_ProgramEdit.PROGRAMMAX_MODE1.
					mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE1, True)
				ElseIf gMR440AU_Select.Model = Model.MR440AU Then
					' The MR440AU model in MR440AU_4000 mode is the only combination given
					' PROGRAMMAX_MODE2; every other model or mode gets PROGRAMMAX_MODE1.
					If gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_2000 Then
						mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE1, True)
					ElseIf gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_4000 Then
						mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE2, True)
					Else
						mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE1, True)
					End If
				Else
					mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE1, True)
				End If
				' Registers are numbered from 0, so if gProgramMax were 2000 the highest
				' selectable register would be 1999.
				Set_ProgIndx_REG.Maximum = mMR440AU_ProgramEdit.gProgramMax - 1

				mInit_Flag = 2
				'Initialized Start Timer
				Read_OperationHistory(gMR440AU_Select.SWNo, gMR440AU_Select.Mode)
				mMR440AU_ProgramEdit.Clear_EditRow(15)
				For Axis = AxisPos.X To AxisPos.U
					gPrgEditDULoadOpeHisInfo(Axis).Mode = 3
					gPrgEditDULoadOpeHisInfo(Axis).StartREG = 0
					gPrgEditDULoadOpeHisInfo(Axis).EndREG = 0
					gPrgEditDULoadOpeHisInfo(Axis).CmmntMng = False
				Next
				If mMR440AU_IO IsNot Nothing Then
					If mMR440AU_IO.IsDisposed = False Then
						mMR440AU_IO.Disp_SignalName()
					End If
				End If
				' All command-management flags are cleared before the upload timer starts, so no
				' stale request from an earlier session is acted on.
				Clr_LP(0)
				Set_LPMng(0)
				Set_VCMng(0)
				Set_INRMng(0)
				Set_INRSendMng(0)
				Set_SendCmdMng(0)
				Set_OUTMng(0)
				Set_PrgIndxRegMng(15, 0)
				Set_INPMng(0)
				CommInfo_Disp()

				' Wait times depend on the baud-rate position: position 0 uses 10 for POS and SPD,
				' position 1 uses 5, and any later position uses 3, e.g. BrIndx 2 gives
				' mRcvWaitTime_POS = 3; INR, IDC and INP stay 10 and OUT stays 20 in every case.
				Select Case BrIndx
					Case 0
						mRcvWaitTime_POS = 10
						mRcvWaitTime_SPD = 10
						mRcvWaitTime_INR = 10
						mRcvWaitTime_IDC = 10
						mRcvWaitTime_INP = 10
						mRcvWaitTime_OUT = 20
					Case 1
						mRcvWaitTime_POS = 5
						mRcvWaitTime_SPD = 5
						mRcvWaitTime_INR = 10
						mRcvWaitTime_IDC = 10
						mRcvWaitTime_INP = 10
						mRcvWaitTime_OUT = 20
					Case Else
						mRcvWaitTime_POS = 3
						mRcvWaitTime_SPD = 3
						mRcvWaitTime_INR = 10
						mRcvWaitTime_IDC = 10
						mRcvWaitTime_INP = 10
						mRcvWaitTime_OUT = 20
				End Select
				' After a successful open only the upload flag and UpLoad_Timer are started here;
				' ReadReq_Timer and RcvMng_Timer are not enabled in this method.
				Call Set_UpLoadFlag(True)
				UpLoad_Timer.Enabled = True
				RtyCount = 10
			Else
				Call Thread.Sleep(mComReOpenTime)
				RtyCount += 1
			End If
		Loop While RtyCount < mComOpenRepNum
		' After every attempt fails, the error is shown only on first activation, the port is
		' released and the tool switches to non-connected mode.
		If RtyCount <> 10 Then
			If mInit_Flag = 1 Then
				mInit_Flag = 2
				MessageBox.Show(MR440AU_Message.mMain_Activated_Error_Connect_Message,
								MR440AU_Message.mComm_Info_Error)
			End If
			Clear_MngSerialPort(True)
			NonConnect_InitSet()
		End If
	End Sub
	''' <summary>
	''' Chooses the mode from disconnected history: when both histories exist the newer timestamp
	''' wins and a tie favours MR440AU_2000, and when neither exists MR440AU_2000 is used.
	''' </summary>
	Private Sub NonConnect_InitSet()
		Dim Rtn As Boolean, DRtn As Boolean
		Dim RTime As Date, DTime As Date

		mMR440AU_ParameterMode.ParameterMode_NonConnectInit()
		'最後に動作させたモードを確認
		Rtn = Read_DisConnectOperationHistory(MR440AU_CommDef.Mode.MR440AU_2000, RTime)
		DRtn = Read_DisConnectOperationHistory(MR440AU_CommDef.Mode.MR440AU_4000, DTime)
		If Rtn = True Then
			If DRtn = True Then
				If RTime >= DTime Then
					gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_2000
				Else
					gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_4000
				End If
			Else
				gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_2000
			End If
		Else
			If DRtn = True Then
				gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_4000
			Else
				gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_2000
			End If
		End If

		gMR440AU_Select.Model = Model.MR440AU
		' The dialog receives the chosen mode; the program size below is picked from
		' gMR440AU_Select as it stands after the dialog closes.
		Dim tSelect As New MR440AU_DisCnnctSlct(gMR440AU_Select.Mode)
		tSelect.ShowDialog()
		tSelect.Dispose()

		'プログラム最大数を設定
		If gMR440AU_Select.Model = Model.KR340AU Then
			mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE1, True)
		ElseIf gMR440AU_Select.Model = Model.MR440AU Then
			If gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_2000 Then
				mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE1, True)
			ElseIf gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_4000 Then
				mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE2, True)
			Else
				mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE1, True)
			End If
		Else
			mMR440AU_ProgramEdit = New MR440AU_ProgramEdit(MR440AU_ProgramEdit.PROGRAMMAX_MODE1, True)
		End If
		Set_ProgIndx_REG.Maximum = mMR440AU_ProgramEdit.gProgramMax - 1

		' History is read with an empty switch number because no device has been identified.
		Read_OperationHistory("", gMR440AU_Select.Mode)
		mMR440AU_ProgramEdit.Clear_EditRow(15)
		' Axis codes 1, 2, 4 and 8 are passed as a bit-style code that DispSpeedInfo_SpeedData
		' maps back to AxisPos.
		If Slct_SpeedAxis_X.Checked = True Then
			DispSpeedInfo_SpeedData(1, SpeedInfo(AxisPos.X).Mode)
		ElseIf Slct_SpeedAxis_Y.Checked = True Then
			DispSpeedInfo_SpeedData(2, SpeedInfo(AxisPos.Y).Mode)
		ElseIf Slct_SpeedAxis_Z.Checked = True Then
			DispSpeedInfo_SpeedData(4, SpeedInfo(AxisPos.Z).Mode)
		ElseIf Slct_SpeedAxis_U.Checked = True Then
			DispSpeedInfo_SpeedData(8, SpeedInfo(AxisPos.U).Mode)
		End If
		If mMR440AU_IO Is Nothing = False Then
			If mMR440AU_IO.IsDisposed = False Then
				mMR440AU_IO.Disp_SignalName()
			End If
		End If
		Call mMR440AU_ParameterMode.ParameterMode_NonConnectInit()
		MessageBox.Show(MR440AU_Message.mMain_Activated_NonConnectRun_Message,
						MR440AU_Message.mComm_Info_Info)
	End Sub
	Private Sub CommInfo_Disp()
		Dim tDisp As String

		' An empty ComNo clears both labels. For models other than Model.KR340AU, the label text
		' depends on Mode.
		Select Case gMR440AU_Select.Model
			Case Model.KR340AU
				If gMR440AU_Select.ComNo <> "" Then
					tDisp = "("
					tDisp += gMR440AU_Select.ComNo
					tDisp += ")"
					tDisp += " : KR340AU 4axis Motion Controller"
					Disp_SelectMR.Text = tDisp
					tDisp = gMR440AU_Select.Speed
					Disp_SelectSpeed.Text = tDisp
				Else
					Disp_SelectMR.Text = ""
					Disp_SelectSpeed.Text = ""
				End If
			Case Else
				If gMR440AU_Select.ComNo <> "" Then
					' Unlike the KR340AU label, this one starts with SWNo, and MR440AU_4000 mode
					' selects the "MR440AU-D" text.
					tDisp = gMR440AU_Select.SWNo
					tDisp += "("
					tDisp += gMR440AU_Select.ComNo
					tDisp += ")"
					If gMR440AU_Select.Mode = MR440AU_CommDef.Mode.MR440AU_4000 Then
						tDisp += " : MR440AU-D 4axis Motion Controller"
					Else
						tDisp += " : MR440AU 4axis Motion Controller"
					End If
					Disp_SelectMR.Text = tDisp
					tDisp = gMR440AU_Select.Speed
					Disp_SelectSpeed.Text = tDisp
				Else
					Disp_SelectMR.Text = ""
					Disp_SelectSpeed.Text = ""
				End If
		End Select
	End Sub

	''' <summary>
	''' Fills modes 1 to 5 of every axis with the parameter defaults, then overwrites the drive
	''' speed of modes 1 to 4 with Drive_Speed1 to Drive_Speed4; mode 5 keeps Drive_Speed1, so for
	''' any axis DV(5) equals DV(1).
	''' </summary>
	Private Sub SetSpeedInfo_SpeedData()
		For Axis = AxisPos.X To AxisPos.U
			For Mode = 1 To 5
				SpeedInfo(Axis).Range(Mode) = MR440AU_ParameterMode.mInitValue_Speed_Multiplier
				SpeedInfo(Axis).SV(Mode) = MR440AU_ParameterMode.mInitValue_Start_Speed
				SpeedInfo(Axis).DV(Mode) = MR440AU_ParameterMode.mInitValue_Drive_Speed1
				SpeedInfo(Axis).AC(Mode) = MR440AU_ParameterMode.mInitValue_Acceleration_Rate
			Next
		Next
		SpeedInfo(AxisPos.X).DV(1) = MR440AU_ParameterMode.mInitValue_Drive_Speed1
		SpeedInfo(AxisPos.X).DV(2) = MR440AU_ParameterMode.mInitValue_Drive_Speed2
		SpeedInfo(AxisPos.X).DV(3) = MR440AU_ParameterMode.mInitValue_Drive_Speed3
		SpeedInfo(AxisPos.X).DV(4) = MR440AU_ParameterMode.mInitValue_Drive_Speed4
		SpeedInfo(AxisPos.Y).DV(1) = MR440AU_ParameterMode.mInitValue_Drive_Speed1
		SpeedInfo(AxisPos.Y).DV(2) = MR440AU_ParameterMode.mInitValue_Drive_Speed2
		SpeedInfo(AxisPos.Y).DV(3) = MR440AU_ParameterMode.mInitValue_Drive_Speed3
		SpeedInfo(AxisPos.Y).DV(4) = MR440AU_ParameterMode.mInitValue_Drive_Speed4
		SpeedInfo(AxisPos.Z).DV(1) = MR440AU_ParameterMode.mInitValue_Drive_Speed1
		SpeedInfo(AxisPos.Z).DV(2) = MR440AU_ParameterMode.mInitValue_Drive_Speed2
		SpeedInfo(AxisPos.Z).DV(3) = MR440AU_ParameterMode.mInitValue_Drive_Speed3
		SpeedInfo(AxisPos.Z).DV(4) = MR440AU_ParameterMode.mInitValue_Drive_Speed4
		SpeedInfo(AxisPos.U).DV(1) = MR440AU_ParameterMode.mInitValue_Drive_Speed1
		SpeedInfo(AxisPos.U).DV(2) = MR440AU_ParameterMode.mInitValue_Drive_Speed2
		SpeedInfo(AxisPos.U).DV(3) = MR440AU_ParameterMode.mInitValue_Drive_Speed3
		SpeedInfo(AxisPos.U).DV(4) = MR440AU_ParameterMode.mInitValue_Drive_Speed4
	End Sub

	''' <summary>
	''' iAxis is a code of 1, 2, 4 or 8; any other value leaves Indx at 0 and shows the SpeedInfo(0)
	''' entry. iMode indexes six-slot arrays, so values above 5 throw IndexOutOfRangeException.
	''' </summary>
	Private Sub DispSpeedInfo_SpeedData(iAxis As Integer, iMode As Integer)
		Dim Indx As Integer

		Indx = 0
		Select Case iAxis
			Case 1
				Indx = AxisPos.X
			Case 2
				Indx = AxisPos.Y
			Case 4
				Indx = AxisPos.Z
			Case 8
				Indx = AxisPos.U
		End Select
		Disp_Speed_Multiplier.Text = SpeedInfo(Indx).Range(iMode).ToString
		Disp_Acceleration_Rate.Text = SpeedInfo(Indx).AC(iMode).ToString
		Disp_Start_Speed.Text = SpeedInfo(Indx).SV(iMode).ToString
		Disp_Drive_Speed.Text = SpeedInfo(Indx).DV(iMode).ToString
	End Sub

End Class
