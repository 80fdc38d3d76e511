Imports System.Linq
Imports System.Windows.Forms

''' <summary>
''' The main window started as a user starts it (splash, selection of the stand-in's COM3, upload,
''' no program upload), live against the controller stand-in; shared by the panel tests.
''' </summary>
Public Class PanelMain
    Implements IDisposable
    Private ReadOnly mStandIn As New ControllerStandIn
    Public Main As MR440AU_Main

    ''' <summary>
    ''' Every dialog opened during startup is passed to this callback through an Answerer.
    ''' MR440AU_Select is filled in and confirmed, the upload dialog is left to close itself, and
    ''' any other dialog (the program upload question among them) gets DialogResult.No.
    ''' </summary>
    Public Sub New()
        ' Picks the stand-in's COM3 (rescanning once if need be), leaves the upload dialog to close
        ' itself and declines the program upload.
        Dim answer As Action(Of Form) =
            Sub(f)
                ' The list may not show COM3 at first. After a 20 s wait without it,
                ' ReLoad_Connect rescans once and the wait is repeated. That second result is not
                ' checked, so OK is pressed anyway, and a missing port shows up as the failed
                ' assert on Set_CSpeed_U further down.
                If TypeOf f Is MR440AU_Select Then
                    Dim list = Ctl(Of ComboBox)(f, "Slct_MR440AU_List")
                    If Not Ui.WaitFor(Function() list.Text.Contains("(COM3)"), 20000) Then
                        Ctl(Of Button)(f, "ReLoad_Connect").PerformClick()
                        Ui.WaitFor(Function() list.Text.Contains("(COM3)"), 20000)
                    End If
                    ' The speed is fixed at 9600bps. The scan-jog test raises BaudRate to 38400
                    ' and sets it back to 9600 in its Finally, because every test shares this
                    ' connection.
                    Ctl(Of ComboBox)(f, "Slct_ComSpeed_List").SelectedItem = "9600bps"
                    ' Click returns an Action(Of Form). Calling it with the dialog presses the
                    ' named button on that dialog.
                    Click("Ret_Slct_OK")(f)
                ElseIf Not TypeOf f Is MR440AU_UpLoadDownLoad Then
                    ' Setting DialogResult on a form shown modally closes it with that result, so
                    ' each such question is declined.
                    f.DialogResult = DialogResult.No
                End If
            End Sub
        ' If startup fails, Dispose closes every form and the ControllerStandIn, and the exception
        ' is then rethrown so the fixture error reaches the test run.
        Try
            Ui.Run(Sub()
                       ' The shared port is cleared before the splash starts, so the port the
                       ' tests use is the one opened during this startup.
                       gMR440AU_Select.gSerialPort = Nothing
                       Using a As New Answerer(answer)
                           ' The splash is shown modelessly and the main window appears some time
                           ' later. The wait below polls up to 20 s for a visible MR440AU_Main.
                           Call New MR440AU_Splash().Show()
                           Ui.WaitFor(Function() Application.OpenForms.OfType(Of MR440AU_Main).Any(Function(m) m.Visible), 20000)
                           ' First() throws if no main window was ever opened; the Catch above
                           ' then cleans up.
                           Main = Application.OpenForms.OfType(Of MR440AU_Main).First()
                           ' The Activated handler is run directly by name, with Main as sender,
                           ' instead of waiting for the window to be activated.
                           Invoke(Main, "MR_Main_Activated", Main, EventArgs.Empty)
                           ' Startup counts as finished once U's current-speed box shows text. If
                           ' the 30 s wait runs out, the failure message lists every dialog the
                           ' Answerer saw, joined by "/".
                           Assert.True(Ui.WaitFor(Function() Ctl(Of TextBox)(Main, "Set_CSpeed_U").Text <> "", 30000), String.Join("/", a.Seen))
                       End Using
                   End Sub)
        Catch
            ' Dispose copes with Main still being Nothing here.
            Dispose()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: the serial port is released through Clear_MngSerialPort on the UI thread,
    ''' then every open form is disposed, and only after that is the ControllerStandIn disposed,
    ''' outside Ui.Run.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub()
                   If Main IsNot Nothing Then Invoke(Main, "Clear_MngSerialPort", True)
                   ' OpenForms is copied with ToList first, because disposing a form removes it
                   ' from the collection while the loop runs.
                   For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                       f.Dispose()
                   Next
               End Sub)
        mStandIn.Dispose()
    End Sub
End Class

''' <summary>Operation panel of the main window, J6-J17, against the controller stand-in.</summary>
Public Class PanelTests
    Implements IClassFixture(Of PanelMain)
    ''' <summary>
    ''' xUnit gives the same PanelMain to every test in this class, so window and controller state
    ''' carry over from one test to the next. That is why each test except the debug one begins with
    ''' Idle.
    ''' </summary>
    Private ReadOnly M As MR440AU_Main

    Public Sub New(f As PanelMain)
        M = f.Main
    End Sub

    Private Function C(Of T As Control)(name As String) As T
        Return Ctl(Of T)(M, name)
    End Function
    ''' <summary>
    ''' CDbl uses the current culture, and an empty text raises InvalidCastException instead of
    ''' returning 0.
    ''' </summary>
    Private Function Num(name As String) As Double
        Return CDbl(C(Of Control)(name).Text)
    End Function
    ''' <summary>
    ''' Calls a private event handler of the main window by name, with M as sender. Nothing for the
    ''' arguments becomes EventArgs.Empty.
    ''' </summary>
    Private Sub Handler(name As String, Optional e As EventArgs = Nothing)
        Invoke(M, name, M, If(e, EventArgs.Empty))
    End Sub
    ''' <summary>Presses and releases a jog button (e.g. "Run_DriveP_X").</summary>
    Private Sub Jog(button As String)
        ' A single left click at (0,0), with the same arguments used for both down and up. Because
        ' the release follows at once, scan mode would stop immediately; continuous and preset
        ' modes keep going after it.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Handler(button & "_MouseDown", e)
        Handler(button & "_MouseUp", e)
    End Sub
    ''' <summary>
    ''' Counts as moving only when the current speed is nonzero and the drive-run label for that
    ''' axis is visible, using WaitFor's default timeout.
    ''' </summary>
    Private Function Moving(axis As String) As Boolean
        Return Ui.WaitFor(Function() Num("Set_CSpeed_" & axis) <> 0 AndAlso C(Of Label)("State_DriveRun_" & axis).Visible)
    End Function
    Private Function Stopped(axis As String) As Boolean
        ' Maps the axis letter to a 1-based index: X→1, Y→2, Z→3, U→4, the indexing used by
        ' gMR440AU_Drive_Axis. A letter outside "XYZU" gives 0.
        Dim i = "XYZU".IndexOf(axis) + 1
        ' All three must hold together: speed 0, the stop label shown, and the axis's drive flag
        ' cleared.
        Return Ui.WaitFor(Function() Num("Set_CSpeed_" & axis) = 0 AndAlso C(Of Label)("State_DriveStop_" & axis).Visible AndAlso gMR440AU_Drive_Axis(i) = 0)
    End Function
    ''' <summary>Sends IDC for X itself and returns the register the program parses from the reply.</summary>
    Private Function RegX() As Integer
        ' Slot 1 is zeroed before sending, so the wait below sees only a freshly parsed value. If
        ' the reply itself carries 0, the wait times out and 0 is returned.
        MR440AU_Main.Set_PrgIndxReg(1, 0, 3999)
        ' Sends on the shared port through a new MR_ComPort, without going through the panel. The
        ' reply is parsed by the main window's receive handling into slot 1.
        Call New MR_ComPort().SendCommand(gMR440AU_Select.gSerialPort, "IDC X" & vbCr)
        Ui.WaitFor(Function() MR440AU_Main.Get_PrgIndxReg(1) <> 0)
        Return MR440AU_Main.Get_PrgIndxReg(1)
    End Function
    ''' <summary>
    ''' Everything stopped and ended (EMG STOP), positions cleared, axes and unit reset. It ends
    ''' after a pause as a user's next click would, so the replies to those commands have come.
    ''' </summary>
    Private Sub Idle()
        ' EMG STOP comes first so every axis and program has ended before the positions are
        ' cleared. Clr_Pos is refused while an axis drives, as the J10 test shows.
        C(Of Button)("Stop_EMG").PerformClick()
        For Each a In "XYZU"
            Assert.True(Stopped(a))
            C(Of Button)("Clr_Pos_" & a).PerformClick()
            Assert.True(Ui.WaitFor(Function() Num("Set_Pos_" & a) = 0))
            ' Unchecks the program/index and home search axes so that one test's selections do not
            ' reach the next test.
            C(Of CheckBox)("Slct_ProgIndxAxis_" & a).Checked = False
            C(Of CheckBox)("Slct_HomeSearchAxis_" & a).Checked = False
        Next
        ' Sets Slct back to 1 for all four scale entries.
        For i = 1 To 4
            gMR440AU_ScaleInfo(i).Slct = 1
        Next
        ' The predicate is never true, so this works as a fixed 300 ms pause.
        Ui.WaitFor(Function() False, 300)
    End Sub
    Private Sub JogMode(name As String)
        ' PerformClick goes through the radio button's click handling, as a user's click would.
        C(Of RadioButton)("Slct_JogMode_" & name).PerformClick()
    End Sub

    ' J6: the jog mode is chosen by its button, and kept while an axis is driving.
    <Fact>
    Public Sub JogModeIsChosenAndKeptWhileDriving()
        Ui.Run(Sub()
                   Idle()
                   JogMode("Continuous")
                   Jog("Run_DriveP_X")
                   Assert.True(Moving("X"))
                   ' Switching to Preset while X drives must be ignored, so Continuous stays
                   ' checked.
                   JogMode("Preset")
                   Assert.True(C(Of RadioButton)("Slct_JogMode_Continuous").Checked)
                   Assert.False(C(Of RadioButton)("Slct_JogMode_Preset").Checked)
                   C(Of Button)("Stop_Drive_X").PerformClick()
                   Assert.True(Stopped("X"))
                   ' Once X has stopped, the same click is accepted.
                   JogMode("Preset")
                   Assert.True(C(Of RadioButton)("Slct_JogMode_Preset").Checked)
                   Assert.False(C(Of RadioButton)("Slct_JogMode_Continuous").Checked)
               End Sub)
    End Sub

    ' J7: continuous jog (JOG +X at the mode's speed) runs on after release until Stop (STO X).
    <Fact>
    Public Sub ContinuousJogRunsUntilStop()
        Ui.Run(Sub()
                   Idle()
                   JogMode("Continuous")
                   Jog("Run_DriveM_X")
                   Assert.True(Moving("X"))
                   ' The expected speed is DV of axis 1 (X) at its current mode, which is the
                   ' drive speed of the selected mode.
                   Assert.Equal(SpeedInfo(1).DV(SpeedInfo(1).Mode), Num("Set_CSpeed_X"))
                   ' X must get at least 500 into the negative direction before Stop is pressed.
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_X") <= -500))
                   C(Of Button)("Stop_Drive_X").PerformClick()
                   Assert.True(Stopped("X"))
                   ' The position read after stopping must stay the same over 300 ms, which shows
                   ' the axis itself stopped and not just the display.
                   Dim p = Num("Set_Pos_X")
                   Ui.WaitFor(Function() False, 300)
                   Assert.Equal(p, Num("Set_Pos_X"))
               End Sub)
    End Sub

    ' J8: in scan mode the axis runs while the button is held; the release sends STO.
    <Fact>
    Public Sub ScanJogStopsOnRelease()
        Ui.Run(Sub()
                   Idle()
                   JogMode("Scan")
                   ' The button is held: MouseDown alone, then a wait until Y has gone 300, and
                   ' only then MouseUp.
                   Dim e As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
                   Handler("Run_DriveP_Y_MouseDown", e)
                   Assert.True(Moving("Y"))
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_Y") >= 300))
                   Handler("Run_DriveP_Y_MouseUp", e)
                   Assert.True(Stopped("Y"))
                   ' At 38400 bps the STO goes through the producer and its reply is checked.
                   gMR440AU_Select.BaudRate = 38400
                   ' Finally puts 9600 back even if an assert fails, because later tests share
                   ' this connection.
                   Try
                       Handler("Run_DriveM_Y_MouseDown", e)
                       Assert.True(Moving("Y"))
                       Handler("Run_DriveM_Y_MouseUp", e)
                       Assert.True(Stopped("Y"))
                   Finally
                       gMR440AU_Select.BaudRate = 9600
                   End Try
               End Sub)
    End Sub

    ' J9: a preset distance entered in the box moves the axis by exactly that (SPD, then PIC).
    <Fact>
    Public Sub PresetMovesByTheEnteredDistance()
        Ui.Run(Sub()
                   Idle()
                   JogMode("Preset")
                   ' The text is set, then Validating and Validated are called by hand as leaving
                   ' the box would: Validating checks the entry and Validated stores it.
                   C(Of TextBox)("Set_Preset_Z").Text = "250"
                   Handler("Set_Preset_Z_Validating", New System.ComponentModel.CancelEventArgs)
                   Handler("Set_Preset_Z_Validated")
                   Jog("Run_DriveM_Z")
                   ' Moving minus 250 and then plus 250 must bring Z back to exactly 0, stopped
                   ' each time.
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_Z") = -250) AndAlso Stopped("Z"))
                   Jog("Run_DriveP_Z")
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_Z") = 0) AndAlso Stopped("Z"))
                   ' The string is "PIC " followed by the axis values separated by commas, with an
                   ' empty field for an axis left empty, and a CR at the end. With X 30 and Z -30
                   ' it reads "PIC 30,,-30", and the trailing empty U adds nothing.
                   Assert.Equal("PIC 30,,-30" & vbCr, MR440AU_MakeCmdStr.Get_PICCommand_SendStr("30", "", "-30", ""))
               End Sub)
    End Sub

    ' J9 entry checks: not a number, empty, or outside 1..8388607 pulses: message, old value back.
    <Fact>
    Public Sub PresetEntryErrorsKeepTheOldValue()
        Ui.Run(Sub()
                   Idle()
                   Dim box = C(Of TextBox)("Set_Preset_U")
                   box.Text = "40"
                   ' Validated stores "40" as the accepted value that each bad entry has to fall
                   ' back to.
                   Handler("Set_Preset_U_Validated")
                   ' The Answerer closes each message box with OK and records its text in Seen.
                   Using a As New Answerer(DialogResult.OK)
                       ' Four rejected entries: not a number, empty, 0 (below 1) and 8388608
                       ' (above the top of the range). Each one must cancel validation and put
                       ' "40" back in the box.
                       For Each entry In {"abc", "", "0", "8388608"}
                           box.Text = entry
                           Dim e As New System.ComponentModel.CancelEventArgs
                           Handler("Set_Preset_U_Validating", e)
                           Assert.True(e.Cancel)
                           Assert.Equal("40", box.Text)
                       Next
                       Dim range = "1 から 8388607の値を入力してください。"
                       ' The first two entries raise the no-data message and the last two the
                       ' range message, in the same order as the entries.
                       Assert.Equal({mInputData_Error_NonData_Message, mInputData_Error_NonData_Message, range, range}, a.Seen)
                   End Using
               End Sub)
    End Sub

    ' J10: Pos Clear sends CLL and the position reads 0; refused while the axis drives.
    <Fact>
    Public Sub ClearSetsZeroButNotWhileDriving()
        Ui.Run(Sub()
                   Idle()
                   JogMode("Continuous")
                   Jog("Run_DriveP_X")
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_X") >= 500))
                   C(Of Button)("Clr_Pos_X").PerformClick()
                   ' After 300 ms X is still at 500 or beyond, so the clear pressed while driving
                   ' was refused.
                   Ui.WaitFor(Function() False, 300)
                   Assert.True(Num("Set_Pos_X") >= 500)
                   C(Of Button)("Stop_Drive_X").PerformClick()
                   Assert.True(Stopped("X"))
                   C(Of Button)("Clr_Pos_X").PerformClick()
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_X") = 0))
               End Sub)
    End Sub

    ' J11: axis U shown, speed mode 5, up/down step 100, the value sent (SPD ,,,n) and driven at;
    ' the mode is kept while the axis drives.
    <Fact>
    Public Sub DriveSpeedAxisModeValueAndStep()
        Ui.Run(Sub()
                   Idle()
                   Handler("Slct_SpeedAxis_U_Click")
                   ' Clicking the U selector retitles the speed group box for U.
                   Assert.Equal("U-Axis Speed Mode Setting", C(Of GroupBox)("Disp_SelectSpeed_Axis").Text)
                   Handler("Slct_SpeedMode_5_Click")
                   Assert.True(C(Of CheckBox)("Slct_SpeedMode_5").Checked)
                   Dim value = C(Of NumericUpDown)("Set_DriveSpeed_U")
                   value.Value = 200
                   Assert.Equal("200", C(Of Label)("Disp_Drive_Speed").Text)
                   ' Index 2 of the rate list sets U's step to 100. UpButton then adds one step:
                   ' 200 + 100 = 300.
                   C(Of ComboBox)("Slct_SpeedUpDown_Rate").SelectedIndex = 2
                   Assert.Equal("100", C(Of Label)("Rate_SpeedUpDown_U").Text)
                   value.UpButton()
                   Assert.Equal("300", C(Of Label)("Disp_Drive_Speed").Text)
                   JogMode("Continuous")
                   Jog("Run_DriveP_U")
                   ' Driving at 300 confirms that the raised value was sent to the controller.
                   Assert.True(Ui.WaitFor(Function() Num("Set_CSpeed_U") = 300))
                   Handler("Slct_SpeedMode_2_Click")
                   ' SpeedInfo(4) belongs to U. Choosing mode 2 while U drives leaves its mode at
                   ' 5.
                   Assert.Equal(5, SpeedInfo(4).Mode)
                   C(Of Button)("Stop_Drive_U").PerformClick()
                   Assert.True(Stopped("U"))
                   Handler("Slct_SpeedMode_2_Click")
                   Assert.Equal(2, SpeedInfo(4).Mode)
                   ' After the stop, mode 2 is accepted and the display shows that mode's DV.
                   Assert.Equal(SpeedInfo(4).DV(2).ToString(), C(Of Label)("Disp_Drive_Speed").Text)
               End Sub)
    End Sub

    ' J12: home search on the checked axes (HOM XZ) brings them to 0; Stop (OGE) halts it.
    <Fact>
    Public Sub HomeSearchRunsAndStops()
        Ui.Run(Sub()
                   Idle()
                   JogMode("Continuous")
                   Jog("Run_DriveP_X")
                   ' X is driven past 3000 and Z below -3000 so the home search has distance to
                   ' cover on both axes.
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_X") >= 3000))
                   C(Of Button)("Stop_Drive_X").PerformClick()
                   Jog("Run_DriveM_Z")
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_Z") <= -3000))
                   C(Of Button)("Stop_Drive_Z").PerformClick()
                   Assert.True(Stopped("X") AndAlso Stopped("Z"))
                   C(Of CheckBox)("Slct_HomeSearchAxis_X").Checked = True
                   C(Of CheckBox)("Slct_HomeSearchAxis_Z").Checked = True
                   C(Of Button)("Run_HomeSearch").PerformClick()
                   Assert.True(Moving("X") AndAlso Moving("Z"))
                   C(Of Button)("Stop_HomeSearch").PerformClick()
                   Assert.True(Stopped("X") AndAlso Stopped("Z"))
                   ' Stopped halfway, X is still positive and Z still negative, so the search
                   ' halted before reaching 0.
                   Assert.True(Num("Set_Pos_X") > 0 AndAlso Num("Set_Pos_Z") < 0)
                   C(Of Button)("Run_HomeSearch").PerformClick()
                   ' A second run completes on both axes: each reaches 0 and stops.
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_X") = 0 AndAlso Num("Set_Pos_Z") = 0 AndAlso Stopped("X") AndAlso Stopped("Z")))
               End Sub)
    End Sub

    ' J13: program mode on X from register 10: run (PRG), pause (PST), resume (PRS), end (EDP).
    <Fact>
    Public Sub ProgramRunsPausesResumesAndEnds()
        Ui.Run(Sub()
                   Idle()
                   Handler("Slct_PrgMode_Program_Click")
                   C(Of CheckBox)("Slct_ProgIndxAxis_X").Checked = True
                   C(Of NumericUpDown)("Set_ProgIndx_REG").Value = 10
                   Dim label = C(Of Label)("Run_ProgIndxAxis_X")
                   C(Of Button)("Run_ProgIndx").PerformClick()
                   ' The label shows the register being run, and the wait goes on until it passes
                   ' the start register 10.
                   Assert.True(Ui.WaitFor(Function() label.Text <> "" AndAlso CInt(label.Text) > 10))
                   C(Of Button)("Stop_ProgIndx").PerformClick()
                   ' The first Stop pauses the program. Two RegX reads 300 ms apart must match,
                   ' which shows the register no longer advances.
                   Dim r = RegX()
                   Ui.WaitFor(Function() False, 300)
                   Assert.Equal(r, RegX())
                   C(Of Button)("Run_ProgIndx").PerformClick()
                   ' Run resumes from the paused register and must pass r + 2.
                   Assert.True(Ui.WaitFor(Function() CInt(label.Text) > r + 2))
                   ' This Stop pauses again. The next Stop, made while paused, asks to end the
                   ' program, and the Answerer answers Yes; exactly one message must appear.
                   C(Of Button)("Stop_ProgIndx").PerformClick()
                   Using a As New Answerer(DialogResult.Yes)
                       C(Of Button)("Stop_ProgIndx").PerformClick()
                       Assert.Equal({mMain_Stop_XAxisConfirm_Message}, a.Seen)
                   End Using
                   ' Ending clears the label and the program flag of axis 1.
                   Assert.True(Ui.WaitFor(Function() label.Text = "" AndAlso gMR440AU_Prg_Axis(1) = 0))
               End Sub)
    End Sub

    ' J13: step (PSP, then PRG from the register; later PSP alone) runs one line per click.
    <Fact>
    Public Sub ProgramStepsOneLinePerClick()
        Ui.Run(Sub()
                   Idle()
                   Handler("Slct_PrgMode_Program_Click")
                   C(Of CheckBox)("Slct_ProgIndxAxis_X").Checked = True
                   C(Of NumericUpDown)("Set_ProgIndx_REG").Value = 20
                   Dim label = C(Of Label)("Run_ProgIndxAxis_X")
                   ' Each Step click runs one line: 20→21, then 21→22. After the 300 ms pause the
                   ' label must still read 22, so nothing ran on.
                   C(Of Button)("Step_ProgIndx").PerformClick()
                   Assert.True(Ui.WaitFor(Function() label.Text = "21"))
                   C(Of Button)("Step_ProgIndx").PerformClick()
                   Assert.True(Ui.WaitFor(Function() label.Text = "22"))
                   Ui.WaitFor(Function() False, 300)
                   Assert.Equal("22", label.Text)
               End Sub)
    End Sub

    ' J13: index mode on X from register 30: run (IDX), pause (IST), resume (IRS), end (EDI).
    <Fact>
    Public Sub IndexRunsPausesResumesAndEnds()
        Ui.Run(Sub()
                   Idle()
                   Handler("Slct_PrgMode_Index_Click")
                   ' In index mode the Step button is disabled.
                   Assert.False(C(Of Button)("Step_ProgIndx").Enabled)
                   C(Of CheckBox)("Slct_ProgIndxAxis_X").Checked = True
                   C(Of NumericUpDown)("Set_ProgIndx_REG").Value = 30
                   C(Of Button)("Run_ProgIndx").PerformClick()
                   ' The start register appears in the label as soon as Run returns, without a
                   ' wait.
                   Assert.Equal("30", C(Of Label)("Run_ProgIndxAxis_X").Text)
                   ' Each poll of this WaitFor sends a new IDC X through RegX.
                   Assert.True(Ui.WaitFor(Function() RegX() > 31))
                   ' The Answerer covers the whole pause and resume. Assert.Empty after the first
                   ' Stop shows that pausing asks nothing; only the Stop made while paused asks to
                   ' end the index run.
                   Using a As New Answerer(DialogResult.Yes)
                       C(Of Button)("Stop_ProgIndx").PerformClick()
                       Dim r = RegX()
                       Ui.WaitFor(Function() False, 300)
                       Assert.Equal(r, RegX())
                       C(Of Button)("Run_ProgIndx").PerformClick()
                       Assert.True(Ui.WaitFor(Function() RegX() > r + 2))
                       C(Of Button)("Stop_ProgIndx").PerformClick()
                       Assert.Empty(a.Seen)
                       C(Of Button)("Stop_ProgIndx").PerformClick()
                       Assert.Equal({mMain_StopIndex_XAxisConfirm_Message}, a.Seen)
                   End Using
                   ' Label and flag are checked right away, without a wait.
                   Assert.Equal("", C(Of Label)("Run_ProgIndxAxis_X").Text)
                   Assert.Equal(0, gMR440AU_Prg_Axis(1))
               End Sub)
    End Sub

    ' J14: EMG STOP stops a jog and ends a running program.
    <Fact>
    Public Sub EmergencyStopStopsJogAndEndsProgram()
        Ui.Run(Sub()
                   Idle()
                   JogMode("Continuous")
                   Jog("Run_DriveP_Y")
                   Assert.True(Moving("Y"))
                   C(Of Button)("Stop_EMG").PerformClick()
                   Assert.True(Stopped("Y"))
                   Handler("Slct_PrgMode_Program_Click")
                   C(Of CheckBox)("Slct_ProgIndxAxis_X").Checked = True
                   C(Of NumericUpDown)("Set_ProgIndx_REG").Value = 40
                   C(Of Button)("Run_ProgIndx").PerformClick()
                   Assert.True(Ui.WaitFor(Function() C(Of Label)("Run_ProgIndxAxis_X").Text <> ""))
                   C(Of Button)("Stop_EMG").PerformClick()
                   ' EMG STOP clears the program flag and gMR440AU_Running_Mng at once; the label
                   ' is cleared later.
                   Assert.Equal(0, gMR440AU_Prg_Axis(1))
                   Assert.Equal(0, gMR440AU_Running_Mng)
                   Assert.True(Ui.WaitFor(Function() C(Of Label)("Run_ProgIndxAxis_X").Text = ""))
                   ' Equal reads 300 ms apart show the program really ended on the controller.
                   Dim r = RegX()
                   Ui.WaitFor(Function() False, 300)
                   Assert.Equal(r, RegX())
               End Sub)
    End Sub

    ' J15: the polled INR limit and alarm bits are shown in the message line.
    <Fact>
    Public Sub LimitsAndAlarmAreShown()
        Ui.Run(Sub()
                   Idle()
                   Dim pm = DirectCast(Field(M, "mMR440AU_ParameterMode"), MR440AU_ParameterMode)
                   ' Servo alarm is enabled for Mode(4) so that the alarm bit in U's field counts.
                   ' It is turned off again after the tick, once the message is already set, so
                   ' later tests are not affected.
                   pm.gFw_ParameterMode.Mode(4).Servo_Alarm_Enable = 1
                   ' The timer is stopped so that its own tick cannot overwrite the injected reply
                   ' before the check.
                   CType(Field(M, "ReadReq_Timer"), Timer).Enabled = False
                   Invoke(M, "Wait_CycleRead_Rcv")
                   ' A made-up INR reply goes straight to the parser, and one tick then shows it.
                   ' Per the assert, X41 gives LIMIT+ X, Y42 gives LIMIT- Y, Z40 adds nothing and
                   ' U80 gives ALARM U.
                   Invoke(M, "Dev1_AnalyzeReceivedCommand", "INR X41, Y42, Z40, U80, 00000000")
                   Handler("ReadReq_Timer_Tick")
                   pm.gFw_ParameterMode.Mode(4).Servo_Alarm_Enable = 0
                   Assert.Equal("LIMIT+ X  LIMIT- Y  ALARM U", C(Of Label)("Disp_Message").Text)
                   ' Polling restarts, and the next real replies must clear the message line.
                   Invoke(M, "ReStart_ReadReq_Timer", True)
                   Assert.True(Ui.WaitFor(Function() C(Of Label)("Disp_Message").Text.Trim() = ""))
               End Sub)
    End Sub

    ' J16: ABS.Position Set, confirmed, writes ABS lines of the checked axes at the register in
    ' Program Edit and steps the register on.
    <Fact>
    Public Sub TeachWritesAbsLinesInProgramEdit()
        Ui.Run(Sub()
                   Idle()
                   JogMode("Preset")
                   C(Of TextBox)("Set_Preset_X").Text = "300"
                   Handler("Set_Preset_X_Validated")
                   Jog("Run_DriveP_X")
                   ' The 300 preset jog puts X at 300, the value the ABS line must record.
                   Assert.True(Ui.WaitFor(Function() Num("Set_Pos_X") = 300))
                   Handler("Slct_PrgMode_Program_Click")
                   C(Of CheckBox)("Slct_ProgIndxAxis_X").Checked = True
                   C(Of CheckBox)("Slct_ProgIndxAxis_Z").Checked = True
                   C(Of NumericUpDown)("Set_ProgIndx_REG").Value = 7
                   ' Makes the confirmation appear. The Answerer clicks Yes on it and records the
                   ' form's name in Seen.
                   MR440AU_Main.Set_ABSQuestionMng(True)
                   Dim pe = DirectCast(Field(M, "mMR440AU_ProgramEdit"), MR440AU_ProgramEdit)
                   ' Row 7 belongs to register 7. Cell 7's old value is kept to show later that Y,
                   ' which is unchecked, is left alone.
                   Dim row = ProgramEditTests.Grid(pe).Rows(7)
                   Dim y = row.Cells(7).Value
                   Using a As New Answerer(Click("Slct_ABSSet_Yes"))
                       C(Of Button)("Disp_ABSPositionSet").PerformClick()
                       Assert.Equal({"MR440AU_ABSQuestion"}, a.Seen)
                   End Using
                   Assert.True(pe.Visible)
                   ' The row gets "ABS", X's 300, X's speed mode and "0" in cells 1 to 4, and
                   ' "ABS" in cell 14.
                   Assert.Equal({"ABS", "300", SpeedInfo(1).Mode.ToString(), "0"}, {1, 2, 3, 4}.Select(Function(i) CStr(row.Cells(i).Value)))
                   Assert.Equal("ABS", CStr(row.Cells(14).Value))
                   Assert.Equal(y, row.Cells(7).Value)   ' Y unchecked: untouched
                   ' After writing, the register steps on from 7 to 8.
                   Assert.Equal(8D, C(Of NumericUpDown)("Set_ProgIndx_REG").Value)
               End Sub)
    End Sub

    ' J17: Ctrl+Shift+F1 shows the debug view with the log and Copy; Copy puts the log on the
    ' clipboard; Ctrl+Shift+F3 hides it again.
    <Fact>
    Public Sub DebugViewAndLogCopy()
        Ui.Run(Sub()
                   ' Idle is not called here, because this test drives nothing.
                   Dim copy = C(Of Button)("Dbg_Btn_Copy")
                   ' Keys joined with Or form the KeyData for Ctrl+Shift+F1.
                   Handler("MR440AU_Main_KeyDown", New KeyEventArgs(Keys.F1 Or Keys.Control Or Keys.Shift))
                   Assert.True(C(Of Label)("Disp_DebugError").Visible)
                   ' Shown, the Copy button lies wholly inside the window's client area.
                   Assert.True(M.ClientRectangle.Contains(copy.Bounds))
                   Invoke(M, "Dbg_ListAdd", "INR X0")
                   copy.PerformClick()
                   ' The copied log ends with the added entry, preceded by a space and followed by
                   ' CRLF.
                   Assert.EndsWith(" INR X0" & vbCrLf, Clipboard.GetText())
                   Handler("MR440AU_Main_KeyDown", New KeyEventArgs(Keys.F3 Or Keys.Control Or Keys.Shift))
                   Assert.False(C(Of Label)("Disp_DebugError").Visible)
                   ' Once hidden, Copy lies outside the client area while the ABS Position Set
                   ' button stays inside it.
                   Assert.False(M.ClientRectangle.Contains(copy.Bounds))
                   Assert.True(M.ClientRectangle.Contains(C(Of Button)("Disp_ABSPositionSet").Bounds))
               End Sub)
    End Sub
End Class
