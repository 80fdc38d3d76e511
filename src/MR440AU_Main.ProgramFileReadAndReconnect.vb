' Loads a program table, its per-row pulse values and four scale entries from text files into the
' program edit grid and the shared scale info. It also shows load and save error messages and
' handles switching to another MR unit. ReadFile_Program fills each grid row's four blocks of
' command columns, and ReadFile_Program_Pulse fills the single columns between those blocks; both
' count rows from zero and stop at gProgramMax, so the two readers line up row by row.
' ReadFile_Scale reads the '# SCALE' section that comes before '# PROGRAM'. Chg_MR_Click pauses
' cyclic reading and asks for confirmation, then hands over to ReconnectMng, which saves state,
' tears down the child forms and reopens the selection dialog.
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    ''=========================================================================================
    '	機能：	プログラム表示
    '	引数：	iFile		:読込むファイル
    '	戻値：	1           :正常, -1:異常
    '	備考：	なし
    ''=========================================================================================
    Public Function ReadFile_Program(ByVal iFile As StreamReader) As Long
        Dim mStr As String = ""
        Dim mTmp As String
        Dim mBuf() As String
        Dim mSeqCount As Integer = 0
        Dim retVal As Long = 1

        ' If the edit form is already open it is brought forward; otherwise Show makes it visible.
        If (Me.mMR440AU_ProgramEdit.Visible() = True) Then
            Me.mMR440AU_ProgramEdit.Activate()
        End If
        Me.mMR440AU_ProgramEdit.Show()

        Dim Line As Integer = 0

        mStr = iFile.ReadLine()
        While (mStr IsNot Nothing)

            If (mStr.IndexOf("# PROGRAM") <> -1) Then
                mSeqCount = 1
                ' The line right after the marker is read here and then overwritten by the read at
                ' the bottom of the loop, so it is never parsed.
                mStr = iFile.ReadLine()
            ElseIf (mStr.IndexOf("# PRGEND") = -1) Then
                If (mSeqCount = 1) Then
                    mTmp = replaceColon(mStr)

                    mBuf = mTmp.ToString.Split(":"c)
                    ' A line with fewer than 15 fields is rejected, as is one whose field count
                    ' differs from 20 and exceeds mCSVCommaMaxNum; lines of 15 to 19 fields pass,
                    ' and the missing fields of the fourth block (fields 15 to 19) are left blank.
                    If (mBuf.Length < 15) OrElse ((mBuf.Length <> 20) AndAlso (mBuf.Length > Me.mCSVCommaMaxNum)) Then
                        retVal = -1
                        Exit While
                    End If

                    ' Double quotes are removed from every field after the split.
                    For i As Integer = 0 To mBuf.Length - 1
                        mBuf(i) = mBuf(i).Replace("""", "")
                    Next

                    ' A line holds four blocks of five fields, and field Index of block b goes to
                    ' grid column base+Index, with bases 1, 7, 14 and 20. For example, field 12
                    ' (block 2, Index 2) lands in column 16. This loop covers Index 0 to 3; the
                    ' fifth field of each block is handled below.
                    For Index As Integer = 0 To 3
                        If Index = 0 Then
                            ' The first field of each block is uppercased and converted to narrow
                            ' characters by StrConv with vbNarrow; the other fields are copied
                            ' unchanged.
                            Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((1 + Index)).Value = StrConv(mBuf(Index).ToUpper(), vbNarrow)
                            Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((7 + Index)).Value = StrConv(mBuf(Index + 5).ToUpper(), vbNarrow)
                            Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((14 + Index)).Value = StrConv(mBuf(Index + 10).ToUpper(), vbNarrow)
                            ' A 15-field line has no fourth block, so columns 20 to 23 are set to
                            ' empty strings rather than keeping earlier contents.
                            If (Index + 15) < mBuf.Length Then
                                Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((20 + Index)).Value = StrConv(mBuf(Index + 15).ToUpper(), vbNarrow)
                            Else
                                Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((20 + Index)).Value = ""
                            End If
                        Else
                            Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((1 + Index)).Value = mBuf(Index)
                            Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((7 + Index)).Value = mBuf(Index + 5)
                            Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((14 + Index)).Value = mBuf(Index + 10)
                            If (Index + 15) < mBuf.Length Then
                                Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((20 + Index)).Value = mBuf(Index + 15)
                            Else
                                Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells((20 + Index)).Value = ""
                            End If
                        End If
                    Next
                    ' The fifth fields go to columns 5, 11, 18 and 24, and each is written as
                    ' empty when MR440AU_CommDef.IsZenkaku returns True for it.
                    If MR440AU_CommDef.IsZenkaku(mBuf(4)) Then
                        Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(5).Value = ""
                    Else
                        Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(5).Value = mBuf(4)
                    End If
                    If MR440AU_CommDef.IsZenkaku(mBuf(9)) Then
                        Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(11).Value = ""
                    Else
                        Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(11).Value = mBuf(9)
                    End If
                    If MR440AU_CommDef.IsZenkaku(mBuf(14)) Then
                        Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(18).Value = ""
                    Else
                        Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(18).Value = mBuf(14)
                    End If
                    If 19 < mBuf.Length Then
                        If MR440AU_CommDef.IsZenkaku(mBuf(19)) Then
                            Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(24).Value = ""
                        Else
                            Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(24).Value = mBuf(19)
                        End If
                    Else
                        Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(24).Value = ""
                    End If

                    ' Set_DATAOfCMD is called once per block, only after every cell of the row is
                    ' filled, with the block's first two cells and the column of the second cell.
                    Me.mMR440AU_ProgramEdit.Set_DATAOfCMD(CStr(Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(1).Value), CStr(Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(2).Value), Line, 2)
                    Me.mMR440AU_ProgramEdit.Set_DATAOfCMD(CStr(Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(7).Value), CStr(Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(8).Value), Line, 8)
                    Me.mMR440AU_ProgramEdit.Set_DATAOfCMD(CStr(Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(14).Value), CStr(Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(15).Value), Line, 15)
                    Me.mMR440AU_ProgramEdit.Set_DATAOfCMD(CStr(Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(20).Value), CStr(Me.mMR440AU_ProgramEdit.DGV_Program.Rows(Line).Cells(21).Value), Line, 21)

                    Line = Line + 1
                    ' With gProgramMax of 100, row 99 is written, Line becomes 100 and the loop
                    ' ends without reading any further lines.
                    If (Line > (Me.mMR440AU_ProgramEdit.gProgramMax - 1)) Then
                        Exit While
                    End If
                End If
            Else
                Exit While
            End If

            mStr = iFile.ReadLine()
        End While
        Me.Activate()
        Return (retVal)
    End Function

    ''' <summary>
    ''' Fills columns 6, 12, 19 and 25 from four-field lines that follow a line equal to '#
    ''' PROGRAM_PULSE'. Unlike in ReadFile_Program, the marker must match the whole line, no line
    ''' after it is skipped, and no end marker is checked. Reading therefore runs to end of file or
    ''' gProgramMax rows, and any line without exactly four fields returns -1.
    ''' </summary>
    Public Function ReadFile_Program_Pulse(ByVal iFile As StreamReader) As Integer
        Dim mStr As String = ""
        Dim mTmp As String
        Dim mBuf() As String
        Dim mSeqCount As Integer = 0
        Dim retVal As Integer = 1

        If (Me.mMR440AU_ProgramEdit.Visible() = True) Then
            Me.mMR440AU_ProgramEdit.Activate()
        End If
        Me.mMR440AU_ProgramEdit.Show()
        Dim line As Integer = 0
        mStr = iFile.ReadLine()
        While (mStr IsNot Nothing)

            If (mStr = "# PROGRAM_PULSE") Then
                mSeqCount = 1
            Else
                If (mSeqCount = 1) Then
                    mTmp = replaceColon(mStr)

                    mBuf = mTmp.ToString.Split(":"c)
                    If (mBuf.Length <> 4) Then
                        retVal = -1
                        Exit While
                    End If


                    For i As Integer = 0 To 3
                        mBuf(i) = mBuf(i).Replace("""", "")
                    Next

                    Me.mMR440AU_ProgramEdit.DGV_Program.Rows(line).Cells(6).Value = mBuf(0)
                    Me.mMR440AU_ProgramEdit.DGV_Program.Rows(line).Cells(12).Value = mBuf(1)
                    Me.mMR440AU_ProgramEdit.DGV_Program.Rows(line).Cells(19).Value = mBuf(2)
                    Me.mMR440AU_ProgramEdit.DGV_Program.Rows(line).Cells(25).Value = mBuf(3)
                    line += 1
                    If (line > (Me.mMR440AU_ProgramEdit.gProgramMax - 1)) Then
                        Exit While
                    End If
                End If
            End If

            mStr = iFile.ReadLine()
        End While

        ' The edit form is hidden again after loading and the main form is activated.
        Me.mMR440AU_ProgramEdit.Hide()
        Me.Activate()
        Return (retVal)
    End Function

    ''' <summary>
    ''' The first line after '# SCALE' chooses a selection for each of four entries, and the next
    ''' four lines give per-pulse values. The result is -1 on a bad field count, a non-numeric
    ''' value, too many trailing lines, or when no '# SCALE' marker appears before the end or a '#
    ''' PROGRAM' line.
    ''' </summary>
    Public Function ReadFile_Scale(ByVal iFile As StreamReader) As Long
        Dim mStr As String = ""
        Dim mBuf() As String
        Dim mSeq As Integer = 0
        Dim retVal As Long = 1

        mSeq = 0

        mStr = iFile.ReadLine()
        While (mStr IsNot Nothing)

            ' This test runs before the Select Case, so a '# PROGRAM' line ends reading even
            ' before '# SCALE' appears, which leaves mSeq at 0 and the result -1.
            If (mStr.IndexOf("# PROGRAM") <> -1) Then
                Exit While
            End If

            Select Case mSeq
                Case 0
                    If (mStr.IndexOf("# SCALE") <> -1) Then
                        mSeq = mSeq + 1
                    End If
                Case 1
                    mBuf = mStr.ToString.Split(","c)
                    ' This applies the same field-count rule as ReadFile_Program with a minimum of
                    ' 4, and only the first four fields are used.
                    If (mBuf.Length < 4) OrElse ((mBuf.Length <> 4) AndAlso (mBuf.Length > Me.mCSVCommaMaxNum)) Then
                        retVal = -1
                        GoTo Exit_While
                    End If

                    For Index As Integer = 1 To 4
                        ' Codes "0" to "3" map to Slct 1 to 4, so "2" gives 3, and any other text
                        ' falls back to 1. BefSlct always receives the same value as Slct.
                        Select Case mBuf(Index - 1)
                            Case "0"
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).Slct = 1
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).BefSlct = 1
                            Case "1"
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).Slct = 2
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).BefSlct = 2
                            Case "2"
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).Slct = 3
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).BefSlct = 3
                            Case "3"
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).Slct = 4
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).BefSlct = 4
                            Case Else
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).Slct = 1
                                MR440AU_CommDef.gMR440AU_ScaleInfo(Index).BefSlct = 1
                        End Select
                    Next


                    mSeq = mSeq + 1
                ' The four lines after the selection line fill ValueOf1Pulse(1) to (4) of every
                ' entry; the line read with mSeq 3 stores its numbers at index 2. A parse failure
                ' returns -1 and keeps the values already stored.
                Case 2, 3, 4, 5
                    Dim mTempVal As Double
                    mBuf = mStr.ToString.Split(","c)
                    If (mBuf.Length < 4) OrElse ((mBuf.Length <> 4) AndAlso (mBuf.Length > Me.mCSVCommaMaxNum)) Then
                        retVal = -1
                        GoTo Exit_While
                    End If

                    For Index As Integer = 1 To 4
                        If (Double.TryParse(mBuf(Index - 1), mTempVal) = True) Then
                            MR440AU_CommDef.gMR440AU_ScaleInfo(Index).ValueOf1Pulse(mSeq - 1) = mTempVal
                        Else
                            retVal = -1
                            GoTo Exit_While
                        End If
                    Next

                    mSeq = mSeq + 1
                Case Else
                    ' Lines after the fourth value line are ignored but counted. The 95th such
                    ' line before '# PROGRAM' makes mSeq 101 and the result -1.
                    mSeq = mSeq + 1
                    If (mSeq > 100) Then
                        retVal = -1
                        GoTo Exit_While
                    End If
            End Select

            mStr = iFile.ReadLine()
        End While
        ' GoTo Exit_While jumps past this test, so retVal keeps the -1 set by the failing step.
        If (mSeq = 0) Then
            retVal = -1
        End If

Exit_While:

        Return (retVal)
    End Function

    ''' <summary>
    ''' An error kind of 16777487 selects mMain_Open_Error_OtherRun_Message, and every other value
    ''' keeps the default message.
    ''' </summary>
    Private Sub FileReadError_Disp(ByVal iErrKind As Long)
        Dim msg As String = MR440AU_Message.mMain_Open_Error_NoRun_Message
        Select Case iErrKind
            Case 16777487
                msg = MR440AU_Message.mMain_Open_Error_OtherRun_Message
            Case Else
        End Select
        MessageBox.Show(msg, MR440AU_Message.mComm_Info_Error)
    End Sub

    ''' <summary>
    ''' This is the save counterpart of FileReadError_Disp and uses the same test on the error kind.
    ''' </summary>
    Private Sub FileSaveError_Disp(ByVal iErrKind As Long)
        Dim msg As String = MR440AU_Message.mMain_Save_Error_NoRun_Message
        Select Case iErrKind
            Case 16777487
                msg = MR440AU_Message.mMain_Save_Error_OtherRun_Message
            Case Else
        End Select
        MessageBox.Show(msg, MR440AU_Message.mComm_Info_Error)
    End Sub

    Private Sub Chg_MR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Chg_MR.Click
        ' The read timer is stopped and the pending cyclic read awaited before the operation
        ' check.
        Me.ReadReq_Timer.Enabled = False
        Call Wait_CycleRead_Rcv()
        ' When the check refuses, or the user declines below, the timer restarts only if the
        ' serial port exists and is open; otherwise it stays stopped.
        If (MR440AU_CommDef.Check_OperationExe(RunningReq.Req_CommChange) <> 1) Then
            Call Debug_Disp("動作要求で不可とされたため、接続変更は出来ません")

            If (MR440AU_CommDef.gMR440AU_Select.gSerialPort IsNot Nothing) Then
                If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                    Call ReStart_ReadReq_Timer(True)
                End If
            End If
            Return
        End If

        ' Button2 makes No the default answer.
        If MessageBox.Show(MR440AU_Message.mMain_MRSelect_Confirm_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            If (MR440AU_CommDef.gMR440AU_Select.gSerialPort IsNot Nothing) Then
                If (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True) Then
                    Call ReStart_ReadReq_Timer(True)
                End If
            End If
            Exit Sub
        End If
        Call ReconnectMng()
    End Sub

    Public Sub ReconnectMng(Optional ByVal iInit As Boolean = False)

        ' Signal names and operation history are saved while the current selection's SWNo and Mode
        ' are still set, before the port data is cleared below.
        Call mMR440AU_IO.Save_SignalName()

        Save_OperationHistory(MR440AU_CommDef.gMR440AU_Select.SWNo, MR440AU_CommDef.gMR440AU_Select.Mode)


        If (mMR440AU_ParameterMode.Visible = True) Then
            mMR440AU_ParameterMode.Hide()
        End If

        If (mMR440AU_ProgramEdit.Visible = True) Then
            mMR440AU_ProgramEdit.Hide()
        End If

        If (mMR440AU_IO.Visible = True) Then
            mMR440AU_IO.Hide()
        End If

        If (mMR440AU_Version.Visible = True) Then
            mMR440AU_Version.Hide()
        End If

        Me.ThreadEnd_Main = False

        ' MR管理用記憶 データの消去
        Call Clear_MngSerialPort(False)

        ' The program edit form is closed and disposed rather than only hidden, so its grid
        ' contents do not survive the reconnect.
        If (mMR440AU_ProgramEdit IsNot Nothing) AndAlso (mMR440AU_ProgramEdit.IsDisposed = False) Then
            mMR440AU_ProgramEdit.Close()
            mMR440AU_ProgramEdit.Dispose()
        End If
        mInit_Flag = 1

        ' When iInit is True, the MR440AU_Select constructor that takes True is used.
        If (iInit = True) Then
            mMR440AU_Select = New MR440AU_Select(True)
        Else
            mMR440AU_Select = New MR440AU_Select()
        End If

        ' The main form is hidden and minimized while the selection dialog is shown modally.
        Me.Hide()
        Me.WindowState = FormWindowState.Minimized
        ' Cancelling with iInit True closes the main form with mAppEnd_Mng set. Cancelling with
        ' iInit False falls through and restores the main form just as OK does.
        If (mMR440AU_Select.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
            If (iInit = True) Then
                mMR440AU_Select.Dispose()
                Me.mAppEnd_Mng = True
                Me.Close()
                Return
            End If
        End If
        Me.mAppEnd_Mng = False
        Me.WindowState = FormWindowState.Normal
        Call MyBase.Show()
        ' The dialog is disposed only after the main form is shown again.
        mMR440AU_Select.Dispose()

        Me.CommInfo_Disp()
        ' Mono raises no second Activated for a window that comes back from a modal dialog, so the
        ' reconnect starts here as well; where Show has raised it already, the port is found open.
        Call MR_Main_Activated(Me, EventArgs.Empty)

    End Sub

End Class
