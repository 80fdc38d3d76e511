Imports System.Linq
Imports System.Windows.Forms

''' <summary>J1, J2, J4 and the checks they rest on, against the controller stand-in.</summary>
Public Class ConnectionTests
    Private Const Unit As String = "00(COM3) : MR440AU 4axis Motion Controller"
    ''' <summary>The answer for a dialog that closes itself (the parameter upload).</summary>
    Private Shared ReadOnly Leave As Action(Of Form) = Sub(f) Return

    ''' <summary>Works the selection dialog: waits for its scan, runs the steps, then clicks OK.</summary>
    Private Shared Function Pick(Optional steps As Action(Of Form) = Nothing) As Action(Of Form)
        Return Sub(f)
                   Dim ok = Ctl(Of Button)(f, "Ret_Slct_OK")
                   Dim list = Ctl(Of ComboBox)(f, "Slct_MR440AU_List")
                   Assert.True(Ui.WaitFor(Function() ok.Enabled AndAlso list.Items.Count > 0, 10000))
                   steps?.Invoke(f)
                   ok.PerformClick()
               End Sub
    End Function

    ''' <summary>One command to the controller on a port of the test's own; returns the reply.</summary>
    Private Shared Function Raw(cmd As String) As String
        Dim sp = Activator.CreateInstance(GetType(MR_ComPort).Assembly.GetType("System.IO.Ports.SerialPort"), "COM3")
        sp.ReadTimeout = 2000
        sp.Open()
        Try
            sp.Write(cmd & vbCr)
            Return sp.ReadTo(vbCrLf)
        Finally
            sp.Close()
        End Try
    End Function

    ''' <summary>
    ''' Waits, after the selection dialog, for the connect that Activated starts (raised here, as
    ''' the window manager would), the parameter upload and the program-upload question (No).
    ''' </summary>
    Private Shared Sub Connect(main As MR440AU_Main, Optional activate As Boolean = True)
        If activate Then Invoke(main, "MR_Main_Activated", main, EventArgs.Empty)
        Dim upload = DirectCast(Field(main, "UpLoad_Timer"), Timer)
        Dim question = DirectCast(Field(main, "PrgUpLoad_Timer"), Timer)
        Dim rcv = DirectCast(Field(main, "RcvMng_Timer"), Timer)
        Assert.True(Ui.WaitFor(Function() Not upload.Enabled AndAlso Not question.Enabled AndAlso Not MR440AU_Main.Get_UpLoadFlag() AndAlso
                                   rcv.Enabled AndAlso Ctl(Of TextBox)(main, "Set_Pos_X").Text <> "", 15000))
    End Sub

    ''' <summary>J1: splash, selection lists the controller, OK, parameters uploaded, main window polls.</summary>
    <Fact>
    Public Sub J1_StartWithControllerConnectsAndPolls()
        Using c As New ControllerStandIn()
            Raw("DR1 X0064") ' X drive speed 1 is 100 in the controller, 10 in the program
            Ui.Run(Sub()
                       gMR440AU_Select.gSerialPort = Nothing
                       Dim listed As String = Nothing
                       Dim splash As New MR440AU_Splash
                       Using a As New Answerer(Pick(Sub(f) listed = Ctl(Of ComboBox)(f, "Slct_MR440AU_List").Text), Leave, DialogResult.No)
                           splash.Show()
                           Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of MR440AU_Main).Any(Function(m) m.Visible), 15000))
                           Dim main = Application.OpenForms.OfType(Of MR440AU_Main).First()
                           Try
                               Connect(main)
                               Assert.Equal(Unit, listed)
                               Assert.Equal({"MR440AU_Select", "MR440AU_UpLoadDownLoad", mMain_UpLoad_ConfirmProgramUpLoad_Message}, a.Seen)
                               Assert.Equal(Unit, Ctl(Of Label)(main, "Disp_SelectMR").Text)
                               Assert.Equal("100", Ctl(Of Control)(main, "Disp_Drive_Speed").Text)
                               Assert.Equal("0", Ctl(Of TextBox)(main, "Set_Pos_X").Text)
                               Dim com As New MR_ComPort
                               com.SendCommand(gMR440AU_Select.gSerialPort, "PIC 500" & vbCr)
                               Assert.True(Ui.WaitFor(Function() Ctl(Of TextBox)(main, "Set_Pos_X").Text = "500"))
                           Finally
                               EndMain(main)
                               splash.Dispose()
                           End Try
                       End Using
                   End Sub)
        End Using
    End Sub

    ''' <summary>J4: Select on the main window, Yes, OK in the selection dialog, connected again.</summary>
    <Fact>
    Public Sub J4_SelectButtonReconnects()
        Using c As New ControllerStandIn()
            Ui.Run(Sub()
                       gMR440AU_Select.gSerialPort = Nothing
                       Dim splash As New MR440AU_Splash
                       Using a As New Answerer(Pick(), Leave, DialogResult.No, DialogResult.Yes, Pick(), Leave, DialogResult.No)
                           splash.Show()
                           Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of MR440AU_Main).Any(Function(m) m.Visible), 15000))
                           Dim main = Application.OpenForms.OfType(Of MR440AU_Main).First()
                           Try
                               Connect(main)
                               Dim before = gMR440AU_Select.gSerialPort
                               Ctl(Of Button)(main, "Chg_MR").PerformClick()
                               Ctl(Of TextBox)(main, "Set_Pos_X").Text = ""
                               Connect(main, activate:=False)
                               Assert.Equal(7, a.Seen.Count)
                               Assert.False(before.IsOpen)
                               Assert.Equal(Unit, Ctl(Of Label)(main, "Disp_SelectMR").Text)
                               Dim com As New MR_ComPort
                               com.SendCommand(gMR440AU_Select.gSerialPort, "PIC 200" & vbCr)
                               Assert.True(Ui.WaitFor(Function() Ctl(Of TextBox)(main, "Set_Pos_X").Text = "200"))
                           Finally
                               EndMain(main)
                               splash.Dispose()
                           End Try
                       End Using
                   End Sub)
        End Using
    End Sub

    ''' <summary>Runs the selection dialog with the given steps before OK.</summary>
    Private Shared Function RunSelect(Optional steps As Action(Of Form) = Nothing) As List(Of String)
        MR440AU_CommDef.consumer = New Consumer(MR440AU_CommDef.table)
        MR440AU_CommDef.producer = New Producer(MR440AU_CommDef.table)
        gMR440AU_Select = New MR440AU_SlctlistStructure With {.ComNo = ""}
        Using a As New Answerer(Pick(steps)), dlg As New MR440AU_Select(True)
            dlg.ShowDialog()
            Return a.Seen
        End Using
    End Function

    ''' <summary>J2: ReLoad rescans; a new speed goes out with SC0 at the old rate and is checked with VER at the new one.</summary>
    <Fact>
    Public Sub J2_SpeedChangeAndReLoad()
        Using c As New ControllerStandIn()
            Ui.Run(Sub()
                       Dim seen = RunSelect(Sub(f)
                                                Dim reload = Ctl(Of Button)(f, "ReLoad_Connect")
                                                reload.PerformClick()
                                                Assert.True(Ui.WaitFor(Function() reload.Enabled, 10000))
                                                Ctl(Of ComboBox)(f, "Slct_ComSpeed_List").SelectedItem = "19200bps"
                                            End Sub)
                       Assert.Equal({"MR440AU_Select"}, seen)
                       Assert.Equal("COM3", gMR440AU_Select.ComNo)
                       Assert.Equal(19200, gMR440AU_Select.BaudRate)
                       Assert.Equal("19200bps", gMR440AU_Select.Speed)
                   End Sub)
            Assert.Equal("SC0 19200,8,1,0", Raw("SC0"))
        End Using
    End Sub

    ''' <summary>The scan takes a rate only when the controller's SC0 reply names it.</summary>
    <Fact>
    Public Sub ScanSkipsRateThatSC0DoesNotReport()
        Using c As New ControllerStandIn()
            Assert.Equal("SC0 38400,8,1,0", Raw("SC0 38400,8,1,0,1" & vbCr & "SC0")) ' the new rate's echo is not readable
            Ui.Run(Sub() RunSelect())
            Assert.Equal(38400, gMR440AU_Select.BaudRate)
            Assert.Equal("38400bps", gMR440AU_Select.Speed)
        End Using
    End Sub

    ''' <summary>A VER reply must split on "-" into version, release and switch number.</summary>
    <Fact>
    Public Sub VerReplyNeedsThreeParts()
        Ui.Run(Sub()
                   Using dlg As New MR440AU_Select()
                       Assert.Equal(-1, Invoke(dlg, "AnalyzeVERCommand", "VER 1.00-00"))
                       Assert.Equal(-1, Invoke(dlg, "AnalyzeVERCommand", "VER 1.00-00-0-1"))
                       Assert.Equal(1, Invoke(dlg, "AnalyzeVERCommand", "VER 1.00-02-5"))
                       Assert.Equal("02", Field(dlg, "RcvRel"))
                       Assert.Equal(2, Field(dlg, "RcvMode"))
                   End Using
               End Sub)
    End Sub

    ''' <summary>A command whose reply never reaches the program waits 2 s and reads "TOE".</summary>
    <Fact>
    Public Sub NoReplyIsTimeOut()
        Using c As New ControllerStandIn()
            MR440AU_CommDef.consumer = New Consumer(MR440AU_CommDef.table)
            MR440AU_CommDef.producer = New Producer(MR440AU_CommDef.table)
            gMR440AU_Select.gSerialPort = Activator.CreateInstance(GetType(MR_ComPort).Assembly.GetType("System.IO.Ports.SerialPort"), "COM3")
            Try
                Assert.True(New MR_ComPort().ConnectOpen(gMR440AU_Select.gSerialPort, "COM3", 9600))
                ' No reader is attached, as when DataReceived is never raised.
                Assert.Equal(2, Check_DriveState(15))
            Finally
                gMR440AU_Select.gSerialPort.Close()
                gMR440AU_Select.gSerialPort = Nothing
            End Try
        End Using
    End Sub
End Class
