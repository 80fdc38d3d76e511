Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>Reaches the program's private members and Friend controls.</summary>
Friend Module Reach
    Private Const Any As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Function Field(o As Object, name As String) As Object
        Return o.GetType().GetField(name, Any).GetValue(o)
    End Function

    Function Invoke(o As Object, name As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(name, Any).Invoke(o, args)
    End Function

    Function Ctl(Of T As Control)(f As Control, name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks a named button of a dialog once it is enabled.</summary>
    Function Click(name As String, Optional before As Action(Of Form) = Nothing) As Action(Of Form)
        Return Sub(f)
                   before?.Invoke(f)
                   Dim b = Ctl(Of Button)(f, name)
                   Ui.WaitFor(Function() b.Enabled)
                   b.PerformClick()
               End Sub
    End Function
End Module

Public Class ParameterTests

    ' J3: splash, selection dialog with the blank entry, the 2000/4000-line dialog, main window
    ' offline with the parameter defaults in the parameter window.
    <Fact>
    Public Sub OfflineStartShowsMainWithParameterDefaults()
        Ui.Run(Sub()
                   gMR440AU_Select.gSerialPort = Nothing
                   Dim picked As String = Nothing
                   Dim splash As New MR440AU_Splash
                   Using a As New Answerer(Click("Ret_Slct_OK", Sub(f) picked = Ctl(Of ComboBox)(f, "Slct_MR440AU_List").Text),
                                           Click("Btn_OK", Sub(f) Ctl(Of RadioButton)(f, "Rdo_Mode_4000").Checked = True),
                                           DialogResult.OK)
                       splash.Show()
                       Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of MR440AU_Main).Any(Function(m) m.Visible), 15000))
                       Dim main = Application.OpenForms.OfType(Of MR440AU_Main).First()
                       Try
                           ' Activated is raised by the window manager; the test raises it itself.
                           Invoke(main, "MR_Main_Activated", main, EventArgs.Empty)
                           Assert.Equal("", picked)
                           Assert.Equal({"MR440AU_Select", "MR440AU_DisCnnctSlct", mMain_Activated_NonConnectRun_Message}, a.Seen)
                           Assert.Equal(2, gMR440AU_Select.Mode)
                           Assert.Equal(4000, CInt(Field(Field(main, "mMR440AU_ProgramEdit"), "gProgramMax")))
                           Dim pm = DirectCast(Field(main, "mMR440AU_ParameterMode"), MR440AU_ParameterMode)
                           Assert.Equal(400, pm.gFw_ParameterMode.Parameter(4).Acceleration_Rate)
                           Assert.Equal(400, CInt(Ctl(Of DataGridView)(pm, "DGV_Parameter").Rows(1).Cells(4).Value))
                           Assert.Equal(2, CInt(Ctl(Of DataGridView)(pm, "DGV_Hsearch").Rows(0).Cells(1).Value))
                       Finally
                           main.Dispose()
                           splash.Dispose()
                       End Try
                   End Using
               End Sub)
    End Sub
End Class
