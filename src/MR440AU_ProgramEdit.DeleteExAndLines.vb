' Clears, inserts and deletes program data in the DGV_Program grid, where each axis owns a block
' of columns and is identified by the codes 1, 2, 4 and 8 for X, Y, Z and U. Delete_MngEx
' validates the current selection and then either blanks the selected cells itself or, when the
' selection spans from REG to the last U column, hands over to LineDelete_Mng. LineInsert_Mng and
' LineDelete_Mng both use LineMng_SelectCheck to learn which axis blocks and which row range are
' selected. They ask for confirmation, then shift each chosen block with LinInsert_Exe or
' LinDelete_Exe and mark the affected rows through Set_EditRow. All shifting is bounded by the
' shared row count gProgramMax.
Partial Public Class MR440AU_ProgramEdit
    Inherits Form

#Region "【プログラムエディット画面】"
#Region "【プログラムエディット画面からスイッチを取得】"
#End Region

#Region "【定数定義】"
#End Region

#Region "【変数定義】"
#End Region
#Region "【データグリッドビュー列の定数定義】"
#End Region

#Region "【選択されたセルを削除する処理】"
    ''' <summary>
    ''' Blanks the cells of a rectangular selection, leaving the REG and DGVREG2Cells columns alone,
    ''' and handles the two pulse modes. It snapshots the shared selection globals first and writes
    ''' them back on every exit: the normal path through MngEx_Exit and the two early Returns. The
    ''' selection globals therefore end as they were on entry, whatever the checks and helpers in
    ''' between do to them.
    ''' </summary>
    Private Sub Delete_MngEx()
        Dim istart_row As Integer
        Dim itemp As Integer
        Dim iend_row As Integer
        Dim istart_col As Integer
        Dim iend_col As Integer

        Dim skip_flag As Boolean
        Dim istart_col_axis As Integer '軸が何番目の列から始まるか
        Dim iend_col_axis As Integer
        Dim iaxis_edcol As Integer
        Dim iret_SelectCheck As Integer


        Dim col As Integer
        Dim row As Integer
        Dim colaxis As Integer

        Dim i As Integer
        Dim row2 As Integer

        ' The snapshot arrays hold SlctCellMax+1 entries, indexes 0 to SlctCellMax, matching the
        ' inclusive loops that fill them.
        Dim SelectedCellsInfoTemp(SlctCellMax) As Selected_CellsStructure '選択セルステータス情報
        Dim SelectedCellNumTemp As Integer                     '選択セル数
        Dim SelectedCellRowNumTemp As Integer                  '選択セル行数
        Dim SelectedCellColNumTemp As Integer                  '選択セル列数
        Dim SelectedOnlyeData_NoDataPulseTemp As Boolean       'エディットデータのみ選択状態
        Dim StrOnlyeData_NoDataPulseTemp(SlctCellMax) As String           'エディットデータのみ配列
        Dim SelectedOnlyeDataPulse_NoDataTemp As Boolean       'Ｚ軸データのみ選択状態

        '選択されているセルの数種の情報を退避する
        SelectedCellNumTemp = SelectedCellNum
        SelectedCellRowNumTemp = SelectedCellRowNum
        SelectedCellColNumTemp = SelectedCellColNum

        ' The loop copies entries 0 through SelectedCellNum inclusive, one more than the count.
        ' SelectedCellNum must therefore not exceed SlctCellMax, or this loop and the matching
        ' restore loops index past the end of the snapshot array.
        For itemp = 0 To SelectedCellNumTemp
            SelectedCellsInfoTemp(itemp).Row = SelectedCellsInfo(itemp).Row
            SelectedCellsInfoTemp(itemp).Col = SelectedCellsInfo(itemp).Col
            SelectedCellsInfoTemp(itemp).Value = SelectedCellsInfo(itemp).Value
        Next

        '削除モードを表す９つの変数についてもエディットデータを退避する
        For itemp = 0 To SlctCellMax
            StrOnlyeData_NoDataPulseTemp(itemp) = StrOnlyeData_NoDataPulse(itemp)
        Next

        SelectedOnlyeData_NoDataPulseTemp = SelectedOnlyeData_NoDataPulse            'エディットデータのみ選択状態
        SelectedOnlyeDataPulse_NoDataTemp = SelectedOnlyeDataPulse_NoData            'Ｚ軸データのみ選択状態

        '********************************************************************************
        'チェックマネージャーを実行する
        '********************************************************************************
        iret_SelectCheck = Check_SelectCells(True)
        ' Only result 1 lets the delete go ahead. Results 2, 3 and 4 show their specific error
        ' before leaving, and any other value leaves silently; every one of these paths still
        ' passes through the restore block.
        Select Case iret_SelectCheck
            Case 1
            Case 2
                MessageBox.Show(MR440AU_Message.mProgram_Delete_Error_NoSelect_Message, MR440AU_Message.mComm_Info_Error)
                GoTo MngEx_Exit
            Case 3
                MessageBox.Show(MR440AU_Message.mProgram_Delete_Error_REGOnly_Message, MR440AU_Message.mComm_Info_Error)
                GoTo MngEx_Exit
            Case 4
                MessageBox.Show(MR440AU_Message.mProgram_Delete_Error_NonRectangular_Message, MR440AU_Message.mComm_Info_Error)
                GoTo MngEx_Exit
            Case Else
                GoTo MngEx_Exit
        End Select

        ' Fills the selection's row and column bounds through ByRef arguments. A return of 0 means
        ' no usable bounds were found, so nothing is touched.
        iret_SelectCheck = Check_SelectCells_REGAndMinMax(istart_row, iend_row, istart_col, iend_col)
        If (iret_SelectCheck = 0) Then
            GoTo MngEx_Exit
        End If

        ' A selection that starts on REG and ends on either the U comment column or the U pulse
        ' column covers whole lines. LineDelete_Mng then does its own checks against
        ' DGV_Program.SelectedCells, and control returns here only to restore the snapshot.
        If (istart_col = 0) Then
            '開始のセルがREGの場合
            If ((iend_col = DGVCMTCOLUMNS_U) Or (iend_col = DGVDPULSECOLUMNS_U)) Then
                'この場合、行削除と判定
                Console.WriteLine("行削除判定")
                LineDelete_Mng()
                GoTo MngEx_Exit
            End If
        End If

        '選択されたセルに対するデータ、Ｚデータ設定
        Set_Cells_DataAndDataPulse(istart_row, iend_row, istart_col, iend_col)
        '選択されたセル、座標計算
        Cal_Axis_SelectedCells(istart_col, iend_col, istart_col_axis, iend_col_axis)
        '行開始
        row = istart_row
        ' When the selection starts on REG or on DGVREG2Cells, the first editable column is the
        ' next one. colaxis keeps that start so that every row restarts from it and Set_EditRow
        ' marks from it.
        If ((istart_col = 0) Or (istart_col = DGVREG2Cells)) Then
            itemp = istart_col + 1
        Else
            itemp = istart_col
        End If
        '列開始、skip_flagがFalseは、Ｚ軸がある軸であり、エディットデータとＺパルスを分けて処理しないといけない軸
        'このときのみ、skip_flag=Trueで使用する繰り返し文にて、エディットデータのみ分けて設定する処理に入る。
        colaxis = itemp
        ' The row and column counts here are the SelectedCellRowNum and SelectedCellColNum values
        ' as they stand after the calls above, not the saved copies.
        For row2 = 0 To SelectedCellRowNum - 1
            itemp = colaxis
            col = 0
            i = 0
            ' skip_flag is reset for every row, so the pulse column is looked for again on each
            ' line.
            skip_flag = False 'Trueの場合はZパルスをクリアしてしまう
            ' i counts the columns consumed out of SelectedCellColNum, while col is the offset
            ' actually visited. The two differ only when the pulse column is stepped over, which
            ' advances col without advancing i.
            Do While i <= SelectedCellColNum - 1
                ' REG and DGVREG2Cells cells inside the rectangle are left unchanged but still
                ' count toward the width, because i is incremented for them below.
                If ((itemp + col <> 0) And (itemp + col <> DGVREG2Cells)) Then '0列目(REG)、13列目(P-STEP)は除外する
                    ' When SelectedOnlyeDataPulse_NoData is set, the pulse column of the starting
                    ' axis is kept in each row while the columns around it are blanked.
                    If ((SelectedOnlyeDataPulse_NoData) = True) Then
                        ' The pulse column is looked up from the axis code of the start column: 1
                        ' gives column 6, and 2, 4 and 8 give the Y, Z and U pulse constants. Any
                        ' other code restores the snapshot and returns without calling
                        ' Set_EditRow, and cells already blanked in earlier rows or columns stay
                        ' blank.
                        If (skip_flag = False) Then
                            'Zパルス位置の支援
                            Select Case istart_col_axis
                                Case 1
                                    iaxis_edcol = 6
                                Case 2
                                    iaxis_edcol = DGVDPULSECOLUMNS_Y
                                Case 4
                                    iaxis_edcol = DGVDPULSECOLUMNS_Z
                                Case 8
                                    iaxis_edcol = DGVDPULSECOLUMNS_U
                                Case Else
                                    '選択されているセルの数種の情報を戻す
                                    SelectedCellNum = SelectedCellNumTemp
                                    SelectedCellRowNum = SelectedCellRowNumTemp
                                    SelectedCellColNum = SelectedCellColNumTemp
                                    For itemp = 0 To SelectedCellNumTemp
                                        SelectedCellsInfo(itemp).Row = SelectedCellsInfoTemp(itemp).Row
                                        SelectedCellsInfo(itemp).Col = SelectedCellsInfoTemp(itemp).Col
                                        SelectedCellsInfo(itemp).Value = SelectedCellsInfoTemp(itemp).Value
                                    Next
                                    '削除モードを表す９つの変数についてもエディットデータを戻す
                                    For itemp = 0 To SlctCellMax
                                        StrOnlyeData_NoDataPulse(itemp) = StrOnlyeData_NoDataPulseTemp(itemp)
                                    Next

                                    SelectedOnlyeData_NoDataPulse = SelectedOnlyeData_NoDataPulseTemp  'エディットデータのみ選択状態
                                    SelectedOnlyeDataPulse_NoData = SelectedOnlyeDataPulse_NoDataTemp  'Ｚ軸データのみ選択状態
                                    Return
                            End Select
                            'Zパルスか確認する
                            If ((itemp + col = iaxis_edcol)) Then
                                'Zパルス位置だったら何もしなくてよい
                                skip_flag = True
                                ' Example with axis code 1, colaxis 1 and width 6: columns 1 to 5
                                ' are blanked with i reaching 5. Column 6 is then skipped without
                                ' counting, column 7 is blanked, and i reaches 6. The pulse column
                                ' is kept, and the blanked range reaches one column further right.
                                col = col + 1
                                Continue Do
                            End If
                            ' This point is reached only for columns before the pulse column in
                            ' the row; columns after it go through the Else branch below.
                            DGV_Program.Rows(row + row2).Cells(itemp + col).Value = ""
                        Else
                            'Zパルスの支援のみを削除する
                            DGV_Program.Rows(row + row2).Cells(itemp + col).Value = ""
                        End If
                    Else
                        '行開始から、１行のうち、指定列数分の繰り返し処理開始
                        DGV_Program.Rows(row + row2).Cells(itemp + col).Value = ""
                    End If
                End If
                col = col + 1
                i = i + 1
            Loop
            ' When SelectedOnlyeData_NoDataPulse is set, each processed row also has the pulse
            ' column of the ending axis (iend_col_axis) blanked, whether or not that column lay
            ' inside the counted width.
            If (SelectedOnlyeData_NoDataPulse) Then
                'Ｚパルスのみを削除する指示なら全部のＺパルスを削除
                Select Case iend_col_axis
                    Case 1
                        iaxis_edcol = 6
                    Case 2
                        iaxis_edcol = DGVDPULSECOLUMNS_Y
                    Case 4
                        iaxis_edcol = DGVDPULSECOLUMNS_Z
                    Case 8
                        iaxis_edcol = DGVDPULSECOLUMNS_U
                    Case Else
                        '選択されているセルの数種の情報を戻す
                        SelectedCellNum = SelectedCellNumTemp
                        SelectedCellRowNum = SelectedCellRowNumTemp
                        SelectedCellColNum = SelectedCellColNumTemp
                        For itemp = 0 To SelectedCellNumTemp
                            SelectedCellsInfo(itemp).Row = SelectedCellsInfoTemp(itemp).Row
                            SelectedCellsInfo(itemp).Col = SelectedCellsInfoTemp(itemp).Col
                            SelectedCellsInfo(itemp).Value = SelectedCellsInfoTemp(itemp).Value
                        Next
                        '削除モードを表す９つの変数についてもエディットデータを戻す
                        For itemp = 0 To SlctCellMax
                            StrOnlyeData_NoDataPulse(itemp) = StrOnlyeData_NoDataPulseTemp(itemp)
                        Next

                        SelectedOnlyeData_NoDataPulse = SelectedOnlyeData_NoDataPulseTemp  'エディットデータのみ選択状態
                        SelectedOnlyeDataPulse_NoData = SelectedOnlyeDataPulse_NoDataTemp  'Ｚ軸データのみ選択状態
                        Return
                End Select
                ' This uses the absolute column index, not an offset from colaxis, so the pulse
                ' cell is cleared even when the loop stopped before reaching it.
                DGV_Program.Rows(row + row2).Cells(iaxis_edcol).Value = ""
            End If
        Next


        '編集中行を"*"表示にする
        Set_EditRow(colaxis, colaxis + SelectedCellColNum, istart_row, istart_row + SelectedCellRowNum - 1)
        GoTo MngEx_Exit
' Shared exit for the validation failures, the line-delete hand-off and the normal finish. It puts
' back the counts, the cell list, the edit-data strings and both mode flags captured at entry.
MngEx_Exit:
        '選択されているセルの数種の情報を戻す
        SelectedCellNum = SelectedCellNumTemp
        SelectedCellRowNum = SelectedCellRowNumTemp
        SelectedCellColNum = SelectedCellColNumTemp
        ' This uses the same inclusive 0 to SelectedCellNum range as the snapshot loop.
        For itemp = 0 To SelectedCellNumTemp
            SelectedCellsInfo(itemp).Row = SelectedCellsInfoTemp(itemp).Row
            SelectedCellsInfo(itemp).Col = SelectedCellsInfoTemp(itemp).Col
            SelectedCellsInfo(itemp).Value = SelectedCellsInfoTemp(itemp).Value
        Next

        '削除モードを表す９つの変数についてもエディットデータを戻す
        For itemp = 0 To SlctCellMax
            StrOnlyeData_NoDataPulse(itemp) = StrOnlyeData_NoDataPulseTemp(itemp)
        Next
        SelectedOnlyeData_NoDataPulse = SelectedOnlyeData_NoDataPulseTemp 'エディットデータのみ選択状態
        SelectedOnlyeDataPulse_NoData = SelectedOnlyeDataPulse_NoDataTemp 'Ｚ軸データのみ選択状態
    End Sub
#End Region
#Region "【選択されたセルを操作するマネージャー】"
#Region "【一つ前の状態に戻す処理】"
    ''' <summary>
    ''' Only shows a fixed message; it neither reads nor changes any grid or selection state.
    ''' </summary>
    Private Sub Undo_Mng()
        MessageBox.Show("Undo動作を行います", "テスト")
    End Sub
#End Region

#Region "【行挿入マネージャー】"
    ''' <summary>
    ''' Inserts blank lines into each selected axis block from the top selected row downward, after
    ''' checking the selection and confirming any loss of data at the bottom of the program.
    ''' </summary>
    Private Sub LineInsert_Mng() 'Insertマネージャー
        Dim istart_row As Integer
        Dim iend_row As Integer
        Dim istart_col As Integer
        Dim iend_col As Integer
        Dim SelectedRegFlag, SelectedXFlag, SelectedYFlag, SelectedZFlag, SelectedUFlag As String
        Dim ireg_start_row As Integer
        Dim ireg_end_row As Integer
        Dim oReg2Only As Boolean
        Dim ireturn As Integer
        Dim iret_SelectCheck As Integer


        ' With nothing selected there are no bounds to work from, so the method stops before any
        ' checks run.
        If DGV_Program.SelectedCells.Count = 0 Then
            MessageBox.Show(MR440AU_Message.mProgram_LineIns_Error_NoSelect_Message, MR440AU_Message.mComm_Info_Error)
            Return
        End If

        ' Only the ByRef bounds from this call are used: they feed the rectangle check, whose
        ' result replaces this call's return value.
        iret_SelectCheck = Check_SelectCells_REGAndMinMax(istart_row, iend_row, istart_col, iend_col)
        ' A result of 0 means the selection is not a rectangle; insertion needs a single
        ' contiguous block.
        iret_SelectCheck = Check_SelectCells_Rectangle(istart_row, iend_row, istart_col, iend_col)
        If iret_SelectCheck = 0 Then
            MessageBox.Show(MR440AU_Message.mProgram_LineIns_Error_NonRectangular_Message, MR440AU_Message.mComm_Info_Error)
            Return
        End If

        ' Flags use the strings "あり" and "なし" instead of Booleans; every later test compares
        ' against "あり".
        SelectedRegFlag = "なし"
        SelectedXFlag = "なし"
        SelectedYFlag = "なし"
        SelectedZFlag = "なし"
        SelectedUFlag = "なし"

        'REGだけ選択されているか調査する
        LineMng_SelectCheck(SelectedRegFlag, SelectedXFlag, SelectedYFlag, SelectedZFlag, SelectedUFlag, ireg_start_row, ireg_end_row, oReg2Only)
        ' Set only when the selection is the single DGVREG2Cells cell, which belongs to no axis
        ' block.
        If oReg2Only = True Then
            MessageBox.Show(MR440AU_Message.mProgram_LineIns_Error_REGOnly_Message, MR440AU_Message.mComm_Info_Error)
            Return
        End If

        '全軸が選択されていた
        If SelectedRegFlag = "あり" Then
            '全軸が選択されていたよメッセージを表示する
            iret_SelectCheck = MessageBox.Show(MR440AU_Message.mProgram_LineIns_AllAxisConfirm_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            ' MessageBox.Show returns a DialogResult, which is compared here as an integer. Yes
            ' turns on all four axes; No, the default Button2, cancels without changing anything.
            If iret_SelectCheck = Windows.Forms.DialogResult.Yes Then
                SelectedXFlag = "あり"
                SelectedYFlag = "あり"
                SelectedZFlag = "あり"
                SelectedUFlag = "あり"
            Else
                Return
            End If
        End If

        ' -1 is the sentinel LineMng_SelectCheck leaves in the end row when it visited no selected
        ' cell.
        If ireg_end_row = -1 Then
            MessageBox.Show(MR440AU_Message.mProgram_LineIns_Error_CellMng_Message, MR440AU_Message.mComm_Info_Error)
            Return
        End If

        ' Axes are processed in the order X, Y, Z, U, each on its own. A No answer or an error on
        ' a later axis returns after the earlier axes have already been shifted and marked.
        If SelectedXFlag = "あり" Then
            '行挿入で消える部分にデータが存在しないか調査する
            ireturn = LineIns_DeleteRowCheck(1, ireg_start_row, ireg_end_row)
            If ireturn <> 0 Then
                ' 1 means data would be lost and the user may still continue. Any other nonzero
                ' value is the -1 for a bad row range or axis code and aborts.
                If ireturn = 1 Then
                    iret_SelectCheck = MessageBox.Show(MR440AU_Message.mProgram_LineIns_DelConfirm_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    If iret_SelectCheck <> Windows.Forms.DialogResult.Yes Then
                        Return
                    End If
                Else
                    MessageBox.Show(MR440AU_Message.mProgram_LineIns_Error_CheckMng_Message, MR440AU_Message.mComm_Info_Error)
                    Return
                End If
            End If
            '行挿入実行する
            LinInsert_Exe(ireg_start_row, ireg_end_row, "X")
            '編集中行を"*"表示にする
            Set_EditRow(1, 2, ireg_start_row, gProgramMax - 1)
        End If

        ' Same sequence as X, using axis code 2 and the block that starts at column 7.
        If SelectedYFlag = "あり" Then
            '行挿入で消える部分にデータが存在しないか調査する
            ireturn = LineIns_DeleteRowCheck(2, ireg_start_row, ireg_end_row)
            If ireturn <> 0 Then
                If ireturn = 1 Then
                    iret_SelectCheck = MessageBox.Show(MR440AU_Message.mProgram_LineIns_DelConfirm_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    If iret_SelectCheck <> Windows.Forms.DialogResult.Yes Then
                        Return
                    End If
                Else
                    MessageBox.Show(MR440AU_Message.mProgram_LineIns_Error_CheckMng_Message, MR440AU_Message.mComm_Info_Error)
                    Return
                End If
            End If
            '行挿入実行する
            LinInsert_Exe(ireg_start_row, ireg_end_row, "Y")
            '編集中行を"*"表示にする
            Set_EditRow(7, 8, ireg_start_row, gProgramMax - 1)
        End If

        ' Same sequence using axis code 4; the Z block starts at DGVCMDCOLUMNS_Z.
        If SelectedZFlag = "あり" Then
            '行挿入で消える部分にデータが存在しないか調査する
            ireturn = LineIns_DeleteRowCheck(4, ireg_start_row, ireg_end_row)
            If ireturn <> 0 Then
                If ireturn = 1 Then
                    iret_SelectCheck = MessageBox.Show(MR440AU_Message.mProgram_LineIns_DelConfirm_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    If iret_SelectCheck <> Windows.Forms.DialogResult.Yes Then
                        Return
                    End If
                Else
                    MessageBox.Show(MR440AU_Message.mProgram_LineIns_Error_CheckMng_Message, MR440AU_Message.mComm_Info_Error)
                    Return
                End If
            End If
            '行挿入実行する
            LinInsert_Exe(ireg_start_row, ireg_end_row, "Z")
            '編集中行を"*"表示にする
            Set_EditRow(DGVCMDCOLUMNS_Z, 15, ireg_start_row, gProgramMax - 1)
        End If
        ' Same sequence using axis code 8; the U block starts at DGVCMDCOLUMNS_U.
        If SelectedUFlag = "あり" Then
            '行挿入で消える部分にデータが存在しないか調査する
            ireturn = LineIns_DeleteRowCheck(8, ireg_start_row, ireg_end_row)
            If ireturn <> 0 Then
                If ireturn = 1 Then
                    iret_SelectCheck = MessageBox.Show(MR440AU_Message.mProgram_LineIns_DelConfirm_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    If iret_SelectCheck <> Windows.Forms.DialogResult.Yes Then
                        Return
                    End If
                Else
                    MessageBox.Show(MR440AU_Message.mProgram_LineIns_Error_CheckMng_Message, MR440AU_Message.mComm_Info_Error)
                    Return
                End If
            End If
            '行挿入実行する
            LinInsert_Exe(ireg_start_row, ireg_end_row, "U")
            '編集中行を"*"表示にする
            Set_EditRow(DGVCMDCOLUMNS_U, DGVDATACOLUMNS_U, ireg_start_row, gProgramMax - 1)
        End If

    End Sub
#End Region
#Region "【行挿入実行】"
    ''' <summary>
    ''' Moves the six columns of one axis block down by the size of the row range and blanks the
    ''' range. Rows pushed below gProgramMax-1 are discarded, which is why LineInsert_Mng checks
    ''' them beforehand.
    ''' </summary>
    Private Sub LinInsert_Exe(ByVal istart_row As Integer, ByVal iend_row As Integer, ByVal iaxis As String) 'Insert行挿入実行
        Dim row As Integer
        Dim skiprow As Integer
        ' Example: rows 3 to 4 give skiprow 2.
        skiprow = iend_row - istart_row + 1
        Dim icurcol As Integer
        ' -1 marks an unknown axis letter; in that case the grid is left unchanged.
        icurcol = -1
        Select Case iaxis
            Case "X"
                icurcol = 1
            Case "Y"
                icurcol = 7
            Case "Z"
                icurcol = DGVCMDCOLUMNS_Z
            Case "U"
                icurcol = DGVCMDCOLUMNS_U
        End Select

        If icurcol <> -1 Then
            ' Copying runs bottom-up so each source row is read before it can be overwritten. With
            ' gProgramMax 100 and skiprow 2, row 97 goes to 99 and so on down to row 3 going to 5;
            ' the old rows 98 and 99 are lost.
            For row = gProgramMax - 1 - skiprow To istart_row Step -1
                DGV_Program.Rows(row + skiprow).Cells(icurcol).Value = DGV_Program.Rows(row).Cells(icurcol).Value
                DGV_Program.Rows(row + skiprow).Cells(icurcol + 1).Value = DGV_Program.Rows(row).Cells(icurcol + 1).Value
                DGV_Program.Rows(row + skiprow).Cells(icurcol + 2).Value = DGV_Program.Rows(row).Cells(icurcol + 2).Value
                DGV_Program.Rows(row + skiprow).Cells(icurcol + 3).Value = DGV_Program.Rows(row).Cells(icurcol + 3).Value
                DGV_Program.Rows(row + skiprow).Cells(icurcol + 4).Value = DGV_Program.Rows(row).Cells(icurcol + 4).Value
                DGV_Program.Rows(row + skiprow).Cells(icurcol + 5).Value = DGV_Program.Rows(row).Cells(icurcol + 5).Value
            Next

            ' This opens the gap: the original rows istart_row to iend_row, already copied
            ' downward, are cleared in all six columns.
            For row = istart_row To iend_row
                DGV_Program.Rows(row).Cells(icurcol).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 1).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 2).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 3).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 4).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 5).Value = ""
            Next
        End If

    End Sub
#End Region
#Region "【行削除マネージャー】"
    ''' <summary>
    ''' Deletes the selected lines from each chosen axis block. It is reached directly and also from
    ''' Delete_MngEx when a selection spans REG through the last U column.
    ''' </summary>
    Private Sub LineDelete_Mng() 'deleteマネージャー
        Dim istart_row As Integer
        Dim iend_row As Integer
        Dim istart_col As Integer
        Dim iend_col As Integer
        Dim SelectedRegFlag, SelectedXFlag, SelectedYFlag, SelectedZFlag, SelectedUFlag As String
        Dim ireg_start_row As Integer
        Dim ireg_end_row As Integer
        Dim oReg2Only As Boolean
        Dim iret_SelectCheck As Integer

        If DGV_Program.SelectedCells.Count = 0 Then
            MessageBox.Show(MR440AU_Message.mProgram_LineDel_Error_NoSelect_Message, MR440AU_Message.mComm_Info_Error)
            Return
        End If

        iret_SelectCheck = Check_SelectCells_REGAndMinMax(istart_row, iend_row, istart_col, iend_col)
        ' As in LineInsert_Mng, the bounds from the call above are passed in and only this
        ' rectangle result decides whether to continue.
        iret_SelectCheck = Check_SelectCells_Rectangle(istart_row, iend_row, istart_col, iend_col)
        If iret_SelectCheck = 0 Then
            MessageBox.Show(MR440AU_Message.mProgram_LineDel_Error_NonRectangular_Message, MR440AU_Message.mComm_Info_Error)
            Return
        End If
        SelectedRegFlag = "なし"
        SelectedXFlag = "なし"
        SelectedYFlag = "なし"
        SelectedZFlag = "なし"
        SelectedUFlag = "なし"

        'REGだけ選択されているか調査する
        LineMng_SelectCheck(SelectedRegFlag, SelectedXFlag, SelectedYFlag, SelectedZFlag, SelectedUFlag, ireg_start_row, ireg_end_row, oReg2Only)
        ' Here the no-cell sentinel is checked before the single DGVREG2Cells case, the reverse of
        ' the order in LineInsert_Mng.
        If (ireg_end_row = -1) Then
            MessageBox.Show(MR440AU_Message.mProgram_LineDel_Error_CellMng_Message, MR440AU_Message.mComm_Info_Error)
            Return
        End If

        If (oReg2Only = True) Then
            MessageBox.Show(MR440AU_Message.mProgram_LineDel_Error_REGOnly_Message, MR440AU_Message.mComm_Info_Error)
            Return
        End If

        ' Selecting REG means whole lines. Yes applies the delete to all four axes; No, the
        ' default, cancels.
        If SelectedRegFlag = "あり" Then
            '全軸が選択されていたよメッセージを表示する
            iret_SelectCheck = MessageBox.Show(MR440AU_Message.mProgram_LineDel_AllAxisDel_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            If iret_SelectCheck = Windows.Forms.DialogResult.Yes Then
                SelectedXFlag = "あり"
                SelectedYFlag = "あり"
                SelectedZFlag = "あり"
                SelectedUFlag = "あり"
            Else
                Return
            End If
        End If
        '軸が選択されている場合には、データが消えることを確認する。
        If (SelectedXFlag = "あり") OrElse (SelectedYFlag = "あり") OrElse (SelectedZFlag = "あり") OrElse (SelectedUFlag = "あり") Then
            ' When REG was selected the user has already confirmed above, so this second prompt
            ' appears only for selections made of axis columns alone.
            If SelectedRegFlag <> "あり" Then
                'REGが選択されていない時の確認メッセージを表示します。
                iret_SelectCheck = MessageBox.Show(MR440AU_Message.mProgram_LineDel_SelectDel_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                If iret_SelectCheck <> Windows.Forms.DialogResult.Yes Then
                    Return
                End If
            End If
        End If

        ' No data-loss check is done for deletion: it pulls later rows up and only blanks rows at
        ' the bottom.
        If SelectedXFlag = "あり" Then
            '行削除実行する
            LinDelete_Exe(ireg_start_row, ireg_end_row, "X")
            '編集中行を"*"表示にする
            Set_EditRow(1, 2, ireg_start_row, gProgramMax - 1)
        End If
        If SelectedYFlag = "あり" Then
            '行削除実行する
            LinDelete_Exe(ireg_start_row, ireg_end_row, "Y")
            '編集中行を"*"表示にする
            Set_EditRow(7, 8, ireg_start_row, gProgramMax - 1)
        End If
        If SelectedZFlag = "あり" Then
            '行削除実行する
            LinDelete_Exe(ireg_start_row, ireg_end_row, "Z")
            '編集中行を"*"表示にする
            Set_EditRow(DGVCMDCOLUMNS_Z, 15, ireg_start_row, gProgramMax - 1)
        End If
        If SelectedUFlag = "あり" Then
            LinDelete_Exe(ireg_start_row, ireg_end_row, "U")
            '編集中行を"*"表示にする
            Set_EditRow(DGVCMDCOLUMNS_U, DGVDATACOLUMNS_U, ireg_start_row, gProgramMax - 1)
        End If

    End Sub
#End Region
#Region "【行削除実行】"
    ''' <summary>
    ''' Moves the six columns of one axis block up over the deleted range and blanks the rows freed
    ''' at the bottom of the program.
    ''' </summary>
    Private Sub LinDelete_Exe(ByVal istart_row As Integer, ByVal iend_row As Integer, ByVal iaxis As String) 'deleteマネージャー
        Dim row As Integer
        Dim skiprow As Integer
        skiprow = iend_row - istart_row + 1

        Dim icurcol As Integer
        icurcol = -1
        Select Case iaxis
            Case "X"
                icurcol = 1
            Case "Y"
                icurcol = 7
            Case "Z"
                icurcol = DGVCMDCOLUMNS_Z
            Case "U"
                icurcol = DGVCMDCOLUMNS_U
        End Select

        If icurcol <> -1 Then
            ' Copying runs top-down because each destination row lies above its source and has
            ' already been read. With rows 3 to 4 deleted and gProgramMax 100, row 5 goes to 3,
            ' and so on through row 99 going to 97.
            For row = iend_row + 1 To gProgramMax - 1
                DGV_Program.Rows(row - skiprow).Cells(icurcol).Value = DGV_Program.Rows(row).Cells(icurcol).Value
                DGV_Program.Rows(row - skiprow).Cells(icurcol + 1).Value = DGV_Program.Rows(row).Cells(icurcol + 1).Value
                DGV_Program.Rows(row - skiprow).Cells(icurcol + 2).Value = DGV_Program.Rows(row).Cells(icurcol + 2).Value
                DGV_Program.Rows(row - skiprow).Cells(icurcol + 3).Value = DGV_Program.Rows(row).Cells(icurcol + 3).Value
                DGV_Program.Rows(row - skiprow).Cells(icurcol + 4).Value = DGV_Program.Rows(row).Cells(icurcol + 4).Value
                DGV_Program.Rows(row - skiprow).Cells(icurcol + 5).Value = DGV_Program.Rows(row).Cells(icurcol + 5).Value
            Next

            ' Blanks the last skiprow rows. In the example above these are rows 99 and 98, which
            ' would otherwise still hold copies of rows now moved up.
            For row = gProgramMax - 1 To (gProgramMax - 1) - skiprow + 1 Step -1
                DGV_Program.Rows(row).Cells(icurcol).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 1).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 2).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 3).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 4).Value = ""
                DGV_Program.Rows(row).Cells(icurcol + 5).Value = ""
            Next
        End If

    End Sub
#End Region
#Region "【行挿入マネージャー・マネージャー行挿入のために、REGセルのみが選択されているか調査する】"
    ''' <summary>
    ''' Scans DGV_Program.SelectedCells once and reports which column groups are touched, the
    ''' smallest and largest selected row, and whether the selection is nothing but the single
    ''' DGVREG2Cells cell.
    ''' </summary>
    Private Sub LineMng_SelectCheck(ByRef oRegSelectFlag As String, ByRef oXSelectFlag As String, ByRef oYSelectFlag As String,
                                    ByRef oZSelectFlag As String, ByRef oUSelectFlag As String, ByRef ostart_row As Integer, ByRef oend_row As Integer, ByRef oReg2Only As Boolean)
        '行削除に必要な情報を集める
        '選択されているセルの情報を取得する
        Dim cellcounter As Integer
        ' Despite its name this is a Boolean flag that is set when any selected cell is in column
        ' 13.
        Dim reg2counter As Boolean
        cellcounter = 0 'セル数初期化
        reg2counter = False 'レグ2個
        oRegSelectFlag = "なし"
        oXSelectFlag = "なし"
        oYSelectFlag = "なし"
        oZSelectFlag = "なし"
        oUSelectFlag = "なし"
        oReg2Only = False
        ' The sentinels 10000 and -1 are replaced by the first cell visited. If no cell is
        ' selected, the end row stays -1, which the callers treat as an error.
        ostart_row = 10000   '選択された中でもっとも小さい行番号
        oend_row = -1   '選択された中でもっとも大きい行番号

        Console.WriteLine("選択されているセル")
        'すべての選択されているセルに対して、選択されているかの確認を行う
        For Each tempcell As DataGridViewCell In DGV_Program.SelectedCells
            ' The column, row and value of each selected cell are written to the console; they do
            ' not affect the result.
            Console.WriteLine("{0}, {1}", tempcell.ColumnIndex, tempcell.RowIndex)
            Console.WriteLine(DGV_Program.Rows(tempcell.RowIndex).Cells(tempcell.ColumnIndex).Value)
            cellcounter = cellcounter + 1
            ' Columns 1-5, 7-11, 14-18 and 20-24 map to X, Y, Z and U. Columns such as 6, 12 and
            ' 19 set no flag, yet they still count as cells and widen the row range.
            Select Case tempcell.ColumnIndex '列数で区別
                Case 0 'REG
                    oRegSelectFlag = "あり"
                Case 1, 2, 3, 4, 5 'X
                    oXSelectFlag = "あり"
                Case 7, 8, 9, 10, 11 'Y
                    oYSelectFlag = "あり"
                Case 14, 15, 16, 17, 18 'Z
                    oZSelectFlag = "あり"
                Case 20, 21, 22, 23, 24 'U
                    oUSelectFlag = "あり"
                ' Column 13 is the P-STEP/DGVREG2Cells column. It is tracked separately so that a
                ' lone selection there can be rejected.
                Case 13
                    reg2counter = True
            End Select

            '最小行番号更新
            If ostart_row > tempcell.RowIndex Then
                ostart_row = tempcell.RowIndex
            End If
            '最大行番号更新
            If oend_row < tempcell.RowIndex Then
                oend_row = tempcell.RowIndex
            End If
        Next

        ' oReg2Only is true only when exactly one cell is selected and it is in column 13; a
        ' P-STEP cell alongside any other cell leaves it False.
        If cellcounter = 1 Then
            If reg2counter = True Then
                oReg2Only = True
            End If
        End If
    End Sub

#End Region

#Region "【行挿入マネージャー・マネージャー行挿入処理で削除されるデータがあるか調査する】"
    ''' <summary>
    ''' Returns 1 if any of the five main columns of the axis holds data in the bottom rows that an
    ''' insert of this size would push off. It returns 0 if they are all empty, and -1 for a
    ''' reversed row range or an axis code other than 1, 2, 4 or 8.
    ''' </summary>
    Private Function LineIns_DeleteRowCheck(ByVal iAxis As Integer, ByVal istart_row As Integer, ByVal iend_row As Integer) As Integer
        Dim countmax As Integer
        Dim ichkrow As Integer
        Dim icmdcol As Integer
        Dim idatacol As Integer
        Dim ispdcol As Integer
        Dim itimcol As Integer
        Dim icmtcol As Integer
        '戻り値初期化
        LineIns_DeleteRowCheck = 0

        'チェック数字計算
        countmax = iend_row - istart_row

        ' countmax is the number of rows minus one, so a single-row insert gives 0 and still
        ' checks one row.
        If (countmax < 0) Then
            LineIns_DeleteRowCheck = -1
            Exit Function
        End If

        ' Each axis code maps to its command, data, speed, time and comment columns; the rows
        ' checked are the same whichever axis is chosen.
        Select Case iAxis
            Case 1
                icmdcol = 1
                idatacol = 2
                ispdcol = 3
                itimcol = 4
                icmtcol = 5
            Case 2
                icmdcol = 7
                idatacol = 8
                ispdcol = 9
                itimcol = DGVTIMCOLUMNS_Y
                icmtcol = DGVCMTCOLUMNS_Y
            Case 4
                icmdcol = DGVCMDCOLUMNS_Z
                idatacol = 15
                ispdcol = 16 '非表示列
                itimcol = DGVTIMCOLUMNS_Z
                icmtcol = DGVCMTCOLUMNS_Z
            Case 8
                icmdcol = DGVCMDCOLUMNS_U
                idatacol = DGVDATACOLUMNS_U
                ispdcol = DGVSPDCOLUMNS_U
                itimcol = DGVTIMCOLUMNS_U
                icmtcol = DGVCMTCOLUMNS_U
            Case Else
                LineIns_DeleteRowCheck = -1
                Exit Function
        End Select

        ' The loop walks from gProgramMax-1 upward over countmax+1 rows. Example: rows 3 to 4 give
        ' countmax 1, so rows 99 and 98 are checked when gProgramMax is 100, the same rows
        ' LinInsert_Exe drops.
        For ichkrow = gProgramMax - 1 To gProgramMax - 1 - countmax Step -1
            ' The first non-empty cell found ends the scan with 1; later rows and columns are not
            ' examined.
            If DGV_Program.Rows(ichkrow).Cells(icmdcol).Value <> "" Then
                LineIns_DeleteRowCheck = 1
                Exit Function
            End If
            If DGV_Program.Rows(ichkrow).Cells(idatacol).Value <> "" Then
                LineIns_DeleteRowCheck = 1
                Exit Function
            End If
            If DGV_Program.Rows(ichkrow).Cells(ispdcol).Value <> "" Then
                LineIns_DeleteRowCheck = 1
                Exit Function
            End If
            If DGV_Program.Rows(ichkrow).Cells(itimcol).Value <> "" Then
                LineIns_DeleteRowCheck = 1
                Exit Function
            End If
            If DGV_Program.Rows(ichkrow).Cells(icmtcol).Value <> "" Then
                LineIns_DeleteRowCheck = 1
                Exit Function
            End If

        Next

    End Function
#End Region

#End Region
#End Region
End Class
