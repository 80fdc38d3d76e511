Imports System.Drawing
Imports System.Windows.Forms

''' <summary>Program Edit window, offline: J28 edit lines, J29 Check, J30 copy/cut/paste, lines, clear.</summary>
Public Class ProgramEditTests
    ''' <summary>
    ''' Each editor starts from the same scale for axes 0 to 4, since gMR440AU_ScaleInfo is shared
    ''' between tests and J28 changes it. With Slct 1, ValueOf1Pulse(1) is 1, so data is whole
    ''' pulses. The editor is built with 2000, which the paste at row 1999 in J30 runs past.
    ''' </summary>
    Friend Shared Function NewEditor() As MR440AU_ProgramEdit
        For i = 0 To 4
            gMR440AU_ScaleInfo(i).Slct = 1
            gMR440AU_ScaleInfo(i).ValueOf1Pulse = {0, 1, 0.001, 0.01, 0.1}
        Next
        ' The setting is shared, so it is set again before each editor. J30 expects the paste
        ' question window twice, and that relies on this True.
        MR440AU_ProgramEdit.Set_PasteQuestionMng(True)
        Dim pe As New MR440AU_ProgramEdit(2000, True)
        pe.Show()
        Return pe
    End Function
    ''' <summary>
    ''' Find searches nested controls too. Indexing (0) throws if no grid of that name exists.
    ''' </summary>
    Friend Shared Function Grid(pe As Form) As DataGridView
        Return CType(pe.Controls.Find("DGV_Program", True)(0), DataGridView)
    End Function
    Private Shared Sub Click(pe As Form, name As String)
        CType(pe.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub
    ''' <summary>
    ''' A designer's WithEvents item is reached as a non-public instance property, so GetProperty is
    ''' used here rather than GetField.
    ''' </summary>
    Friend Shared Sub Menu(f As Form, name As String)
        CType(f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ToolStripItem).PerformClick()
    End Sub
    ''' <summary>Types text into a cell as a user does, then leaves the cell.</summary>
    Private Shared Sub Type(g As DataGridView, col As Integer, row As Integer, text As String)
        ' Moving the current cell to the row below ends the edit, so the grid's commit and
        ' validation handlers run as they do for a user. The 100 ms wait lets queued messages and
        ' any message box be handled. The row below must exist.
        g.CurrentCell = g(col, row)
        g.BeginEdit(True)
        g.EditingControl.Text = text
        g.CurrentCell = g(col, row + 1)
        Ui.WaitFor(Function() False, 100)
    End Sub
    ''' <summary>Presses keys on the window through the X server, as a user does (xdotool).</summary>
    Private Shared Sub Press(f As Form, keys As String)
        ' The keys go through the X server, so the form's own key handling runs rather than a set
        ' value. This needs xdotool on the path. The 300 ms wait lets the key events arrive.
        Diagnostics.Process.Start("xdotool", "key --window " & f.Handle.ToString() & " " & keys).WaitForExit()
        Ui.WaitFor(Function() False, 300)
    End Sub
    ''' <summary>
    ''' Selects the rectangle from (c1, r1) to (c2, r2), both corners included. If c2 &lt; c1 or r2
    ''' &lt; r1, nothing is selected.
    ''' </summary>
    Private Shared Sub Sel(g As DataGridView, c1 As Integer, r1 As Integer, c2 As Integer, r2 As Integer)
        g.ClearSelection()
        For r = r1 To r2
            For c = c1 To c2
                g(c, r).Selected = True
            Next
        Next
    End Sub

    <Fact>
    Public Sub J28_EditLine_ChecksAndRounds()
        Ui.Run(Sub()
                   Dim pe = NewEditor()
                   Dim g = Grid(pe)
                   ' Slct 3 picks ValueOf1Pulse(3) = 0.01 for axis 2. So "1.2345" in column 8
                   ' becomes 1.23, and column 12 shows 1.23 / 0.01 = 123 pulses.
                   gMR440AU_ScaleInfo(2).Slct = 3
                   Using a As New Answerer(DialogResult.OK)
                       Type(g, 1, 2, "abs")
                       ' With 1 unit per pulse, 12.6 rounds to 13, and column 6 shows the same 13.
                       Type(g, 2, 2, "12.6")
                       Type(g, 5, 2, "HOME")
                       Type(g, 7, 2, "INC")
                       Type(g, 8, 2, "1.2345")
                       Assert.Equal({"ABS", "13", "13", "HOME", "1.23", "123"},
                                    {g(1, 2).Value, g(2, 2).Value, g(6, 2).Value, g(5, 2).Value, g(8, 2).Value, g(12, 2).Value})
                       ' Valid input, lower case included, brings no message.
                       Assert.Empty(a.Seen)
                       ' Out of range, and full-width text in a comment: the old value comes back.
                       Type(g, 2, 2, "8388608")
                       Type(g, 5, 2, "ホーム")
                       Assert.Equal({"13", "HOME"}, {g(2, 2).Value, g(5, 2).Value})
                       ' Two inputs were refused, but only one message was seen, so one of them
                       ' brings back the old value without a dialog.
                       Assert.Equal({mProgram_DATAInput_Error_Message}, a.Seen)
                       ' A new command whose rules the data breaks clears it.
                       Type(g, 1, 2, "END")
                       ' The data cell of the line is emptied once END replaces ABS.
                       Assert.Equal("", g(2, 2).Value)
                   End Using
                   ' The close box (WM_CLOSE, as Close sends it) hides the window as Exit does.
                   pe.Close()
                   ' Close leaves the form neither disposed nor visible. Shown again, it keeps the
                   ' grid's contents.
                   Assert.False(pe.IsDisposed OrElse pe.Visible)
                   pe.Show()
                   Assert.Equal("END", g(1, 2).Value)
                   ' Close does not dispose the form, so the test does.
                   pe.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub J29_Check_MarksBannedCommandsAndBadData()
        Ui.Run(Sub()
                   Dim pe = NewEditor()
                   Dim g = Grid(pe)
                   g(1, 0).Value = "ABS" : g(2, 0).Value = "100"
                   g(1, 1).Value = "END"
                   Using a As New Answerer(DialogResult.OK)
                       Click(pe, "Btn_Edit_Check")
                       ' A program of ABS 100 ending in END passes Check with no message.
                       Assert.Empty(a.Seen)
                       g(1, 3).Value = "REP"                        ' no data
                       g(7, 4).Value = "RNY" : g(8, 4).Value = "5"  ' banned on Y
                       g(14, 5).Value = "OUT" : g(15, 5).Value = "12;1"  ' port 12 has no output
                       ' Three faulty lines give a return of -1 but only one message.
                       Assert.Equal(-1, pe.Check_Program(True))
                       Assert.Equal({mProgram_Check_Error_DATA_Message}, a.Seen)
                   End Using
                   ' The valid cell stays white, and each faulty cell is yellow.
                   Assert.Equal({Color.White, Color.Yellow, Color.Yellow, Color.Yellow},
                                {g(2, 0).Style.BackColor, g(2, 3).Style.BackColor, g(7, 4).Style.BackColor, g(15, 5).Style.BackColor})
                   pe.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub J30_CopyPasteCutDelete_LinesAndClear()
        Ui.Run(Sub()
                   Dim pe = NewEditor()
                   Dim g = Grid(pe)
                   g(1, 0).Value = "ABS" : g(2, 0).Value = "100" : g(6, 0).Value = "100" : g(5, 0).Value = "c0"
                   g(1, 1).Value = "JMP" : g(2, 1).Value = "5"
                   g(1, 11).Value = "END"
                   ' The answers go to the dialogs in the order they come. Cancel declines the
                   ' first paste question, OK accepts the second, and OK closes the over-rows
                   ' message.
                   Using a As New Answerer(DialogResult.Cancel, DialogResult.OK, DialogResult.OK, DialogResult.Yes)
                       ' A copy from Y through U pastes as a whole.
                       g(7, 3).Value = "ABS" : g(8, 3).Value = "100" : g(12, 3).Value = "100" : g(20, 3).Value = "END"
                       ' A block copied from column 7 to column 24 pastes whole from the single
                       ' cell chosen at (7, 4).
                       Sel(g, 7, 3, 24, 3) : Click(pe, "Btn_Edit_Copy")
                       Sel(g, 7, 4, 7, 4) : Click(pe, "Btn_Edit_Paste")
                       Assert.Equal({"ABS", "100", "END"}, {g(7, 4).Value, g(8, 4).Value, g(20, 4).Value})
                       Assert.Empty(a.Seen)
                       Sel(g, 1, 0, 5, 1) : Click(pe, "Btn_Edit_Copy")
                       ' Two copied rows pasted at row 10 would overwrite END in row 11, so the
                       ' question comes. Once declined, neither row changes.
                       Sel(g, 1, 10, 1, 10) : Click(pe, "Btn_Edit_Paste")  ' row 11 holds data: No
                       Assert.Equal({Nothing, "END"}, {g(1, 10).Value, g(1, 11).Value})
                       Click(pe, "Btn_Edit_Paste")                          ' Yes
                       Assert.Equal({"ABS", "100", "c0", "JMP", "5"}, {g(1, 10).Value, g(6, 10).Value, g(5, 10).Value, g(1, 11).Value, g(2, 11).Value})
                       ' Two rows at row 1999 need a row past the last, so the over-rows message
                       ' comes instead of the question.
                       Sel(g, 1, 1999, 1, 1999) : Click(pe, "Btn_Edit_Paste")  ' two rows past the end
                       Assert.Equal({"MR440AU_PasteQuestion", "MR440AU_PasteQuestion", mProgram_Paste_Error_OverRows_Message}, a.Seen)
                       Sel(g, 1, 10, 5, 10) : Click(pe, "Btn_Edit_Cut")
                       Sel(g, 1, 11, 2, 11) : Click(pe, "Btn_Edit_Delete")
                       Assert.Equal({"", "", "", "", ""}, {g(1, 10).Value, g(2, 10).Value, g(6, 10).Value, g(1, 11).Value, g(2, 11).Value})
                       ' Inserting at row 0 shifts ABS and JMP down one row. LineDel below shifts
                       ' them back.
                       Sel(g, 1, 0, 2, 0) : Click(pe, "Btn_Edit_LineIns")
                       Assert.Equal({"", "ABS", "JMP"}, {g(1, 0).Value, g(1, 1).Value, g(1, 2).Value})
                       Sel(g, 1, 0, 2, 0) : Click(pe, "Btn_Edit_LineDel")  ' Yes
                       Assert.Equal({"ABS", "JMP"}, {g(1, 0).Value, g(1, 1).Value})
                       ' This menu item empties the program lines.
                       Menu(pe, "XToolStripMenuItem")  ' Yes
                       Assert.Equal({"", ""}, {g(1, 0).Value, g(1, 1).Value})
                   End Using
                   pe.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Picking WTU in another line must not leak into the INC cell's editor. Leaving that cell must
    ''' keep INC and its data 100.
    ''' </summary>
    <Fact>
    Public Sub J28_EnterAndLeaveCmdCell_KeepsItsCommand()
        Ui.Run(Sub()
                   Dim pe = NewEditor()
                   Dim g = Grid(pe)
                   g(1, 9).Value = "INC" : g(2, 9).Value = "100"
                   ' WTU picked from the list in another line, then the INC cell entered and left.
                   g.CurrentCell = g(1, 0)
                   g.BeginEdit(True)
                   Dim cb = CType(g.EditingControl, ComboBox)
                   cb.SelectedIndex = cb.FindStringExact("WTU")
                   g.CurrentCell = g(1, 9)
                   g.BeginEdit(True)
                   Assert.Equal("INC", g.EditingControl.Text)
                   g.CurrentCell = g(1, 10)
                   Ui.WaitFor(Function() False, 100)
                   Assert.Equal({"WTU", "INC", "100"}, {g(1, 0).Value, g(1, 9).Value, g(2, 9).Value})
                   pe.Close()
               End Sub)
    End Sub

    ' J30 by keyboard: Ctrl+C on a line and Ctrl+V on another run the grid's copy and paste, and
    ' no cell takes the keys as typed text.
    <Fact>
    Public Sub J30_CtrlCCtrlV_CopiesTheLine()
        Ui.Run(Sub()
                   Dim pe = NewEditor()
                   Dim g = Grid(pe)
                   g(1, 0).Value = "ABS" : g(2, 0).Value = "500" : g(5, 0).Value = "OFFLINE"
                   ' The grid must hold focus for the keys sent to the window to reach it.
                   g.Focus()
                   g.CurrentCell = g(5, 0)
                   Sel(g, 1, 0, 5, 0)
                   Press(pe, "ctrl+c")
                   g.CurrentCell = g(1, 5)
                   Press(pe, "ctrl+v")
                   ' Leaving the row ends any edit a key may have started, so text typed by a key
                   ' would show in the assertion below.
                   g.CurrentCell = g(1, 6)
                   Ui.WaitFor(Function() False, 100)
                   Assert.Equal({"ABS", "500", "OFFLINE"}, {g(1, 5).Value, g(2, 5).Value, g(5, 5).Value})
                   pe.Close()
               End Sub)
    End Sub
End Class
