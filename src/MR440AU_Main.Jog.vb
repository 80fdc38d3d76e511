' Handles the jog panel of the main form: choosing continuous, scan or preset jog mode, starting
' and stopping single-axis jog drives, clearing axis positions, and showing preset amounts, units
' and per-axis drive speeds. Axis buttons pass bit codes 1, 2, 4 and 8 for X, Y, Z and U. The
' command handlers map these codes to command letters and to slots 1 to 4 of the shared
' MR440AU_CommDef arrays. Each handler that talks to the controller disables ReadReq_Timer and
' calls Wait_CycleRead_Rcv before checking controller state and sending. From that point on, every
' path out restarts the timer with ReStart_ReadReq_Timer(True). Jog press and release share
' ScanDriverState: a press marks the axis it started, and a release in scan mode stops only an
' axis that is still marked.
Option Strict Off
Option Explicit On
Imports System.IO.Ports

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the drive speed stored for speed mode iMode into the four axis speed controls. iMode
    ''' must be a valid DV index, and each value must lie within its control's Minimum and Maximum
    ''' or the Value setter throws.
    ''' </summary>
    Private Sub DispSpeedInfo_JogSpeed(iMode As Integer)
        ' Changing Set_DriveSpeed_X.Value raises its ValueChanged event, so this line also runs
        ' Set_DriveSpeed_X_ValueChanged, which may write back into SpeedInfo(1) or call
        ' DriveSpeedUpDown_CommMng.
        Set_DriveSpeed_X.Value = CDec(MR440AU_CommDef.SpeedInfo(1).DV(iMode))
        Set_DriveSpeed_Y.Value = CDec(MR440AU_CommDef.SpeedInfo(2).DV(iMode))
        Set_DriveSpeed_Z.Value = CDec(MR440AU_CommDef.SpeedInfo(3).DV(iMode))
        Set_DriveSpeed_U.Value = CDec(MR440AU_CommDef.SpeedInfo(4).DV(iMode))
    End Sub
    ''' <summary>
    ''' Resets every axis preset to 10 pulses and recomputes each Scale from it; the status code
    ''' that CalPresetInfo_Scale returns is discarded here.
    ''' </summary>
    Private Sub SetPresetInfo_PresetData()
        PresetInfo(1).Pulse = 10
        PresetInfo(2).Pulse = 10
        PresetInfo(3).Pulse = 10
        PresetInfo(4).Pulse = 10
        CalPresetInfo_Scale()
    End Sub
    ''' <summary>
    ''' Shows each axis preset in its display unit, then labels it from that axis's Slct: 1 gives
    ''' Pulse, 2 mm, 3 um and 4 inch. Any other value falls back to Pulse, matching the pulse
    ''' fallback in CalPresetInfo_Scale.
    ''' </summary>
    Private Sub DispPresetInfo_PresetData()
        ' Scale is read as last computed, so CalPresetInfo_Scale must run after any change to
        ' Pulse or Slct for these texts to be current.
        Set_Preset_X.Text = PresetInfo(1).Scale.ToString
        Set_Preset_Y.Text = PresetInfo(2).Scale.ToString
        Set_Preset_Z.Text = PresetInfo(3).Scale.ToString
        Set_Preset_U.Text = PresetInfo(4).Scale.ToString

        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(1).Slct
            Case 1
                Unit_Preset_X.Text = "Pulse"
            Case 2
                Unit_Preset_X.Text = "mm"
            Case 3
                Unit_Preset_X.Text = "um"
            Case 4
                Unit_Preset_X.Text = "inch"
            Case Else
                Unit_Preset_X.Text = "Pulse"
        End Select
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(2).Slct
            Case 1
                Unit_Preset_Y.Text = "Pulse"
            Case 2
                Unit_Preset_Y.Text = "mm"
            Case 3
                Unit_Preset_Y.Text = "um"
            Case 4
                Unit_Preset_Y.Text = "inch"
            Case Else
                Unit_Preset_Y.Text = "Pulse"
        End Select
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(3).Slct
            Case 1
                Unit_Preset_Z.Text = "Pulse"
            Case 2
                Unit_Preset_Z.Text = "mm"
            Case 3
                Unit_Preset_Z.Text = "um"
            Case 4
                Unit_Preset_Z.Text = "inch"
            Case Else
                Unit_Preset_Z.Text = "Pulse"
        End Select
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(4).Slct
            Case 1
                Unit_Preset_U.Text = "Pulse"
            Case 2
                Unit_Preset_U.Text = "mm"
            Case 3
                Unit_Preset_U.Text = "um"
            Case 4
                Unit_Preset_U.Text = "inch"
            Case Else
                Unit_Preset_U.Text = "Pulse"
        End Select
    End Sub
    ''' <summary>
    ''' Converts each axis preset from pulses into the unit chosen by that axis's Slct by
    ''' multiplying by ValueOf1Pulse at the same index. For example, Pulse 10 with ValueOf1Pulse(2)
    ''' = 0.005 gives Scale 0.05. Returns 1 on success, -3 when a product is infinite, -1 on
    ''' OverflowException and -2 on any other exception.
    ''' </summary>
    Private Function CalPresetInfo_Scale() As Integer
        Dim iRet As Integer = 1
        Try
            For index As Integer = 1 To 4
                ' Slct 1 and any unknown value keep the raw pulse count, so Scale equals Pulse and
                ' the labels show Pulse.
                Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(index).Slct
                    Case 1
                        PresetInfo(index).Scale = PresetInfo(index).Pulse
                    Case 2
                        ' Slct 2 to 4 each use the matching ValueOf1Pulse slot; the result is
                        ' shown labelled mm, um or inch by the display methods.
                        PresetInfo(index).Scale = PresetInfo(index).Pulse * MR440AU_CommDef.gMR440AU_ScaleInfo(index).ValueOf1Pulse(2)
                    Case 3
                        PresetInfo(index).Scale = PresetInfo(index).Pulse * MR440AU_CommDef.gMR440AU_ScaleInfo(index).ValueOf1Pulse(3)
                    Case 4
                        PresetInfo(index).Scale = PresetInfo(index).Pulse * MR440AU_CommDef.gMR440AU_ScaleInfo(index).ValueOf1Pulse(4)
                    Case Else
                        PresetInfo(index).Scale = PresetInfo(index).Pulse
                End Select
                ' Exit Try leaves the loop at the first infinite result, so axes after it keep
                ' their previous Scale and the function returns -3.
                If Double.IsInfinity(PresetInfo(index).Scale) Then
                    iRet = -3
                    Exit Try
                End If
            Next
        Catch exOl As OverflowException
            iRet = -1
        Catch ex As Exception
            iRet = -2
        End Try
        Return iRet
    End Function
    ''' <summary>
    ''' Labels the four position displays with the same Slct-to-unit mapping used for presets. A
    ''' change to that mapping has to be made here, in DispPresetInfo_PresetData and in
    ''' CalPresetInfo_Scale together.
    ''' </summary>
    Private Sub DispUnit_PositionData()
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(1).Slct
            Case 1
                Unit_Pos_X.Text = "Pulse"
            Case 2
                Unit_Pos_X.Text = "mm"
            Case 3
                Unit_Pos_X.Text = "um"
            Case 4
                Unit_Pos_X.Text = "inch"
            Case Else
                Unit_Pos_X.Text = "Pulse"
        End Select
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(2).Slct
            Case 1
                Unit_Pos_Y.Text = "Pulse"
            Case 2
                Unit_Pos_Y.Text = "mm"
            Case 3
                Unit_Pos_Y.Text = "um"
            Case 4
                Unit_Pos_Y.Text = "inch"
            Case Else
                Unit_Pos_Y.Text = "Pulse"
        End Select
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(3).Slct
            Case 1
                Unit_Pos_Z.Text = "Pulse"
            Case 2
                Unit_Pos_Z.Text = "mm"
            Case 3
                Unit_Pos_Z.Text = "um"
            Case 4
                Unit_Pos_Z.Text = "inch"
            Case Else
                Unit_Pos_Z.Text = "Pulse"
        End Select
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(4).Slct
            Case 1
                Unit_Pos_U.Text = "Pulse"
            Case 2
                Unit_Pos_U.Text = "mm"
            Case 3
                Unit_Pos_U.Text = "um"
            Case 4
                Unit_Pos_U.Text = "inch"
            Case Else
                Unit_Pos_U.Text = "Pulse"
        End Select
    End Sub
    ''' <summary>
    ''' Switches to continuous jog. With an open port the change is refused while Check_DriveState
    ''' reports any axis driving; with no port, or a closed one, the mode changes without any check.
    ''' </summary>
    Private Sub Slct_JogMode_Continuous_Click(sender As System.Object, e As System.EventArgs) Handles Slct_JogMode_Continuous.Click
        Debug_Disp("")
        If Not MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                ' The timer is disabled and Wait_CycleRead_Rcv called before the drive-state
                ' check; both the refusal path and the normal path restart the timer before
                ' leaving the port block.
                ReadReq_Timer.Enabled = False
                Wait_CycleRead_Rcv()
                If (MR440AU_CommDef.Check_DriveState(Axis.ALL) = 1) Then
                    Debug_Disp("ドライブ中のため、ジョグ操作モードの変更は出来ません")
                    ' Re-applies the mode that stays in effect, so the buttons do not keep showing
                    ' the refused choice.
                    Set_SelectJogModeDisp()
                    ReStart_ReadReq_Timer(True)
                    Exit Sub
                End If
                ReStart_ReadReq_Timer(True)
            End If
        End If
        Select_JogMode = JogMode.CONTINUOUS
        Set_SelectJogModeDisp()
    End Sub
    ''' <summary>
    ''' Same checks as the continuous handler, selecting scan mode; in scan mode, releasing a jog
    ''' button sends a stop command.
    ''' </summary>
    Private Sub Slct_JogMode_Scan_Click(sender As System.Object, e As System.EventArgs) Handles Slct_JogMode_Scan.Click
        Debug_Disp("")
        If Not MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                ReadReq_Timer.Enabled = False
                Wait_CycleRead_Rcv()
                If (MR440AU_CommDef.Check_DriveState(Axis.ALL) = 1) Then
                    Debug_Disp("ドライブ中のため、ジョグ操作モードの変更は出来ません")
                    Set_SelectJogModeDisp()
                    ReStart_ReadReq_Timer(True)
                    Exit Sub
                End If
                ReStart_ReadReq_Timer(True)
            End If
        End If
        Select_JogMode = JogMode.SCAN
        Set_SelectJogModeDisp()
    End Sub
    ''' <summary>
    ''' Same checks again, selecting preset mode; in preset mode, pressing a jog button sends a PIC
    ''' command for the axis's preset pulse count instead of a JOG command.
    ''' </summary>
    Private Sub Slct_JogMode_Preset_Click(sender As System.Object, e As System.EventArgs) Handles Slct_JogMode_Preset.Click
        Debug_Disp("")
        If Not MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                ReadReq_Timer.Enabled = False
                Wait_CycleRead_Rcv()
                If (MR440AU_CommDef.Check_DriveState(Axis.ALL) = 1) Then
                    Debug_Disp("ドライブ中のため、ジョグ操作モードの変更は出来ません")
                    Set_SelectJogModeDisp()
                    ReStart_ReadReq_Timer(True)
                    Exit Sub
                End If
                ReStart_ReadReq_Timer(True)
            End If
        End If
        Select_JogMode = JogMode.PRESET
        Set_SelectJogModeDisp()
    End Sub
    ''' <summary>
    ''' Reflects Select_JogMode in the three mode buttons. The active one is checked and highlighted
    ''' light green, and the other two are unchecked with the default control colour.
    ''' </summary>
    Private Sub Set_SelectJogModeDisp()
        Select Case Select_JogMode
            Case JogMode.PRESET
                Slct_JogMode_Preset.Checked = True
                Slct_JogMode_Scan.Checked = False
                Slct_JogMode_Continuous.Checked = False
                Slct_JogMode_Preset.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_JogMode_Scan.BackColor = System.Drawing.SystemColors.Control
                Slct_JogMode_Continuous.BackColor = System.Drawing.SystemColors.Control
            Case JogMode.SCAN
                Slct_JogMode_Preset.Checked = False
                Slct_JogMode_Scan.Checked = True
                Slct_JogMode_Continuous.Checked = False
                Slct_JogMode_Preset.BackColor = System.Drawing.SystemColors.Control
                Slct_JogMode_Scan.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_JogMode_Continuous.BackColor = System.Drawing.SystemColors.Control
            Case JogMode.CONTINUOUS
                Slct_JogMode_Preset.Checked = False
                Slct_JogMode_Scan.Checked = False
                Slct_JogMode_Continuous.Checked = True
                Slct_JogMode_Preset.BackColor = System.Drawing.SystemColors.Control
                Slct_JogMode_Scan.BackColor = System.Drawing.SystemColors.Control
                Slct_JogMode_Continuous.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
            ' An unrecognised mode leaves all three buttons as they are.
            Case Else
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' The clear buttons pass the axis bit code 1, 2, 4 or 8, not a 1-to-4 axis index.
    ''' </summary>
    Private Sub Clr_Pos_X_Click(sender As System.Object, e As System.EventArgs) Handles Clr_Pos_X.Click
        Clr_CommMng(1)
    End Sub
    Private Sub Clr_Pos_Y_Click(sender As System.Object, e As System.EventArgs) Handles Clr_Pos_Y.Click
        Clr_CommMng(2)
    End Sub
    Private Sub Clr_Pos_Z_Click(sender As System.Object, e As System.EventArgs) Handles Clr_Pos_Z.Click
        Clr_CommMng(4)
    End Sub
    Private Sub Clr_Pos_U_Click(sender As System.Object, e As System.EventArgs) Handles Clr_Pos_U.Click
        Clr_CommMng(8)
    End Sub
    ''' <summary>
    ''' Sends a CLL position-clear command for one axis. The axis code picks both the command text
    ''' and the RunningReq id. The command goes out only if Check_OperationExe allows that id,
    ''' Check_DriveState does not report the axis driving, and the port is still open.
    ''' </summary>
    Private Sub Clr_CommMng(iAxis As Integer)
        Dim sCmd As String = ""
        Dim cMR440AU_Commport = New MR_ComPort
        Dim iId As Integer = 0

        Debug_Disp("")
        If Not MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                Select Case CInt(iAxis)
                    Case 1
                        sCmd = "CLL X" & vbCr
                        iId = MR440AU_CommDef.RunningReq.Req_ClrPositionX
                    Case 2
                        sCmd = "CLL Y" & vbCr
                        iId = MR440AU_CommDef.RunningReq.Req_ClrPositionY
                    Case 4
                        sCmd = "CLL Z" & vbCr
                        iId = MR440AU_CommDef.RunningReq.Req_ClrPositionZ
                    Case 8
                        sCmd = "CLL U" & vbCr
                        iId = MR440AU_CommDef.RunningReq.Req_ClrPositionU
                    ' Code 3 and any other value leave sCmd empty and are rejected below, before
                    ' the timer is touched, so that path needs no restart.
                    Case 3
                End Select
                If (sCmd = "") Then
                    Debug_Disp("軸指定の内部制御でエラー発生")
                    Exit Sub
                End If
                ReadReq_Timer.Enabled = False
                Wait_CycleRead_Rcv()
                ' Check_OperationExe must return exactly 1; any other value refuses the clear.
                If (MR440AU_CommDef.Check_OperationExe(iId) <> 1) Then
                    Debug_Disp("動作要求で不可とされたため、クリア制御は出来ません")
                    ReStart_ReadReq_Timer(True)
                    Exit Sub
                End If
                ' Check_DriveState is given the axis bit code here, whereas the drive arrays
                ' elsewhere use slots 1 to 4.
                If MR440AU_CommDef.Check_DriveState(iAxis) = 1 Then
                    Debug_Disp("ドライブ中のため、クリア制御は出来ません")
                    ReStart_ReadReq_Timer(True)
                    Exit Sub
                End If
                ' The port is tested again after the wait; whether or not the command is sent, the
                ' timer is restarted.
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                    cMR440AU_Commport.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, sCmd)
                End If
                ReStart_ReadReq_Timer(True)
            End If
        End If
    End Sub
    Private Sub Stop_Drive_X_Click(sender As System.Object, e As System.EventArgs) Handles Stop_Drive_X.Click
        Stop_CommMng(1)
    End Sub
    Private Sub Stop_Drive_Y_Click(sender As System.Object, e As System.EventArgs) Handles Stop_Drive_Y.Click
        Stop_CommMng(2)
    End Sub
    Private Sub Stop_Drive_Z_Click(sender As System.Object, e As System.EventArgs) Handles Stop_Drive_Z.Click
        Stop_CommMng(4)
    End Sub
    Private Sub Stop_Drive_U_Click(sender As System.Object, e As System.EventArgs) Handles Stop_Drive_U.Click
        Stop_CommMng(8)
    End Sub
    ''' <summary>
    ''' Sends an STO stop command for one axis. Here iId is the 1-to-4 slot, not a RunningReq id,
    ''' and it indexes gMR440AU_Drive_Axis and gMR440AU_Prg_Axis. A homing drive, or an axis whose
    ''' Prg_Axis word has bit 512, 256 or 1024 set, is not stopped. These refusals happen before the
    ''' timer is disabled.
    ''' </summary>
    Private Sub Stop_CommMng(iAxis As Integer)
        Debug_Disp("")
        Dim sCmd As String = ""
        Dim cMR440AU_Commport = New MR_ComPort
        Dim iId As Integer

        If Not MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                Select Case CInt(iAxis)
                    Case 1
                        sCmd = MR440AU_MakeCmdStr.Get_STOCommand_SendStr("X")
                        iId = 1
                    Case 2
                        sCmd = MR440AU_MakeCmdStr.Get_STOCommand_SendStr("Y")
                        iId = 2
                    Case 4
                        sCmd = MR440AU_MakeCmdStr.Get_STOCommand_SendStr("Z")
                        iId = 3
                    Case 8
                        sCmd = MR440AU_MakeCmdStr.Get_STOCommand_SendStr("U")
                        iId = 4
                    Case 3
                End Select
                If (sCmd = "") Then
                    Debug_Disp("軸指定の内部制御でエラー発生")
                    Exit Sub
                End If
                If MR440AU_CommDef.gMR440AU_Drive_Axis(iId) = Axis_DriveStatus.Run_HOMDrive Then
                    Debug_Disp("原点出しは停止しません")
                    Exit Sub
                End If
                ' Each test masks one bit. For example, a Prg_Axis value of 768 has both 512 and
                ' 256 set and is refused at this first test with the index message.
                If (MR440AU_CommDef.gMR440AU_Prg_Axis(iId) And 512) = 512 Then
                    Debug_Disp("インデックスは停止しません")
                    Exit Sub
                End If
                If (MR440AU_CommDef.gMR440AU_Prg_Axis(iId) And 256) = 256 Then
                    Debug_Disp("プログラムは停止しません")
                    Exit Sub
                End If
                If (MR440AU_CommDef.gMR440AU_Prg_Axis(iId) And 1024) = 1024 Then
                    Debug_Disp("Step実行は停止しません")
                    Exit Sub
                End If
                ReadReq_Timer.Enabled = False
                Wait_CycleRead_Rcv()
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                    cMR440AU_Commport.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, sCmd)
                End If
                ' Clearing every ScanDriverState entry means a later button release finds no
                ' marked axis and sends no second stop.
                ScanDriverState(0) = 0
                ScanDriverState(1) = 0
                ScanDriverState(2) = 0
                ScanDriverState(3) = 0
                ScanDriverState(4) = 0
                ReStart_ReadReq_Timer(True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Jog buttons act on press and release separately: MouseDown starts the drive, and MouseUp may
    ''' stop it depending on the jog mode.
    ''' </summary>
    Private Sub Run_DriveP_X_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveP_X.MouseDown
        Console.WriteLine("X+ MouseDown")
        JogDriveP_MouseDown_CommMng(1, Run_DriveP_X)
    End Sub
    Private Sub Run_DriveP_X_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveP_X.MouseUp
        Console.WriteLine("X+ MouseUp")
        JogDriveP_MouseUp_CommMng(1, Run_DriveP_X)
    End Sub
    Private Sub Run_DriveP_Y_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveP_Y.MouseDown
        JogDriveP_MouseDown_CommMng(2, Run_DriveP_Y)
    End Sub

    Private Sub Run_DriveP_Y_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveP_Y.MouseUp
        JogDriveP_MouseUp_CommMng(2, Run_DriveP_Y)
    End Sub

    Private Sub Run_DriveP_Z_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveP_Z.MouseDown
        JogDriveP_MouseDown_CommMng(4, Run_DriveP_Z)
    End Sub

    Private Sub Run_DriveP_Z_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveP_Z.MouseUp
        JogDriveP_MouseUp_CommMng(4, Run_DriveP_Z)
    End Sub

    Private Sub Run_DriveP_U_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveP_U.MouseDown
        JogDriveP_MouseDown_CommMng(8, Run_DriveP_U)
    End Sub

    Private Sub Run_DriveP_U_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveP_U.MouseUp
        JogDriveP_MouseUp_CommMng(8, Run_DriveP_U)
    End Sub
    ''' <summary>
    ''' Shows the plus button bright green while held and passes direction P to the shared press
    ''' handler.
    ''' </summary>
    Private Sub JogDriveP_MouseDown_CommMng(iAxis As Integer, iBtn As System.Windows.Forms.Button)
        iBtn.BackColor = Color.FromArgb(0, 255, 0)
        JogDrive_MouseDown_CommMng(iAxis, DriveDir.P)
    End Sub
    ''' <summary>
    ''' Restores the lighter green on release, then runs the shared release handler.
    ''' </summary>
    Private Sub JogDriveP_MouseUp_CommMng(iAxis As Integer, iBtn As System.Windows.Forms.Button)
        iBtn.BackColor = Color.FromArgb(192, 255, 192)
        JogDrive_MouseUp_CommMng(iAxis, DriveDir.P)
    End Sub
    Private Sub Run_DriveM_X_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveM_X.MouseDown
        JogDriveM_MouseDown_CommMng(1, Run_DriveM_X)
    End Sub

    Private Sub Run_DriveM_X_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveM_X.MouseUp
        JogDriveM_MouseUp_CommMng(1, Run_DriveM_X)
    End Sub

    Private Sub Run_DriveM_Y_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveM_Y.MouseDown
        JogDriveM_MouseDown_CommMng(2, Run_DriveM_Y)
    End Sub

    Private Sub Run_DriveM_Y_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveM_Y.MouseUp
        JogDriveM_MouseUp_CommMng(2, Run_DriveM_Y)
    End Sub

    Private Sub Run_DriveM_Z_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveM_Z.MouseDown
        JogDriveM_MouseDown_CommMng(4, Run_DriveM_Z)
    End Sub

    Private Sub Run_DriveM_Z_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveM_Z.MouseUp
        JogDriveM_MouseUp_CommMng(4, Run_DriveM_Z)
    End Sub

    Private Sub Run_DriveM_U_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveM_U.MouseDown
        JogDriveM_MouseDown_CommMng(8, Run_DriveM_U)
    End Sub

    Private Sub Run_DriveM_U_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Run_DriveM_U.MouseUp
        JogDriveM_MouseUp_CommMng(8, Run_DriveM_U)
    End Sub
    ''' <summary>
    ''' Minus-direction counterpart of the plus wrappers, passing DriveDir.M.
    ''' </summary>
    Private Sub JogDriveM_MouseDown_CommMng(iAxis As Integer, iBtn As System.Windows.Forms.Button)
        iBtn.BackColor = Color.FromArgb(0, 255, 0)
        JogDrive_MouseDown_CommMng(iAxis, DriveDir.M)
    End Sub
    Private Sub JogDriveM_MouseUp_CommMng(iAxis As Integer, iBtn As System.Windows.Forms.Button)
        iBtn.BackColor = Color.FromArgb(192, 255, 192)
        JogDrive_MouseUp_CommMng(iAxis, DriveDir.M)
    End Sub
    ''' <summary>
    ''' Starts a jog for one axis, building the command first. In preset mode this is a PIC command
    ''' carrying the axis's preset pulse count, signed by direction, in that axis's argument
    ''' position (X first, U fourth). In continuous and scan modes it is a JOG command with the axis
    ''' letter and + or -. Check_OperationExe, Check_DriveState and Check_ProgramState must then all
    ''' allow the jog before speed parameters and the command are sent.
    ''' </summary>
    Private Sub JogDrive_MouseDown_CommMng(iAxis As Integer, iDir As Integer)
        Dim sCmd As String = ""
        Dim cMR440AU_Commport = New MR_ComPort
        Dim iId As Integer = 0
        Dim iMCode As Integer = 0
        Dim iDrv As Integer = 0
        Dim dbPulse As Double

        Debug_Disp("")
        If Not MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                ' The timer is disabled before the command is built, so every exit below,
                ' including a failed build, restarts it.
                ReadReq_Timer.Enabled = False
                Select Case CInt(iAxis)
                    Case 1
                        If (Select_JogMode = JogMode.PRESET) Then
                            ' CInt rounds the preset to a whole pulse count using banker's
                            ' rounding before it becomes command text; for example, 10.6 becomes
                            ' 11 and 2.5 becomes 2.
                            dbPulse = Double.Parse(CStr(CInt(PresetInfo(1).Pulse)))
                            If iDir = DriveDir.P Then
                                sCmd = MR440AU_MakeCmdStr.Get_PICCommand_SendStr(dbPulse.ToString, "", "", "")
                            Else
                                ' A minus direction prefixes the count with a hyphen. For example,
                                ' a preset of 10 becomes the X argument -10, with the other three
                                ' arguments left empty.
                                sCmd = MR440AU_MakeCmdStr.Get_PICCommand_SendStr("-" & dbPulse.ToString, "", "", "")
                            End If
                            If (sCmd = "") Then
                                Debug_Disp("PICコマンド生成に失敗しました　X軸")
                                ReStart_ReadReq_Timer(True)
                                Exit Sub
                            End If
                        Else
                            If iDir = DriveDir.P Then
                                sCmd = MR440AU_MakeCmdStr.Get_JOGCommand_SingleAxis_SendStr("X", "+")
                            Else
                                sCmd = MR440AU_MakeCmdStr.Get_JOGCommand_SingleAxis_SendStr("X", "-")
                            End If
                            If (sCmd = "") Then
                                Debug_Disp("JOGコマンド生成に失敗しました　X軸")
                                ReStart_ReadReq_Timer(True)
                                Exit Sub
                            End If
                        End If
                        ' iId is the RunningReq id for the operation check, iDrv the 1-to-4 slot
                        ' for the shared arrays, and iMCode the value later stored in
                        ' gMR440AU_Running_Mng; all four axes use 8.
                        iId = MR440AU_CommDef.RunningReq.Req_JogDriveX
                        iMCode = 8
                        iDrv = 1
                    Case 2
                        If (Select_JogMode = JogMode.PRESET) Then
                            dbPulse = Double.Parse(CStr(CInt(PresetInfo(2).Pulse)))
                            If iDir = DriveDir.P Then
                                sCmd = MR440AU_MakeCmdStr.Get_PICCommand_SendStr("", dbPulse.ToString, "", "")
                            Else
                                sCmd = "PIC ,-" & dbPulse.ToString & vbCr
                                sCmd = MR440AU_MakeCmdStr.Get_PICCommand_SendStr("", "-" & dbPulse.ToString, "", "")
                            End If
                            If (sCmd = "") Then
                                Debug_Disp("PICコマンド生成に失敗しました　Y軸")
                                ReStart_ReadReq_Timer(True)
                                Exit Sub
                            End If
                        Else
                            If iDir = DriveDir.P Then
                                sCmd = MR440AU_MakeCmdStr.Get_JOGCommand_SingleAxis_SendStr("Y", "+")
                            Else
                                sCmd = MR440AU_MakeCmdStr.Get_JOGCommand_SingleAxis_SendStr("Y", "-")
                            End If
                            If (sCmd = "") Then
                                Debug_Disp("JOGコマンド生成に失敗しました　Y軸")
                                ReStart_ReadReq_Timer(True)
                                Exit Sub
                            End If
                        End If
                        iId = MR440AU_CommDef.RunningReq.Req_JogDriveY
                        iMCode = 8
                        iDrv = 2
                    Case 4
                        If (Select_JogMode = JogMode.PRESET) Then
                            dbPulse = Double.Parse(CStr(CInt(PresetInfo(3).Pulse)))
                            If iDir = DriveDir.P Then
                                sCmd = MR440AU_MakeCmdStr.Get_PICCommand_SendStr("", "", dbPulse.ToString, "")
                            Else
                                sCmd = MR440AU_MakeCmdStr.Get_PICCommand_SendStr("", "", "-" & dbPulse.ToString, "")
                            End If
                            If (sCmd = "") Then
                                Debug_Disp("PICコマンド生成に失敗しました　Z軸")
                                ReStart_ReadReq_Timer(True)
                                Exit Sub
                            End If
                        Else
                            If iDir = DriveDir.P Then
                                sCmd = MR440AU_MakeCmdStr.Get_JOGCommand_SingleAxis_SendStr("Z", "+")
                            Else
                                sCmd = MR440AU_MakeCmdStr.Get_JOGCommand_SingleAxis_SendStr("Z", "-")
                            End If
                            If (sCmd = "") Then
                                Debug_Disp("JOGコマンド生成に失敗しました　Z軸")
                                ReStart_ReadReq_Timer(True)
                                Exit Sub
                            End If
                        End If
                        iId = MR440AU_CommDef.RunningReq.Req_JogDriveZ
                        iMCode = 8
                        iDrv = 3
                    Case 8
                        If (Select_JogMode = JogMode.PRESET) Then
                            dbPulse = Double.Parse(CStr(CInt(PresetInfo(4).Pulse)))
                            If iDir = DriveDir.P Then
                                sCmd = MR440AU_MakeCmdStr.Get_PICCommand_SendStr("", "", "", dbPulse.ToString)
                            Else
                                sCmd = MR440AU_MakeCmdStr.Get_PICCommand_SendStr("", "", "", "-" & dbPulse.ToString)
                            End If
                            If (sCmd = "") Then
                                Debug_Disp("PICコマンド生成に失敗しました　U軸")
                                ReStart_ReadReq_Timer(True)
                                Exit Sub
                            End If
                        Else
                            If iDir = DriveDir.P Then
                                sCmd = MR440AU_MakeCmdStr.Get_JOGCommand_SingleAxis_SendStr("U", "+")
                            Else
                                sCmd = MR440AU_MakeCmdStr.Get_JOGCommand_SingleAxis_SendStr("U", "-")
                            End If
                            If (sCmd = "") Then
                                Debug_Disp("JOGコマンド生成に失敗しました　U軸")
                                ReStart_ReadReq_Timer(True)
                                Exit Sub
                            End If
                        End If
                        iId = MR440AU_CommDef.RunningReq.Req_JogDriveU
                        iMCode = 8
                        iDrv = 4
                    ' Code 3 and any other value build no command and are rejected just below.
                    Case 3
                End Select
                If (sCmd = "") Then
                    Debug_Disp("軸指定の内部制御でエラー発生")
                    ReStart_ReadReq_Timer(True)
                    Exit Sub
                End If
                ' The wait comes only after a command was built, so a failed build exits without
                ' waiting but still restarts the timer.
                Wait_CycleRead_Rcv()
                If (MR440AU_CommDef.Check_OperationExe(iId) <> 1) Then
                    Debug_Disp("動作要求で不可とされたため、ジョグ操作は出来ません")
                    ReStart_ReadReq_Timer(True)
                    Exit Sub
                End If
                If MR440AU_CommDef.Check_DriveState(iAxis) = 1 Then
                    Debug_Disp("ドライブ中のため、ジョグ操作は出来ません")
                    ReStart_ReadReq_Timer(True)
                    Exit Sub
                End If
                ' The jog is also refused while Check_ProgramState returns 1 for the axis.
                If MR440AU_CommDef.Check_ProgramState(iAxis) = 1 Then
                    Debug_Disp("インデックス/プログラム実行中のため、ジョグ操作は出来ません")
                    ReStart_ReadReq_Timer(True)
                    Exit Sub
                End If
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                    ' All marks are cleared and only the jogging axis is set, so a release can
                    ' tell which axis this press started. The mark is made in every mode but read
                    ' only in scan mode.
                    ScanDriverState(0) = 0
                    ScanDriverState(1) = 0
                    ScanDriverState(2) = 0
                    ScanDriverState(3) = 0
                    ScanDriverState(4) = 0
                    ScanDriverState(iDrv) = 1
                    MR440AU_CommDef.gMR440AU_Drive_Axis(iDrv) = Axis_DriveStatus.Run_JogDrive
                    ' SetSpeedParameter_CommMng is called with the axis's current speed mode
                    ' before the jog command is sent, keeping that order on the port.
                    SetSpeedParameter_CommMng(iAxis, iDrv, MR440AU_CommDef.SpeedInfo(iDrv).Mode, False)
                    cMR440AU_Commport.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, sCmd)
                    MR440AU_CommDef.gMR440AU_Running_Mng = iMCode
                End If
                ReStart_ReadReq_Timer(True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ends a jog on button release, but only in scan mode; in continuous and preset modes a
    ''' release sends nothing. A stop is sent only if ScanDriverState still marks this axis. As a
    ''' result, a refused press, or a drive already stopped by Stop_CommMng, sends nothing.
    ''' </summary>
    Private Sub JogDrive_MouseUp_CommMng(iAxis As Integer, iDir As Integer)
        Dim sCmd As String = ""
        Dim cMR440AU_Commport = New MR_ComPort
        Dim iDrv As Integer = 0

        If Not MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing Then
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen Then
                ReadReq_Timer.Enabled = False
                If (Select_JogMode = JogMode.SCAN) Then
                    Select Case CInt(iAxis)
                        Case 1
                            sCmd = MR440AU_MakeCmdStr.Get_STOCommand_SendStr("X")
                            iDrv = 1
                        Case 2
                            sCmd = MR440AU_MakeCmdStr.Get_STOCommand_SendStr("Y")
                            iDrv = 2
                        Case 4
                            sCmd = MR440AU_MakeCmdStr.Get_STOCommand_SendStr("Z")
                            iDrv = 3
                        Case 8
                            sCmd = MR440AU_MakeCmdStr.Get_STOCommand_SendStr("U")
                            iDrv = 4
                        Case 3
                    End Select
                    If (sCmd = "") Then
                        ReStart_ReadReq_Timer(True)
                        Exit Sub
                    End If
                    Wait_CycleRead_Rcv()
                    If ScanDriverState(iDrv) <> 1 Then
                        ReStart_ReadReq_Timer(True)
                        Exit Sub
                    End If
                    ' The drive status is set to Stop_JogDrive before the stop is sent.
                    MR440AU_CommDef.gMR440AU_Drive_Axis(iDrv) = Axis_DriveStatus.Stop_JogDrive
                    Console.WriteLine("Jog Scan STO")
                    ' At the baud rate held in BRate_List(2), the stop goes through producer with
                    ' Set_Flag raised around it, and the reply is checked. At any other rate it is
                    ' sent directly without a reply check.
                    If MR440AU_CommDef.gMR440AU_Select.BaudRate = MR440AU_CommDef.BRate_List(2) Then
                        MR440AU_CommDef.Set_Flag(True)
                        MR440AU_CommDef.producer.Produce(sCmd, MR440AU_CommDef.gMR440AU_Select.gSerialPort)
                        Dim iRet As String = MR440AU_CommDef.producer.RcvWait_ErrorCheck()
                        MR440AU_CommDef.Set_Flag(False)
                        ' A reply containing mRcvErrStr is logged, and the STO is then sent once
                        ' more directly without checking the second reply.
                        If iRet.IndexOf(MR440AU_CommDef.mRcvErrStr) <> -1 Then
                            Console.WriteLine("Jog Scan STO Error")
                            If dbgListMng = True Then
                                Dbg_List.Items.Add("Jog Scan STO Error")
                                Dbg_List.Refresh()
                                ' Scrolls so the newest five entries are visible; with 8 items,
                                ' TopIndex becomes 3, showing items 3 to 7.
                                If Dbg_List.Items.Count > 5 Then
                                    Dbg_List.TopIndex = Dbg_List.Items.Count - 5
                                End If
                            End If
                            cMR440AU_Commport.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, sCmd)
                        End If
                    Else
                        cMR440AU_Commport.SendCommand(MR440AU_CommDef.gMR440AU_Select.gSerialPort, sCmd)
                    End If
                    ' The mark is cleared after the stop, so a repeated release does not send
                    ' another.
                    ScanDriverState(iDrv) = 0
                End If
                ReStart_ReadReq_Timer(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the X speed setting in step with its control. If X is not in SpeedMode_5, the value is
    ''' stored as DV(SpeedMode_5), with Convert.ToInt32 rounding half to even (2.5 becomes 2).
    ''' </summary>
    Private Sub Set_DriveSpeed_X_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Set_DriveSpeed_X.ValueChanged
        If MR440AU_CommDef.SpeedInfo(1).Mode <> SpeedMode_5 Then
            MR440AU_CommDef.SpeedInfo(1).DV(SpeedMode_5) = Convert.ToInt32(Set_DriveSpeed_X.Value)
        Else
            ' In SpeedMode_5 the change goes to DriveSpeedUpDown_CommMng, and the shared speed
            ' text is refreshed only when X is the selected speed axis.
            DriveSpeedUpDown_CommMng(1)
            If (Slct_SpeedAxis_X.Checked = True) Then
                Disp_Drive_Speed.Text = CStr(MR440AU_CommDef.SpeedInfo(1).DV(5))
            End If
        End If
    End Sub

End Class
