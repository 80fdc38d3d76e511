' Pastes, cuts and deletes cells on the DGV_Program grid using form-level state.
' SelectedCellsInfo, with its counts, axis range and flags, holds the copied cells, and
' Check_SelectCells and Check_SelectCells_REGAndMinMax examine the current selection. Paste_MngEx
' validates the target, repeats the copied block downward to fill the selection, and maps the
' copied axis span onto the target axes. It then writes the cells, checking each data value
' against its command, recalculates the data cells and marks the range with Set_EditRow. Cut_MngEx
' blanks the selection with extra pulse-column handling driven by the same flags, while Cut_Mng
' and Delete_Mng simply blank the selected cells. Cut and delete leave column 0 and DGVREG2Cells
' alone, and paste steps over them.
Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    '■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□'
    '  メンバー変数宣言                                                          '
    '■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□'

    '■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□'
    '  定数宣言                                                             '
    '■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□■□'

#Region "貼り付け処理Ex"
    '----------------------------------------------------------------
    ' 処理概要 ： 貼り付け処理Ver.2
    ' パラメータ： 無し
    ' 戻り値　　： 無し
    '----------------------------------------------------------------
    Private Sub Paste_MngEx()

        ' Filled by Check_SelectCells_REGAndMinMax. From how they are used below, celln and cells
        ' are the first and last selected rows, and celle and celll are the first and last
        ' selected columns of the paste target.
        Dim celln As Integer
        Dim cells As Integer
        Dim celle As Integer
        Dim celll As Integer
        ' Command column paired with the data column being written. It is chosen again for every
        ' data cell, so its starting value is never used for a check.
        Dim selectedCommandcol As Integer = 1
        Dim pastecellrow As Integer
        Dim pastecellcol As Integer
        Dim pastecelldatapulsecol As Integer
        ' Number of times the copied block is stacked downward inside the target selection.
        Dim pastecellrownum As Integer
        Dim flgcolumncheck As Boolean
        ' Set when Check_DATAOfCMD rejects any data cell. The paste carries on, and one message is
        ' shown at the end.
        Dim flgdatacheck As Boolean = False

        ' The checks run in order and each exits before the grid is touched. They cover no
        ' selection, a zero result from Check_SelectCells_REGAndMinMax (reported with the REG-only
        ' message), a non-rectangular selection, and an empty copy buffer (SelectedCellNum = 0).
        If DGV_Program.SelectedCells.Count = 0 Then
            MessageBox.Show(MR440AU_Message.mProgram_Paste_Error_NoSelect_Message, MR440AU_Message.mComm_Info_Error)
            Exit Sub
        ElseIf Check_SelectCells_REGAndMinMax(celln, cells, celle, celll) = 0 Then
            MessageBox.Show(MR440AU_Message.mProgram_Paste_Error_REGOnly_Message, MR440AU_Message.mComm_Info_Error)
            Exit Sub
        ElseIf Check_SelectCells_Rectangle(celln, cells, celle, celll) = 0 Then
            MessageBox.Show(MR440AU_Message.mProgram_Paste_Error_NonRectangular_Message, MR440AU_Message.mComm_Info_Error)
            Exit Sub
        ElseIf SelectedCellNum = 0 Then
            MessageBox.Show(MR440AU_Message.mProgram_Paste_Error_NoCopyData_Message, MR440AU_Message.mComm_Info_Error)
            Exit Sub
        End If

        'ペースト可能か？（列範囲のチェック）
        'ペースト先の始点がREGの場合は次の列から
        If celle = 0 OrElse celle = DGVREG2Cells Then
            ' Column 0 and DGVREG2Cells are REG columns that paste never writes, so a target
            ' starting on one begins one column to the right.
            pastecellcol = celle + 1
        Else
            pastecellcol = celle
        End If

        flgcolumncheck = False

        'ペースト先のカラムがコピーデータ領域以外の場合
        Select Case SelectedCellsInfo(0).Col
            Case 1, 7, 14, 20
                Select Case pastecellcol
                    Case 1, 7, 14, DGVCMDCOLUMNS_U
                        flgcolumncheck = True
                    Case Else
                End Select
            Case 2, 8, 15, 21
                Select Case pastecellcol
                    Case 2, 8, 15, DGVDATACOLUMNS_U
                        flgcolumncheck = True
                    Case Else
                End Select
            Case 3, 9, 16, 22
                Select Case pastecellcol
                    Case 3, 9, 16, DGVSPDCOLUMNS_U
                        flgcolumncheck = True
                    Case Else
                End Select
            Case 4, 10, 17, 23
                Select Case pastecellcol
                    Case 4, 10, 17, DGVTIMCOLUMNS_U
                        flgcolumncheck = True
                    Case Else
                End Select
            Case 5, 11, 18, 24
                Select Case pastecellcol
                    Case 5, 11, 18, DGVCMTCOLUMNS_U
                        flgcolumncheck = True
                    Case Else
                End Select
            Case Else
        End Select

        If flgcolumncheck = False Then
            MessageBox.Show(MR440AU_Message.mProgram_Paste_Error_BadColumns_Message, MR440AU_Message.mComm_Info_Error)
            Exit Sub
        End If

        '列範囲オーバーチェック
        'ロー範囲オーバーチェック
        pastecellrow = celln + SelectedCellRowNum
        ' pastecellrow is the first row after the pasted block. With gProgramMax at 100, a 10-row
        ' copy at row 95 gives 105 and is refused, while at row 90 it gives 100 and passes. Only
        ' the first block is checked here; repeats stay inside the selected rows.
        If pastecellrow > gProgramMax Then
            MessageBox.Show(MR440AU_Message.mProgram_Paste_Error_OverRows_Message, MR440AU_Message.mComm_Info_Error)
            ' The label only ends the Sub, so at this point nothing has been written.
            GoTo Paste_MngEx_NG '終了
        End If
        ' The end column is computed from the raw celle, not the REG-adjusted start. If the block
        ' starts left of DGVREG2Cells and reaches it, the end moves one further, because the write
        ' loop will step over that REG column.
        pastecellcol = celle + SelectedCellColNum
        If celle < DGVREG2Cells Then
            If pastecellcol >= DGVREG2Cells Then
                pastecellcol += 1
            End If
        End If
        ' The block may end at most one column past the U-axis pulse column.
        If pastecellcol > DGVDPULSECOLUMNS_U + 1 Then
            MessageBox.Show(MR440AU_Message.mProgram_Paste_Error_OverColumns_Message, MR440AU_Message.mComm_Info_Error)
            GoTo Paste_MngEx_NG '終了
        End If

        'ローリピート用（右方向の連続貼り付け）
        pastecellrownum = 1

        ' Repeats equal the whole number of copied blocks that fit in the selected rows. Selecting
        ' rows 10 to 15 (6 rows) with a 2-row copy gives 3 repeats. Selecting fewer rows than were
        ' copied gives 0, which is raised to 1. Math.Floor returns a Double that is converted on
        ' assignment.
        pastecellrownum = System.Math.Floor((cells - celln + 1) / SelectedCellRowNum)

        If pastecellrownum < 1 Then pastecellrownum = 1

        ' A result of 1 from Check_SelectCells_DataExistEx means the paste would overwrite
        ' something. The dialog appears only when Get_PasteQuestionMng is True, and any result
        ' other than OK abandons the paste. Using disposes the dialog even when the GoTo leaves
        ' the block.
        If Check_SelectCells_DataExistEx(celln, cells, celle, celll, pastecellrownum) = 1 Then
            If Get_PasteQuestionMng() = True Then         '設定が質問モードならば確認を行う
                Using dlgPasteQuestion As New MR440AU_PasteQuestion()
                    If dlgPasteQuestion.ShowDialog(Me) <> DialogResult.OK Then GoTo Paste_MngEx_NG
                End Using
            End If
        End If

        'StartAxisをチェック
        Dim axis(4) As Boolean
        ' Cal_Axis_SelectedCells fills these with axis values that the code below treats as 1, 2,
        ' 4 and 8 for X, Y, Z and U, matching the _Y, _Z and _U constant suffixes.
        Dim pastecellstartaxis As Integer
        Dim pastecellendaxis As Integer

        '貼り付け先の軸選択範囲
        Cal_Axis_SelectedCells(celle, celll, pastecellstartaxis, pastecellendaxis)

        ' pcsa becomes the number of axes the target spans, worked out from the start axis and the
        ' gap to the end axis. Start 1 with gaps 0, 1, 3 and 7 gives 1 to 4 axes. Start 2 with gap
        ' 2 gives 2 axes, and gap 6 (Y to U) gives 3. Start 4 with gap 4 gives 2. Any other gap
        ' abandons the paste, and a start outside 1, 2, 4 or 8 leaves pcsa at 0.
        Dim pcsa As Integer
        '貼り付け先の軸選択範囲に合わせて実データの軸範囲を指定する
        Select Case pastecellstartaxis
            Case 1
                Select Case pastecellendaxis - pastecellstartaxis
                    Case 0
                        pcsa = 1
                    Case 1
                        pcsa = 2
                    Case 3
                        pcsa = 3
                    Case 7
                        pcsa = 4
                    Case 2
                        GoTo Paste_MngEx_NG
                    Case Else
                        GoTo Paste_MngEx_NG '終了
                End Select
            Case 2
                Select Case pastecellendaxis - pastecellstartaxis
                    Case 0
                        pcsa = 1
                    Case 2
                        pcsa = 2
                    Case 4, 6
                        pcsa = 3
                    Case 1, 3
                        GoTo Paste_MngEx_NG
                    Case Else
                        GoTo Paste_MngEx_NG '終了
                End Select
            Case 4
                Select Case pastecellendaxis - pastecellstartaxis
                    Case 0
                        pcsa = 1
                    Case 4
                        pcsa = 2
                    Case Else
                        GoTo Paste_MngEx_NG '終了
                End Select
            Case 8
                Select Case pastecellendaxis - pastecellstartaxis
                    Case 0
                        pcsa = 1
                    Case Else
                        GoTo Paste_MngEx_NG '終了
                End Select
            Case Else
        End Select

        ' The same axis count is worked out for the copy buffer from SelectedCellStartAxis and
        ' SelectedCellEndAxis, with the same refusals.
        Dim copycsa As Integer
        'コピーデータの軸選択範囲に合わせて実データの軸範囲を指定する
        Select Case SelectedCellStartAxis
            Case 1
                Select Case SelectedCellEndAxis - SelectedCellStartAxis
                    Case 0
                        copycsa = 1
                    Case 1
                        copycsa = 2
                    Case 3
                        copycsa = 3
                    Case 7
                        copycsa = 4
                    Case 2
                        GoTo Paste_MngEx_NG
                    Case Else
                        GoTo Paste_MngEx_NG '終了
                End Select
            Case 2
                Select Case SelectedCellEndAxis - SelectedCellStartAxis
                    Case 0
                        copycsa = 1
                    Case 2
                        copycsa = 2
                    Case 4, 6
                        copycsa = 3
                    Case 1, 3
                        GoTo Paste_MngEx_NG
                    Case Else
                        GoTo Paste_MngEx_NG '終了
                End Select
            Case 4
                Select Case SelectedCellEndAxis - SelectedCellStartAxis
                    Case 0
                        copycsa = 1
                    Case 4
                        copycsa = 2
                    Case Else
                        GoTo Paste_MngEx_NG '終了
                End Select
            Case 8
                Select Case SelectedCellEndAxis - SelectedCellStartAxis
                    Case 0
                        copycsa = 1
                    Case Else
                        GoTo Paste_MngEx_NG '終了
                End Select
            Case Else
        End Select

        'コピーした軸選択範囲と貼り付け先の軸選択範囲で貼り付ける実データの軸範囲を指定する
        If pcsa <> copycsa Then
            Select Case copycsa - pcsa
                Case 0
                Case 1
                    Select Case pastecellendaxis
                        Case 1
                            pastecellendaxis = 2
                        Case 2
                            pastecellendaxis = 4
                        Case 4
                            pastecellendaxis = 8
                        Case Else
                    End Select
                Case 2
                    Select Case pastecellendaxis
                        Case 1
                            pastecellendaxis = 4
                        Case 2
                            pastecellendaxis = 8
                        Case Else
                    End Select
                Case 3
                    If pastecellendaxis = 1 Then pastecellendaxis = 8
                Case Else
            End Select
        End If

        '貼り付けるカラム位置
        Select Case pastecellstartaxis
            Case 1
                axis(1) = True
                Select Case pastecellendaxis
                    Case 1
                        '軸単独
                        axis(2) = False
                        axis(3) = False
                        axis(4) = False
                    Case 2
                        '軸２つ
                        axis(2) = True

                        axis(3) = False
                        axis(4) = False
                    Case 4
                        '軸３つ
                        axis(2) = True
                        axis(3) = True

                        axis(4) = False
                    Case 8
                        '軸全部
                        axis(2) = True
                        axis(3) = True
                        axis(4) = True
                    Case Else
                        axis(1) = False
                        axis(2) = False
                        axis(3) = False
                        axis(4) = False
                End Select
            ' A start of Y never recalculates X. An end of 1 lies below the start, so nothing is
            ' recalculated.
            Case 2
                'X軸は除く（最終的に削除）
                axis(1) = False
                axis(2) = True
                Select Case pastecellendaxis
                    Case 1
                        axis(1) = False
                        axis(2) = False
                        axis(3) = False
                        axis(4) = False
                    Case 2
                        '軸単独
                        axis(3) = False
                        axis(4) = False
                    Case 4
                        '軸２つ
                        axis(3) = True

                        axis(4) = False
                    Case 8
                        '軸全部
                        axis(3) = True
                        axis(4) = True
                    Case Else
                        axis(1) = False
                        axis(2) = False
                        axis(3) = False
                        axis(4) = False
                End Select
            ' A start of Z recalculates Z, and also U when the end axis is 8. Ends of 1 or 2 lie
            ' below the start and clear all flags.
            Case 4
                'X、Y軸は除く（最終的に削除）
                axis(1) = False
                axis(2) = False
                axis(3) = True
                Select Case pastecellendaxis
                    Case 1
                        axis(1) = False
                        axis(2) = False
                        axis(3) = False
                        axis(4) = False
                    Case 2
                        axis(1) = False
                        axis(2) = False
                        axis(3) = False
                        axis(4) = False
                    Case 4
                        '軸単独
                        axis(4) = False
                    Case 8
                        '軸全部
                        axis(4) = True
                    Case Else
                        axis(1) = False
                        axis(2) = False
                        axis(3) = False
                        axis(4) = False
                End Select
            ' A start of U recalculates only the U axis, whatever the end axis is.
            Case 8
                'X、Y、Z軸は除く（最終的に削除）
                axis(1) = False
                axis(2) = False
                axis(3) = False
                axis(4) = True
        End Select

        '----------------------------------------------------------------
        ' カットフラグ及び貼り付け実行
        '----------------------------------------------------------------
        Dim copycellRow As Integer
        ' First target row of the current repeat.
        Dim pastecellcelln As Integer
        Dim pastecellstcol As Integer
        Dim pastecelledcol As Integer
        ' Index into SelectedCellsInfo, which is read in row-then-column order. It is reset for
        ' every repeat, so each repeat writes the same copied cells again.
        Dim pastecellcount As Integer

        Dim selecteddatarow As Integer
        Dim pastecelldatarow As Integer
        Dim formuladataval As String
        Dim shoselectdata As Integer


        'ペーストのセル数カウント用
        pastecellcount = 0

        pastecellcelln = celln
        'ペースト先の始点がREGの場合は次の列から
        If celle = 0 OrElse celle = DGVREG2Cells Then
            pastecellstcol = celle + 1
        Else
            pastecellstcol = celle
        End If

        ' The column cursor for each row. The REG skip below can push it one step to the right.
        pastecelledcol = pastecellstcol

        shoselectdata = 0

        'ローをリピートする数
        For copycellRow = 1 To pastecellrownum
            'ペーストのセル数カウント用
            pastecellcount = 0

            ' Each repeat starts one copied block lower. With celln 10 and a 2-row copy, repeats
            ' start at rows 10, 12 and 14.
            pastecellcelln = celln + SelectedCellRowNum * (copycellRow - 1)
            'LOOP Row
            For selecteddatarow = 0 To SelectedCellRowNum - 1
                'オリジナルのカラムをリセット
                pastecelledcol = pastecellstcol
                'LOOP Col
                For pastecelldatarow = 0 To SelectedCellColNum - 1
                    ' A target in any of the four data columns is validated against the command in
                    ' the same row, read from the grid at this moment. Columns are written left to
                    ' right and command columns come first, so a command pasted earlier in this
                    ' row is the one the data is checked against.
                    If (pastecelledcol + pastecelldatarow = 2) OrElse _
                       (pastecelledcol + pastecelldatarow = 8) OrElse _
                       (pastecelledcol + pastecelldatarow = 15) OrElse _
                       (pastecelledcol + pastecelldatarow = DGVDATACOLUMNS_U) _
                    Then
                        'データに対する処理
                        Select Case pastecelledcol + pastecelldatarow
                            Case 2
                                selectedCommandcol = 1
                            Case 8
                                selectedCommandcol = 7
                            Case 15
                                selectedCommandcol = DGVCMDCOLUMNS_Z
                            Case DGVDATACOLUMNS_U
                                selectedCommandcol = DGVCMDCOLUMNS_U
                            Case Else
                                GoTo Paste_MngEx_NG '終了
                        End Select

                        ' Only a return of 1 writes the value. Otherwise the old cell stays and
                        ' the flag is set, but pastecellcount still advances below, so later
                        ' copied cells stay lined up with their targets.
                        If Check_DATAOfCMD(CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(selectedCommandcol).Value), _
                                           SelectedCellsInfo(pastecellcount).Value, _
                                           pastecellcelln + selecteddatarow, _
                                           pastecelledcol + pastecelldatarow) <> 1 Then
                            'エラー　データのチェックにエラーフラグを立てておく
                            flgdatacheck = True
                            Console.WriteLine("DATA Paste CMDError")
                        Else
                            DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(pastecelledcol + pastecelldatarow).Value = SelectedCellsInfo(pastecellcount).Value
                        End If
                    Else
                        'データに対する処理

                        DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(pastecelledcol + pastecelldatarow).Value = SelectedCellsInfo(pastecellcount).Value
                    End If

                    'REG列の手前なら 貼り付け先のカーソルを +1 (REG列を飛ばす)
                    If pastecelledcol + pastecelldatarow + 1 = DGVREG2Cells AndAlso pastecelldatarow <> SelectedCellColNum - 1 Then
                        ' If the next target column is DGVREG2Cells and more copied columns
                        ' remain, the base column moves right so the next index lands past the REG
                        ' column. The last column is excluded so the cursor is not moved
                        ' needlessly. Because the cursor is reset on every row, the shift is
                        ' applied per row.
                        pastecelledcol = pastecelledcol + 1
                    End If

                    'ペーストのセル数カウント用
                    pastecellcount = pastecellcount + 1
                Next

                ' When the copy held command and data without pulse, the end axis must be 1, 2, 4
                ' or 8. Otherwise the paste stops here, after this row's cells have already been
                ' written.
                If SelectedOnlyeData_NoDataPulse = True Then                            '選択範囲にコマンドとデータしかない場合のみ
                    Select Case pastecellendaxis
                        Case 1
                            pastecelldatapulsecol = 6

                        Case 2
                            pastecelldatapulsecol = DGVDPULSECOLUMNS_Y

                        Case 4
                            pastecelldatapulsecol = DGVDPULSECOLUMNS_Z

                        Case 8
                            pastecelldatapulsecol = DGVDPULSECOLUMNS_U

                        Case Else
                            GoTo Paste_MngEx_NG '終了
                    End Select
                    shoselectdata = shoselectdata + 1
                End If

                ' For each flagged axis, a non-blank data cell is passed to ReCal_InputValue with
                ' its command and column name. The result comes back in formuladataval and is
                ' written into the cell. Set_DATAOfCMD then runs with the command, data, row and
                ' data column even when the data is blank.
                If axis(1) = True Then
                    If DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(2).Value <> "" Then
                        formuladataval = CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(2).Value)

                        ReCal_InputValue(CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(1).Value), _
                                         DGV_Program.Columns(2).Name, _
                                         CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(2).Value), _
                                         formuladataval)

                        DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(2).Value = formuladataval
                    End If
                    '上で計算した後にLabelCodeを作る
                    Set_DATAOfCMD(CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(1).Value), _
                                  CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(2).Value), _
                                  pastecellcelln + selecteddatarow, _
                                  2)
                End If

                ' Same recalculation for the Y pair, command column 7 and data column 8.
                If axis(2) = True Then
                    If DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(8).Value <> "" Then
                        formuladataval = CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(8).Value)

                        ReCal_InputValue(CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(7).Value), _
                                         DGV_Program.Columns(8).Name, _
                                         CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(8).Value), _
                                         formuladataval)

                        DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(8).Value = formuladataval
                    End If
                    Set_DATAOfCMD(CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(7).Value), _
                                  CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(8).Value), _
                                  pastecellcelln + selecteddatarow, _
                                  8)
                End If

                ' Same recalculation for the Z pair, DGVCMDCOLUMNS_Z and data column 15.
                If axis(3) = True Then
                    If DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(15).Value <> "" Then
                        formuladataval = CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(15).Value)

                        ReCal_InputValue(CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(DGVCMDCOLUMNS_Z).Value), _
                                         DGV_Program.Columns(15).Name, _
                                         CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(15).Value), _
                                         formuladataval)

                        DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(15).Value = formuladataval
                    End If
                    Set_DATAOfCMD(CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(DGVCMDCOLUMNS_Z).Value), _
                                  CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(15).Value), _
                                  pastecellcelln + selecteddatarow, _
                                  15)
                End If

                ' Same recalculation for the U pair, DGVCMDCOLUMNS_U and DGVDATACOLUMNS_U.
                If axis(4) = True Then
                    If DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(DGVDATACOLUMNS_U).Value <> "" Then
                        formuladataval = CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(DGVDATACOLUMNS_U).Value)

                        ReCal_InputValue(CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(DGVCMDCOLUMNS_U).Value), _
                                         DGV_Program.Columns(DGVDATACOLUMNS_U).Name, _
                                         CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(DGVDATACOLUMNS_U).Value), _
                                         formuladataval)

                        DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(DGVDATACOLUMNS_U).Value = formuladataval
                    End If
                    Set_DATAOfCMD(CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(DGVCMDCOLUMNS_U).Value), _
                                  CStr(DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(DGVDATACOLUMNS_U).Value), _
                                  pastecellcelln + selecteddatarow, _
                                  DGVDATACOLUMNS_U)
                End If

                ' When SelectedOnlyeDataPulse_NoData is set, the start axis's pulse column is
                ' blanked in every pasted row. An unexpected start axis stops the paste with
                ' earlier rows already written.
                If SelectedOnlyeDataPulse_NoData = True Then                            '選択範囲にデータ＋パルスしかない場合のみ
                    Select Case pastecellstartaxis
                        Case 1
                            pastecelldatapulsecol = 6

                        Case 2
                            pastecelldatapulsecol = DGVDPULSECOLUMNS_Y

                        Case 4
                            pastecelldatapulsecol = DGVDPULSECOLUMNS_Z

                        Case 8
                            pastecelldatapulsecol = DGVDPULSECOLUMNS_U

                        Case Else
                            GoTo Paste_MngEx_NG '終了
                    End Select

                    DGV_Program.Rows(pastecellcelln + selecteddatarow).Cells(pastecelldatapulsecol).Value = ""
                End If

            Next

            'ペーストのセル数が 実選択が正しいか？
            If pastecellcount <> SelectedCellNum Then
                ' After each repeat, the number of copied cells consumed must equal
                ' SelectedCellNum. The check comes after the block is written, so a mismatch stops
                ' further repeats and skips Set_EditRow, but earlier writes remain.
                MessageBox.Show(MR440AU_Message.mProgram_Paste_Error_PasteNum_Message, MR440AU_Message.mComm_Info_Error)
                GoTo Paste_MngEx_NG '終了
            End If
        Next

        ' One message is shown however many data cells were rejected, using the Info caption.
        If flgdatacheck Then
            MessageBox.Show(MR440AU_Message.mProgram_Paste_Error_DATACheck_Message, MR440AU_Message.mComm_Info_Info)
        End If

        ' The column range starts from pastecelledcol as left by the last row, including any REG
        ' shift. The rows run from celln to the last row of the final repeat. With celln 10, a
        ' 2-row copy and 3 repeats, pastecellcelln ends at 14, giving rows 10 to 15.
        Set_EditRow(pastecelledcol, pastecelledcol + SelectedCellColNum, celln, pastecellcelln + SelectedCellRowNum - 1)

' Every abort jumps here, skipping the final message and Set_EditRow.
Paste_MngEx_NG:
    End Sub

#End Region

    '----------------------------------------------------------------
    ' 処理概要 ： 切り取り処理
    ' パラメータ： 
    ' 戻り値　　： 無し
    '----------------------------------------------------------------
    Private Sub Cut_Mng()
        Dim chkrtn As Integer

        ' Check_SelectCells(True) returns one of the Enm_Select_Chk values, and only SelChk_OK
        ' goes on to clear cells.
        chkrtn = Check_SelectCells(True)
        Select Case chkrtn
            Case Enm_Select_Chk.SelChk_ErrorNoSelect
                MessageBox.Show("Non-rectangular selections cannot be deleted.", "Error")
                Exit Sub
            Case Enm_Select_Chk.SelChk_ErrorREGOnly
                MessageBox.Show("REG-only selections cannot be cut.", "Error")
                Exit Sub
            Case Enm_Select_Chk.SelChk_ErrorNonRectangle
                MessageBox.Show("Non-rectangular selections cannot be cut.", "Error")
                Exit Sub
            Case Enm_Select_Chk.SelChk_OK
                Dim scells As Integer

                ' Walks the first SelectedCellNum entries of SelectedCellsInfo rather than the
                ' grid's own selection, and blanks each one except REG columns. There is no pulse
                ' handling and no Set_EditRow call.
                For scells = 0 To SelectedCellNum - 1
                    'REGでなければ削除.
                    If SelectedCellsInfo(scells).Col <> 0 _
                           AndAlso SelectedCellsInfo(scells).Col <> DGVREG2Cells Then
                        DGV_Program.Rows(SelectedCellsInfo(scells).Row).Cells(SelectedCellsInfo(scells).Col).Value = ""
                    End If
                Next
        End Select

    End Sub

#Region "切り取り処理Ex"

    '----------------------------------------------------------------
    ' 処理概要 ： 切り取り処理Ver2
    ' パラメータ： 無し
    ' 戻り値　　： 無し
    '----------------------------------------------------------------
    Private Sub Cut_MngEx()
        Dim chkrtn As Integer

        Dim trow As Integer
        Dim strow As Integer
        Dim edrow As Integer
        Dim edcol As Integer

        ' Same selection check as Cut_Mng. Any error shows its message and leaves the grid
        ' unchanged.
        chkrtn = Check_SelectCells(True)
        Select Case chkrtn
            Case Enm_Select_Chk.SelChk_ErrorNoSelect
                MessageBox.Show(MR440AU_Message.mProgram_Cut_Error_NoSelect_Message, MR440AU_Message.mComm_Info_Error)
                Exit Sub
            Case Enm_Select_Chk.SelChk_ErrorREGOnly
                MessageBox.Show(MR440AU_Message.mProgram_Cut_Error_REGOnly_Message, MR440AU_Message.mComm_Info_Error)
                Exit Sub
            Case Enm_Select_Chk.SelChk_ErrorNonRectangle
                MessageBox.Show(MR440AU_Message.mProgram_Cut_Error_NonRectangular_Message, MR440AU_Message.mComm_Info_Error)
                Exit Sub
            Case Enm_Select_Chk.SelChk_OK
                ' The out values land in the same order as celln, cells, celle, celll in
                ' Paste_MngEx, so trow holds the first selected column and edcol the last. A zero
                ' result skips the cut without a message.
                If Check_SelectCells_REGAndMinMax(strow, edrow, trow, edcol) <> 0 Then
                    ' Called with the selection bounds before the SelectedOnlye flags are read
                    ' below.
                    Set_Cells_DataAndDataPulse(strow, edrow, trow, edcol)

                    '選択領域の軸範囲を取りだしておく
                    Dim sa As Integer
                    Dim ed As Integer
                    Dim clen As Integer
                    Dim tempcol As Integer

                    '選択範囲の軸
                    Cal_Axis_SelectedCells(trow, edcol, sa, ed)
                    ' sa and ed are the start and end axes of the selection, coded 1, 2, 4 or 8.
                    ' flgclear records that the start axis's pulse cell has already been skipped
                    ' in the current row.
                    Dim flgclear As Boolean = False
                    Dim col As Integer

                    col = strow

                    '列の開始が１列目ならば２列目とする
                    If trow = 0 OrElse trow = DGVREG2Cells Then
                        tempcol = trow + 1
                    Else
                        tempcol = trow
                    End If

                    ' REG-adjusted start column. Each row's walk restarts from it.
                    Dim sttempcol As Integer = tempcol
                    Dim rowno As Integer
                    Dim colno As Integer
                    Dim selpulsecol As Integer

                    ' Rows strow through strow + SelectedCellRowNum - 1 are cleared.
                    For rowno = 0 To SelectedCellRowNum - 1
                        'パルス以外の範囲選択
                        tempcol = sttempcol
                        clen = 0
                        colno = 0
                        flgclear = False

                        ' clen is the offset from tempcol, and colno counts steps toward
                        ' SelectedCellColNum. They advance together except when the pulse cell is
                        ' skipped.
                        While (colno <= SelectedCellColNum - 1)

                            'データからクリア
                            'REGはクリアしない
                            If (tempcol + clen <> 0 AndAlso tempcol + clen <> DGVREG2Cells) Then
                                ' With SelectedOnlyeDataPulse_NoData, the first time the walk
                                ' reaches the start axis's pulse column it keeps that cell. It
                                ' then moves clen on without colno, so the walk reaches one column
                                ' further right. For example, three columns with the pulse column
                                ' second clears the first, keeps the second, and clears the third
                                ' and fourth.
                                If SelectedOnlyeDataPulse_NoData = True Then            '選択範囲にデータ＋パルスしかない場合のみ
                                    If flgclear = False Then
                                        Select Case sa
                                            Case 1
                                                selpulsecol = 6

                                            Case 2
                                                selpulsecol = DGVDPULSECOLUMNS_Y

                                            Case 4
                                                selpulsecol = DGVDPULSECOLUMNS_Z

                                            Case 8
                                                selpulsecol = DGVDPULSECOLUMNS_U

                                            Case Else
                                                GoTo Cut_MngEx_NG '終了
                                        End Select

                                        If tempcol + clen = selpulsecol Then
                                            flgclear = True
                                            clen = clen + 1
                                            Continue While
                                        Else
                                            DGV_Program.Rows(strow + rowno).Cells(tempcol + clen).Value = ""
                                        End If
                                    Else
                                        DGV_Program.Rows(strow + rowno).Cells(tempcol + clen).Value = ""
                                    End If
                                Else
                                    DGV_Program.Rows(strow + rowno).Cells(tempcol + clen).Value = ""
                                End If
                            End If

                            ' REG cells are left alone but still advance both counters.
                            clen = clen + 1
                            colno = colno + 1
                        End While

                        ' With SelectedOnlyeData_NoDataPulse, the end axis's pulse column is
                        ' blanked in each row after the walk. An end axis outside 1, 2, 4 or 8
                        ' stops the cut with earlier rows already cleared.
                        If SelectedOnlyeData_NoDataPulse = True Then                    '選択範囲にコマンドとデータしかない場合のみ
                            Select Case ed
                                Case 1
                                    selpulsecol = 6

                                Case 2
                                    selpulsecol = DGVDPULSECOLUMNS_Y

                                Case 4
                                    selpulsecol = DGVDPULSECOLUMNS_Z

                                Case 8
                                    selpulsecol = DGVDPULSECOLUMNS_U

                                Case Else
                                    GoTo Cut_MngEx_NG '終了
                            End Select

                            DGV_Program.Rows(strow + rowno).Cells(selpulsecol).Value = ""
                        End If
                    Next

                    ' tempcol equals sttempcol here, since the walk only moved clen, so the marked
                    ' range starts at the selection's first non-REG column.
                    Set_EditRow(tempcol, tempcol + SelectedCellColNum, strow, strow + SelectedCellRowNum - 1)

                End If
        End Select

' Target of the abort jumps, which skip Set_EditRow.
Cut_MngEx_NG:
    End Sub

#End Region
    '----------------------------------------------------------------
    ' 処理概要 ： 削除処理
    ' パラメータ： 
    ' 戻り値　　： 無し
    '----------------------------------------------------------------
    Private Sub Delete_Mng()
        Dim chkrtn As Integer

        ' Passes False where both cut routines pass True. The same four Enm_Select_Chk results are
        ' handled.
        chkrtn = Check_SelectCells(False)

        Select Case chkrtn
            Case Enm_Select_Chk.SelChk_ErrorNoSelect
                MessageBox.Show("Cell is not selected.", "Error")
                Exit Sub
            Case Enm_Select_Chk.SelChk_ErrorREGOnly
                MessageBox.Show("REG-only selections cannot be deleted.", "Error")
                Exit Sub
            Case Enm_Select_Chk.SelChk_ErrorNonRectangle
                MessageBox.Show("Non-rectangular selections cannot be deleted.", "Error")
                Exit Sub
            Case Enm_Select_Chk.SelChk_OK
                ' Iterates the grid's own SelectedCells rather than SelectedCellsInfo, and blanks
                ' each cell except those in column 0 and DGVREG2Cells. There is no axis or pulse
                ' handling and no Set_EditRow call.
                For Each cell As DataGridViewCell In DGV_Program.SelectedCells
                    'REGでなければ削除.
                    If cell.ColumnIndex <> 0 _
                        AndAlso cell.ColumnIndex <> DGVREG2Cells _
                    Then
                        DGV_Program.Rows(cell.RowIndex).Cells(cell.ColumnIndex).Value = ""
                    End If
                Next
        End Select
    End Sub

End Class
