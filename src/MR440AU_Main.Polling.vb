' Drives the form's cyclic polling of a serial-connected controller: a timer tick walks an 18-step
' sequence, and each step issues one read request (position, speed, drive state, inputs or an axis
' index register) through a ReadReq_* method, while the Check_*RcvData functions validate the
' comma-separated hex replies. Each request type has a shared counter, read with Get_*Mng and
' written with Set_*Mng, that is set to 1 just before its command is sent; if it is still nonzero
' at the next request, the method waits for it to fall to 0 instead of sending, then forces it to
' 0. Every ReadReq_* stops the cycle timer on entry and restarts it on exit, so no tick runs
' during a wait. The Read_* methods return values from Get_* getters without touching the port,
' and Clear_MngSerialPort raises the main thread's stop flag, drains and closes the shared port,
' and can also wipe the connected-model fields.
Partial Public Class MR440AU_Main
	Inherits System.Windows.Forms.Form

	'*****************************************************************************************************************************************************************
	'**　グローバル管理変数　グローバル管理変数　グローバル管理変数
	'****************************************************************************************************************************************************************

	'*****************************************************************************************************************************************************************
	'**　メッセージ保持変数
	'****************************************************************************************************************************************************************

	'*****************************************************************************************************************************************************************
	'**　デバッグ用ログの出力をするか
	'****************************************************************************************************************************************************************

	Private Sub Clear_MngSerialPort(ByVal iAllClr As Boolean)
		Dim iMR_ComPort As MR_ComPort
		Dim i As Integer
		iMR_ComPort = New MR_ComPort
		Try
			'停止中でない場合
			If ThreadEnd_Main = False Then
				' Raising the stop flag and sleeping 100 ms gives whatever watches ThreadEnd_Main
				' time to notice before the port below is drained and closed; if the flag is
				' already set, there is no wait.
				ThreadEnd_Main = True
				System.Threading.Thread.Sleep(100)
			End If

			'シリアルポートのバッファ内読み捨て＆現在のポート閉じる
			If Not gMR440AU_Select.gSerialPort Is Nothing Then
				If gMR440AU_Select.gSerialPort.IsOpen Then
					'Bufferに残っているデータをみんな捨てる
					Try
						' Eleven ReadExisting passes (i runs 0 to 10) empty whatever is still
						' buffered. A failure while draining is only logged, and the port is still
						' closed afterward.
						For i = 0 To 10
							iMR_ComPort.ReadExisting(gMR440AU_Select.gSerialPort)
						Next i
					Catch ex As Exception
						Console.WriteLine(ex.Message + " " + Me.GetType().Name + "::" + System.Reflection.MethodBase.GetCurrentMethod().Name)
					End Try
					gMR440AU_Select.gSerialPort.Close()
					' The port reference is dropped whether or not it was open, so later code sees
					' Nothing rather than a closed port object.
					gMR440AU_Select.gSerialPort = Nothing
				Else
					gMR440AU_Select.gSerialPort = Nothing
				End If
			End If

			' With iAllClr False, only the port is released and the selected model, mode, switch,
			' COM, speed and version fields keep their values for a reconnect.
			If iAllClr = True Then
				'接続中の機種情報クリア
				gMR440AU_Select.Model = 0
				gMR440AU_Select.Mode = 0
				gMR440AU_Select.SWNo = ""
				gMR440AU_Select.ComNo = ""
				gMR440AU_Select.Speed = ""
				gMR440AU_Select.Ver = ""
				gMR440AU_Select.Rel = ""
			End If
		Catch ex As Exception
			Console.WriteLine(ex.Message + " " + Me.GetType().Name + "::" + System.Reflection.MethodBase.GetCurrentMethod().Name)
		End Try
	End Sub

	''' <summary>
	''' Accepts a reply only if it has exactly five comma fields: "&lt;head&gt; X??", "Y??", "Z??",
	''' "U??" and an 8-digit hex ready word. For example, "ABC X1F,Y20,Z21,U22,0000001A" passes, but
	''' "ABC X1G,..." fails on the X digits. Only the two characters after each axis letter are
	''' parsed; anything after them in the field is not examined.
	''' </summary>
	Private Function Check_INRRcvData(ByVal iData As String) As Boolean
		Dim retVal As Boolean
		Dim dArray() As String
		Dim iStr As String
		Dim iIndxStr As String
		Dim iIndx As Integer

		retVal = True

		dArray = iData.ToString.Split(","c)

		'応答データの要素数チェック
		If dArray.Length <> 5 Then
			retVal = False
		Else
			'管理変数値の抽出
			iIndx = InStr(dArray(0), " ")
			iIndx = iIndx + 1
			iStr = MR_VbStrings.Mid(dArray(0), iIndx, 1)
			' Do...Loop While False runs once; each Exit Do is an early exit that leaves retVal
			' False.
			Do
				'X軸データ
				' X[Hex(0003-00FF)],Y[Hex(0003-00FF)],Z[Hex(0003-00FF)],U[Hex(0003-00FF)]s
				If iStr <> "X" Then
					retVal = False
					Exit Do
				End If
				iIndxStr = MR_VbStrings.Mid(dArray(0), iIndx + 1, 2)	'X軸2桁
				Try
					' The parsed value is discarded. The call only serves as a hex-format test,
					' and a FormatException marks the reply invalid.
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				'Y軸データ
				iIndxStr = dArray(1).Trim
				iStr = MR_VbStrings.Mid(iIndxStr, 1, 1)
				If iStr <> "Y" Then
					retVal = False
					Exit Do
				End If
				iIndxStr = MR_VbStrings.Mid(iIndxStr, 2, 2)	'Y軸2桁
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				'Z軸データ
				iIndxStr = dArray(2).Trim
				iStr = MR_VbStrings.Mid(iIndxStr, 1, 1)
				If iStr <> "Z" Then
					retVal = False
					Exit Do
				End If
				iIndxStr = MR_VbStrings.Mid(iIndxStr, 2, 2)	'Z軸2桁
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				'U軸データ
				iIndxStr = dArray(3).Trim
				iStr = MR_VbStrings.Mid(iIndxStr, 1, 1)
				If iStr <> "U" Then
					retVal = False
					Exit Do
				End If
				iIndxStr = MR_VbStrings.Mid(iIndxStr, 2, 2)	'U軸2桁
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				'レディー状態データ
				iIndxStr = dArray(4).Trim
				' The ready word must be exactly 8 hex characters. Convert.ToInt32 with base 16
				' accepts all 8-digit values, reading those above 7FFFFFFF as negative rather than
				' overflowing.
				If iIndxStr.Length <> 8 Then
					retVal = False
					Exit Do
				End If
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				Exit Do
			Loop While False
		End If

		Return retVal
	End Function

	''' <summary>
	''' Accepts exactly four comma fields, each 8 hex digits. The first field is everything after
	''' its first space, so "ABC 00000010, 00000020,00000030,00000040" passes, while a first field
	''' with a trailing character fails the length test.
	''' </summary>
	Private Function Check_POSRcvData(ByVal iData As String) As Boolean
		Dim retVal As Boolean
		Dim dArray() As String
		Dim iStr As String
		Dim iIndxStr As String
		Dim iIndx As Integer

		retVal = True

		dArray = iData.ToString.Split(","c)

		'応答データの要素数チェック
		If dArray.Length <> 4 Then
			retVal = False
		Else
			'管理変数値の抽出
			iIndx = InStr(dArray(0), " ")
			iIndx = iIndx + 1
			iIndxStr = MR_VbStrings.Mid(dArray(0), iIndx)
			Do
				If iIndxStr.Length <> 8 Then
					retVal = False
					Exit Do
				End If
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				iIndxStr = dArray(1).Trim
				If iIndxStr.Length <> 8 Then
					retVal = False
					Exit Do
				End If
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				iIndxStr = dArray(2).Trim
				If iIndxStr.Length <> 8 Then
					retVal = False
					Exit Do
				End If
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				iIndxStr = dArray(3).Trim
				If iIndxStr.Length <> 8 Then
					retVal = False
					Exit Do
				End If
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				Exit Do
			Loop While False
		End If

		Return retVal
	End Function

	''' <summary>
	''' Same four-field, 8-hex-digit validation as Check_POSRcvData, applied to speed replies.
	''' </summary>
	Private Function Check_SPDRcvData(ByVal iData As String) As Boolean
		Dim retVal As Boolean
		Dim dArray() As String
		Dim iStr As String
		Dim iIndxStr As String
		Dim iIndx As Integer

		retVal = True

		dArray = iData.ToString.Split(","c)

		'応答データの要素数チェック
		If dArray.Length <> 4 Then
			retVal = False
		Else
			'管理変数値の抽出
			iIndx = InStr(dArray(0), " ")
			iIndx = iIndx + 1
			iIndxStr = MR_VbStrings.Mid(dArray(0), iIndx)
			Do
				If iIndxStr.Length <> 8 Then
					retVal = False
					Exit Do
				End If
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				iIndxStr = dArray(1).Trim
				If iIndxStr.Length <> 8 Then
					retVal = False
					Exit Do
				End If
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				iIndxStr = dArray(2).Trim
				If iIndxStr.Length <> 8 Then
					retVal = False
					Exit Do
				End If
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				iIndxStr = dArray(3).Trim
				If iIndxStr.Length <> 8 Then
					retVal = False
					Exit Do
				End If
				Try
					System.Convert.ToInt32(iIndxStr, 16)
				Catch ex As FormatException
					retVal = False
					Exit Do
				End Try

				Exit Do
			Loop While False
		End If

		Return retVal
	End Function

	''' <summary>
	''' Character 5 must be an axis letter, and everything from two past the first space must be
	''' exactly 4 hex digits. For "ABC X00FF" the space is at 4, the letter X is at 5, and Mid from
	''' 6 gives "00FF", which passes. A reply whose head is not 3 characters puts a different
	''' character at position 5 and fails.
	''' </summary>
	Private Function Check_IDCRcvData(ByVal iData As String) As Boolean
		Dim retVal As Boolean
		Dim iIndx As Integer
		Dim iStr As String
		Dim iIndxStr As String

		Do
			iStr = MR_VbStrings.Mid(iData, 5, 1)
			If (iStr = "X") OrElse (iStr = "Y") OrElse (iStr = "Z") OrElse (iStr = "U") Then
			Else
				retVal = False
				Exit Do
			End If

			iIndx = InStr(iData, " ")
			iIndx = iIndx + 2	'軸文字の箇所
			iIndxStr = MR_VbStrings.Mid(iData, iIndx)
			If iIndxStr.Length <> 4 Then
				retVal = False
				Exit Do
			End If
			Try
				System.Convert.ToInt32(iIndxStr, 16)
			Catch ex As FormatException
				retVal = False
				Exit Do
			End Try

			retVal = True
			Exit Do
		Loop While False

		Return retVal
	End Function

	''' <summary>
	''' Takes everything after the first space and requires exactly 8 hex digits; for example, "ABC
	''' 0000A5A5" passes and "ABC A5A5" fails.
	''' </summary>
	Private Function Check_INPRcvData(ByVal iData As String) As Boolean
		Dim retVal As Boolean
		Dim iIndx As Integer
		Dim iIndxStr As String

		Do
			iIndx = InStr(iData, " ")
			iIndx = iIndx + 1
			iIndxStr = MR_VbStrings.Mid(iData, iIndx)

			If iIndxStr.Length <> 8 Then
				retVal = False
				Exit Do
			End If
			Try
				System.Convert.ToInt32(iIndxStr, 16)
			Catch ex As FormatException
				retVal = False
				Exit Do
			End Try

			retVal = True
			Exit Do
		Loop While False

		Return retVal
	End Function
	''' <summary>
	''' Polls up to 50 times, 10 ms apart (about half a second plus call time), until each
	''' outstanding-request counter has been seen at 0. Each flag latches once its counter reads 0,
	''' so a counter that later turns nonzero again does not restart the wait.
	''' </summary>
	Private Sub Wait_CycleRead_Rcv()
		Dim iLoop As Integer
		Dim bLPMng As Boolean
		Dim bVCMng As Boolean
		Dim bINRMng As Boolean
		Dim bOUTMng As Boolean
		Dim bIDCMng As Boolean
		Dim iMsg As Object

		iLoop = 0
		bLPMng = False
		bVCMng = False
		bINRMng = False
		bOUTMng = False
		bIDCMng = False

		Do
			' On timeout, the counter values are logged and the loop ends; the resets below run
			' either way.
			If iLoop >= 50 Then
				iMsg = " 一対一対応のため、周期的に読み出すコマンドのすべての応答を待ったが0にならなかった" _
						+ Get_LPMng().ToString + Get_VCMng().ToString + Get_INRMng().ToString + Get_OUTMng().ToString()
				Debug_Disp(iMsg)
				Exit Do
			End If

			If bLPMng = False Then
				If Get_LPMng() = 0 Then
					bLPMng = True
				End If
			End If
			If bVCMng = False Then
				If Get_VCMng() = 0 Then
					bVCMng = True
				End If
			End If
			If bINRMng = False Then
				If Get_INRMng() = 0 Then
					bINRMng = True
				End If
			End If
			If bOUTMng = False Then
				If Get_OUTMng() = 0 Then
					bOUTMng = True
				End If
			End If
			If bIDCMng = False Then
				If Get_PrgIndxRegMng(15) = 0 Then
					bIDCMng = True
				End If
			End If

			If (bLPMng = True) AndAlso (bVCMng = True) AndAlso (bINRMng = True) AndAlso (bOUTMng = True) AndAlso (bIDCMng = True) Then
				Exit Do
			End If

			iLoop = iLoop + 1
			System.Threading.Thread.Sleep(10)
		Loop While True

		' Every counter, including the INP one that is never waited on, is forced to 0, so the
		' next ReadReq_* calls send immediately instead of entering their wait branch.
		Set_LPMng(0)
		Set_VCMng(0)
		Set_INRMng(0)
		Set_OUTMng(0)
		Set_PrgIndxRegMng(15, 0)
		Set_INPMng(0)
	End Sub


	''' <summary>
	''' The iAxis argument is not used; one POS command reads all axes. With the counter at 0, this
	''' call sends; otherwise it only waits for the previous request to clear and sends nothing this
	''' time.
	''' </summary>
	Private Sub ReadReq_LP(ByVal iAxis As Integer)
		Dim SendCommand As String
		Dim iMR_ComPort As MR_ComPort
		Dim iLoop As Integer

		iMR_ComPort = New MR_ComPort
		iLoop = 0

		'タイマートリガ停止
		CycleTimer_Stop()

		If Get_LPMng() = 0 Then
			If gMR440AU_Select.gSerialPort.IsOpen Then
				SendCommand = "POS" & vbCr
				' The counter is set before sending so the wait branch of a later call sees the
				' request as outstanding until it is reset to 0 elsewhere. If the port is closed,
				' nothing is sent and the counter stays 0.
				Set_LPMng(1)
				iMR_ComPort.SendCommand(gMR440AU_Select.gSerialPort, SendCommand)
			End If
		Else
			Do
				' The wait is bounded at mRcvWaitTime_POS iterations of mRcvWaitTime_Sycle ms
				' each, and afterward the counter is forced to 0 whether or not it cleared on its
				' own.
				If iLoop >= mRcvWaitTime_POS Then
					Debug_Disp("POS要求でコマンド送信時管理変数が1のままで0にならなかった")
					If dbgListMng = False Then
						Exit Do
					End If
					Exit Do
				End If
				If Get_LPMng() = 0 Then
					Exit Do
				Else
					iLoop = iLoop + 1
					System.Threading.Thread.Sleep(mRcvWaitTime_Sycle)
				End If
			Loop While True
			Set_LPMng(0)
		End If

		'タイマートリガスタート
		CycleTimer_Start(False)
	End Sub

	''' <summary>
	''' Returns the stored position for one axis from Get_LP and sends nothing, so it reflects the
	''' last reply handled, not a fresh reading.
	''' </summary>
	Private Function Read_LP(ByVal iAxis As Integer) As Double
		Dim dVal As Double

		dVal = Get_LP(iAxis)

		Return dVal
	End Function

	Private Sub Read_LPAll(ByRef oX As Double, ByRef oY As Double, ByRef oZ As Double, ByRef oU As Double)
		Get_LPAll(oX, oY, oZ, oU)
	End Sub

	''' <summary>
	''' Same send-or-wait pattern as ReadReq_LP, using the SPD command, the VC counter and the
	''' mRcvWaitTime_SPD bound.
	''' </summary>
	Private Sub ReadReq_VC(ByVal iAxis As Integer)
		Dim SendCommand As String
		Dim iMR_ComPort As MR_ComPort
		Dim iLoop As Integer

		iMR_ComPort = New MR_ComPort
		iLoop = 0

		'タイマートリガ停止
		CycleTimer_Stop()

		If Get_VCMng() = 0 Then
			If gMR440AU_Select.gSerialPort.IsOpen Then
				SendCommand = "SPD" & vbCr
				Set_VCMng(1)
				iMR_ComPort.SendCommand(gMR440AU_Select.gSerialPort, SendCommand)
			End If
		Else
			Do
				If iLoop >= mRcvWaitTime_SPD Then
					Debug_Disp("SPD(読み出し)要求でコマンド送信時管理変数が1のままで0にならなかった")
					If dbgListMng = False Then
						Exit Do
					End If
					Exit Do
				End If
				If Get_VCMng() = 0 Then
					Exit Do
				Else
					iLoop = iLoop + 1
					System.Threading.Thread.Sleep(mRcvWaitTime_Sycle)
				End If
			Loop While True
			Set_VCMng(0)
		End If

		'タイマートリガスタート
		CycleTimer_Start(False)
	End Sub

	Private Function Read_VC(ByVal iAxis As Integer) As Integer
		Dim iVal As Integer

		iVal = Get_VC(iAxis)

		Return iVal
	End Function

	Private Sub Read_VCAll(ByRef oX As Integer, ByRef oY As Integer, ByRef oZ As Integer, ByRef oU As Integer)
		Get_VCAll(oX, oY, oZ, oU)
	End Sub

	''' <summary>
	''' Same send-or-wait pattern, requesting drive state for all four axes in one INR command.
	''' </summary>
	Private Sub ReadReq_INR(ByVal iAxis As Integer)
		Dim SendCommand As String
		Dim iMR_ComPort As MR_ComPort
		Dim iLoop As Integer

		iMR_ComPort = New MR_ComPort
		iLoop = 0

		'タイマートリガ停止
		CycleTimer_Stop()

		If Get_INRMng() = 0 Then
			If gMR440AU_Select.gSerialPort.IsOpen Then
				SendCommand = "INR XYZU" & vbCr
				Set_INRMng(1)
				iMR_ComPort.SendCommand(gMR440AU_Select.gSerialPort, SendCommand)
			End If
		Else
			Do
				If iLoop >= mRcvWaitTime_INR Then
					Debug_Disp("INR要求でコマンド送信時管理変数が1のままで0にならなかった")
					If dbgListMng = False Then
						Exit Do
					End If
					Exit Do
				End If
				If Get_INRMng() = 0 Then
					Exit Do
				Else
					iLoop = iLoop + 1
					System.Threading.Thread.Sleep(mRcvWaitTime_Sycle)
				End If
			Loop While True
			Set_INRMng(0)
		End If

		'タイマートリガスタート
		CycleTimer_Start(False)
	End Sub

	Private Function Read_INR(ByVal iAxis As Integer) As Integer
		Dim iVal As Integer

		iVal = Get_DriveState(iAxis)

		Return iVal
	End Function

	Private Sub Read_INRAll(ByRef oX As Integer, ByRef oY As Integer, ByRef oZ As Integer, ByRef oU As Integer)
		Get_DriveStateAll(oX, oY, oZ, oU)
	End Sub

	''' <summary>
	''' iAxis is an axis bit (1, 2, 4 or 8 for X, Y, Z, U), which is mapped to counter slot 1 to 4.
	''' Any other value leaves the command empty and takes the early exit.
	''' </summary>
	Private Sub ReadReq_PrgIndxReg(ByVal iAxis As Integer)
		Dim SendCommand As String
		Dim iMR_ComPort As MR_ComPort
		Dim iLoop As Integer
		Dim iMng As Integer

		iMR_ComPort = New MR_ComPort
		iLoop = 0
		iMng = 0

		'タイマートリガ停止
		CycleTimer_Stop()

		SendCommand = ""
		Select Case iAxis
			Case 1
				SendCommand = MR440AU_MakeCmdStr.Get_IDCCommand_SendStr("X")
				iMng = 1
			Case 2
				SendCommand = MR440AU_MakeCmdStr.Get_IDCCommand_SendStr("Y")
				iMng = 2
			Case 4
				SendCommand = MR440AU_MakeCmdStr.Get_IDCCommand_SendStr("Z")
				iMng = 3
			Case 8
				SendCommand = MR440AU_MakeCmdStr.Get_IDCCommand_SendStr("U")
				iMng = 4
			Case 3
		End Select
		If SendCommand = "" Then
			Debug_Disp("IDCコマンド生成に失敗しました　X軸")

			'タイマートリガスタート
			CycleTimer_Start(False)

			Exit Sub
		End If

		If Get_PrgIndxRegMng(iMng) = 0 Then
			If gMR440AU_Select.gSerialPort.IsOpen Then
				Set_PrgIndxRegMng(iMng, 1)
				iMR_ComPort.SendCommand(gMR440AU_Select.gSerialPort, SendCommand)
			End If
		Else
			Do
				If iLoop >= mRcvWaitTime_IDC Then
					Debug_Disp("IDC(読み出し)要求でコマンド送信時管理変数が1のままで0にならなかった")
					If dbgListMng = False Then
						Exit Do
					End If
					Exit Do
				End If
				If Get_PrgIndxRegMng(iMng) = 0 Then
					Exit Do
				Else
					iLoop = iLoop + 1
					System.Threading.Thread.Sleep(mRcvWaitTime_Sycle)
				End If
			Loop While True
			Set_PrgIndxRegMng(iMng, 0)
		End If

		'タイマートリガスタート
		CycleTimer_Start(False)
	End Sub

	''' <summary>
	''' Returns the stored index-register value from Get_PrgIndxReg without any serial traffic.
	''' </summary>
	Private Function Read_IDC(ByVal iAxis As Integer) As Integer
		Dim iVal As Integer

		iVal = Get_PrgIndxReg(iAxis)

		Return iVal
	End Function

	''' <summary>
	''' Same send-or-wait pattern for the INP input read, which has no axis argument.
	''' </summary>
	Private Sub ReadReq_INP()
		Dim SendCommand As String
		Dim iMR_ComPort As MR_ComPort
		Dim iLoop As Integer

		iMR_ComPort = New MR_ComPort
		iLoop = 0

		'タイマートリガ停止
		CycleTimer_Stop()

		If Get_INPMng() = 0 Then
			If gMR440AU_Select.gSerialPort.IsOpen Then
				SendCommand = "INP" & vbCr
				Set_INPMng(1)
				iMR_ComPort.SendCommand(gMR440AU_Select.gSerialPort, SendCommand)
			End If
		Else
			Do
				If iLoop >= mRcvWaitTime_INP Then
					Debug_Disp("INP要求でコマンド送信時管理変数が1のままで0にならなかった")
					If dbgListMng = False Then
						Exit Do
					End If
					Exit Do
				End If
				If Get_INPMng() = 0 Then
					Exit Do
				Else
					iLoop = iLoop + 1
					System.Threading.Thread.Sleep(mRcvWaitTime_Sycle)
				End If
			Loop While True
			Set_INPMng(0)
		End If

		'タイマートリガスタート
		CycleTimer_Start(False)
	End Sub

	''' <summary>
	''' Each tick issues at most one read request, picked by the shared step counter, then sends any
	''' pending EDP commands and refreshes the message label.
	''' </summary>
	Private Sub ReadReq_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadReq_Timer.Tick
		Dim iMR_ComPort As MR_ComPort
		Dim i As Integer
		Dim bINPmode As Boolean

		iMR_ComPort = New MR_ComPort
		bINPmode = False

		'アップロード中は、スキップする
		If Get_UpLoadFlag() = False Then
			'コネクト情報が無い場合
			If gMR440AU_Select.gSerialPort.IsOpen = False Then
				' When the port is closed but a device is still shown as selected, polling is
				' disabled and reconnection is handed to ReconnectMng. With nothing selected, the
				' tick goes on, but the ReadReq_* methods send nothing on a closed port.
				If Disp_SelectMR.Text <> "" Then
					ReadReq_Timer.Enabled = False

					System.Windows.Forms.MessageBox.Show(mMain_ConnectError_Message, mComm_Info_Error)

					'再コネクト確立まで待つ
					ReconnectMng(True)

					Exit Sub
				End If
			End If

			'送信処理管理変数が1以上の場合、まだ処理中
			Select Case Get_SendCmdMng()
				' A negative step only counts up, which delays the sequence by one tick per unit
				' below 0.
				Case Is < 0
					Set_SendCmdMngCntUp()
				Case 0
					ReadReq_LP(0)						'LP位置
					Set_SendCmdMngCntUp()
				Case 1
					ReadReq_VC(0)						'VC速度
					Set_SendCmdMngCntUp()
				Case 2
					' When mMR440AU_IO is visible, steps 2, 3, 6, 7, 16 and 17 swap their position
					' and speed reads for the INP read and Check_OUTSignalState.
					If mMR440AU_IO.Visible = True Then
						ReadReq_INP()								'INP入力状態
						Set_SendCmdMngCntUp()
						bINPmode = True
					Else
						ReadReq_LP(0)						'LP位置
						Set_SendCmdMngCntUp()
						bINPmode = False
					End If
				Case 3
					If mMR440AU_IO.Visible = True Then
						Check_OUTSignalState()
						Set_SendCmdMngCntUp()
						bINPmode = True
					Else
						ReadReq_VC(0)						'VC速度
						Set_SendCmdMngCntUp()
						bINPmode = False
					End If
				Case 4
					ReadReq_INR(0)						'INR単軸
					Set_SendCmdMngCntUp()
				Case 5
					' The sequence stalls at step 5 until Get_INRSendMng returns 0, so later steps
					' never run ahead of that state.
					If Get_INRSendMng() = 0 Then
						Set_SendCmdMngCntUp()
					End If
				Case 6
					If mMR440AU_IO.Visible = True Then
						ReadReq_INP()								'INP入力状態
						Set_SendCmdMngCntUp()
						bINPmode = True
					Else
						ReadReq_LP(0)						'LP位置
						Set_SendCmdMngCntUp()
						bINPmode = False
					End If
				Case 7
					If mMR440AU_IO.Visible = True Then
						Check_OUTSignalState()
						Set_SendCmdMngCntUp()
						bINPmode = True
					Else
						ReadReq_VC(0)						'VC速度
						Set_SendCmdMngCntUp()
						bINPmode = False
					End If
				Case 8
					' Steps 8, 10, 12 and 14 serve axes X, Y, Z and U, using gMR440AU_Prg_Axis
					' index 1 to 4 and axis bits 1, 2, 4 and 8. With either bit 256 or bit 1024
					' set, the index register is read. With only bit 512 set, a position or speed
					' read is issued. Otherwise, the axis display and its PegStopState are cleared
					' first.
					If (gMR440AU_Prg_Axis(1) And 256) = 256 OrElse (gMR440AU_Prg_Axis(1) And 1024) = 1024 Then
						ReadReq_PrgIndxReg(1)
					ElseIf (gMR440AU_Prg_Axis(1) And 512) = 512 Then
						If bINPmode = True Then
							ReadReq_LP(0)
						Else
							ReadReq_LP(0)						'LP位置
						End If
					Else
						Run_ProgIndxAxis_X.Text = ""
						PegStopState(1) = 0
						If bINPmode = True Then
							ReadReq_LP(0)
						Else
							ReadReq_LP(0)						'LP位置
						End If
					End If
					' The step advances whichever branch ran, so an axis whose index register is
					' not read still takes its tick.
					Set_SendCmdMngCntUp()
				Case 9
					ReadReq_LP(0)						'LP位置
					Set_SendCmdMngCntUp()
				Case 10
					If (gMR440AU_Prg_Axis(2) And 256) = 256 OrElse (gMR440AU_Prg_Axis(2) And 1024) = 1024 Then
						ReadReq_PrgIndxReg(2)
					ElseIf (gMR440AU_Prg_Axis(2) And 512) = 512 Then
						If bINPmode = True Then
							ReadReq_VC(0)
						Else
							ReadReq_VC(0)						'VC速度
						End If
					Else
						Run_ProgIndxAxis_Y.Text = ""
						PegStopState(2) = 0
						If bINPmode = True Then
							ReadReq_VC(0)
						Else
							ReadReq_VC(0)						'VC速度
						End If
					End If
					Set_SendCmdMngCntUp()
				Case 11
					ReadReq_VC(0)						'VC速度
					Set_SendCmdMngCntUp()
				Case 12
					If (gMR440AU_Prg_Axis(3) And 256) = 256 OrElse (gMR440AU_Prg_Axis(3) And 1024) = 1024 Then
						ReadReq_PrgIndxReg(4)
					ElseIf (gMR440AU_Prg_Axis(3) And 512) = 512 Then
						If bINPmode = True Then
							ReadReq_LP(0)
						Else
							ReadReq_LP(0)						'LP位置
						End If
					Else
						Run_ProgIndxAxis_Z.Text = ""
						PegStopState(3) = 0
						If bINPmode = True Then
							ReadReq_LP(0)
						Else
							ReadReq_LP(0)						'LP位置
						End If
					End If
					Set_SendCmdMngCntUp()
				Case 13
					ReadReq_LP(0)						'LP位置
					Set_SendCmdMngCntUp()
				Case 14
					If (gMR440AU_Prg_Axis(4) And 256) = 256 OrElse (gMR440AU_Prg_Axis(4) And 1024) = 1024 Then
						ReadReq_PrgIndxReg(8)
					ElseIf (gMR440AU_Prg_Axis(4) And 512) = 512 Then
						If bINPmode = True Then
							ReadReq_VC(0)
						Else
							ReadReq_VC(0)						'VC速度
						End If
					Else
						Run_ProgIndxAxis_U.Text = ""
						PegStopState(4) = 0
						If bINPmode = True Then
							ReadReq_VC(0)
						Else
							ReadReq_VC(0)						'VC速度
						End If
					End If
					Set_SendCmdMngCntUp()
				Case 15
					ReadReq_VC(0)						'VC速度
					Set_SendCmdMngCntUp()
				Case 16
					If mMR440AU_IO.Visible = True Then			'INPモードの場合
						ReadReq_INP()								'INP入力状態
						Set_SendCmdMngCntUp()
					Else
						ReadReq_LP(0)						'LP位置
						Set_SendCmdMngCntUp()
					End If
				Case 17
					If mMR440AU_IO.Visible = True Then
						Check_OUTSignalState()
						Set_SendCmdMngCntUp()
					Else
						ReadReq_VC(0)						'VC速度
						Set_SendCmdMngCntUp()
					End If
			End Select
			' A full cycle is 18 ticks. With the I/O panel hidden it reads LP, VC, LP, VC, INR,
			' (INR wait), LP, VC, X, LP, Y, VC, Z, LP, U, VC, LP, VC, and then the step wraps to
			' 0.
			If Get_SendCmdMng() >= 18 Then
				Debug_Disp("")
				Set_SendCmdMng(0)
			End If

			For i = 1 To 4
				'EDPコマンドの送信タイミングは応答待ちの後
				If (gMR440AU_Prg_Axis(i) And 17408) = 17408 OrElse (gMR440AU_Prg_Axis(i) And 10240) = 10240 Then
					If gMR440AU_Select.gSerialPort.IsOpen Then
						Dim iCmd As String
						Select Case i
							Case 1
								iCmd = MR440AU_MakeCmdStr.Get_EDPCommand_SendStr("X")
								If iCmd = "" Then
									Debug_Disp("EDPコマンド生成に失敗しました　X軸")
									' Continue For skips the bit clearing below, so the axis stays
									' pending and is tried again on the next tick.
									Continue For
								End If
								iMR_ComPort.SendCommand(gMR440AU_Select.gSerialPort, iCmd) 'EDPコマンドの送信
								Run_ProgIndxAxis_X.Text = ""
							Case 2
								iCmd = MR440AU_MakeCmdStr.Get_EDPCommand_SendStr("Y")
								If iCmd = "" Then
									Debug_Disp("EDPコマンド生成に失敗しました　Y軸")
									Continue For
								End If
								iMR_ComPort.SendCommand(gMR440AU_Select.gSerialPort, iCmd) 'EDPコマンドの送信
								Run_ProgIndxAxis_Y.Text = ""
							Case 3
								iCmd = MR440AU_MakeCmdStr.Get_EDPCommand_SendStr("Z")
								If iCmd = "" Then
									Debug_Disp("EDPコマンド生成に失敗しました　Z軸")
									Continue For
								End If
								iMR_ComPort.SendCommand(gMR440AU_Select.gSerialPort, iCmd) 'EDPコマンドの送信
								Run_ProgIndxAxis_Z.Text = ""
							Case 4
								iCmd = MR440AU_MakeCmdStr.Get_EDPCommand_SendStr("U")
								If iCmd = "" Then
									Debug_Disp("EDPコマンド生成に失敗しました　U軸")
									Continue For
								End If
								iMR_ComPort.SendCommand(gMR440AU_Select.gSerialPort, iCmd) 'EDPコマンドの送信
								Run_ProgIndxAxis_U.Text = ""
						End Select

						' Clearing the matched bits makes the EDP go out once per request. If both
						' masks are set, only 17408 is cleared here, and the 10240 case sends a
						' second EDP on a later tick.
						If (gMR440AU_Prg_Axis(i) And 17408) = 17408 Then
							'応答待ちを落とす
							gMR440AU_Prg_Axis(i) = gMR440AU_Prg_Axis(i) And (Not 17408)
						ElseIf (gMR440AU_Prg_Axis(i) And 10240) = 10240 Then
							gMR440AU_Prg_Axis(i) = gMR440AU_Prg_Axis(i) And (Not 10240)
							PegStopState(i) = 0						'ピタ機能ON時の停止ON
						End If

					End If
				End If
			Next i
			' The message label is rewritten from mErr_Message on every tick that is not skipped
			' for an upload.
			Disp_Message.Text = mErr_Message
		End If
	End Sub

	''' <summary>
	''' Called first by each ReadReq_* so the timer cannot raise another tick while that method
	''' sleeps in its wait loop.
	''' </summary>
	Private Sub CycleTimer_Stop()
		' タイマー停止
		ReadReq_Timer.Stop()
		ReadReq_Timer.Enabled = False
	End Sub

	''' <summary>
	''' The ReadReq_* methods pass False for iInit. Both the Start call and ReStart_ReadReq_Timer
	''' run on every restart.
	''' </summary>
	Private Sub CycleTimer_Start(Optional ByVal iInit As Boolean = True)
		' タイマー開始
		ReadReq_Timer.Start()
		ReStart_ReadReq_Timer(iInit)
	End Sub

End Class
