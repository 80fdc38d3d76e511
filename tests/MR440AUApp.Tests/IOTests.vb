Imports System.Linq
Imports System.Windows.Forms

''' <summary>J32-J34: the I/O window, against the controller stand-in (J34 offline).</summary>
Public Class IOTests

    ''' <summary>The I/O window as the main window's Input/Output button shows it.</summary>
    Private Shared Function OpenIO(main As MR440AU_Main) As MR440AU_IO
        Ctl(Of Button)(main, "Disp_InputOutput").PerformClick()
        Return DirectCast(Field(main, "mMR440AU_IO"), MR440AU_IO)
    End Function

    Private Shared Sub Disconnect(main As MR440AU_Main)
        DirectCast(Field(main, "mMR440AU_IO"), Form).Dispose()
        EndMain(main)
    End Sub

    ''' <summary>Whether a signal's lamp is lit: its ON image shows and its OFF image (in front) does not.</summary>
    Private Shared Function Lit(io As MR440AU_IO, signal As String) As Boolean
        Return Ctl(Of Label)(io, "StateON_" & signal).Visible AndAlso Not Ctl(Of Label)(io, "StateOFF_" & signal).Visible
    End Function

    Private Shared Sub Send(cmd As String)
        Call New MR_ComPort().SendCommand(gMR440AU_Select.gSerialPort, cmd)
    End Sub

    ' J32: open the window from the main window; the lamps follow the controller's state, and every
    ' field of the INR and INP replies reaches its own lamps.
    <Fact>
    Public Sub J32_LampsFollowTheControllersInputsAndOutputs()
        Using c As New ControllerStandIn()
            Ui.Run(Sub()
                       Dim main = StartMain(Wait, DialogResult.No)
                       Dim io = OpenIO(main)
                       Try
                           Assert.True(Ui.WaitFor(Function() Lit(io, "INPOS_X") AndAlso Lit(io, "INPOS_U") AndAlso Not Lit(io, "PARALLEL_XRUN")))
                           Send(MR440AU_MakeCmdStr.Get_JOGCommand_SingleAxis_SendStr("X", "+"))
                           Assert.True(Ui.WaitFor(Function() Lit(io, "PARALLEL_XRUN") AndAlso Not Lit(io, "INPOS_X")))
                           Send(MR440AU_MakeCmdStr.Get_STOCommand_SendStr("X"))
                           Assert.True(Ui.WaitFor(Function() Lit(io, "INPOS_X") AndAlso Not Lit(io, "PARALLEL_XRUN")))

                           DirectCast(Field(main, "ReadReq_Timer"), Timer).Enabled = False
                           Ui.WaitFor(Function() False, 500)
                           Invoke(main, "Dev1_AnalyzeReceivedCommand", "INR X81, Y02, Z0C, U10, 00E0C001")
                           Invoke(main, "Dev1_AnalyzeReceivedCommand", "INP 8001FFFE")
                           Assert.True(Ui.WaitFor(Function() Lit(io, "ALARM_X")))
                           Assert.Equal({True, False, True, True, True, True, True, True, True, True, False, True, True},
                                        {"LMTP_X", "INPOS_X", "LMTM_Y", "NHOME_Z", "HOME_Z", "ECZ_U", "PARALLEL_HOME", "PARALLEL_MODE0",
                                         "PARALLEL_MODE1", "PARALLEL_ERR2", "PARALLEL_STROBE", "EX_OUTP0", "EX_OUTP15"}.Select(Function(s) Lit(io, s)))
                           ' Expanded inputs are active-low: a clear bit is an input that is on.
                           Assert.True(Lit(io, "EX_INP0"))
                           Assert.False(Lit(io, "EX_INP1"))
                       Finally
                           Disconnect(main)
                       End Try
                   End Sub)
        End Using
    End Sub

    ' J33: double-click an axis output and an expanded output: the lamp follows at the next poll;
    ' a switch the controller does not answer ends in the error message.
    <Fact>
    Public Sub J33_DoubleClickSwitchesOutputs()
        Using c As New ControllerStandIn()
            Ui.Run(Sub()
                       Dim main = StartMain(Wait, DialogResult.No)
                       Dim io = OpenIO(main)
                       Using a As New Answerer(DialogResult.OK)
                           Try
                               Assert.True(Ui.WaitFor(Function() Lit(io, "INPOS_X") AndAlso Not Lit(io, "OUT0_X")))
                               Invoke(io, "OUT0_X_DoubleClick", io, EventArgs.Empty)
                               Assert.True(Ui.WaitFor(Function() Lit(io, "OUT0_X")))
                               Invoke(io, "EX_OUTP3_DoubleClick", io, EventArgs.Empty)
                               Assert.True(Ui.WaitFor(Function() Lit(io, "EX_OUTP3")))
                               Assert.False(Lit(io, "OUT1_X") OrElse Lit(io, "EX_OUTP2"))
                               Assert.Empty(a.Seen)

                               ' The controller stops answering.
                               Diagnostics.Process.Start("kill", "-STOP " & DirectCast(Field(c, "mProcess"), Diagnostics.Process).Id).WaitForExit()
                               Invoke(io, "OUT1_X_DoubleClick", io, EventArgs.Empty)
                               Assert.Equal({mIO_OUT_Error_Command_Message}, a.Seen)
                           Finally
                               Disconnect(main)
                           End Try
                       End Using
                   End Sub)
        End Using
    End Sub

    ''' <summary>Works the title editor: types the name, leaves the box (its check runs), clicks OK.</summary>
    Private Shared Function Retitle(name As String) As Action(Of Form)
        Return Sub(f)
                   Ctl(Of TextBox)(f, "Edit_IOEdit_New").Text = name
                   ' After this tick, so that the check's message box is answered too.
                   f.BeginInvoke(New Action(Sub()
                                                f.ValidateChildren()
                                                Ctl(Of Button)(f, "OK_IOEdit").PerformClick()
                                            End Sub))
               End Sub
    End Function

    ' J34: Name Change, double-click a title, the editor refuses an empty name and takes a new one;
    ' Exit, close the program, start again: the title is back.
    <Fact>
    Public Sub J34_RenamedTitleIsKeptAfterExitAndNewStart()
        Ui.Run(Sub()
                   Dim main = StartMain(Click("Btn_OK"), DialogResult.OK)
                   Dim io = OpenIO(main)
                   Using a As New Answerer(Retitle(""), DialogResult.OK, Retitle("Limit X+"))
                       Ctl(Of CheckBox)(io, "Chk_NameChange").Checked = True
                       Invoke(io, "LMTP_X_DoubleClick", io, EventArgs.Empty)
                       Assert.Equal("XLMT+", Ctl(Of Label)(io, "LMTP_X").Text)
                       Assert.Equal(mIO_Edit_SpaceError_Message, a.Seen(1))
                       Invoke(io, "LMTP_X_DoubleClick", io, EventArgs.Empty)
                       Assert.Equal("Limit X+", Ctl(Of Label)(io, "LMTP_X").Text)
                   End Using
                   Ctl(Of Button)(io, "Mng_Exit").PerformClick()
                   main.Close()

                   main = StartMain(Click("Btn_OK"), DialogResult.OK)
                   Dim title = Ctl(Of Label)(OpenIO(main), "LMTP_X")
                   Assert.Equal("Limit X+", title.Text)
                   ' Leave the history with the default title.
                   title.Text = "XLMT+"
                   main.Close()
               End Sub)
    End Sub

    ' J34: after the empty-name message the box keeps the focus, so what the user types next goes
    ' into it.
    <Fact>
    Public Sub J34_BoxKeepsTheFocusAfterTheEmptyNameMessage()
        Ui.Run(Sub()
                   Dim main = StartMain(Click("Btn_OK"), DialogResult.OK)
                   Dim io = OpenIO(main)
                   Dim focusAfter As String = Nothing
                   Dim emptyTheBox As Action(Of Form) =
                       Sub(f)
                           Dim box = Ctl(Of TextBox)(f, "Edit_IOEdit_New")
                           f.BeginInvoke(New Action(Sub()
                                                        ' The user empties the box and goes to OK: the box's check shows the message.
                                                        box.Select()
                                                        box.Text = ""
                                                        Ctl(Of Button)(f, "OK_IOEdit").Select()
                                                        focusAfter = If(box.Focused, box.Name, f.ActiveControl?.Name)
                                                        Ctl(Of Button)(f, "Cancel_IOEdit").PerformClick()
                                                    End Sub))
                       End Sub
                   Using a As New Answerer(emptyTheBox, DialogResult.OK)
                       Try
                           Ctl(Of CheckBox)(io, "Chk_NameChange").Checked = True
                           Invoke(io, "EX_OUTP0_DoubleClick", io, EventArgs.Empty)
                           Assert.Equal({"MR440AU_IOTitleEdit", mIO_Edit_SpaceError_Message}, a.Seen)
                           Assert.Equal("Edit_IOEdit_New", focusAfter)
                       Finally
                           Disconnect(main)
                       End Try
                   End Using
               End Sub)
    End Sub
End Class
