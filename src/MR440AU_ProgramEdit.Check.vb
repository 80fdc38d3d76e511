' Validates the four command/data column pairs of the program grid DGV_Program, row by row. For
' each row whose command is found in gMR440AU_UpLoadDownLoadInfo, it first rejects commands barred
' from that pair. It then checks the data cell's format against the entry's DATAInfo code and asks
' Check_DATAOfCMD to judge the value. Rows that pass have their data rewritten through
' ReCal_InputValue and handed to Set_DATAOfCMD. Failures are collected per pair in mCheckError,
' with the count in CheckErrorLevel; when display is requested, failing cells are painted yellow,
' one message is shown and the grid scrolls to the first failure.
Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 1 when every checked row passes and -1 when at least one cell failed. iDisp only
    ''' controls the message, highlighting and scrolling. The checks, the rewriting of passing
    ''' values, the calls to Set_DATAOfCMD and the clearing of earlier yellow marks all happen
    ''' either way.
    ''' </summary>
    Public Function Check_Program(ByVal iDisp As Boolean) As Integer
        Dim Ret As Integer = 1
        Dim I As Integer
        Dim S As String
        Dim Find As Boolean
        Dim J As Integer
        Dim KK As Double
        Dim LL As Integer
        Dim SP() As String
        ' Indexed 1 to 4, one counter per column pair; element 0 is not used. Each counter is also
        ' the next free slot in mCheckError for that pair, so recording an error writes at the
        ' counter and then increments it.
        Dim CheckErrorLevel(4) As Integer
        Dim ColCmd As Integer
        Dim ColData As Integer
        Dim IX As Integer
        Dim CmdStr As String
        Dim DATAStr As Object
        Dim RowNo As Integer
        Dim ColNo As Integer
        Dim DispNo As Integer
        Dim PM As String

        ' Empties the error slots of all four pairs, indexes 0 through gProgramMax, before any new
        ' failures are recorded.
        For IX = 1 To 4 Step 1
            For I = 0 To gProgramMax Step 1
                mCheckError(IX, I).Row = -1 : mCheckError(IX, I).Col = -1 : mCheckError(IX, I).Value = ""
            Next I
        Next IX

        ' Resets the command and data cells of all four pairs to white, so that only failures
        ' found in this run can end up yellow.
        For I = 0 To gProgramMax - 1 Step 1
            DGV_Program.Rows(I).Cells(1).Style.BackColor = Color.White
            DGV_Program.Rows(I).Cells(7).Style.BackColor = Color.White
            DGV_Program.Rows(I).Cells(DGVCMDCOLUMNS_Z).Style.BackColor = Color.White
            DGV_Program.Rows(I).Cells(DGVCMDCOLUMNS_U).Style.BackColor = Color.White
            DGV_Program.Rows(I).Cells(2).Style.BackColor = Color.White
            DGV_Program.Rows(I).Cells(8).Style.BackColor = Color.White
            DGV_Program.Rows(I).Cells(15).Style.BackColor = Color.White
            DGV_Program.Rows(I).Cells(DGVDATACOLUMNS_U).Style.BackColor = Color.White
        Next I

        ' Pairs are scanned in order 1 to 4, and that order also decides which pair's first
        ' failure the view scrolls to at the end.
        For IX = 1 To 4 Step 1
            Select Case IX
                Case 1
                    ColCmd = 1
                    ColData = 2
                Case 2
                    ColCmd = 7
                    ColData = 8
                Case 3
                    ColCmd = DGVCMDCOLUMNS_Z
                    ColData = 15
                Case 4
                    ColCmd = DGVCMDCOLUMNS_U
                    ColData = DGVDATACOLUMNS_U
            End Select
            CheckErrorLevel(IX) = 0

            ' Each row yields at most one error per pair. Every failing check records the cell and
            ' then either continues to the next row or is the last check for that row, so a pair's
            ' count never exceeds gProgramMax.
            For I = 0 To gProgramMax - 1 Step 1
                S = DGV_Program.Rows(I).Cells(ColCmd).Value
                Find = False
                J = 0
                ' Linear search of the command table, which must end with an entry whose CmdStr is
                ' "." for the loop to stop. J stops on the first entry equal to S. Find becomes
                ' True only when the "." entry is reached first, meaning the command has no entry
                ' in the table.
                Do
                    If gMR440AU_UpLoadDownLoadInfo(J).CmdStr = "." Then
                        Find = True
                        Exit Do
                    End If
                    If gMR440AU_UpLoadDownLoadInfo(J).CmdStr = S Then Exit Do
                    J += 1
                Loop
                ' Rows whose command has no entry in the table get no check at all and are never
                ' counted as errors.
                If Find = False Then
                    ' Some commands are barred from pairs 2 to 4, and each later pair bars a
                    ' longer list. Pair 2 bars the six RN and WT commands, pair 3 also LN2, CW,
                    ' CCW and CNT, and pair 4 also LN3; pair 1 bars none. A barred command is
                    ' marked on the command cell, and its data is not checked.
                    Select Case IX
                        Case 2
                            If S = "RNY" OrElse S = "RNZ" OrElse S = "RNU" OrElse S = "WTY" OrElse S = "WTZ" OrElse S = "WTU" Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColCmd
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColCmd).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        Case 3
                            If S = "RNY" OrElse S = "RNZ" OrElse S = "RNU" OrElse S = "WTY" OrElse S = "WTZ" OrElse S = "WTU" OrElse S = "LN2" OrElse S = "CW" _
                                OrElse S = "CCW" OrElse S = "CNT" Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColCmd
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColCmd).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        Case 4
                            If S = "RNY" OrElse S = "RNZ" OrElse S = "RNU" OrElse S = "WTY" OrElse S = "WTZ" OrElse S = "WTU" OrElse S = "LN2" OrElse S = "CW" _
                                OrElse S = "CCW" OrElse S = "CNT" OrElse S = "LN3" Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColCmd
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColCmd).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                    End Select

                    ' DATAInfo of the matched entry picks the format the data cell must have. A
                    ' code not listed here skips the format step and goes straight to
                    ' Check_DATAOfCMD. On any format failure the data cell is recorded and the row
                    ' ends there.
                    Select Case gMR440AU_UpLoadDownLoadInfo(J).DATAInfo
                        ' Code 2 needs a value that parses as a Double, such as "1.5"; code 3
                        ' below needs a whole number.
                        Case 2
                            If Double.TryParse(DGV_Program.Rows(I).Cells(ColData).Value, KK) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        Case 3
                            If Integer.TryParse(DGV_Program.Rows(I).Cells(ColData).Value, LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        Case 4
                            ' Appending "" turns a Nothing cell into an empty string before
                            ' splitting, which yields one empty part and so fails the count test.
                            ' For code 4, "10;20" gives two parts that both parse and passes,
                            ' while "10;20;" gives three parts and fails.
                            SP = (DGV_Program.Rows(I).Cells(ColData).Value & "").Split(";")
                            If SP.Length <> 2 Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(0), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(1), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        ' Code 5 uses the same rule as code 4: exactly two semicolon-separated
                        ' whole numbers.
                        Case 5
                            SP = (DGV_Program.Rows(I).Cells(ColData).Value & "").Split(";")
                            If SP.Length <> 2 Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(0), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(1), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        ' Code 6 needs exactly three whole numbers. For example "1;2;3" passes,
                        ' while "1;2" fails the count test.
                        Case 6
                            SP = (DGV_Program.Rows(I).Cells(ColData).Value & "").Split(";")
                            If SP.Length <> 3 Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(0), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(1), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(2), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        ' Codes 7 and 8 repeat the two-number rule of code 4.
                        Case 7
                            SP = (DGV_Program.Rows(I).Cells(ColData).Value & "").Split(";")
                            If SP.Length <> 2 Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(0), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(1), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        Case 8
                            SP = (DGV_Program.Rows(I).Cells(ColData).Value & "").Split(";")
                            If SP.Length <> 2 Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(0), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(1), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        ' Code 9 takes one or two whole numbers. "5" and "5;6" pass; "5;" fails
                        ' because its second part is empty, and "" fails because its only part
                        ' does not parse.
                        Case 9
                            SP = (DGV_Program.Rows(I).Cells(ColData).Value & "").Split(";")
                            If SP.Length <> 1 AndAlso SP.Length <> 2 Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If Integer.TryParse(SP(0), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                            If SP.Length = 2 AndAlso Integer.TryParse(SP(1), LL) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        ' Codes 10, 11 and 12 each need the whole cell to parse as an integer, so
                        ' "1.5" fails here though it passes code 2.
                        Case 10
                            If Integer.TryParse(DGV_Program.Rows(I).Cells(ColData).Value, KK) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        Case 11
                            If Integer.TryParse(DGV_Program.Rows(I).Cells(ColData).Value, KK) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                        Case 12
                            If Integer.TryParse(DGV_Program.Rows(I).Cells(ColData).Value, KK) = False Then
                                mCheckError(IX, CheckErrorLevel(IX)).Row = I
                                mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                                mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                                CheckErrorLevel(IX) += 1
                                Continue For
                            End If
                    End Select
                    ' Ret is still 1 at this point, because it only changes after all pairs are
                    ' scanned. The comparison below therefore treats any result other than 1 from
                    ' Check_DATAOfCMD as a failure. RowNo and ColNo carry the position of the data
                    ' cell.
                    CmdStr = DGV_Program.Rows(I).Cells(ColCmd).Value
                    DATAStr = DGV_Program.Rows(I).Cells(ColData).Value
                    RowNo = I : ColNo = ColData
                    If Check_DATAOfCMD(CmdStr, DATAStr, RowNo, ColNo) <> Ret Then
                        mCheckError(IX, CheckErrorLevel(IX)).Row = I
                        mCheckError(IX, CheckErrorLevel(IX)).Col = ColData
                        mCheckError(IX, CheckErrorLevel(IX)).Value = DGV_Program.Rows(I).Cells(ColData).Value
                        CheckErrorLevel(IX) += 1
                    Else
                        ' Only non-empty data is rewritten. ReCal_InputValue receives the command,
                        ' the data column's name and the current value, and whatever PM holds
                        ' afterwards is written back to the cell. The rewrite comes before
                        ' Set_DATAOfCMD so that call sees the new value.
                        If DGV_Program.Rows(I).Cells(ColData).Value <> "" Then
                            PM = DGV_Program.Rows(I).Cells(ColData).Value
                            ReCal_InputValue(DGV_Program.Rows(I).Cells(ColCmd).Value, DGV_Program.Columns(ColData).Name, DGV_Program.Rows(I).Cells(ColData).Value, PM)
                            DGV_Program.Rows(I).Cells(ColData).Value = PM
                        End If
                        ' Runs for every row that passed Check_DATAOfCMD, empty data included.
                        Set_DATAOfCMD(DGV_Program.Rows(I).Cells(ColCmd).Value, DGV_Program.Rows(I).Cells(ColData).Value, I, ColData)
                    End If
                End If

            Next I

        Next IX

        ' Any recorded failure in any pair makes the result -1.
        For IX = 1 To 4 Step 1
            If CheckErrorLevel(IX) <> 0 Then
                Ret = -1
                Exit For
            End If
        Next IX

        ' The message is shown once, for the first pair in order 1 to 4 that has failures. DispNo
        ' stays 0 when nothing failed, and then no scrolling happens.
        If iDisp = True Then
            DispNo = 0
            For IX = 1 To 4 Step 1
                If CheckErrorLevel(IX) <> 0 Then
                    MessageBox.Show(MR440AU_Message.mProgram_Check_Error_DATA_Message, MR440AU_Message.mComm_Info_Error)
                    DispNo = IX
                    Exit For
                End If
            Next IX
            ' Every recorded failure in every pair is painted yellow. These are command cells for
            ' barred commands and data cells for all other failures.
            For IX = 1 To 4 Step 1
                If CheckErrorLevel(IX) <> 0 Then
                    For I = 0 To CheckErrorLevel(IX) - 1 Step 1
                        DGV_Program.Rows(mCheckError(IX, I).Row).Cells(mCheckError(IX, I).Col).Style.BackColor = Color.Yellow
                    Next I
                End If
            Next IX
            ' Scrolls only to the first failure of the pair in DispNo, and only along an axis
            ' where that cell's row or column is not already on screen.
            If DispNo <> 0 Then
                If DGV_Program.Rows(mCheckError(DispNo, 0).Row).Displayed = False Then
                    DGV_Program.FirstDisplayedScrollingRowIndex = mCheckError(DispNo, 0).Row
                End If
                If DGV_Program.Columns(mCheckError(DispNo, 0).Col).Displayed = False Then
                    ' The first displayed column is set one to the left of the failing column, so
                    ' for a failure in column 8 the view starts at column 7.
                    DGV_Program.FirstDisplayedScrollingColumnIndex = mCheckError(DispNo, 0).Col - 1
                End If

            End If
        End If

        Check_Program = Ret

    End Function

End Class
