Imports System.Text.RegularExpressions
Imports MR440AUApp.MR440AU_CommDef

Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    '4軸の場合は2000

    'Prgramの検索結果保存項

    'Prgramの各項目指定数値チェック機能
    Public Function Check_ProgramEx(iAxis As Integer, iReg As Integer) As Integer
        ' Returns 1 when the command and DATA/TIM1 cell of row iReg pass every check for axis
        ' iAxis (1 to 4), and -1 at the first failed check. Any other iAxis leaves both column
        ' indices at 0.
        Dim dretn As Integer = 1
        Dim dCMD As String
        Dim iCol_CMD As Integer
        Dim iCol_DtTm1 As Integer
        Dim iLoop As Integer
        ' bCmd_Empty starts False and becomes True only when the "." end marker is reached. True
        ' therefore means the command is not in the table; it does not test whether the command
        ' cell itself is empty.
        Dim bCmd_Empty As Boolean
        Dim vDbl As Double
        Dim s_vDataTem() As String
        Dim ivDataTem As Integer
        Dim svDataTem As String
        Dim vDataTem As Object
        ' Unlike Check_Program, this function stops at the first failure, records nothing in
        ' mCheckError and marks no cells, so it suits checking a single row on its own. These two
        ' separate variables carry the row and column into Check_DATAOfCMD, the same way
        ' Check_Program passes RowNo and ColNo.
        Dim iReg_inf As Integer
        Dim icol_inf As Integer

        '指定された軸の該当のCOMMAND列番号の取得、およびDATA/TIM1列の取得実施
        Select Case iAxis
            ' Each axis selects a command column and the DATA/TIM1 column that goes with it. Every
            ' later read in this function uses only these two indices, so a wrong pair here makes
            ' each check read another axis's cells.
            Case 1
                iCol_CMD = 1
                iCol_DtTm1 = 2
            Case 2
                iCol_CMD = 7
                iCol_DtTm1 = 8
            Case 3
                iCol_CMD = DGVCMDCOLUMNS_Z
                iCol_DtTm1 = DGVCMDCOLUMNS_Z + 1
            Case 4
                iCol_CMD = DGVCMDCOLUMNS_U
                iCol_DtTm1 = DGVDATACOLUMNS_U
        End Select

        '指定した軸のCOMMAND項目の取得
        dCMD = DGV_Program.Rows(iReg).Cells(iCol_CMD).Value

        'レジスタ種別の検索（何でもよいのでチェックで使うのJumpとDataだけ抽出
        iLoop = 0
        ' The table has no length bound here, so it must end with an entry whose CmdStr is "." or
        ' this loop runs past its end.
        Do
            '指定軸のデータが""の場合
            If gMR440AU_UpLoadDownLoadInfo(iLoop).CmdStr = "." Then
                bCmd_Empty = True
                Exit Do
            '指定軸のCommandが一致した場合
            ElseIf (gMR440AU_UpLoadDownLoadInfo(iLoop).CmdStr = dCMD) Then
                Exit Do
            End If
            ' Entries are scanned in table order, so when a command appears twice, the first entry
            ' decides which DATAInfo format applies.
            iLoop += 1
        Loop

        ' A command not found in the table skips every check, so the row is reported valid (1).
        If bCmd_Empty = False Then
            '範囲チェックループ（データが""でない場合）
            '軸種別毎にUNINP、LN??がOKかチェックする
            Select Case iAxis
                ' Axis 1 has no banned list. Each later axis bans everything the one before it
                ' bans plus more: Z adds LN2, CW, CCW and CNT, and U adds LN3.
                Case 2
                    ' Example: "WTY" on axis 2 returns -1 here, before any format check, so
                    ' Check_DATAOfCMD is never called for that row.
                    If (dCMD = "RNY" OrElse dCMD = "RNZ" OrElse dCMD = "RNU" OrElse
                        dCMD = "WTY" OrElse dCMD = "WTZ" OrElse dCMD = "WTU") Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    End If
                Case 3
                    If (dCMD = "RNY" OrElse dCMD = "RNZ" OrElse dCMD = "RNU" OrElse
                        dCMD = "WTY" OrElse dCMD = "WTZ" OrElse dCMD = "WTU" OrElse
                        dCMD = "LN2" OrElse dCMD = "CW" OrElse dCMD = "CCW" OrElse
                        dCMD = "CNT") Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    End If
                Case 4
                    If (dCMD = "RNY" OrElse dCMD = "RNZ" OrElse dCMD = "RNU" OrElse
                        dCMD = "WTY" OrElse dCMD = "WTZ" OrElse dCMD = "WTU" OrElse
                        dCMD = "LN2" OrElse dCMD = "CW" OrElse dCMD = "CCW" OrElse
                        dCMD = "CNT" OrElse dCMD = "LN3") Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    End If
            End Select

            'リンクNo,LP2回数,F3のDATAの範囲をチェックする前に型をチェック
            Select Case gMR440AU_UpLoadDownLoadInfo(iLoop).DATAInfo
                Case 2
                    ' Double.TryParse also accepts a leading sign, an exponent such as "1E3" and
                    ' group separators, so all of these pass format 2.
                    If Not Double.TryParse(DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value, vDbl) Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    End If
                Case 3
                    ' Integer.TryParse rejects a null or empty string, so an empty DATA/TIM1 cell
                    ' fails this format. Leading and trailing spaces and a leading sign are
                    ' allowed, so " -5 " passes.
                    If Not Integer.TryParse(DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value, ivDataTem) Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    End If
                Case 4
                    ' Appending "" turns a Nothing cell into "", which splits into a single empty
                    ' part, so an empty cell fails the two-part length test. Example: "3;4" splits
                    ' into "3" and "4", both parse, and the row goes on to Check_DATAOfCMD.
                    s_vDataTem = (DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value & "").Split(";")
                    If s_vDataTem.Length <> 2 Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    Else
                        ' Each part goes through its own TryParse, so spaces around a part are
                        ' accepted: " 3 ; 4 " passes just as "3;4" does.
                        If Not Integer.TryParse(s_vDataTem(0), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If

                        If Not Integer.TryParse(s_vDataTem(1), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If
                    End If
                Case 5
                    s_vDataTem = (DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value & "").Split(";")
                    If s_vDataTem.Length <> 2 Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    Else
                        If Not Integer.TryParse(s_vDataTem(0), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If

                        If Not Integer.TryParse(s_vDataTem(1), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If
                    End If
                ' Exactly three parts are required. "1;2;3" passes, "1;2" fails on length, and
                ' "1;2;x" fails on the third TryParse.
                Case 6
                    s_vDataTem = (DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value & "").Split(";")
                    If s_vDataTem.Length <> 3 Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    Else
                        If Not Integer.TryParse(s_vDataTem(0), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If

                        If Not Integer.TryParse(s_vDataTem(1), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If

                        If Not Integer.TryParse(s_vDataTem(2), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If
                    End If
                Case 7
                    s_vDataTem = (DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value & "").Split(";")
                    If s_vDataTem.Length <> 2 Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    Else
                        If Not Integer.TryParse(s_vDataTem(0), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If

                        If Not Integer.TryParse(s_vDataTem(1), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If
                    End If
                Case 8
                    s_vDataTem = (DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value & "").Split(";")
                    If s_vDataTem.Length <> 2 Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    Else
                        If Not Integer.TryParse(s_vDataTem(0), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If

                        If Not Integer.TryParse(s_vDataTem(1), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If
                    End If
                Case 9
                    s_vDataTem = (DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value & "").Split(";")
                    ' With one part, the second test below is skipped by AndAlso, so "5" passes.
                    ' "5;6;7" fails here on length.
                    If s_vDataTem.Length <> 1 AndAlso s_vDataTem.Length <> 2 Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    Else
                        If Not Integer.TryParse(s_vDataTem(0), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If

                        If (s_vDataTem.Length = 2) AndAlso Not Integer.TryParse(s_vDataTem(1), ivDataTem) Then
                            dretn = -1
                            GoTo CHKJMPURN_END
                        End If
                    End If

                Case 10 'Long
                    If Not Integer.TryParse(DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value, vDbl) Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    End If
                Case 11 'Single
                    If Not Integer.TryParse(DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value, vDbl) Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    End If
                Case 12 'Double
                    If Not Integer.TryParse(DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value, vDbl) Then
                        dretn = -1
                        GoTo CHKJMPURN_END
                    End If
            End Select

            'DATA_of_CMDのcheck
            dCMD = DGV_Program.Rows(iReg).Cells(iCol_CMD).Value
            vDataTem = DGV_Program.Rows(iReg).Cells(iCol_DtTm1).Value
            iReg_inf = iReg
            icol_inf = iCol_DtTm1
            ' This is reached only after the format check for the command's DATAInfo passed, so
            ' Check_DATAOfCMD sees text in the expected shape. Unlike Check_Program, a passing
            ' cell is not rewritten through ReCal_InputValue or Set_DATAOfCMD; this function only
            ' reads the grid.
            If Check_DATAOfCMD(dCMD, vDataTem, iReg_inf, icol_inf) <> 1 Then
                dretn = -1
                GoTo CHKJMPURN_END
            End If
        End If

' Single exit point: every failure jumps here with dretn already set to -1.
CHKJMPURN_END:

        ' dretn is still 1 when the command was not found or every check passed. Only the GoTo
        ' paths change it to -1.
        Return dretn
    End Function

    ''' <summary>
    ''' Jumps the grid to the row typed in TextBox1 and selects the command cell of the axis chosen
    ''' by the radio buttons.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' iRowGoal is assigned only on the path where the text matches the pattern. Every other
        ' path exits before the grid is touched.
        Dim iRowGoal As Integer

        'trim
        TextBox1.Text = Trim(TextBox1.Text)

        'use only number
        TextBox1.Text = TextBox1.Text.Replace(",", "")
        ' Commas are removed first, so "1,234" is accepted as 1234. The pattern allows only 0 to
        ' 9999, and gProgramMax then sets the real upper bound (1999 when it is 2000).
        If Regex.IsMatch(TextBox1.Text, "^[0-9]{1,4}$") Then
            ' Parsed before the text is reformatted, because the formatted text contains commas
            ' again.
            iRowGoal = Integer.Parse(TextBox1.Text)
            ' The bound is exclusive. With gProgramMax at 2000, "2000" is rejected and "1999" is
            ' the highest row accepted.
            If iRowGoal >= gProgramMax Then
                MessageBox.Show("数値は0～" + Convert.ToString(gProgramMax - 1) + "を入力してください", "エラー")
                Exit Sub
            Else
                ' Reformatting adds group separators back, so "1234" becomes "1,234" in the text
                ' box and in the jump message. Leading zeros are also dropped: "0012" matches the
                ' pattern, is parsed as 12 and is shown as "12".
                TextBox1.Text = Format(CInt(TextBox1.Text), "#,##0")
            End If
        Else
            MessageBox.Show("数値を入力してください(0～" + Convert.ToString(gProgramMax - 1) + ")", "エラー")
            Exit Sub
        End If

        '指定された分だけ移動
        MessageBox.Show(TextBox1.Text + "へジャンプします", "操作")
        ' If no radio button is checked, only this row scroll happens and the current cell stays
        ' where it was.
        DGV_Program.FirstDisplayedScrollingRowIndex = iRowGoal

        'スライドバーの位置を移動
        If RadioButton1.Checked = True Then
            ' For the X axis the view scrolls to column 0 rather than to command column 1. The
            ' other axes start the view at their command column. Setting CurrentCell may scroll
            ' the grid further to bring that cell into view.
            DGV_Program.FirstDisplayedScrollingColumnIndex = 0
            DGV_Program.CurrentCell = DGV_Program(1, iRowGoal)
        ElseIf RadioButton2.Checked = True Then
            DGV_Program.FirstDisplayedScrollingColumnIndex = 7
            DGV_Program.CurrentCell = DGV_Program(7, iRowGoal)
        ElseIf RadioButton3.Checked = True Then
            DGV_Program.FirstDisplayedScrollingColumnIndex = DGVCMDCOLUMNS_Z
            DGV_Program.CurrentCell = DGV_Program(DGVCMDCOLUMNS_Z, iRowGoal)
        ElseIf RadioButton4.Checked = True Then
            DGV_Program.FirstDisplayedScrollingColumnIndex = DGVCMDCOLUMNS_U
            DGV_Program.CurrentCell = DGV_Program(DGVCMDCOLUMNS_U, iRowGoal)
        End If
    End Sub


    ''' <summary>
    ''' Searches the chosen axis, or all four in X, Y, Z, U order, and shows the first match.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim sAxis As String
        Dim sItems As String
        Dim sStr As String
        ' iRtn starts at 1, so axes that are not chosen do not block the later blocks. For "Z"
        ' only the third block calls Search_Exe.
        Dim iRtn As Integer = 1
        Dim axis_pos As Integer
        Dim ipos As Integer

        '検索項目取得
        sAxis = CStr(ComboBox1.SelectedItem)
        ' CStr(Nothing) is an empty string, so an empty selection in either combo box is caught by
        ' the String.Empty tests below.
        sItems = CStr(ComboBox2.SelectedItem)
        sStr = TextBox2.Text

        '検索項目チェック
        If sAxis = String.Empty Then
            ' The checks run in order and exit at the first empty field, so only one error message
            ' is shown per click.
            MessageBox.Show("軸を選択してください", "エラー")
            Exit Sub
        ElseIf sItems = String.Empty Then
            MessageBox.Show("項目を選択してください", "エラー")
            Exit Sub
        ElseIf sStr = String.Empty Then
            MessageBox.Show("検索文字を入力してください", "エラー")
            Exit Sub
        End If

        'test
        MessageBox.Show("指定された条件で検索を行います", "テスト")

        ' Only the count is reset. Navigation reads gFindCell up to gFindCellNum, so older entries
        ' past it are ignored.
        gFindCellNum = 0
        ipos = 0
        ' ipos is passed ByRef, so the results of each axis are appended after those of the
        ' previous one. A return of 2 (limit reached) stops the remaining axes.
        If sAxis = "X" OrElse sAxis = "ALL" Then
            axis_pos = 1
            ' The axis_pos value is a base column, and Search_Exe adds the item offset to it. Each
            ' call appends to the shared gFindCell array at ipos.
            iRtn = Search_Exe(sItems, sStr, axis_pos, ipos)
        End If

        If iRtn = 1 Then
            If sAxis = "Y" OrElse sAxis = "ALL" Then
                axis_pos = 6
                iRtn = Search_Exe(sItems, sStr, axis_pos, ipos)
            End If
        End If

        If iRtn = 1 Then
            If sAxis = "Z" OrElse sAxis = "ALL" Then
                ' The base columns passed per axis are 1, 6, 12 and 17. Search_Exe adds 0 to 4 to
                ' these for the chosen item.
                axis_pos = DGVDPULSECOLUMNS_Y
                iRtn = Search_Exe(sItems, sStr, axis_pos, ipos)
            End If
        End If

        If iRtn = 1 Then
            If sAxis = "U" OrElse sAxis = "ALL" Then
                axis_pos = DGVTIMCOLUMNS_Z
                iRtn = Search_Exe(sItems, sStr, axis_pos, ipos)
            End If
        End If

        ' gFindCellNum is also the count shown in TextBox3. When it is 0, gFindCellPos is left
        ' unchanged, but the navigation buttons test the count first, so they do nothing.
        If gFindCellNum = 0 Then
            MessageBox.Show("検索文字に一致するセルが見つかりませんでした", "テスト")
        Else
            MessageBox.Show("検索文字に一致するセルが見つかりました", "テスト")
            If iRtn = 2 Then
                MessageBox.Show("検索一致数が上限に達しています", "テスト")
            End If
            'display最上部に最初に見つかった方の位置を移動
            gFindCellPos = 0
            ' gFindCellPos is reset here, so Previous and Next start from this first match. The
            ' first match comes from the earliest axis in X, Y, Z, U order and, within an axis,
            ' from the first item searched.
            DGV_Program.CurrentCell = gFindCell(gFindCellPos)
            DGV_Program.FirstDisplayedScrollingRowIndex = gFindCell(gFindCellPos).RowIndex
            If gFindCell(gFindCellPos).ColumnIndex < DGVTIMCOLUMNS_Y Then
                DGV_Program.FirstDisplayedScrollingColumnIndex = 0
            Else
                DGV_Program.FirstDisplayedScrollingColumnIndex = DGVREG2Cells
            End If
        End If

        'FoundCnt
        TextBox3.Text = Convert.ToString(gFindCellNum)
    End Sub

    ''' <summary>
    ''' Moves to the previous match. It stops at the first match and does not wrap.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        ' The message appears on every click, even when there is no earlier match to move to.
        MessageBox.Show("現在の検索結果位置から一つ前の位置を検索します", "テスト")

        If gFindCellNum <> 0 Then
            ' gFindCellPos is meaningful only while gFindCellNum is non-zero, which is why the
            ' count is tested first.
            If gFindCellPos <> 0 Then
                '検索結果一つ前に移動
                gFindCellPos -= 1

                DGV_Program.CurrentCell = gFindCell(gFindCellPos)
                DGV_Program.FirstDisplayedScrollingRowIndex = gFindCell(gFindCellPos).RowIndex
                If gFindCell(gFindCellPos).ColumnIndex < DGVTIMCOLUMNS_Y Then
                    DGV_Program.FirstDisplayedScrollingColumnIndex = 0
                Else
                    DGV_Program.FirstDisplayedScrollingColumnIndex = DGVREG2Cells
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves to the next match. It stops at the last match and does not wrap.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        MessageBox.Show("現在の検索結果位置から一つ後の位置を検索します", "テスト")
        If gFindCellNum <> 0 Then
            ' The last valid position is gFindCellNum - 1. With 3 matches, positions 0 and 1
            ' advance, and position 2 stays where it is.
            If (gFindCellPos + 1) <> gFindCellNum Then
                '検索結果一つ後に移動
                gFindCellPos += 1

                DGV_Program.CurrentCell = gFindCell(gFindCellPos)
                DGV_Program.FirstDisplayedScrollingRowIndex = gFindCell(gFindCellPos).RowIndex
                If gFindCell(gFindCellPos).ColumnIndex < DGVREG2Cells Then
                    DGV_Program.FirstDisplayedScrollingColumnIndex = 0
                Else
                    DGV_Program.FirstDisplayedScrollingColumnIndex = DGVREG2Cells
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans rows 0 to gProgramMax - 1 for cells equal to sStr in column axis_pos plus an offset:
    ''' CMD 0, DATA 1, SPD 2, TIM 3, COMMENT 4. Returns 2 when ipos reaches PROGRAMMAX_MODE1,
    ''' otherwise 1.
    ''' </summary>
    Private Function Search_Exe(sItems As String, sStr As String, axis_pos As Integer, ByRef ipos As Integer) As Integer
        Dim iRtn As Integer = 1
        Dim iRLoop As Integer

        ' sItems must equal one of the six names exactly. Any other text falls through every
        ' branch, finds nothing and returns 1 with ipos unchanged.
        If sItems = "CMD" Then
            For iRLoop = 0 To (gProgramMax - 1)
                ' The cell value is compared with sStr as a whole, so "AB" does not match a cell
                ' holding "ABC". Button9 rejects an empty sStr, so empty cells never match.
                If DGV_Program.Rows(iRLoop).Cells(axis_pos).Value = sStr Then
                    ' The cell object itself is stored, so later navigation can use its RowIndex
                    ' and ColumnIndex directly.
                    gFindCell(ipos) = DGV_Program(axis_pos, iRLoop)
                    ' gFindCellNum and ipos rise together and stay equal, because Button9 resets
                    ' both to 0 before the first call of a search.
                    gFindCellNum += 1
                    ipos += 1
                    ' ipos counts matches across all calls of one search. If axis X found 1990,
                    ' axis Y stops after 10 more. gFindCell must therefore hold at least
                    ' PROGRAMMAX_MODE1 entries.
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next
        ElseIf sItems = "DATA" Then
            For iRLoop = 0 To (gProgramMax - 1)
                If DGV_Program.Rows(iRLoop).Cells(axis_pos + 1).Value = sStr Then
                    gFindCell(ipos) = DGV_Program(axis_pos + 1, iRLoop)
                    gFindCellNum += 1
                    ipos += 1
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next
        ElseIf sItems = "SPD" Then
            For iRLoop = 0 To (gProgramMax - 1)
                If DGV_Program.Rows(iRLoop).Cells(axis_pos + 2).Value = sStr Then
                    gFindCell(ipos) = DGV_Program(axis_pos + 2, iRLoop)
                    gFindCellNum += 1
                    ipos += 1
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next
        ElseIf sItems = "TIM" Then
            For iRLoop = 0 To (gProgramMax - 1)
                If DGV_Program.Rows(iRLoop).Cells(axis_pos + 3).Value = sStr Then
                    gFindCell(ipos) = DGV_Program(axis_pos + 3, iRLoop)
                    gFindCellNum += 1
                    ipos += 1
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next
        ElseIf sItems = "COMMENT" Then
            For iRLoop = 0 To (gProgramMax - 1)
                If DGV_Program.Rows(iRLoop).Cells(axis_pos + 4).Value = sStr Then
                    gFindCell(ipos) = DGV_Program(axis_pos + 4, iRLoop)
                    gFindCellNum += 1
                    ipos += 1
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next
        ElseIf sItems = "ALL" Then
            'CMD Search
            For iRLoop = 0 To (gProgramMax - 1)
                ' Within ALL, every CMD match from top to bottom comes first, then DATA, SPD, TIM
                ' and COMMENT, so results are grouped by item and not by row. Example: a CMD match
                ' in row 50 is listed before a DATA match in row 3.
                If DGV_Program.Rows(iRLoop).Cells(axis_pos).Value = sStr Then
                    gFindCell(ipos) = DGV_Program(axis_pos, iRLoop)
                    gFindCellNum += 1
                    ipos += 1
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        ' This jump leaves all remaining item loops of this call. Button9 then
                        ' skips the remaining axes because the result is 2.
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next

            'DATA Search
            For iRLoop = 0 To (gProgramMax - 1)
                If DGV_Program.Rows(iRLoop).Cells(axis_pos + 1).Value = sStr Then
                    gFindCell(ipos) = DGV_Program(axis_pos + 1, iRLoop)
                    gFindCellNum += 1
                    ipos += 1
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next

            'SPD Search
            For iRLoop = 0 To (gProgramMax - 1)
                If DGV_Program.Rows(iRLoop).Cells(axis_pos + 2).Value = sStr Then
                    gFindCell(ipos) = DGV_Program(axis_pos + 2, iRLoop)
                    gFindCellNum += 1
                    ipos += 1
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next

            'TIM Search
            For iRLoop = 0 To (gProgramMax - 1)
                If DGV_Program.Rows(iRLoop).Cells(axis_pos + 3).Value = sStr Then
                    gFindCell(ipos) = DGV_Program(axis_pos + 3, iRLoop)
                    gFindCellNum += 1
                    ipos += 1
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next

            'COMMENT Search
            For iRLoop = 0 To (gProgramMax - 1)
                If DGV_Program.Rows(iRLoop).Cells(axis_pos + 4).Value = sStr Then
                    gFindCell(ipos) = DGV_Program(axis_pos + 4, iRLoop)
                    gFindCellNum += 1
                    ipos += 1
                    If ipos = PROGRAMMAX_MODE1 Then
                        iRtn = 2
                        GoTo SEARCH_EXE_END
                    End If
                End If
            Next
        End If

SEARCH_EXE_END:

        ' The result is 1 when the scan finished below the limit, even if it found nothing, and 2
        ' when the limit stopped it.
        Return iRtn
    End Function

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        MessageBox.Show("保存してあるファイルを読み出します", "テスト")

    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        MessageBox.Show("プログラムおよびパラメータ/モードの設定情報をファイルに保存します", "テスト")

    End Sub

    ''' <summary>
    ''' Order matters. The monitor timer is stopped before the checks, every early exit restarts it,
    ''' and the normal path restarts it only after the edit rows are cleared.
    ''' </summary>
    Private Sub DownLoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownLoadToolStripMenuItem.Click
        ' This is a bit mask of the axes whose Run flag is set after the dialog: axis 1 is 1, 2 is
        ' 2, 3 is 4 and 4 is 8.
        Dim iDULNO_Surs As Integer

        iDULNO_Surs = 0

        'Debugメッセージ領域クリア
        If mDbg_MSg = 1 Then
            ' The debug text is cleared first, so after a refused run it shows only the reason
            ' from this click.
            Dbg_Msg.Text = ""
        End If

        '通信ポートがOPENされているかチェック
        If gMR440AU_Select.gSerialPort Is Nothing Then
        Else
            ' If the port is missing or closed, the handler does nothing: the timer is not
            ' stopped, so there is nothing to restart.
            If gMR440AU_Select.gSerialPort.IsOpen Then
                'timerを止める（モニタの半端な表示を避ける）
                MR440AU_Main.MainTimerMng_StopReq()

                'パラメーター設定中、他が動作中は実行せず
                If Check_OperationExe(RunningReq.Req_MR440AUAccess) <> 1 Then
                    ' Both refusal paths restart the timer themselves because the jump to the end
                    ' bypasses the normal restart.
                    If mDbg_MSg = 1 Then
                        Dbg_Msg.Text = "他が動作中のため、実行できません"
                    End If
                    'timerを再度開始する
                    MR440AU_Main.MainTimerMng_StartReq()
                    ' The jump also skips the gMR440AU_Running_Mng assignments, so the flag is not
                    ' changed on a refused run.
                    GoTo PG_DOWNLOAD_END
                End If

                'いずれかの軸がドライブ中の場合は実行せず
                If Check_DriveState(1 + 2 + 4 + 8) = 1 Then
                    ' The check passes all four axis bits, 1 + 2 + 4 = 8 = 15, the same bit values
                    ' this handler builds into iDULNO_Surs below.
                    If mDbg_MSg = 1 Then
                        Dbg_Msg.Text = "いずれかの軸がドライブ中のため、実行できません"
                    End If
                    'timerを再度開始する
                    MR440AU_Main.MainTimerMng_StartReq()
                    GoTo PG_DOWNLOAD_END
                End If

                '動作中を示すフラグセット(Program関連が動作中の設定)
                gMR440AU_Running_Mng = 2

                '軸選択フォーム表示
                Dim DULSelform = New MR440AU_DULoadSlct(Me, 1, 15)
                ' ShowDialog blocks until the selection form closes, so the Run flags read next
                ' are the ones present after the dialog ends.
                DULSelform.ShowDialog()

                'DUL実行後の通信ポート状態チェック
                If gMR440AU_Select.gSerialPort.IsOpen = False Then
                    GoTo PG_DOWNLOAD_04C2
                End If

PG_DOWNLOAD_04C2:
                '選択された軸データのDisplay領域をクリア
                If gPrgEditDULoadInfo(1).Run = True Then
                    ' Example: Run set on axes 1 and 3 gives 1 Or 4 = 5. When no axis is flagged,
                    ' Clear_EditRow receives 0.
                    iDULNO_Surs = iDULNO_Surs Or 1
                End If
                If gPrgEditDULoadInfo(2).Run = True Then
                    iDULNO_Surs = iDULNO_Surs Or 2
                End If
                If gPrgEditDULoadInfo(3).Run = True Then
                    iDULNO_Surs = iDULNO_Surs Or 4
                End If
                If gPrgEditDULoadInfo(4).Run = True Then
                    iDULNO_Surs = iDULNO_Surs Or 8
                End If

                ' This clear runs even when the port closed during the dialog, and the running
                ' flag and timer are restored after it in either case.
                Clear_EditRow(iDULNO_Surs)

                '動作終了を示すフラグセット
                gMR440AU_Running_Mng = 0

                'タイマー再開
                MR440AU_Main.MainTimerMng_StartReq()
            End If
        End If
PG_DOWNLOAD_END:
    End Sub
    ''' <summary>
    ''' Same sequence as the download handler, plus scaling of the command data.
    ''' </summary>
    Private Sub UpLoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpLoadToolStripMenuItem.Click
        ' The same axis bit mask as in the download handler is built here, from the same
        ' gPrgEditDULoadInfo Run flags.
        Dim iDULNO_Surs As Integer

        iDULNO_Surs = 0

        'Debugメッセージ領域クリア
        If mDbg_MSg = 1 Then
            Dbg_Msg.Text = ""
        End If

        '通信ポートがOPENされているかチェック
        If gMR440AU_Select.gSerialPort Is Nothing Then
        Else
            If gMR440AU_Select.gSerialPort.IsOpen Then
                'timerを止める（モニタの半端な表示を避ける）
                MR440AU_Main.MainTimerMng_StopReq()

                'パラメーター設定中、他が動作中は実行せず
                If Check_OperationExe(RunningReq.Req_MR440AUAccess) <> 1 Then
                    ' As in the download handler, each refusal restarts the timer before jumping,
                    ' because the normal restart at the end is bypassed.
                    If mDbg_MSg = 1 Then
                        Dbg_Msg.Text = "他が動作中のため、実行できません"
                    End If
                    'timerを再度開始する
                    MR440AU_Main.MainTimerMng_StartReq()
                    GoTo PG_UPLOAD_END
                End If

                'いずれかの軸がドライブ中の場合は実行せず
                If Check_DriveState(1 + 2 + 4 + 8) = 1 Then
                    If mDbg_MSg = 1 Then
                        Dbg_Msg.Text = "いずれかの軸がドライブ中のため、実行できません"
                    End If
                    'timerを再度開始する
                    MR440AU_Main.MainTimerMng_StartReq()
                    GoTo PG_UPLOAD_END
                End If

                '動作中を示すフラグセット(Program関連が動作中の設定)
                gMR440AU_Running_Mng = 2

                '軸選択フォーム表示
                Dim DULSelform = New MR440AU_DULoadSlct(Me, 2, 15)
                ' The second constructor argument differs from the download handler's, and that
                ' value is the only difference in how the dialog is opened.
                DULSelform.ShowDialog()

                'DUL実行後の通信ポート状態チェック
                If gMR440AU_Select.gSerialPort.IsOpen = False Then
                    '通信ポートが閉じられた場合、ProgramのScaleDataをいじらない
                    GoTo PG_UPLOAD_04C2
                End If

                '指令データのスケール設定
                Set_ScaleDATAOfCMD()

' Set_ScaleDATAOfCMD is skipped when the port closed during the dialog, but the edit rows are
' still cleared and the timer restarted.
PG_UPLOAD_04C2:
                '選択された軸データのDisplay領域をクリア
                If gPrgEditDULoadInfo(1).Run = True Then
                    iDULNO_Surs = iDULNO_Surs Or 1
                End If
                If gPrgEditDULoadInfo(2).Run = True Then
                    iDULNO_Surs = iDULNO_Surs Or 2
                End If
                If gPrgEditDULoadInfo(3).Run = True Then
                    iDULNO_Surs = iDULNO_Surs Or 4
                End If
                If gPrgEditDULoadInfo(4).Run = True Then
                    iDULNO_Surs = iDULNO_Surs Or 8
                End If
                ' Clearing happens after the scaling step, so Set_ScaleDATAOfCMD runs before the
                ' selected axes' edit rows are cleared.
                Clear_EditRow(iDULNO_Surs)

                '動作終了を示すフラグセット
                gMR440AU_Running_Mng = 0

                'タイマー再開
                MR440AU_Main.MainTimerMng_StartReq()
            End If
        End If
PG_UPLOAD_END:
    End Sub

    ''' <summary>
    ''' The edit menu does no work of its own. Cut, Paste and Delete call the Ex routines, while
    ''' Copy and Undo call the plain ones.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        Cut_MngEx()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        Copy_Mng()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        Paste_MngEx()
    End Sub

    Private Sub DeletToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeletToolStripMenuItem.Click
        Delete_MngEx()
    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click
        Undo_Mng()
    End Sub

    ''' <summary>
    ''' Insert and Delete act on whole lines through LineInsert_Mng and LineDelete_Mng, separately
    ''' from the cell-level Delete_MngEx used by DeletToolStripMenuItem.
    ''' </summary>
    Private Sub InsertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertToolStripMenuItem.Click
        LineInsert_Mng()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        LineDelete_Mng()
    End Sub

    Private Sub XToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles XToolStripMenuItem.Click
        ' Axis bits are the same as for Clear_EditRow: X 1, Y 2, Z 4, U 8, all 15.
        Clear_CommMnf(1)
    End Sub

    Private Sub YToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles YToolStripMenuItem.Click
        Clear_CommMnf(2)
    End Sub

    Private Sub ZToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZToolStripMenuItem.Click
        Clear_CommMnf(4)
    End Sub

    Private Sub UToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UToolStripMenuItem.Click
        Clear_CommMnf(8)
    End Sub

    Private Sub ALLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ALLToolStripMenuItem.Click
        ' A single call with the combined mask covers all four axes, instead of four separate
        ' calls.
        Clear_CommMnf(15)
    End Sub

End Class
