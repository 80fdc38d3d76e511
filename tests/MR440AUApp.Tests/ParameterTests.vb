Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>Reaches the program's private members and Friend controls, and works its windows.</summary>
Friend Module Reach
    Private Const Any As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Function Field(o As Object, name As String) As Object
        ' A WithEvents field is stored under the name with a leading underscore.
        Return If(o.GetType().GetField(name, Any), o.GetType().GetField("_" & name, Any)).GetValue(o)
    End Function

    Function Invoke(o As Object, name As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(name, Any).Invoke(o, args)
    End Function

    Function Ctl(Of T As Control)(f As Control, name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    Sub Menu(o As Object, name As String)
        DirectCast(Field(o, name), ToolStripItem).PerformClick()
    End Sub

    ''' <summary>Clicks a named button of a dialog once it is enabled.</summary>
    Function Click(name As String, Optional before As Action(Of Form) = Nothing) As Action(Of Form)
        Return Sub(f)
                   before?.Invoke(f)
                   Dim b = Ctl(Of Button)(f, name)
                   Ui.WaitFor(Function() b.Enabled)
                   b.PerformClick()
               End Sub
    End Function

    ''' <summary>Leaves a window (the transfer dialog) to close by itself.</summary>
    Public ReadOnly Wait As Action(Of Form) = Sub(f)
                                       End Sub

    ''' <summary>Types into a cell of the Parameter tab and leaves it, as a user does.</summary>
    Sub EditParam(pm As MR440AU_ParameterMode, row As Integer, col As Integer, text As String)
        Dim p = Ctl(Of DataGridView)(pm, "DGV_Parameter")
        Ctl(Of TabControl)(pm, "Tab_ParameterMode").SelectedIndex = 2
        p.Focus()
        Application.DoEvents()
        p.CurrentCell = p(col, row)
        p.BeginEdit(False)
        p.EditingControl.Text = text
        p.CurrentCell = p(col, If(row = 0, 1, row - 1))
        Ui.WaitFor(Function() False, 100)
    End Sub

    ''' <summary>Chooses in a combo cell of the Mode (kind 1-7) or HSearch tab (kind 8-19): the value
    ''' the cell's editor commits, then the method the dirty-cell handler calls.</summary>
    Sub Choose(pm As MR440AU_ParameterMode, kind As Integer, col As Integer, value As Integer)
        Dim grid = Ctl(Of DataGridView)(pm, If(kind < 8, "DGV_Mode", "DGV_Hsearch"))
        grid(col, If(kind < 8, kind - 1, kind - 8)).Value = value
        Invoke(pm, If(kind < 8, "Set_Mode_ApInfo", "Set_HomeSearch_ApInfo"), kind, col)
    End Sub

    ''' <summary>Chooses by its text in a combo cell of the Mode or HSearch tab through the cell's
    ''' own editor, as a user does.</summary>
    Sub Pick(pm As MR440AU_ParameterMode, grid As String, row As Integer, col As Integer, text As String)
        Dim g = Ctl(Of DataGridView)(pm, grid)
        Ctl(Of TabControl)(pm, "Tab_ParameterMode").SelectedIndex = If(grid = "DGV_Mode", 0, 1)
        g.Focus()
        g.CurrentCell = g(col, row)
        g.BeginEdit(False)
        Dim c = DirectCast(g.EditingControl, ComboBox)
        c.SelectedIndex = c.FindStringExact(text)
        Ui.WaitFor(Function() Not g.IsCurrentCellInEditMode, 1000)
    End Sub

    Function Cell(pm As MR440AU_ParameterMode, grid As String, row As Integer, col As Integer) As Double
        Return CDbl(Ctl(Of DataGridView)(pm, grid)(col, row).Value)
    End Function

    ''' <summary>The program's start up to the main window, answering the selection dialog with its
    ''' OK; connected or not depends on what the scan finds.</summary>
    Function StartMain(ParamArray answers As Object()) As MR440AU_Main
        gMR440AU_Select.gSerialPort = Nothing
        Dim splash As New MR440AU_Splash
        Dim main As MR440AU_Main
        Using a As New Answerer(New Object() {Click("Ret_Slct_OK")}.Concat(answers).ToArray())
            splash.Show()
            Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of MR440AU_Main).Any(Function(m) m.Visible), 20000))
            main = Application.OpenForms.OfType(Of MR440AU_Main).First()
            ' Activated is raised by the window manager; the tests raise it themselves.
            Invoke(main, "MR_Main_Activated", main, EventArgs.Empty)
            ' Connected: the parameter upload at connect runs, then the program upload question.
            If gMR440AU_Select.gSerialPort IsNot Nothing Then
                Assert.True(Ui.WaitFor(Function() a.Seen.Contains(mMain_UpLoad_ConfirmProgramUpLoad_Message), 30000))
            End If
        End Using
        splash.Dispose()
        Return main
    End Function

    Sub EndMain(main As MR440AU_Main)
        DirectCast(Field(main, "ReadReq_Timer"), Timer).Enabled = False
        DirectCast(Field(main, "RcvMng_Timer"), Timer).Enabled = False
        Invoke(main, "Clear_MngSerialPort", True)
        main.Dispose()
    End Sub

    Function ParamWindow(main As MR440AU_Main) As MR440AU_ParameterMode
        Return DirectCast(Field(main, "mMR440AU_ParameterMode"), MR440AU_ParameterMode)
    End Function
End Module

Public Class ParameterTests

    ' J3: splash, selection dialog with the blank entry, the 2000/4000-line dialog, main window
    ' offline with the parameter defaults in the parameter window.
    <Fact>
    Public Sub OfflineStartShowsMainWithParameterDefaults()
        Ui.Run(Sub()
                   Dim main = StartMain(Click("Btn_OK", Sub(f) Ctl(Of RadioButton)(f, "Rdo_Mode_4000").Checked = True), DialogResult.OK)
                   Try
                       Assert.Equal("", gMR440AU_Select.ComNo)
                       Assert.Equal(2, gMR440AU_Select.Mode)
                       Assert.Equal(4000, CInt(Field(Field(main, "mMR440AU_ProgramEdit"), "gProgramMax")))
                       Dim pm = ParamWindow(main)
                       Assert.Equal(400, pm.gFw_ParameterMode.Parameter(4).Acceleration_Rate)
                       Assert.Equal(400, Cell(pm, "DGV_Parameter", 1, 4))
                       Assert.Equal(2, Cell(pm, "DGV_Hsearch", 0, 1))
                   Finally
                       EndMain(main)
                   End Try
               End Sub)
    End Sub

    ' J26 offline: per axis edits of the three tabs; a value out of range gives
    ' the message and the old value back; the offset is taken in the axis unit, snapped to a pulse.
    <Fact>
    Public Sub EditsPerAxisWithRangeChecks()
        Ui.Run(Sub()
                   Dim pm As New MR440AU_ParameterMode
                   Dim scale = gMR440AU_ScaleInfo(1)
                   Try
                       pm.ParameterMode_NonConnectInit()
                       pm.Show()
                       Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.Servo_Alarm_Enable, 3, 1)
                       Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.Step2_Enable, 4, 1)
                       Assert.Equal(1, pm.gAp_ParameterMode.Mode(3).Servo_Alarm_Enable)
                       Assert.Equal(1, pm.gAp_ParameterMode.HomeSearch(4).Step2_Enable)
                       Using a As New Answerer(DialogResult.OK)
                           EditParam(pm, 0, 2, "501")
                           EditParam(pm, 3, 2, "0")
                           Assert.Equal({mParamMode_ParameterInput_Error_Message, mParamMode_ParameterInput_Error_Message}, a.Seen)
                       End Using
                       Assert.Equal(10, Cell(pm, "DGV_Parameter", 0, 2))
                       Assert.Equal(10, Cell(pm, "DGV_Parameter", 3, 2))
                       Assert.Equal("1 ～ 8000", Ctl(Of Label)(pm, "Disp_Parameter_Value").Text)
                       EditParam(pm, 0, 2, "500")
                       Assert.Equal(500, pm.gAp_ParameterMode.Parameter(2).Speed_Multiplier)
                       gMR440AU_ScaleInfo(1).Slct = 2
                       gMR440AU_ScaleInfo(1).ValueOf1Pulse = {1, 1, 0.01, 1, 1, 1, 1}
                       EditParam(pm, 12, 1, "1.234")
                       Assert.Equal(1.23, pm.gAp_ParameterMode.Parameter(1).HomeSearch_Offset, 6)
                       Assert.Equal(123, pm.gAp_ParameterMode.Parameter(1).HomeSearch_Offset_Pulse)
                   Finally
                       gMR440AU_ScaleInfo(1) = scale
                       pm.Dispose()
                   End Try
               End Sub)
    End Sub

    ' J26: a non-number gets the same message and old value as a value out of range, and the
    ' window's menus and Exit, off while a cell is edited, come back; also after Esc.
    <Fact>
    Public Sub NonNumberIsRefusedAndTheWindowStaysUsable()
        Ui.Run(Sub()
                   Dim pm As New MR440AU_ParameterMode
                   Dim p = Ctl(Of DataGridView)(pm, "DGV_Parameter")
                   Dim usable = Function() DirectCast(Field(pm, "MenuStrip1"), MenuStrip).Enabled AndAlso Ctl(Of Button)(pm, "Btn_Exit").Enabled
                   Try
                       pm.ParameterMode_NonConnectInit()
                       pm.Show()
                       Using a As New Answerer(DialogResult.OK)
                           EditParam(pm, 5, 2, "abc")
                           Assert.Equal({mParamMode_ParameterInput_Error_Message}, a.Seen)
                       End Using
                       Assert.Equal(pm.gAp_ParameterMode.Parameter(2).Drive_Speed3, Cell(pm, "DGV_Parameter", 5, 2))
                       Assert.True(usable())
                       p.BeginEdit(False)
                       p.EditingControl.Text = "7"
                       p.CancelEdit()
                       Assert.True(usable())
                   Finally
                       pm.Dispose()
                   End Try
               End Sub)
    End Sub
End Class

''' <summary>The program started against the controller stand-in once for the transfer tests.</summary>
Public Class ConnectedMain
    Implements IDisposable
    Public ReadOnly StandIn As New ControllerStandIn()
    Public Main As MR440AU_Main

    Public Sub New()
        Ui.Run(Sub() Main = StartMain(Wait, DialogResult.No))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() EndMain(Main))
        StandIn.Dispose()
    End Sub
End Class

Public Class ParameterTransferTests
    Implements IClassFixture(Of ConnectedMain)
    Private ReadOnly mMain As MR440AU_Main
    Private ReadOnly mStandIn As Diagnostics.Process

    Public Sub New(c As ConnectedMain)
        mMain = c.Main
        mStandIn = DirectCast(Field(c.StandIn, "mProcess"), Diagnostics.Process)
    End Sub

    ' J27: values set in the window, DownLoad, changed, UpLoad: the values set come back.
    <Fact>
    Public Sub WindowDownLoadThenUpLoadBringsBackTheValues()
        Ui.Run(Sub()
                   Dim pm = ParamWindow(mMain)
                   Assert.Equal(MR440AU_ParameterMode.mInitValue_Drive_Speed4, pm.gAp_ParameterMode.Parameter(2).Drive_Speed4)
                   EditParam(pm, 6, 2, "7000")
                   Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.Limit_Active_Level, 2, 1)
                   Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.HomeSearch_Mode, 2, 0)
                   ' A slow reply may bring the retry question: Yes.
                   Using a As New Answerer(DialogResult.Yes, Wait, DialogResult.Yes)
                       Menu(pm, "DownLoadToolStripMenuItem")
                       Assert.Equal({mParamMode_Menu_ConfirmDownLoad_Message, "MR440AU_UpLoadDownLoad"}, a.Seen.Take(2))
                   End Using
                   EditParam(pm, 6, 2, "6000")
                   Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.Limit_Active_Level, 2, 0)
                   Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.HomeSearch_Mode, 2, 1)
                   Using a As New Answerer(DialogResult.Yes, Wait, DialogResult.Yes)
                       Menu(pm, "UpLoadToolStripMenuItem")
                       Assert.Equal(mParamMode_Menu_ConfirmUpLoad_Message, a.Seen(0))
                   End Using
                   Assert.Equal(7000, pm.gAp_ParameterMode.Parameter(2).Drive_Speed4)
                   Assert.Equal(7000, Cell(pm, "DGV_Parameter", 6, 2))
                   Assert.Equal(1, Cell(pm, "DGV_Mode", 1, 2))
                   Assert.Equal(0, Cell(pm, "DGV_Hsearch", 0, 2))
               End Sub)
    End Sub

    ' J26/J27: in the window opened from the main window, a Mode and a HSearch value chosen in the
    ' cell's own editor are kept, shown by their text and downloaded: changed back and uploaded,
    ' they return.
    <Fact>
    Public Sub ValuesChosenInTheCellEditorAreDownloaded()
        Ui.Run(Sub()
                   mMain.Disp_ParameterMode.PerformClick()
                   Dim pm = ParamWindow(mMain)
                   Pick(pm, "DGV_Mode", 0, 3, "Slow")
                   Pick(pm, "DGV_Hsearch", 0, 3, "HOM3")
                   Assert.Equal(1, pm.gAp_ParameterMode.Mode(3).Limit_Stop_Mode)
                   Using a As New Answerer(DialogResult.Yes, Wait, DialogResult.Yes)
                       Menu(pm, "DownLoadToolStripMenuItem")
                   End Using
                   Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.Limit_Stop_Mode, 3, 0)
                   Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.HomeSearch_Mode, 3, 0)
                   Using a As New Answerer(DialogResult.Yes, Wait, DialogResult.Yes)
                       Menu(pm, "UpLoadToolStripMenuItem")
                   End Using
                   Assert.Equal("Slow", Ctl(Of DataGridView)(pm, "DGV_Mode")(3, 0).FormattedValue)
                   Assert.Equal("HOM3", Ctl(Of DataGridView)(pm, "DGV_Hsearch")(3, 0).FormattedValue)
                   Assert.Equal(2, pm.gAp_ParameterMode.HomeSearch(3).HomeSearch_Mode)
               End Sub)
    End Sub

    ' J20: main menu DownLoad > Parameter > U, then UpLoad > Parameter > U.
    <Fact>
    Public Sub MainMenuParameterDownLoadThenUpLoad()
        Ui.Run(Sub()
                   Dim pm = ParamWindow(mMain)
                   EditParam(pm, 0, 4, "123")
                   EditParam(pm, 12, 4, "-500")
                   Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.Servo_Alarm_Level, 4, 1)
                   Using a As New Answerer(Wait, DialogResult.Yes)
                       Menu(mMain, "UaxisToolStripMenuItem3")
                       Assert.Equal("MR440AU_UpLoadDownLoad", a.Seen(0))
                   End Using
                   Assert.Equal(123, SpeedInfo(4).Range(1))
                   EditParam(pm, 0, 4, "99")
                   EditParam(pm, 12, 4, "7")
                   Choose(pm, MR440AU_ParameterMode.ParameterMode_Kind.Servo_Alarm_Level, 4, 0)
                   Using a As New Answerer(Wait, DialogResult.Yes)
                       Menu(mMain, "UaxisToolStripMenuItem1")
                   End Using
                   Assert.Equal(123, Cell(pm, "DGV_Parameter", 0, 4))
                   Assert.Equal(-500, Cell(pm, "DGV_Parameter", 12, 4))
                   Assert.Equal(-500, pm.gFw_ParameterMode.Parameter(4).HomeSearch_Offset_Pulse)
                   Assert.Equal(1, pm.gAp_ParameterMode.Mode(4).Servo_Alarm_Level)
               End Sub)
    End Sub

    ' A driving axis refuses the transfer.
    <Fact>
    Public Sub DrivingAxisRefusesTheTransfer()
        Ui.Run(Sub()
                   Dim port As New MR_ComPort
                   port.SendCommand(gMR440AU_Select.gSerialPort, "JOG Z" & vbCr)
                   Ui.WaitFor(Function() False, 300)
                   Try
                       Using a As New Answerer(DialogResult.OK)
                           Menu(mMain, "ALLToolStripMenuItem5")
                           Assert.Equal({mMain_ParameterDownLoad_Error_OtherRun_Message}, a.Seen)
                       End Using
                   Finally
                       port.SendCommand(gMR440AU_Select.gSerialPort, "STO Z" & vbCr)
                   End Try
               End Sub)
    End Sub

    ' Replies that time out: the retry question once, then the error, and no values change.
    <Fact>
    Public Sub RepliesThatTimeOutEndInTheError()
        Ui.Run(Sub()
                   Dim pm = ParamWindow(mMain)
                   Dim speed = pm.gFw_ParameterMode.Parameter(1).Drive_Speed1
                   ' The stand-in stops answering.
                   Diagnostics.Process.Start("kill", "-STOP " & mStandIn.Id).WaitForExit()
                   Try
                       Using a As New Answerer(Wait, DialogResult.No, DialogResult.OK)
                           Menu(mMain, "XaxisToolStripMenuItem1")
                           Assert.Equal({"MR440AU_UpLoadDownLoad", mCmdRcv_Error_Message, mMain_ParameterUpLoad_Error_Message}, a.Seen)
                       End Using
                       Assert.Equal(speed, pm.gFw_ParameterMode.Parameter(1).Drive_Speed1)
                   Finally
                       Diagnostics.Process.Start("kill", "-CONT " & mStandIn.Id).WaitForExit()
                       Ui.WaitFor(Function() False, 1000)
                   End Try
               End Sub)
    End Sub
End Class
