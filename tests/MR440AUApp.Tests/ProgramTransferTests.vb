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
End Class
