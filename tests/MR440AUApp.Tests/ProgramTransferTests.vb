Imports System.Linq
Imports System.Windows.Forms

''' <summary>Program transfers: the register range dialog and the transfer window (J31, J21, J22).</summary>
Public Class ProgramTransferTests
    ''' <summary>
    ''' Works the range dialog: per axis letter, Select first..last with or without comments, then
    ''' Start (and then, if given, another button). The clicks run after the answerer's tick, so the
    ''' windows they open are answered in turn.
    ''' </summary>
    Friend Shared Function Range(axes As Object(), Optional thenClick As String = Nothing) As Action(Of Form)
        Return Sub(f)
                   For i = 0 To axes.Length - 1 Step 4
                       Dim a = CStr(axes(i))
                       Ctl(Of RadioButton)(f, "Slct_TransKind" & a & "_Select").Checked = True
                       Ctl(Of TextBox)(f, "Disp_StartREG_" & a).Text = CStr(axes(i + 1))
                       Ctl(Of TextBox)(f, "Disp_EndREG_" & a).Text = CStr(axes(i + 2))
                       Ctl(Of CheckBox)(f, "Check_Cmnt_" & a).Checked = CBool(axes(i + 3))
                   Next
                   f.BeginInvoke(New Action(Sub()
                                                Ctl(Of Button)(f, "Start_TransSlct").PerformClick()
                                                If thenClick IsNot Nothing Then Ctl(Of Button)(f, thenClick).PerformClick()
                                            End Sub))
               End Sub
    End Function

    Friend Shared Sub ResetRanges()
        For i = 1 To 4
            gPrgEditDULoadOpeHisInfo(i).Mode = 3
            gPrgEditDULoadOpeHisInfo(i).StartREG = 0
            gPrgEditDULoadOpeHisInfo(i).EndREG = 0
            gPrgEditDULoadOpeHisInfo(i).CmmntMng = False
        Next
    End Sub

    <Fact>
    Public Sub StartRegisterAfterEnd_IsRefused()
        Ui.Run(Sub()
                   ResetRanges()
                   Dim pe = ProgramEditTests.NewEditor()
                   Using a As New Answerer(Range({"X", 5, 2, False}, "Cancel_TransSlct"), DialogResult.OK)
                       Call New MR440AU_DULoadSlct(pe, 1, 1).ShowDialog()
                       Assert.Equal({"MR440AU_DULoadSlct", mDULoadSlct_Error_XREG_Message}, a.Seen)
                   End Using
                   pe.Close()
               End Sub)
    End Sub

    ' The line is open but nothing answers: each read times out, the retry question (No) ends the
    ' upload with the error message, and closing asks for confirmation.
    <Fact>
    Public Sub UnansweredReply_EndsTheUploadInError()
        Ui.Run(Sub()
                   ResetRanges()
                   gMR440AU_Select.Model = 2
                   ' The serial port type the program is built with (the stand-in off Windows).
                   gMR440AU_Select.gSerialPort = Activator.CreateInstance(If(GetType(MR440AU_Main).Assembly.GetType("System.IO.Ports.SerialPort"),
                                                                             Type.GetType("System.IO.Ports.SerialPort, System")), "/dev/null")
                   gMR440AU_Select.gSerialPort.Open()
                   Dim pe = ProgramEditTests.NewEditor()
                   Try
                       Using a As New Answerer(Range({"X", 0, 0, False}), New Action(Of Form)(Sub(f) Return), DialogResult.No, DialogResult.OK, DialogResult.Yes)
                           Call New MR440AU_DULoadSlct(pe, 2, 1).ShowDialog()
                           Assert.Equal({"MR440AU_DULoadSlct", "MR440AU_DULoadMng", mCmdRcv_Error_Message, mDULoadMng_Error_Run_Message, mDULoadMng_Close_Confirmation_Message}, a.Seen)
                       End Using
                   Finally
                       gMR440AU_Select.gSerialPort.Close()
                       gMR440AU_Select.gSerialPort = Nothing
                       pe.Close()
                   End Try
               End Sub)
    End Sub

    ' A port found closed by ReStart while the transfer is paused ends the worker before the
    ' window's closing question, for the download (1) and the upload (2; a thread here answers each
    ' read as the main window's reply parser does).
    <Fact>
    Public Sub PortClosedWhilePaused_EndsTheTransferBeforeTheQuestion()
        Using c As New ControllerStandIn()
            Ui.Run(Sub()
                       gMR440AU_Select.Model = 2
                       Dim pe = ProgramEditTests.NewEditor()
                       Dim replying = True
                       Dim replies As New Threading.Thread(Sub()
                                                               Dim rcv As String = ""
                                                               While replying
                                                                   If MR440AU_DULoadMng.Get_ProgFlag(rcv) Then MR440AU_DULoadMng.Set_ProgFlag(False, "PRX 0000,00000000")
                                                                   Threading.Thread.Sleep(1)
                                                               End While
                                                           End Sub)
                       replies.Start()
                       Try
                           For kind = 1 To 2
                               For i = 1 To 4
                                   gPrgEditDULoadInfo(i).Run = (i = 1)
                               Next
                               gPrgEditDULoadInfo(1).StartREG = 0
                               gPrgEditDULoadInfo(1).EndREG = 1999
                               gPrgEditDULoadInfo(1).CmmntMng = False
                               gMR440AU_Select.gSerialPort = Activator.CreateInstance(If(GetType(MR440AU_Main).Assembly.GetType("System.IO.Ports.SerialPort"),
                                                                                         Type.GetType("System.IO.Ports.SerialPort, System")), "COM3")
                               gMR440AU_Select.gSerialPort.Open()
                               Dim m As New MR440AU_DULoadMng(pe, kind)
                               Dim worker = DirectCast(Field(m, "_BackgroundWorker_PrgDULoad"), System.ComponentModel.BackgroundWorker)
                               Dim endedAtQuestion As Boolean
                               Dim pauseCloseReStart As Action(Of Form) = Sub(f)
                                                                              Ctl(Of Button)(f, "Stop_DULoadMng").PerformClick()
                                                                              Ui.WaitFor(Function() False, 2000)
                                                                              gMR440AU_Select.gSerialPort.Close()
                                                                              Ctl(Of Button)(f, "ReStart_DULoadMng").PerformClick()
                                                                          End Sub
                               Dim question As Action(Of Form) = Sub(f)
                                                                     endedAtQuestion = Not worker.IsBusy
                                                                     f.DialogResult = DialogResult.Yes
                                                                 End Sub
                               Using a As New Answerer(pauseCloseReStart, question, DialogResult.OK)
                                   m.ShowDialog()
                                   Ui.WaitFor(Function() Not worker.IsBusy)
                                   Assert.Equal({"MR440AU_DULoadMng", mDULoadMng_Close_Confirmation_Message}, a.Seen)
                               End Using
                               Assert.True(endedAtQuestion, "kind " & kind)
                           Next
                       Finally
                           replying = False
                           gMR440AU_Select.gSerialPort = Nothing
                           pe.Close()
                       End Try
                   End Sub)
        End Using
    End Sub
    Private Shared ReadOnly Leave As Action(Of Form) = Sub(f) Return

    ''' <summary>
    ''' Starts the program against the controller stand-in as J1 does (selection OK, parameter
    ''' upload, then the program-upload question), gives the body the main window and its program
    ''' editor, and disconnects. The answers after the first two are the question's and the body's.
    ''' </summary>
    Private Shared Sub Connected(body As Action(Of MR440AU_Main, MR440AU_ProgramEdit, Answerer), ParamArray answers As Object())
        Using c As New ControllerStandIn()
            Ui.Run(Sub()
                       gMR440AU_Select.gSerialPort = Nothing
                       Dim splash As New MR440AU_Splash
                       Dim pick = Click("Ret_Slct_OK", Sub(f) Ui.WaitFor(Function() Ctl(Of ComboBox)(f, "Slct_MR440AU_List").Items.Count > 0, 10000))
                       Using a As New Answerer(New Object() {pick, Leave}.Concat(answers).ToArray())
                           splash.Show()
                           Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of MR440AU_Main).Any(Function(m) m.Visible), 15000))
                           Dim main = Application.OpenForms.OfType(Of MR440AU_Main).First()
                           Try
                               Invoke(main, "MR_Main_Activated", main, EventArgs.Empty)
                               Dim question = DirectCast(Field(main, "_PrgUpLoad_Timer"), Timer)
                               Assert.True(Ui.WaitFor(Function() Not MR440AU_Main.Get_UpLoadFlag() AndAlso Not question.Enabled AndAlso gMR440AU_Running_Mng = 0, 20000))
                               body(main, DirectCast(Field(main, "mMR440AU_ProgramEdit"), MR440AU_ProgramEdit), a)
                           Finally
                               EndMain(main)
                               splash.Dispose()
                           End Try
                       End Using
                   End Sub)
        End Using
    End Sub

    ''' <summary>A small program: X lines 0-3 with comments, U lines 0-1.</summary>
    Private Shared ReadOnly Lines As String()() = {
        New String() {"ABS", "1000", "2", "1", "START", "OUT", "1;1", "", "", "U1"},
        New String() {"INC", "-250", "4", "3", "back", "END", "", "", "", ""},
        New String() {"REP", "3;5", "", "", "loop"},
        New String() {"END", "", "", "", "fin"}}

    Private Shared Sub Fill(pe As MR440AU_ProgramEdit)
        Dim g = ProgramEditTests.Grid(pe)
        For r = 0 To Lines.Length - 1
            For i = 0 To Lines(r).Length - 1
                g(If(i < 5, 1, 15) + i, r).Value = Lines(r)(i)
            Next
        Next
        Assert.Equal(1, pe.Check_Program(False))   ' as after File > Open: pulses worked out
    End Sub

    Private Shared Function Program(pe As MR440AU_ProgramEdit) As String()()
        Dim g = ProgramEditTests.Grid(pe)
        Return Lines.Select(Function(l, r) l.Select(Function(v, i) CStr(g(If(i < 5, 1, 15) + i, r).Value)).ToArray()).ToArray()
    End Function

    Private Shared Sub Blank(pe As MR440AU_ProgramEdit, Optional lastColumn As Integer = 25)
        Dim g = ProgramEditTests.Grid(pe)
        For r = 0 To Lines.Length - 1
            For c = 1 To lastColumn
                If c <> 13 Then g(c, r).Value = ""
            Next
        Next
    End Sub

    ' J31: the editor's DownLoad, then its UpLoad of the same ranges, bring back the same lines and comments.
    <Fact>
    Public Sub J31_EditorDownloadThenUploadBringsBackTheProgram()
        Dim ranges = Range({"X", 0, 3, True, "U", 0, 1, True})
        Connected(Sub(main, pe, a)
                      pe.Show()
                      Fill(pe)
                      ProgramEditTests.Menu(pe, "DownLoadToolStripMenuItem")
                      Blank(pe)
                      ProgramEditTests.Menu(pe, "UpLoadToolStripMenuItem")
                      Assert.Equal(Lines, Program(pe))
                      Assert.Equal({"MR440AU_DULoadSlct", "MR440AU_DULoadMng", mDULoadMng_Success_Message}, a.Seen.Skip(3).Take(3))
                      Assert.Equal(9, a.Seen.Count)
                  End Sub, DialogResult.No, ranges, Leave, DialogResult.OK, ranges, Leave, DialogResult.OK)
    End Sub

    ' J21: the program-upload question after connecting (Yes: range dialog, upload), then
    ' DownLoad > Program > X and > U, and UpLoad > Program > ALL of the same ranges. X's lines are
    ' blanked in the editor before the U download: a one-axis transfer sends nothing for the others.
    <Fact>
    Public Sub J21_MenuProgramDownloadAndUpload_AndTheQuestionAfterConnecting()
        Dim done As Object() = {Leave, DialogResult.OK}
        Connected(Sub(main, pe, a)
                      Assert.Equal({mMain_UpLoad_ConfirmProgramUpLoad_Message, "MR440AU_DULoadSlct", "MR440AU_DULoadMng", mDULoadMng_Success_Message}, a.Seen.Skip(2))
                      Fill(pe)
                      ProgramEditTests.Menu(main, "XaxisToolStripMenuItem2")
                      Blank(pe, 6)
                      ProgramEditTests.Menu(main, "UaxisToolStripMenuItem2")
                      Blank(pe)
                      ProgramEditTests.Menu(main, "ALLToolStripMenuItem1")
                      Assert.Equal(Lines, Program(pe))
                      Assert.Equal(15, a.Seen.Count)
                  End Sub, DialogResult.Yes, Range({"X", 0, 1, False}), Leave, DialogResult.OK,
                  Range({"X", 0, 3, True}), Leave, DialogResult.OK, Range({"U", 0, 1, True}), Leave, DialogResult.OK,
                  Range({"X", 0, 3, True, "U", 0, 1, True}), Leave, DialogResult.OK)
    End Sub

    ' J31: a transfer that has ended before its window's Load is through (held here at its last
    ' button change until the worker ends) closes without the question.
    <Fact>
    Public Sub J31_TransferEndedDuringItsWindowsLoad_ClosesWithoutTheQuestion()
        Ui.Run(Sub()
                   For i = 1 To 4
                       gPrgEditDULoadInfo(i).Run = False
                   Next
                   Dim m As New MR440AU_DULoadMng(Nothing, 1)
                   AddHandler Ctl(Of Button)(m, "Cancel_DULoadMng").EnabledChanged,
                       Sub() Threading.SpinWait.SpinUntil(Function() CBool(Field(m, "mMngEndFlag")), 5000)
                   Using a As New Answerer(Leave, DialogResult.OK, DialogResult.Yes)
                       m.ShowDialog()
                       Assert.Equal({"MR440AU_DULoadMng", mDULoadMng_Success_Message}, a.Seen)
                   End Using
               End Sub)
    End Sub

    ' J22: DownLoad > ALL and UpLoad > ALL send or fetch the parameters, then the program.
    <Fact>
    Public Sub J22_AllDownloadAndUpload_ParametersThenProgram()
        Dim ranges = Range({"X", 0, 3, True, "U", 0, 1, True})
        Connected(Sub(main, pe, a)
                      Fill(pe)
                      ProgramEditTests.Menu(main, "ALLToolStripMenuItem3")
                      Blank(pe)
                      ProgramEditTests.Menu(main, "ALLToolStripMenuItem")
                      Assert.Equal(Lines, Program(pe))
                      Dim parametersThenProgram = {"MR440AU_UpLoadDownLoad", "MR440AU_DULoadSlct", "MR440AU_DULoadMng", mDULoadMng_Success_Message}
                      Assert.Equal(parametersThenProgram.Concat(parametersThenProgram), a.Seen.Skip(3))
                  End Sub, DialogResult.No, Leave, ranges, Leave, DialogResult.OK, Leave, ranges, Leave, DialogResult.OK)
    End Sub
End Class
