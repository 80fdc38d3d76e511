Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms

' Main menu jobs: File Save/Open (J18, J19), ScanTime (J23), Scale (J24), Version (J25), Exit and
' the operation history (J5). The history goes to a temp folder (XDG_CONFIG_HOME, which Mono's
' ApplicationData follows) and the data file to a temp folder set as the program's gCSVFilePath.
Public Class MenuTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so each test gets its own folder
    ''' and no test sees a history or data file that another one saved.
    ''' </summary>
    Private ReadOnly mDir As String = Path.Combine(Path.GetTempPath(), "mr440au-menu-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Kept so that Dispose can put the variable back; when it was unset this is Nothing, and
    ''' setting Nothing removes the variable again.
    ''' </summary>
    Private ReadOnly mOldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")

    Public Sub New()
        Directory.CreateDirectory(mDir)
        ' Without MONO_IOMAP the program's "\Melroria\MR440AU\" makes one name inside "cfg"'s folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(mDir, "cfg"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", mOldConfig)
        ' This is a shared value, and ExitWhileRunningAsksAndNoKeepsItOpen sets it to 2; resetting
        ' it here means that the next test starts with nothing marked as running.
        gMR440AU_Running_Mng = 0
        ' This removes the folder recursively, taking the saved history and every data file with
        ' it.
        Directory.Delete(mDir, True)
    End Sub

    ''' <summary>Starts the program offline (blank entry, 2000 lines) and returns its main window.</summary>
    Private Function StartOffline() As MR440AU_Main
        ' Cleared so that no port from an earlier test is carried into this start.
        gMR440AU_Select.gSerialPort = Nothing
        Dim splash As New MR440AU_Splash
        ' The answers go to the modal windows in the order they open: OK in the selection dialog
        ' with its entry left blank, Btn_OK in the next dialog, then OK to the third window.
        Using a As New Answerer(Click("Ret_Slct_OK"), Click("Btn_OK"), DialogResult.OK)
            splash.Show()
            ' Waits up to 15 s for the splash to hand over to a visible main window; the First
            ' call below relies on this wait having found one.
            Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of MR440AU_Main).Any(Function(m) m.Visible), 15000))
            Dim main = Application.OpenForms.OfType(Of MR440AU_Main).First()
            ' Activated is raised inside the Using, so any window it opens is still answered.
            Invoke(main, "MR_Main_Activated", main, EventArgs.Empty)
            ' Set after the start, so this is the folder that Save and Open use. It ends in the
            ' separator because gCSVFileName is appended to it, and the tests look for the file at
            ' Path.Combine(mDir, name).
            gCSVFilePath = mDir & Path.DirectorySeparatorChar
            Return main
        End Using
    End Function

    ''' <summary>
    ''' Menu items are read as non-public instance properties, which is how VB compiles Friend
    ''' WithEvents members; a misspelt name makes GetProperty return Nothing, and the test then
    ''' fails with a NullReferenceException.
    ''' </summary>
    Private Shared Function Item(main As MR440AU_Main, name As String) As ToolStripMenuItem
        Return DirectCast(main.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), ToolStripMenuItem)
    End Function

    ''' <summary>
    ''' Defaults to ReadReq_Timer, the polling timer whose Interval the ScanTime menu sets and the
    ''' history restores.
    ''' </summary>
    Private Shared Function Timer(main As MR440AU_Main, Optional name As String = "ReadReq_Timer") As Timer
        Return DirectCast(main.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), Timer)
    End Function

    ''' <summary>Runs a menu item, each modal window answered in turn; returns what was seen.</summary>
    Private Shared Function Menu(main As MR440AU_Main, name As String, ParamArray answers As Object()) As List(Of String)
        ' PerformClick runs the item's handler on this thread and returns only after every modal
        ' window it opened has closed, so Seen is complete when it is read.
        Using a As New Answerer(answers)
            Item(main, name).PerformClick()
            Return a.Seen
        End Using
    End Function

    ''' <summary>Works the program's file dialog: the name is taken as the program put it there.</summary>
    Private Shared ReadOnly FileOk As Action(Of Form) =
        Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()

    ''' <summary>
    ''' Validates a dialog's boxes as leaving them does and returns the messages it shows. Mono does
    ''' not re-enter a timer's Tick, so these get their own answerer, whose first answer passes over
    ''' the dialog itself.
    ''' </summary>
    Private Shared Function Validate(f As Form) As IEnumerable(Of String)
        Using a As New Answerer(New Action(Of Form)(Sub(d)
                                                    End Sub), DialogResult.OK)
            ' ValidateChildren raises Validating on each box, as leaving it would; any message box
            ' a handler shows is answered with OK.
            f.ValidateChildren()
            ' ToList takes the messages now, inside the Using, rather than leaving a lazy query to
            ' be read after the answerer is disposed.
            Return a.Seen.Skip(1).ToList()
        End Using
    End Function

    Private Shared Function Grid(f As Form, name As String) As DataGridView
        Return Ctl(Of DataGridView)(f, name)
    End Function

    ' J18, J19: File > Save writes the whole data file and File > Open brings it back into the
    ' parameter, scale and program data and windows (offline, so the main speed display follows).
    <Fact>
    Public Sub SaveThenOpenBringsBackWhatWasSaved()
        Ui.Run(Sub()
                   Dim main = StartOffline()
                   Try
                       Dim pm = DirectCast(Field(main, "mMR440AU_ParameterMode"), MR440AU_ParameterMode)
                       Dim prg = Grid(DirectCast(Field(main, "mMR440AU_ProgramEdit"), Form), "DGV_Program")
                       ' These values differ from the ones set again below, so whatever Open
                       ' brings back can only have come from the file: X acceleration 555, X scale
                       ' unit 2 at 0.01 per pulse, and program row 0 as ABS with data 2.
                       pm.gAp_ParameterMode.Parameter(1).Acceleration_Rate = 555
                       gMR440AU_ScaleInfo(1).Slct = 2
                       gMR440AU_ScaleInfo(1).ValueOf1Pulse(2) = 0.01
                       prg.Rows(0).Cells(1).Value = "ABS"
                       prg.Rows(0).Cells(2).Value = "2"
                       gCSVFileName = "saved.csv"
                       ' Save shows a single modal window, the program's DialogForm; FileOk clicks
                       ' its Save button and keeps the name gCSVFileName put there.
                       Assert.Equal({"DialogForm"}, Menu(main, "SaveSToolStripMenuItem", FileOk))
                       ' The # SCALE section shows that the scale data went into the file, not
                       ' just the parameters.
                       Assert.Contains("# SCALE", File.ReadAllText(Path.Combine(mDir, "saved.csv")))

                       ' Overwritten before Open, so that the checks below can tell a restore from
                       ' values that were simply left in place.
                       pm.gAp_ParameterMode.Parameter(1).Acceleration_Rate = 400
                       gMR440AU_ScaleInfo(1).Slct = 1
                       gMR440AU_ScaleInfo(1).ValueOf1Pulse(2) = 1
                       prg.Rows(0).Cells(1).Value = ""
                       prg.Rows(0).Cells(2).Value = ""
                       ' Offline, Open shows only the DialogForm; no download question comes up.
                       Assert.Equal({"DialogForm"}, Menu(main, "OpenOToolStripMenuItem", FileOk))

                       ' The one saved acceleration must reach the parameter data, its grid (row
                       ' 1, column 1), the second copy gFw_ParameterMode and the main window's
                       ' display.
                       Assert.Equal(555, pm.gAp_ParameterMode.Parameter(1).Acceleration_Rate)
                       Assert.Equal(555, CInt(Grid(pm, "DGV_Parameter").Rows(1).Cells(1).Value))
                       Assert.Equal(555, pm.gFw_ParameterMode.Parameter(1).Acceleration_Rate)
                       Assert.Equal("555", Ctl(Of Label)(main, "Disp_Acceleration_Rate").Text)
                       Assert.Equal(2, gMR440AU_ScaleInfo(1).Slct)
                       Assert.Equal(0.01, gMR440AU_ScaleInfo(1).ValueOf1Pulse(2))
                       Assert.Equal("ABS", prg.Rows(0).Cells(1).Value)
                       Assert.Equal("2", prg.Rows(0).Cells(2).Value)
                       ' Column 6 holds the pulse count behind column 2: 2 in the unit at 0.01 per
                       ' pulse gives 2 / 0.01 = 200. This is the same relation as in
                       ' ScaleAppliesItsUnitEverywhere, where 1000 pulses show as 10.
                       Assert.Equal("200", prg.Rows(0).Cells(6).Value)
                   Finally
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    ' J19 online: after Open the download is offered; Yes to the parameters sends them to the
    ' controller (stand-in), No to the program sends none.
    <Fact>
    Public Sub OpenOnlineOffersTheDownload()
        Using c As New ControllerStandIn()
            Ui.Run(Sub()
                       gMR440AU_Select.gSerialPort = Nothing
                       Dim splash As New MR440AU_Splash
                       Dim main As MR440AU_Main
                       ' The first answer waits up to 10 s for the scan to list the controller
                       ' before clicking OK, so the program connects instead of starting offline.
                       ' The second answer passes over the upload window, and No declines the
                       ' program upload.
                       Using a As New Answerer(Click("Ret_Slct_OK", Sub(f) Ui.WaitFor(Function() Ctl(Of ComboBox)(f, "Slct_MR440AU_List").Items.Count > 0, 10000)),
                                               New Action(Of Form)(Sub(f) Return), DialogResult.No)
                           splash.Show()
                           Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of MR440AU_Main).Any(Function(m) m.Visible), 15000))
                           main = Application.OpenForms.OfType(Of MR440AU_Main).First()
                           Invoke(main, "MR_Main_Activated", main, EventArgs.Empty)
                           ' Connected and polling: the parameter upload and its program question
                           ' are over, and the receive timer runs.
                           Assert.True(Ui.WaitFor(Function() Not Timer(main, "UpLoad_Timer").Enabled AndAlso Not Timer(main, "PrgUpLoad_Timer").Enabled AndAlso
                                                      Timer(main, "RcvMng_Timer").Enabled, 15000))
                       End Using
                       Try
                           gCSVFilePath = mDir & Path.DirectorySeparatorChar
                           gCSVFileName = "online.csv"
                           ' Saving 555 into online.csv gives Open a value that is later read back
                           ' from the controller.
                           DirectCast(Field(main, "mMR440AU_ParameterMode"), MR440AU_ParameterMode).gAp_ParameterMode.Parameter(1).Acceleration_Rate = 555
                           Menu(main, "SaveSToolStripMenuItem", FileOk)
                           ' The answers, in order: FileOk in the file dialog, Yes to the
                           ' download, Yes to the parameters, pass over the transfer window, and
                           ' No to the program.
                           Assert.Equal({"DialogForm", mMain_Open_ConfirmDownLoad_Message, mMain_Open_ConfirmDownLoadParameter_Message, "MR440AU_UpLoadDownLoad", mMain_Open_ConfirmDownLoadProgram_Message},
                                        Menu(main, "OpenOToolStripMenuItem", FileOk, DialogResult.Yes, DialogResult.Yes, New Action(Of Form)(Sub(f) Return), DialogResult.No))
                       Finally
                           EndMain(main)
                           splash.Dispose()
                       End Try
                   End Sub)
            Dim sp = Activator.CreateInstance(GetType(MR_ComPort).Assembly.GetType("System.IO.Ports.SerialPort"), "COM3")
            sp.Open()
            sp.Write("ACS X" & vbCr)
            ' 022B is hexadecimal for 555 (2×256 + 2×16 + 11), so the downloaded parameter reached
            ' the controller.
            Assert.Equal("ACS X022B", sp.ReadTo(vbCrLf))
            sp.Close()
        End Using
    End Sub

    ' J19's checks: a section out of order, a value out of range and a row short of fields each
    ' stop the read with the error message.
    <Fact>
    Public Sub OpenRefusesSectionOutOfOrderAndValueOutOfRange()
        Ui.Run(Sub()
                   Dim main = StartOffline()
                   Try
                       ' A file the program wrote itself serves as the base for three damaged
                       ' copies.
                       gCSVFileName = "good.csv"
                       Menu(main, "SaveSToolStripMenuItem", FileOk)
                       Dim good = File.ReadAllText(Path.Combine(mDir, "good.csv"))
                       Dim nl = Environment.NewLine
                       ' The section after "# X axis" becomes # PARAMETER instead of # MODE.
                       File.WriteAllText(Path.Combine(mDir, "order.csv"), good.Replace("# X axis" & nl & "# MODE", "# X axis" & nl & "# PARAMETER"))
                       ' The row that starts with 10,400, gets 501 as its first field, outside
                       ' that field's range.
                       File.WriteAllText(Path.Combine(mDir, "range.csv"), good.Replace(nl & "10,400,", nl & "501,400,"))
                       ' (?m) lets ^ and $ match at every line, so only that row is cut down to
                       ' its first two fields.
                       File.WriteAllText(Path.Combine(mDir, "short.csv"), Text.RegularExpressions.Regex.Replace(good, "(?m)^10,400,.*$", "10,400"))
                       For Each name In {"order.csv", "range.csv", "short.csv"}
                           gCSVFileName = name
                           ' Each damaged file shows the error message after the file dialog and
                           ' nothing more.
                           Assert.Equal({"DialogForm", mMain_Open_Error_NoRun_Message}, Menu(main, "OpenOToolStripMenuItem", FileOk, DialogResult.OK))
                       Next
                   Finally
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    ' J23: Option > ScanTime sets the polling period.
    <Fact>
    Public Sub ScanTimeSetsThePollingPeriod()
        Ui.Run(Sub()
                   Dim main = StartOffline()
                   Try
                       ' The ScanTime dialog's OK button is also named OK_Mng_Scale; the steps put
                       ' 50 into the box before it is clicked.
                       Assert.Equal({"MR440AU_ScanTime"}, Menu(main, "ScanTimeToolStripMenuItem",
                                    Click("OK_Mng_Scale", Sub(f) Ctl(Of TextBox)(f, "Value_ScanTime").Text = "50")))
                       ' 50 must reach both the shared value and the polling timer's Interval.
                       Assert.Equal(50, MR440AU_Main.gMR440AU_MainScanTime)
                       Assert.Equal(50, Timer(main).Interval)
                   Finally
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    ' J23's check: outside 10 to 65535 gives the range message and keeps the period.
    <Fact>
    Public Sub ScanTimeOutsideItsRangeIsRefused()
        Ui.Run(Sub()
                   Dim main = StartOffline()
                   Try
                       Dim shown As New List(Of String)
                       Dim work = Click("OK_Mng_Scale", Sub(f)
                                                            ' 9 and 65536 lie one step outside 10 to 65535, one
                                                            ' on each side, and each must give exactly one range
                                                            ' message.
                                                            For Each v In {"9", "65536"}
                                                                Ctl(Of TextBox)(f, "Value_ScanTime").Text = v
                                                                shown.AddRange(Validate(f))
                                                            Next
                                                        End Sub)
                       Menu(main, "ScanTimeToolStripMenuItem", work)
                       Assert.Equal({mScanTime_Error_Range_Message, mScanTime_Error_Range_Message}, shown)
                       ' 20, the period the offline start gives here, is kept after both refusals.
                       Assert.Equal(20, MR440AU_Main.gMR440AU_MainScanTime)
                   Finally
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    ' J24: Option > Scale sets unit and per-pulse value; the preset, the home-offset cells and the
    ' program's DATA cells follow the unit.
    <Fact>
    Public Sub ScaleAppliesItsUnitEverywhere()
        Ui.Run(Sub()
                   Dim main = StartOffline()
                   Try
                       Dim pm = DirectCast(Field(main, "mMR440AU_ParameterMode"), MR440AU_ParameterMode)
                       Dim prg = Grid(DirectCast(Field(main, "mMR440AU_ProgramEdit"), Form), "DGV_Program")
                       ' Row 0 is set up in pulses (1000) before the unit changes, so the
                       ' conversion can be checked.
                       prg.Rows(0).Cells(1).Value = "ABS"
                       prg.Rows(0).Cells(2).Value = "1000"
                       prg.Rows(0).Cells(6).Value = "1000"
                       Assert.Equal({"MR440AU_Scale"}, Menu(main, "ScaleToolStripMenuItem",
                                    Click("OK_Mng_Scale", Sub(f)
                                                              ' Sets mm for X at 0.01 per pulse; Validate
                                                              ' returning nothing shows that the value passes the
                                                              ' box's check.
                                                              Ctl(Of RadioButton)(f, "SlctScale_mm_X").Checked = True
                                                              Ctl(Of TextBox)(f, "ScaleValue_mm_X").Text = "0.01"
                                                              Assert.Empty(Validate(f))
                                                          End Sub)))
                       Assert.Equal(2, gMR440AU_ScaleInfo(1).Slct)
                       Assert.Equal(0.01, gMR440AU_ScaleInfo(1).ValueOf1Pulse(2))
                       ' 0.1 fits a preset of 10 pulses at 0.01 per pulse, just as 5 in
                       ' ExitThenStartRestoresTheHistory fits 10 pulses at 0.5.
                       Assert.Equal("0.1", Ctl(Of TextBox)(main, "Set_Preset_X").Text)
                       Assert.Equal("mm", Ctl(Of Label)(main, "Unit_Preset_X").Text)
                       ' Compared to six decimals, since the converted home-offset value is a
                       ' Double and need not be exactly 1.
                       Assert.Equal(1.0, CDbl(Grid(pm, "DGV_Parameter").Rows(12).Cells(1).Value), 6)
                       ' 1000 pulses × 0.01 = 10 in mm.
                       Assert.Equal("10", prg.Rows(0).Cells(2).Value)
                   Finally
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    ' J24's check: a per-pulse value that is not a positive number is refused and put back.
    <Fact>
    Public Sub ScaleValueMustBeAPositiveNumber()
        Ui.Run(Sub()
                   Dim main = StartOffline()
                   Try
                       Dim shown As New List(Of String)
                       Dim work = New Action(Of Form)(Sub(f)
                                                          Dim box = Ctl(Of TextBox)(f, "ScaleValue_mm_X")
                                                          ' "abc" is not a number and "0" is not positive;
                                                          ' after each message the box must hold 1 again, the
                                                          ' value it had before.
                                                          For Each v In {"abc", "0"}
                                                              box.Text = v
                                                              shown.AddRange(Validate(f))
                                                              shown.Add(box.Text)
                                                          Next
                                                          ' Cancel applies nothing, so the stored per-pulse
                                                          ' value must still be 1.
                                                          Ctl(Of Button)(f, "Cancel_Mng_Scale").PerformClick()
                                                      End Sub)
                       Menu(main, "ScaleToolStripMenuItem", work)
                       Assert.Equal({mInputData_Error_NonData_Message, "1", mInputData_Error_NegativeNumber_Message, "1"}, shown)
                       Assert.Equal(1.0, gMR440AU_ScaleInfo(1).ValueOf1Pulse(2))
                   Finally
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    ' J25: Help > Version shows the program's version and, offline, the not-connected text.
    <Fact>
    Public Sub VersionShowsAppVersionAndNotConnected()
        Ui.Run(Sub()
                   Dim main = StartOffline()
                   Try
                       ' The Version window is not modal: no answer is given, and it is found
                       ' among the open forms after the click returns; Single also checks that
                       ' only one was opened.
                       Menu(main, "VerisonVToolStripMenuItem")
                       Dim ver = Application.OpenForms.OfType(Of MR440AU_Version).Single()
                       ' Its labels are filled in Activated, raised here by hand.
                       Invoke(ver, "MR440AU_Version_Activated", ver, EventArgs.Empty)
                       Assert.True(ver.Visible)
                       Assert.Equal(GetType(MR440AU_Main).Assembly.GetName().Version.ToString(), Ctl(Of Label)(ver, "App_Ver").Text)
                       Assert.Equal("--.--.--", Ctl(Of Label)(ver, "Firm_Ver").Text)
                       Assert.Equal("(No Active)", Ctl(Of Label)(ver, "NoActive_Lbl").Text)
                   Finally
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    ' J5: File > Exit saves the operation history; the next start restores speed mode, jog mode,
    ' preset, scan time, scale, the I/O titles and the program lines, without putting Program Edit up.
    <Fact>
    Public Sub ExitThenStartRestoresTheHistory()
        Ui.Run(Sub()
                   Dim main = StartOffline()
                   ' Each setting the history keeps is changed from what the start gives:
                   ' continuous jog, Y among the speed axes, scan time 50, Y scale unit 3 at 0.5,
                   ' an I/O title and a program cell.
                   Ctl(Of RadioButton)(main, "Slct_JogMode_Continuous").PerformClick()
                   Invoke(main, "Slct_SpeedAxis_Y_Click", main, EventArgs.Empty)
                   MR440AU_Main.gMR440AU_MainScanTime = 50
                   gMR440AU_ScaleInfo(2).Slct = 3
                   gMR440AU_ScaleInfo(2).ValueOf1Pulse(3) = 0.5
                   ' The preset is recalculated for the new scale and then displayed, so the
                   ' display that gets saved matches it.
                   Invoke(main, "CalPresetInfo_Scale")
                   Invoke(main, "DispPresetInfo_PresetData")
                   Ctl(Of Label)(DirectCast(Field(main, "mMR440AU_IO"), Form), "LMTP_X").Text = "Door"
                   Grid(DirectCast(Field(main, "mMR440AU_ProgramEdit"), Form), "DGV_Program").Rows(0).Cells(2).Value = "500"
                   ' With gMR440AU_Running_Mng at 0, Exit asks nothing, so no answers are given.
                   Menu(main, "ExitXToolStripMenuItem")
                   Assert.True(main.IsDisposed)

                   ' The second start in the same test reads the history back from the cfg folder
                   ' under mDir.
                   main = StartOffline()
                   Dim pe = DirectCast(Field(main, "mMR440AU_ProgramEdit"), Form)
                   Try
                       ' Restoring the program lines must not put Program Edit on screen, so the
                       ' window must not be among the open forms.
                       Assert.DoesNotContain(pe, Application.OpenForms.Cast(Of Form)())
                       Ctl(Of Button)(main, "Disp_ProgramEdit").PerformClick()
                       Assert.Equal("500", Grid(pe, "DGV_Program").Rows(0).Cells(2).Value)
                       ' Select_JogMode 2 is the continuous mode chosen before Exit.
                       Assert.Equal(2, CInt(Field(main, "Select_JogMode")))
                       Assert.True(Ctl(Of CheckBox)(main, "Slct_SpeedAxis_Y").Checked)
                       Assert.Equal(50, Timer(main).Interval)
                       Assert.Equal(3, gMR440AU_ScaleInfo(2).Slct)
                       Assert.Equal(0.5, gMR440AU_ScaleInfo(2).ValueOf1Pulse(3))
                       ' 5 is 10 pulses × 0.5, the same preset seen in the Scale test.
                       Assert.Equal("5", Ctl(Of TextBox)(main, "Set_Preset_Y").Text)
                       Assert.Equal("Door", Ctl(Of Label)(DirectCast(Field(main, "mMR440AU_IO"), Form), "LMTP_X").Text)
                   Finally
                       ' Program Edit was shown by the click above, so it is closed separately
                       ' from the main window.
                       pe.Close()
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    ' J5's confirmation: while something runs, Exit asks first, and No keeps the program open.
    <Fact>
    Public Sub ExitWhileRunningAsksAndNoKeepsItOpen()
        Ui.Run(Sub()
                   Dim main = StartOffline()
                   Try
                       ' 2 marks something as running, which makes Exit ask before ending.
                       gMR440AU_Running_Mng = 2
                       ' No is the only answer, so exactly the end confirmation must show, and the
                       ' main window stays up.
                       Assert.Equal({mMain_Closing_EndConfirm_Message}, Menu(main, "ExitXToolStripMenuItem", DialogResult.No))
                       Assert.True(main.Visible)
                   Finally
                       gMR440AU_Running_Mng = 0
                       main.Dispose()
                   End Try
               End Sub)
    End Sub
End Class
