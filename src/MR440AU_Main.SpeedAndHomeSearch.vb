' Handles the drive speed, speed mode and home search controls for four axes, X, Y, Z and U. Each
' axis is addressed either by a bit value (1, 2, 4, 8) or by a SpeedInfo index (1 to 4). Speed
' edits and mode changes are kept in the per-axis SpeedInfo records. When the serial port is open,
' they are first cleared with Check_OperationExe and, for mode changes, Check_DriveState before
' anything is sent. Every exchange that sends follows the same order: disable ReadReq_Timer, wait
' in Wait_CycleRead_Rcv for a running cyclic read to finish, send, then call
' ReStart_ReadReq_Timer. Home search start and stop each build one command covering all checked
' and permitted axes, and name refused axes through Debug_Disp.
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.IO.Ports
Imports System.Threading

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Only in speed mode 5 does a spinner change become a live speed change. In any other mode the
    ''' new value is just kept as the axis's mode-5 speed in SpeedInfo(2).DV(5), for use when mode 5
    ''' is chosen later.
    ''' </summary>
    Private Sub Set_DriveSpeed_Y_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Set_DriveSpeed_Y.ValueChanged
        '指定軸の速度ok
        '  指定軸가 true의 경우, 현재 선택 속도모드로 지정속도가 실행가능한지
        '  확인후, 가능하면 그 속도데이터를 불러와서 현재 설정속도표시창에 표시함
        '  및 설정속도모드 변경이 되므로 그것에 맞쳐 속도데이터를 변경해 놓는다


        If (SpeedInfo(2).Mode <> 5) Then

            ' Not in mode 5, so the value is recorded only: nothing is sent and the shared speed
            ' display is left unchanged.
            SpeedInfo(2).DV(5) = Convert.ToInt32(Set_DriveSpeed_Y.Value)

        Else

            ' In mode 5 the value is sent at once. The helper takes the axis bit value, which for
            ' Y happens to equal the SpeedInfo index.
            Call DriveSpeedUpDown_CommMng(2)

            If (Slct_SpeedAxis_Y.Checked = True) Then
                ' Disp_Drive_Speed is shared by all axes, so it is refreshed only when Y is the
                ' axis currently selected in the speed axis group.
                Disp_Drive_Speed.Text = SpeedInfo(2).DV(5)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Same as the Y handler, for Z. The SpeedInfo index is 3, while the bit value passed to
    ''' DriveSpeedUpDown_CommMng is 4.
    ''' </summary>
    Private Sub Set_DriveSpeed_Z_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_DriveSpeed_Z.ValueChanged
        '지정軸の速度 ok

        If (SpeedInfo(3).Mode <> 5) Then

            SpeedInfo(3).DV(5) = Convert.ToInt32(Set_DriveSpeed_Z.Value)

        Else

            Call DriveSpeedUpDown_CommMng(4)

            If (Slct_SpeedAxis_Z.Checked = True) Then
                Disp_Drive_Speed.Text = SpeedInfo(3).DV(5)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same as the Y handler, for U, with SpeedInfo index 4 and bit value 8.
    ''' </summary>
    Private Sub Set_DriveSpeed_U_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_DriveSpeed_U.ValueChanged
        '지정軸の速度 ok

        If (SpeedInfo(4).Mode <> 5) Then

            SpeedInfo(4).DV(5) = Convert.ToInt32(Set_DriveSpeed_U.Value)

        Else

            Call DriveSpeedUpDown_CommMng(8)

            If (Slct_SpeedAxis_U.Checked = True) Then
                Disp_Drive_Speed.Text = SpeedInfo(4).DV(5)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Applies one axis's drive speed spinner value; the axis is given as bit value 1, 2, 4 or 8.
    ''' With no open port it only stores the value in SpeedInfo(n).DV(5). Otherwise it builds an SPD
    ''' command whose leading commas select the axis position, and asks Check_OperationExe whether a
    ''' speed change is allowed. If allowed it sends the command and then records the value in
    ''' DV(5). Once the cyclic read timer has been stopped, every later exit restarts it.
    ''' </summary>
    Private Sub DriveSpeedUpDown_CommMng(ByVal iAxis As Integer)
        '現在の設定速度を変更する（キー押し中の速度変更）
        'UpDown의 경우에도 Mode3설정(5)시에만 속도변경가능

        Dim tmpStr As String
        Dim tmpStr2 As String
        ' A new MR_ComPort instance is used only to send on the shared port held in
        ' gMR440AU_Select.gSerialPort.
        Dim MR440AU_Comm2 As New MR_ComPort
        ' Operation code for Check_OperationExe: &HA001 to &HA004 for X to U.
        Dim wCmd As Integer = 0


        Debug_Disp("")

        Dim speed_cmd As Integer
        Dim rAxis As Integer
        Dim tmpDV As Integer

        ' Offline path: with no port the value is only remembered locally, and the read timer is
        ' not touched.
        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing = True OrElse MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False) Then

            ' Maps the axis bit to the SpeedInfo index: 1→1, 2→2, 4→3, 8→4. Bit combination 3
            ' means several axes driving together, which is not allowed, and it sets nothing here.
            Select Case (iAxis)
                Case 1
                    tmpDV = Convert.ToInt32(Set_DriveSpeed_X.Value)
                    rAxis = 1
                Case 2
                    tmpDV = Convert.ToInt32(Set_DriveSpeed_Y.Value)
                    rAxis = 2
                Case 4
                    tmpDV = Convert.ToInt32(Set_DriveSpeed_Z.Value)
                    rAxis = 3
                Case 8
                    tmpDV = Convert.ToInt32(Set_DriveSpeed_U.Value)
                    rAxis = 4
                Case 3  '多軸の同時駆動は禁止
            End Select

            SpeedInfo(rAxis).DV(5) = tmpDV
            Exit Sub

        End If


        ' Both command parts start as a single space, and each axis case overwrites them.
        tmpStr = " "
        tmpStr2 = " "

        ' The axis position is encoded by commas before the value. For a spinner value of 500, X
        ' gives "SPD 500", Z (bit 4) gives "SPD ,,500" and U gives "SPD ,,,500".
        Select Case (iAxis)
            Case 1
                '通常imm commの場合は　　SPD 500
                tmpStr = "SPD "

                tmpStr2 = Set_DriveSpeed_X.Value.ToString


                wCmd = &HA001

                tmpDV = Convert.ToInt32(Set_DriveSpeed_X.Value)
                rAxis = 1

            Case 2
                '通常imm commの場合は　　SPD ,500
                tmpStr = "SPD ,"
                tmpStr2 = Set_DriveSpeed_Y.Value.ToString

                wCmd = &HA002

                tmpDV = Convert.ToInt32(Set_DriveSpeed_Y.Value)
                rAxis = 2

            Case 4
                '通常imm commの場合は　　SPD ,,500
                tmpStr = "SPD ,,"
                tmpStr2 = Set_DriveSpeed_Z.Value.ToString

                wCmd = &HA003

                tmpDV = Convert.ToInt32(Set_DriveSpeed_Z.Value)
                rAxis = 3

            Case 8
                '通常imm commの場合は　　SPD ,,,500
                tmpStr = "SPD ,,,"
                tmpStr2 = Set_DriveSpeed_U.Value.ToString

                wCmd = &HA004
                tmpDV = Convert.ToInt32(Set_DriveSpeed_U.Value)
                rAxis = 4

            Case 3  '多軸の同時駆動は禁止

        End Select


        If (tmpStr = "") Then

            Debug_Disp("軸指定の内部制御でエラー発生")
            Exit Sub

        End If


        ' The command is terminated with a carriage return, so Y at 500 goes out as "SPD ,500"
        ' followed by CR.
        tmpStr = tmpStr & tmpStr2 & vbCr

        ' Periodic read requests are stopped, and any cycle read in progress is allowed to
        ' complete, so the SPD command is not sent in the middle of a cyclic read exchange.
        ReadReq_Timer.Enabled = False
        Call Wait_CycleRead_Rcv()

        'ここでドライブ中の場合は速度パラメータは変更できない
        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing = False AndAlso MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
            ' Any result other than 1 means the controller refused the operation. The message
            ' reports a home search drive in progress, the timer is restarted, and DV(5) keeps its
            ' old value.
            If (Check_OperationExe(wCmd) <> 1) Then

                Debug_Disp("原点出しドライブ中のため、速度変更は出来ませんでした")

                Call ReStart_ReadReq_Timer(True)
                Exit Sub
            End If
        End If

        ' The port is checked again just before sending. If it has closed in the meantime, nothing
        ' is sent, but DV(5) is still updated below.
        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then

            Call MR440AU_Comm2.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, tmpStr)

        End If

        ' Recorded only after the send attempt; the refused path above never reaches this line.
        SpeedInfo(rAxis).DV(5) = tmpDV

        Call ReStart_ReadReq_Timer(True)

    End Sub

    ''' <summary>
    ''' Writes the spinner's Value back into its Text after validation, so the visible text matches
    ''' the value the ValueChanged handlers and DriveSpeedUpDown_CommMng read.
    ''' </summary>
    Private Sub Set_DriveSpeed_X_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Set_DriveSpeed_X.Validated
        Set_DriveSpeed_X.Text = Set_DriveSpeed_X.Value
    End Sub

    ''' <summary>
    ''' Same text refresh for the Y spinner.
    ''' </summary>
    Private Sub Set_DriveSpeed_Y_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Set_DriveSpeed_Y.Validated
        Set_DriveSpeed_Y.Text = Set_DriveSpeed_Y.Value
    End Sub

    ''' <summary>
    ''' Same text refresh for the Z spinner.
    ''' </summary>
    Private Sub Set_DriveSpeed_Z_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Set_DriveSpeed_Z.Validated
        Set_DriveSpeed_Z.Text = Set_DriveSpeed_Z.Value
    End Sub

    ''' <summary>
    ''' Same text refresh for the U spinner.
    ''' </summary>
    Private Sub Set_DriveSpeed_U_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Set_DriveSpeed_U.Validated
        Set_DriveSpeed_U.Text = Set_DriveSpeed_U.Value
    End Sub

    ''' <summary>
    ''' The home search axis selectors are independent toggles: several may be checked at once, and
    ''' both Run_HomeSearch_Click and Stop_HomeSearch_Click read all four. A checked selector is
    ''' shown light green and an unchecked one in the default control colour.
    ''' </summary>
    Private Sub Slct_HomeSearchAxis_X_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_HomeSearchAxis_X.Click
        If (Slct_HomeSearchAxis_X.Checked = True) Then
            Slct_HomeSearchAxis_X.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_HomeSearchAxis_X.BackColor = SystemColors.Control
        End If

    End Sub

    ''' <summary>
    ''' Same toggle colouring for the Y home search selector.
    ''' </summary>
    Private Sub Slct_HomeSearchAxis_Y_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_HomeSearchAxis_Y.Click
        If (Slct_HomeSearchAxis_Y.Checked = True) Then
            Slct_HomeSearchAxis_Y.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_HomeSearchAxis_Y.BackColor = SystemColors.Control
        End If


    End Sub
    ''' <summary>
    ''' Same toggle colouring for the Z home search selector.
    ''' </summary>
    Private Sub Slct_HomeSearchAxis_Z_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_HomeSearchAxis_Z.Click
        If (Slct_HomeSearchAxis_Z.Checked = True) Then
            Slct_HomeSearchAxis_Z.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_HomeSearchAxis_Z.BackColor = SystemColors.Control
        End If


    End Sub

    ''' <summary>
    ''' Same toggle colouring for the U home search selector.
    ''' </summary>
    Private Sub Slct_HomeSearchAxis_U_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_HomeSearchAxis_U.Click
        If (Slct_HomeSearchAxis_U.Checked = True) Then
            Slct_HomeSearchAxis_U.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_HomeSearchAxis_U.BackColor = SystemColors.Control
        End If

    End Sub
    ''' <summary>
    ''' Starts home search on every checked axis the controller permits. For each checked axis
    ''' Check_OperationExe must return 1. Permitted axes are ORed into wCalAxis and their letters
    ''' appended to wAxis, while refused ones are appended to the message text. If any axis is
    ''' permitted and Check_DriveState does not return 1 for that mask, each permitted axis's drive
    ''' and scan state is reset and one HOM command covering all of them is sent. With no open port
    ''' the click does nothing at all.
    ''' </summary>
    Private Sub Run_HomeSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Run_HomeSearch.Click
        '原点出動作を開始する

        Dim tmpStr As String = ""

        Dim MR440AU_Comm2 As New MR_ComPort
        Dim wCmd As Integer = 0
        ' Permitted axis letters in X, Y, Z, U order, passed to Get_HOMCommand_SendStr.
        Dim wAxis As String = ""
        ' Set to 1 as soon as at least one checked axis is refused.
        Dim wCheck As Integer = 0
        ' Refused axis letters are appended to this text; for example, X and U refused adds "XU".
        Dim wMessage_Name As String = "指定軸は動作要求で不可とされたため、原点出しドライブは出来ません　"
        Debug_Disp("")

        If (gMR440AU_Select.gSerialPort Is Nothing = False) AndAlso (gMR440AU_Select.gSerialPort.IsOpen = True) Then

            '送信前に読込要求を停止する
            ReadReq_Timer.Enabled = False
            Call Wait_CycleRead_Rcv() 'サイクル収集中なら読込要求完了まで待機

            Dim wTartgetAxis As Integer = 0
            ' Bit mask of permitted axes, with X=1, Y=2, Z=4 and U=8. For example, X and Z
            ' permitted gives 5.
            Dim wCalAxis As Integer = 0

            'ok 対象軸は複数選択状態なら各状態を調べておき、それに対して
            'コマンドを送出するようにしておく

            If (Slct_HomeSearchAxis_X.Checked = True) Then

                '各軸が駆動中でない場合はコマンドを書き加える
                'bit単位にして加算していく
                If (Check_OperationExe(RunningReq.Req_HOMDriveX) = 1) Then
                    wCalAxis = wCalAxis Or &H1S
                    wAxis = wAxis & "X"
                    wTartgetAxis = wTartgetAxis Or &H6001S
                    ' wCmd becomes 8 once any axis is permitted, and is later stored in
                    ' gMR440AU_Running_Mng.
                    wCmd = 8
                Else
                    wCheck = 1
                    wMessage_Name = wMessage_Name & "X"

                End If

                '  Slct_HomeSearchAxisのCheckBoxで選択した軸が、UnChecked状態の場合、得にと言う制御は行わない

            End If

            If (Slct_HomeSearchAxis_Y.Checked = True) Then

                If (Check_OperationExe(RunningReq.Req_HOMDriveY) = 1) Then
                    wCalAxis = wCalAxis Or &H2S
                    wAxis = wAxis & "Y"
                    wTartgetAxis = wTartgetAxis Or &H6002S
                    wCmd = 8

                Else
                    wCheck = 1
                    wMessage_Name = wMessage_Name & "Y"

                End If

            End If

            If (Slct_HomeSearchAxis_Z.Checked = True) Then

                If (Check_OperationExe(RunningReq.Req_HOMDriveZ) = 1) Then
                    wCalAxis = wCalAxis Or &H4S
                    wAxis = wAxis & "Z"
                    wTartgetAxis = wTartgetAxis Or &H6004S
                    wCmd = 8
                Else
                    wCheck = 1
                    wMessage_Name = wMessage_Name & "Z"


                End If

            End If

            If (Slct_HomeSearchAxis_U.Checked = True) Then

                If (Check_OperationExe(RunningReq.Req_HOMDriveU) = 1) Then
                    wCalAxis = wCalAxis Or &H8S
                    wAxis = wAxis & "U"
                    wTartgetAxis = wTartgetAxis Or &H6008S
                    wCmd = 8

                Else
                    wCheck = 1
                    wMessage_Name = wMessage_Name & "U"

                End If

            End If

            'コマンドを生成する

            tmpStr = MR440AU_MakeCmdStr.Get_HOMCommand_SendStr(wAxis)

            ' This test comes before the empty-mask test below. An empty string from the builder
            ' therefore ends the click with an error message, regardless of which axes were
            ' permitted.
            If (tmpStr = "") Then
                Debug_Disp("HOMコマンド生成に失敗しました")

                Call ReStart_ReadReq_Timer(True)

                Exit Sub
            End If


            'ok 取得したいすべての軸が動作要求でエラーとなったときは何もしない
            '  それ以外は可能軸だけ実行し
            '  エラー軸について状態を表示処理を行う
            If (wCalAxis = 0) Then

                ' No permitted axis: the timer is restarted and nothing is sent. Because of this
                ' exit, the refused-axis message is shown only when at least one axis goes ahead.
                Call ReStart_ReadReq_Timer(True)

                Exit Sub
            End If

            ' Partial success: the permitted axes still start, and the refused ones are named
            ' here.
            If (wCheck = 1) Then
                Call Debug_Disp(wMessage_Name)

            End If


            '原点出し動作を開始する
            If (Check_DriveState(wCalAxis) = 1) Then

                ' Check_DriveState is asked about the whole mask at once. A result of 1 cancels
                ' the start for every permitted axis, not only the busy one.
                tmpStr = "指定軸がドライブ中のため、原点出しは出来ません"
                Debug_Disp(tmpStr)

                Call ReStart_ReadReq_Timer(True)

                Exit Sub
            Else

                If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then

                    ' Records that a home search drive (8) is running before the command is sent.
                    gMR440AU_Running_Mng = wCmd

                    ' For each bit in the mask, the axis at index 1 to 4 gets drive state 2 and
                    ' its ScanDriverState is reset to 0. For example, mask 5 updates indexes 1 and
                    ' 3.
                    If ((wCalAxis And &H1S) = &H1S) Then
                        gMR440AU_Drive_Axis(1) = 2
                        ScanDriverState(1) = 0
                    End If

                    If ((wCalAxis And &H2S) = &H2S) Then
                        gMR440AU_Drive_Axis(2) = 2
                        ScanDriverState(2) = 0
                    End If

                    If ((wCalAxis And &H4S) = &H4S) Then
                        gMR440AU_Drive_Axis(3) = 2
                        ScanDriverState(3) = 0
                    End If

                    If ((wCalAxis And &H8S) = &H8S) Then
                        gMR440AU_Drive_Axis(4) = 2
                        ScanDriverState(4) = 0
                    End If

                    ' A single command carries every permitted axis.
                    Call MR440AU_Comm2.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, tmpStr)

                End If

            End If

            ' Restarted once here, both after a send and when the port had closed before sending.
            Call ReStart_ReadReq_Timer(True)

        End If

    End Sub
    ''' <summary>
    ''' Stops home search on the checked axes. It follows the same selection steps as
    ''' Run_HomeSearch_Click, using the stop operation codes and Get_OGECommand_SendStr. Unlike the
    ''' start handler, it sends without a Check_DriveState test and changes no drive or scan state.
    ''' </summary>
    Private Sub Stop_HomeSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stop_HomeSearch.Click
        '原点出しドライブを停止する

        Dim tmpStr As String = ""

        Dim MR440AU_Comm2 As New MR_ComPort
        Dim wAxis As String = ""
        Dim wCheck As Integer = 0
        Dim wMessage_Name As String = "指定軸は動作要求で不可とされたため、原点出しドライブ停止は出来ません　"


        Debug_Disp("")

        If (gMR440AU_Select.gSerialPort Is Nothing = False) AndAlso (gMR440AU_Select.gSerialPort.IsOpen = True) Then


            '送信前に読込要求を停止する
            ReadReq_Timer.Enabled = False
            Call Wait_CycleRead_Rcv() 'サイクル収集中なら読込要求完了まで待機

            Dim wTartgetAxis As Integer = 0

            ' Bit mask of permitted axes, X=1 to U=8.
            Dim wCalAxis As Integer = 0

            If (Slct_HomeSearchAxis_X.Checked = True) Then

                'コマンドを書き加える
                'bit単位にしておく
                If (Check_OperationExe(RunningReq.Req_StopHOMDriveX) = 1) Then

                    wCalAxis = wCalAxis Or &H1S
                    wAxis = wAxis & "X"
                    wTartgetAxis = wTartgetAxis Or &H7001S

                Else
                    wCheck = 1
                    wMessage_Name = wMessage_Name & "X"

                End If

            End If


            If (Slct_HomeSearchAxis_Y.Checked = True) Then

                If (Check_OperationExe(RunningReq.Req_StopHOMDriveY) = 1) Then

                    wCalAxis = wCalAxis Or &H2S
                    wAxis = wAxis & "Y"
                    wTartgetAxis = wTartgetAxis Or &H7002S

                Else
                    wCheck = 1
                    wMessage_Name = wMessage_Name & "Y"

                End If

            End If

            If (Slct_HomeSearchAxis_Z.Checked = True) Then

                If (Check_OperationExe(RunningReq.Req_StopHOMDriveZ) = 1) Then

                    wCalAxis = wCalAxis Or &H4S
                    wAxis = wAxis & "Z"
                    wTartgetAxis = wTartgetAxis Or &H7004S

                Else
                    wCheck = 1
                    wMessage_Name = wMessage_Name & "Z"

                End If

            End If

            If (Slct_HomeSearchAxis_U.Checked = True) Then

                If (Check_OperationExe(RunningReq.Req_StopHOMDriveU) = 1) Then


                    wCalAxis = wCalAxis Or &H8S
                    wAxis = wAxis & "U"
                    wTartgetAxis = wTartgetAxis Or &H7008S

                Else
                    wCheck = 1
                    wMessage_Name = wMessage_Name & "U"

                End If

            End If

            'コマンドを生成する

            tmpStr = MR440AU_MakeCmdStr.Get_OGECommand_SendStr(wAxis)

            ' As in the start handler, an empty command ends the click before the empty-mask test.
            If (tmpStr = "") Then
                Debug_Disp("OGEコマンド生成に失敗しました")
                Call ReStart_ReadReq_Timer(True)

                Exit Sub
            End If

            'ok 取得したいすべての軸が動作要求でエラーとなったときは何もしない
            '  それ以外は可能軸だけ実行し
            '  エラー軸について状態を表示処理を行う
            If (wCalAxis = 0) Then

                ' Nothing permitted: the timer is restarted and the refused-axis message is not
                ' shown.
                Call ReStart_ReadReq_Timer(True)

                Exit Sub
            End If

            If (wCheck = 1) Then
                Call Debug_Disp(wMessage_Name)

            End If

            ' Sent only if the port is still open; the timer is restarted either way.
            If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                Call MR440AU_Comm2.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, tmpStr)

            End If

            Call ReStart_ReadReq_Timer(True)

        End If


    End Sub
    ''' <summary>
    ''' Makes X the single axis for speed settings. The four selectors act as one exclusive group,
    ''' with the selected one shown light green. The mode buttons, label, rate list and speed data
    ''' display are then loaded from SpeedInfo(1).
    ''' </summary>
    Private Sub Slct_SpeedAxis_X_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_SpeedAxis_X.Click
        '  設定速度モード設定（軸名1～4）
        '軸(1～4)

        Slct_SpeedAxis_X.Checked = True


        Slct_SpeedAxis_Y.Checked = False
        Slct_SpeedAxis_Z.Checked = False

        Slct_SpeedAxis_U.Checked = False

        Slct_SpeedAxis_X.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Slct_SpeedAxis_Y.BackColor = SystemColors.Control
        Slct_SpeedAxis_Z.BackColor = SystemColors.Control
        Slct_SpeedAxis_U.BackColor = SystemColors.Control

        '再表示すると値を指定している軸なので速度モードの表示も更新が必要
        'その軸の速度モードに合わせて表示する

        Call SetSpeedMode_SlctAxis(1)


        Disp_SelectSpeed_Axis.Text = "X-Axis Speed Mode Setting"

        ' Rate is used directly as the list index, so it must lie within the rate list's item
        ' range.
        Slct_SpeedUpDown_Rate.SelectedIndex = SpeedInfo(1).Rate

        ' DispSpeedInfo_SpeedData takes the axis bit value, not the SpeedInfo index; for X both
        ' are 1.
        DispSpeedInfo_SpeedData(1, SpeedInfo(1).Mode)

    End Sub

    ''' <summary>
    ''' Same as the X selector, for Y, loading from SpeedInfo(2).
    ''' </summary>
    Private Sub Slct_SpeedAxis_Y_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_SpeedAxis_Y.Click
        '  設定速度モード設定（軸名1～4）
        '軸(1～4)

        Slct_SpeedAxis_X.Checked = False
        Slct_SpeedAxis_Y.Checked = True

        Slct_SpeedAxis_Z.Checked = False
        Slct_SpeedAxis_U.Checked = False

        Slct_SpeedAxis_X.BackColor = SystemColors.Control
        Slct_SpeedAxis_Y.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Slct_SpeedAxis_Z.BackColor = SystemColors.Control
        Slct_SpeedAxis_U.BackColor = SystemColors.Control

        '再表示すると値を指定している軸なので速度モードの表示も更新が必要
        'その軸の速度モードに合わせて表示する

        Call SetSpeedMode_SlctAxis(2)

        Disp_SelectSpeed_Axis.Text = "Y-Axis Speed Mode Setting"


        Slct_SpeedUpDown_Rate.SelectedIndex = SpeedInfo(2).Rate

        DispSpeedInfo_SpeedData(2, SpeedInfo(2).Mode)

    End Sub

    ''' <summary>
    ''' Same as the X selector, for Z. SpeedInfo index 3 is read, but SetSpeedMode_SlctAxis and
    ''' DispSpeedInfo_SpeedData receive the bit value 4.
    ''' </summary>
    Private Sub Slct_SpeedAxis_Z_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_SpeedAxis_Z.Click
        '  設定速度モード設定（軸名1～4）
        '軸(1～4)

        Slct_SpeedAxis_X.Checked = False
        Slct_SpeedAxis_Y.Checked = False

        Slct_SpeedAxis_Z.Checked = True
        Slct_SpeedAxis_U.Checked = False

        Slct_SpeedAxis_X.BackColor = SystemColors.Control
        Slct_SpeedAxis_Y.BackColor = SystemColors.Control
        Slct_SpeedAxis_Z.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Slct_SpeedAxis_U.BackColor = SystemColors.Control

        '再表示すると値を指定している軸なので速度モードの表示も更新が必要
        'その軸の速度モードに合わせて表示する

        Call SetSpeedMode_SlctAxis(4)

        Disp_SelectSpeed_Axis.Text = "Z-Axis Speed Mode Setting"

        Slct_SpeedUpDown_Rate.SelectedIndex = SpeedInfo(3).Rate

        DispSpeedInfo_SpeedData(4, SpeedInfo(3).Mode)

    End Sub

    ''' <summary>
    ''' Same as the X selector, for U. SpeedInfo index 4 is read, while the helper calls receive bit
    ''' value 8.
    ''' </summary>
    Private Sub Slct_SpeedAxis_U_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_SpeedAxis_U.Click
        '  設定速度モード設定（軸名1～4）
        '軸(1～4)

        Slct_SpeedAxis_X.Checked = False
        Slct_SpeedAxis_Y.Checked = False
        Slct_SpeedAxis_Z.Checked = False

        Slct_SpeedAxis_U.Checked = True

        Slct_SpeedAxis_X.BackColor = SystemColors.Control
        Slct_SpeedAxis_Y.BackColor = SystemColors.Control
        Slct_SpeedAxis_Z.BackColor = SystemColors.Control
        Slct_SpeedAxis_U.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))

        '再表示すると値を指定している軸なので速度モードの表示も更新が必要
        'その軸の速度モードに合わせて表示する

        Call SetSpeedMode_SlctAxis(8)


        Disp_SelectSpeed_Axis.Text = "U-Axis Speed Mode Setting"


        Slct_SpeedUpDown_Rate.SelectedIndex = SpeedInfo(4).Rate

        DispSpeedInfo_SpeedData(8, SpeedInfo(4).Mode)

    End Sub

    ''' <summary>
    ''' Shows an axis's stored speed mode: the axis is given by bit value, and the matching one of
    ''' the five mode buttons is checked and coloured light green. A stored mode outside 1 to 5
    ''' leaves the buttons as they were.
    ''' </summary>
    Private Sub SetSpeedMode_SlctAxis(iAxis As Integer)
        '設定されている速度モード番号を表示する

        Dim ipos As Integer = 0

        ' Bit value to SpeedInfo index: 1→1, 2→2, 4→3, 8→4. Value 3, or any other value, leaves
        ' ipos at 0.
        Select Case (iAxis)
            Case 1
                ipos = 1
            Case 2
                ipos = 2
            Case 4
                ipos = 3
            Case 8
                ipos = 4
            Case 3
        End Select

        Select Case (SpeedInfo(ipos).Mode)

            Case 1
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

            Case 2
                Slct_SpeedMode_1.Checked = False
                Slct_SpeedMode_2.Checked = True
                Slct_SpeedMode_3.Checked = False
                Slct_SpeedMode_4.Checked = False
                Slct_SpeedMode_5.Checked = False

                Slct_SpeedMode_1.BackColor = SystemColors.Control
                Slct_SpeedMode_2.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedMode_3.BackColor = SystemColors.Control
                Slct_SpeedMode_4.BackColor = SystemColors.Control
                Slct_SpeedMode_5.BackColor = SystemColors.Control

            Case 3
                Slct_SpeedMode_1.Checked = False
                Slct_SpeedMode_2.Checked = False
                Slct_SpeedMode_3.Checked = True
                Slct_SpeedMode_4.Checked = False
                Slct_SpeedMode_5.Checked = False

                Slct_SpeedMode_1.BackColor = SystemColors.Control
                Slct_SpeedMode_2.BackColor = SystemColors.Control
                Slct_SpeedMode_3.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedMode_4.BackColor = SystemColors.Control
                Slct_SpeedMode_5.BackColor = SystemColors.Control

            Case 4
                Slct_SpeedMode_1.Checked = False
                Slct_SpeedMode_2.Checked = False
                Slct_SpeedMode_3.Checked = False
                Slct_SpeedMode_4.Checked = True
                Slct_SpeedMode_5.Checked = False

                Slct_SpeedMode_1.BackColor = SystemColors.Control
                Slct_SpeedMode_2.BackColor = SystemColors.Control
                Slct_SpeedMode_3.BackColor = SystemColors.Control
                Slct_SpeedMode_4.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedMode_5.BackColor = SystemColors.Control

            Case 5
                Slct_SpeedMode_1.Checked = False
                Slct_SpeedMode_2.Checked = False
                Slct_SpeedMode_3.Checked = False
                Slct_SpeedMode_4.Checked = False
                Slct_SpeedMode_5.Checked = True

                Slct_SpeedMode_1.BackColor = SystemColors.Control
                Slct_SpeedMode_2.BackColor = SystemColors.Control
                Slct_SpeedMode_3.BackColor = SystemColors.Control
                Slct_SpeedMode_4.BackColor = SystemColors.Control
                Slct_SpeedMode_5.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))

            ' Any other mode value leaves the previous button state.
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' The buttons switch to mode 1 only when Slct_SpeedModeClick_CommMng returns 1. On -1 or -2
    ''' they keep showing the previous mode.
    ''' </summary>
    Private Sub Slct_SpeedMode_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_SpeedMode_1.Click
        '前に切り替え有りや無し状態から切り替えられる
        If (Slct_SpeedModeClick_CommMng(1) = 1) Then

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

        End If

    End Sub
    ''' <summary>
    ''' Same as mode button 1, for mode 2.
    ''' </summary>
    Private Sub Slct_SpeedMode_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_SpeedMode_2.Click
        '前に切り替え有りや無し状態から切り替えられる
        If (Slct_SpeedModeClick_CommMng(2) = 1) Then

            Slct_SpeedMode_1.Checked = False
            Slct_SpeedMode_2.Checked = True
            Slct_SpeedMode_3.Checked = False
            Slct_SpeedMode_4.Checked = False
            Slct_SpeedMode_5.Checked = False

            Slct_SpeedMode_1.BackColor = SystemColors.Control
            Slct_SpeedMode_2.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
            Slct_SpeedMode_3.BackColor = SystemColors.Control
            Slct_SpeedMode_4.BackColor = SystemColors.Control
            Slct_SpeedMode_5.BackColor = SystemColors.Control

        End If

    End Sub
    ''' <summary>
    ''' Same as mode button 1, for mode 3.
    ''' </summary>
    Private Sub Slct_SpeedMode_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_SpeedMode_3.Click
        '前に切り替え有りや無し状態から切り替えられる
        If (Slct_SpeedModeClick_CommMng(3) = 1) Then

            Slct_SpeedMode_1.Checked = False
            Slct_SpeedMode_2.Checked = False
            Slct_SpeedMode_3.Checked = True
            Slct_SpeedMode_4.Checked = False
            Slct_SpeedMode_5.Checked = False

            Slct_SpeedMode_1.BackColor = SystemColors.Control
            Slct_SpeedMode_2.BackColor = SystemColors.Control
            Slct_SpeedMode_3.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
            Slct_SpeedMode_4.BackColor = SystemColors.Control
            Slct_SpeedMode_5.BackColor = SystemColors.Control

        End If

    End Sub
    ''' <summary>
    ''' Same as mode button 1, for mode 4.
    ''' </summary>
    Private Sub Slct_SpeedMode_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_SpeedMode_4.Click
        '前に切り替え有りや無し状態から切り替えられる
        If (Slct_SpeedModeClick_CommMng(4) = 1) Then

            Slct_SpeedMode_1.Checked = False
            Slct_SpeedMode_2.Checked = False
            Slct_SpeedMode_3.Checked = False
            Slct_SpeedMode_4.Checked = True
            Slct_SpeedMode_5.Checked = False

            Slct_SpeedMode_1.BackColor = SystemColors.Control
            Slct_SpeedMode_2.BackColor = SystemColors.Control
            Slct_SpeedMode_3.BackColor = SystemColors.Control
            Slct_SpeedMode_4.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
            Slct_SpeedMode_5.BackColor = SystemColors.Control

        End If

    End Sub

    ''' <summary>
    ''' Same as mode button 1, for mode 5, which is the mode whose speed follows the drive speed
    ''' spinners.
    ''' </summary>
    Private Sub Slct_SpeedMode_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slct_SpeedMode_5.Click
        '前に切り替え有りや無し状態から切り替えられる
        If (Slct_SpeedModeClick_CommMng(5) = 1) Then

            Slct_SpeedMode_1.Checked = False
            Slct_SpeedMode_2.Checked = False
            Slct_SpeedMode_3.Checked = False
            Slct_SpeedMode_4.Checked = False
            Slct_SpeedMode_5.Checked = True

            Slct_SpeedMode_1.BackColor = SystemColors.Control
            Slct_SpeedMode_2.BackColor = SystemColors.Control
            Slct_SpeedMode_3.BackColor = SystemColors.Control
            Slct_SpeedMode_4.BackColor = SystemColors.Control
            Slct_SpeedMode_5.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))

        End If

    End Sub
    ''' <summary>
    ''' Changes the speed mode of the axis selected in the speed axis group. Returns 1 when the
    ''' change is applied, -1 when no speed axis is checked, and -2 when the controller refuses or
    ''' reports the axis as driving. With an open port, Check_OperationExe with &amp;H9001 to
    ''' &amp;H9004 must return 1, and Check_DriveState for the axis bit is consulted next. On
    ''' success Set_SpeedInfo updates the local record and display, and SetSpeedParameter sends the
    ''' parameters.
    ''' </summary>
    Private Function Slct_SpeedModeClick_CommMng(iMode As Integer) As Integer
        '選択中の軸の速度モードを切り替える

        Dim wRet As Integer

        Dim wCalAxis As Integer = 0
        Dim wCalAxis_ipos As Integer = 0
        Dim wCheckCmdCode As Integer = 0

        Debug_Disp("")

        ' Success is assumed here and overwritten on each failure path.
        wRet = 1
        ' Only the first checked selector in X, Y, Z, U order is used; the selector click handlers
        ' keep exactly one checked.
        If (Slct_SpeedAxis_X.Checked = True) Then
            wCalAxis = &H1S
            wCalAxis_ipos = 1
            wCheckCmdCode = &H9001

        ElseIf (Slct_SpeedAxis_Y.Checked = True) Then

            wCalAxis = &H2S

            wCalAxis_ipos = 2
            wCheckCmdCode = &H9002

        ElseIf (Slct_SpeedAxis_Z.Checked = True) Then

            wCalAxis = &H4S

            wCalAxis_ipos = 3
            wCheckCmdCode = &H9003

        ElseIf (Slct_SpeedAxis_U.Checked = True) Then

            wCalAxis = &H8S

            wCalAxis_ipos = 4
            wCheckCmdCode = &H9004
        End If

        ' No speed axis selected, so nothing is checked or changed.
        If (wCalAxis_ipos = 0) Then
            '飛ばされた場合には軸指定エラー以外はあり得ないので
            wRet = -1
        Else

            ' Without an open port the checks are skipped and only the local mode and display
            ' change; SetSpeedParameter then sends nothing.
            If (gMR440AU_Select.gSerialPort Is Nothing = False) AndAlso (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then

                Dim Chk_Ret As Integer

                Chk_Ret = Check_OperationExe(wCheckCmdCode)

                If (Chk_Ret <> 1) Then

                    Call Debug_Disp("ドライブ中のため、速度パターンの変更は出来ませんでした")
                    wRet = -2
                    GoTo Select_Chk_End
                Else
                    'ドライブ中確認要求
                    Chk_Ret = Check_DriveState(wCalAxis)
                    ' Check_DriveState results: 1 means driving, 2 a timeout and 3 an error, which
                    ' is retried once. Any other value lets the change go ahead.
                    If (Chk_Ret = 1) Then

                        Call Debug_Disp("ドライブ中のため、速度パターンの変更は出来ませんでした２")
                        wRet = -2
                        GoTo Select_Chk_End
                    ElseIf (Chk_Ret = 2) Then
                        Call Debug_Disp("ドライブ中確認コマンド制御でタイムアウトエラーが発生したため、速度パターンの変更は出来ませんでした")
                        wRet = -2
                        GoTo Select_Chk_End

                    ElseIf (Chk_Ret = 3) Then
                        Call Debug_Disp("ドライブ中確認コマンド制御でエラーが発生した")

                        ' Single retry after result 3. If the retry returns 1, 2 or 3 the change
                        ' is refused; otherwise it continues.
                        Chk_Ret = Check_DriveState(wCalAxis)

                        If ((Chk_Ret = 1) OrElse (Chk_Ret = 2) OrElse (Chk_Ret = 3)) Then
                            Call Debug_Disp("再送信後、ドライブ中あるいは確認コマンドエラーのため、速度パターンの変更は出来ませんでした")
                            wRet = -2
                            GoTo Select_Chk_End
                        End If
                    End If
                End If

            End If

            '速度パターンごとに速度値は異なるのでその速度値を取得して
            '速度値を設定する

            Call Set_SpeedInfo(iMode)

            ' Runs after Set_SpeedInfo, so SpeedInfo(ipos).Mode already holds the new mode when
            ' that mode's parameters are sent.
            Call SetSpeedParameter(wCalAxis, wCalAxis_ipos, iMode)
        End If

' Every refusal jumps here, skipping both the local update and the send.
Select_Chk_End:

        Return wRet

    End Function

    ''' <summary>
    ''' Sends one axis's speed parameters for a mode through SetSpeedParameter_CommMng. The axis is
    ''' passed as both bit value and SpeedInfo index. The send is wrapped in the usual stop-timer,
    ''' wait and restart sequence, and nothing happens when the port is not open.
    ''' </summary>
    Private Sub SetSpeedParameter(ByVal iAxis As Integer, ByVal ipos As Integer, ByVal iMode As Integer)
        '速度の設定

        If (MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing = False) AndAlso (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then

            ReadReq_Timer.Enabled = False
            Call Wait_CycleRead_Rcv()


            Call SetSpeedParameter_CommMng(iAxis, ipos, iMode, True)

            Call ReStart_ReadReq_Timer(True)

        End If

    End Sub

    ''' <summary>
    ''' Shows the chosen mode's speed data for the selected speed axis and stores the mode in
    ''' SpeedInfo. For mode 5 it also loads that axis's spinner with SpeedInfo(n).DV(5).
    ''' </summary>
    Private Sub Set_SpeedInfo(iMode As Integer)
        '切り替えた速度モードの速度を設定する

        Dim ipos As Integer = 0

        ' This is reached only after Slct_SpeedModeClick_CommMng found a checked speed axis, so
        ' ipos is set to 1 to 4 before the mode is stored.
        If (Slct_SpeedAxis_X.Checked = True) Then
            ipos = 1
            '速度情報設定
            DispSpeedInfo_SpeedData(1, iMode)

            '速度モードが5の場合速度値が変わる
            If (iMode = 5) Then
                Set_DriveSpeed_X.Value = SpeedInfo(1).DV(iMode)
            End If

        ElseIf (Slct_SpeedAxis_Y.Checked = True) Then
            ipos = 2
            '速度情報設定
            DispSpeedInfo_SpeedData(2, iMode)

            '速度モードが5の場合速度値が変わる
            If (iMode = 5) Then
                ' Assigning Value can raise Set_DriveSpeed_Y_ValueChanged while SpeedInfo(2).Mode
                ' still holds the previous mode, because Mode is set only at the end of this
                ' method. Coming from another mode, that handler therefore just stores DV(5) and
                ' sends no SPD command.
                Set_DriveSpeed_Y.Value = SpeedInfo(2).DV(iMode)
            End If

        ElseIf (Slct_SpeedAxis_Z.Checked = True) Then
            ' Z uses index 3 for SpeedInfo but bit value 4 for DispSpeedInfo_SpeedData.
            ipos = 3
            '速度情報設定
            DispSpeedInfo_SpeedData(4, iMode)

            '速度モードが5の場合速度値が変わる
            If (iMode = 5) Then
                Set_DriveSpeed_Z.Value = SpeedInfo(3).DV(iMode)
            End If

        ElseIf (Slct_SpeedAxis_U.Checked = True) Then
            ' U uses index 4 for SpeedInfo but bit value 8 for DispSpeedInfo_SpeedData.
            ipos = 4
            '速度情報設定
            DispSpeedInfo_SpeedData(8, iMode)

            '速度モードが5の場合速度値が変わる
            If (iMode = 5) Then
                Set_DriveSpeed_U.Value = SpeedInfo(4).DV(iMode)
            End If

        End If

        'とりあえずモードだけ切り替える
        SpeedInfo(ipos).Mode = iMode

    End Sub
End Class
