Option Explicit On

Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    '■■■ 選択セルの情報 ■■■-------------------------------------------------------------------

    '--- 選択セルの数 ---
    '--- 選択されたセルの開始行番号、終了行番号、開始列番号、終了列番号 ---
    '--- 選択されたセルの開始軸番号、終了軸番号 ---
    '--- 選択したセルがレジスタのみの場合にTODのデータで無いもの ---
    '--- 選択したセルがレジスタのみの場合にTODのDPパルス入力セルのもの ---

    '--- 20191223 ---
    '--- DGV_Program.Columns.IndexとCOMMAND DATA SET MNFのCOMMAND部分の対応 ---

    '--- DGV_Program.Columns.IndexとCOMMAND DATA SET MNFのDATA部分

    '--- DGV_Program.Columns.IndexとCOMMAND DATA SET MNFのSPD部分 ---

    '--- DGV_Program.Columns.IndexとCOMMAND DATA SET MNFのTIM部分 ---

    '--- DGV_Program.Columns.IndexとCOMMAND DATA SET MNFのCMT部分 ---

    '--- DGV_Program.Columns.IndexとCOMMAND DATA SET MNFのDPパルス入力のData部分 ---

    '--- DGV_ProgrmのColumns.IndexとレジスタのI.Dt2,M.Dt2の対応 ---

    '--- Max行数 ---

    '********** プログラム画面の各処理のメインとなる分岐 **********
    '-------------------------------------------------------------------------------------------
    ' [機能]　データグリッドビューの部分クリアのメインとなる処理
    ' [引数]　ByVal iAxis As Integer　:選択されたボタンの種類
    ' [戻値]　なし
    '-------------------------------------------------------------------------------------------
    Private Sub Clear_CommMnf(iAxis As Integer)

        ' i walks every program row from 0 to gProgramMax - 1 and j walks the columns of one
        ' block. Each chosen block is therefore blanked in all rows, not just in the selected
        ' ones.
        Dim i As Integer
        Dim j As Integer

        Dim ret As DialogResult

        ' The default button is No, so pressing Enter leaves the grid unchanged.
        ret = MessageBox.Show(MR440AU_Message.mProgram_Clear_Confirm_Message, _
                  "MR440AU", _
                  MessageBoxButtons.YesNo, _
                  MessageBoxIcon.Exclamation, _
                  MessageBoxDefaultButton.Button2)

        ' Any answer other than Yes returns at once, leaving both the grid and the edit-row marks
        ' as they were.
        If ret = System.Windows.Forms.DialogResult.Yes Then

            '--- U ---
            If iAxis = 15 Or iAxis = 1 Then
                ' Bit 1 selects columns 1 to 6, and column 0 is never cleared here. Each test
                ' compares iAxis for equality, so 15 clears all four blocks and 1, 2, 4 or 8
                ' clears one. Cells get an empty string, which is the value Paste_Mng checks for
                ' before it recalculates a data cell.
                For i = 0 To gProgramMax - 1
                    For j = 1 To 6 Step 1
                        Me.DGV_Program.Rows(i).Cells(j).Value = ""
                    Next j
                Next i
            End If

            '--- Y ---
            If iAxis = 15 Or iAxis = 2 Then
                For i = 0 To gProgramMax - 1
                    ' Bit 2 clears from column 7 through DGVDPULSECOLUMNS_Y, so that constant sets
                    ' the right edge of the Y block.
                    For j = 7 To DGVDPULSECOLUMNS_Y
                        Me.DGV_Program.Rows(i).Cells(j).Value = ""
                    Next j
                Next i
            End If

            '--- Z ---20191223 ---
            If iAxis = 15 Or iAxis = 4 Then
                For i = 0 To gProgramMax - 1
                    ' Bit 4 clears DGVCMDCOLUMNS_Z through DGVDPULSECOLUMNS_Z. This is the block
                    ' whose data cell, column 15, Paste_Mng recalculates under bAxis(3).
                    For j = DGVCMDCOLUMNS_Z To DGVDPULSECOLUMNS_Z
                        Me.DGV_Program.Rows(i).Cells(j).Value = ""
                    Next j
                Next i
            End If

          ''--- 20191223 ---
            If iAxis = 15 Or iAxis = 8 Then
                For i = 0 To gProgramMax - 1
                    ' Bit 8 clears DGVCMDCOLUMNS_U through DGVDPULSECOLUMNS_U. This is the block
                    ' whose command and data cells Paste_Mng recalculates under bAxis(4).
                    For j = DGVCMDCOLUMNS_U To DGVDPULSECOLUMNS_U
                        Me.DGV_Program.Rows(i).Cells(j).Value = ""
                    Next j
                Next i
            End If

          ' Edit-row marks are reset only after a confirmed clear.
          Clear_EditRow(iAxis)

        End If

    End Sub

    '*********************************************
    '機能:コピーのメインとなる処理
    '引数:なし
    '戻値:なし
    '*********************************************
    Private Sub Copy_Mng()

        '--- 選択セルのチェック ---
        '--- 0:異常 1:正常 ---
        Select Case Check_SelectCells(True)
            ' Result 1 needs no message here. A result other than 1–4 also shows nothing.
            Case 1

            ' Codes 2, 3 and 4 each map to one message: no selection, a REG-only selection, and a
            ' non-rectangular selection. The copy itself happens inside Check_SelectCells, so this
            ' method only reports.
            Case 2
                MessageBox.Show(MR440AU_Message.mProgram_Copy_Error_NoSelect_Message, _
                MR440AU_Message.mComm_Info_Error)

            Case 3
                MessageBox.Show(MR440AU_Message.mProgram_Copy_Error_REGOnly_Message, _
                MR440AU_Message.mComm_Info_Error)

            Case 4
                MessageBox.Show(MR440AU_Message.mProgram_Copy_Error_NonRectangular_Message, _
                MR440AU_Message.mComm_Info_Error)

        End Select

    End Sub

    '*********************************************
    '機能:貼り付けのメインとなる処理
    '引数:なし
    '戻値:なし
    '*********************************************
    Private Sub Paste_Mng()

        ' Every refusal before the write loop exits with no cell changed. The axis-span checks
        ' below exit silently, with no message.
        Dim iRowS, iColS, iRowE, iColE As Integer
        Dim sValue As String
        Dim bOK As Boolean
        Dim iEndCol As Integer
        Dim iSCol As Integer
        Dim iRow_Lp, iCol_Lp As Integer
        Dim iCount As Integer
        Dim iSCol_lp, iECol_lp As Integer
        Dim iRow As Integer
        Dim iSrcAxis, iTgAxis As Integer
        Dim iSrcCell_Axis, iTgCell_Axis As Integer
        ' bAxis(1) to bAxis(4) stand for the four column blocks that Clear_CommMnf clears with
        ' bits 1, 2, 4 and 8. Index 0 is never read.
        Dim bAxis(4) As Boolean

        '--- 選択セルのチェック ---
        If Me.DGV_Program.SelectedCells.Count = 0 Then
            ' Only an empty selection stops here. The REG, rectangle and clipboard checks that
            ' follow also refuse before any cell is written.
            MessageBox.Show("The cell to paste is not selected.", "Error")
            Exit Sub
        End If

        '--- 貼り付け開始位置(列、行)の設定 ---
        If Check_SelectCells_REGAndMinMax(iRowS, iRowE, iColS, iColE) = 0 Then
            '-- REGのみは貼り付け不可で、エラーとする ---
            MessageBox.Show("It cannot be pasted because it is selected only by REG.", "Error")
            Exit Sub
        End If

        '-- 選択された範囲が矩形であることをチェック ---
        If Check_SelectCells_Rectangle(iRowS, iRowE, iColS, iColE) = 0 Then
            ' Two dialogs appear in turn, first in Japanese and then in English, before the exit.
            MessageBox.Show("矩形以外の選択では、貼り付けはできません。", "エラー")
            MessageBox.Show("It cannot be pasted by a selection other than a rectangle.", "Error")
            Exit Sub
        End If

        '--- コピーされた情報をクリアボードから、SelectedCell_Infom変数へコピー ---
        '--- クリアボードから選択情報を取得出来ない場合は、データが無いコピーを行っていない ---
        '--- 事として、Errorとする ---------------------------------------------------------------
        If SelectedCellNum = 0 Then
            ' SelectedCellNum is the same count that is compared at the end with the number of
            ' cells actually written.
            MessageBox.Show("There is no data to paste (not Copy).", "Error")
            Exit Sub
        End If

        '--- 20191223 ATのZ軸指令のData(REG2)に対応 ---
        If iColS = 0 Or iColS = DGVREG2Cells Then
            iEndCol = iColS + 1
        Else
            iEndCol = iColS
        End If

        ' bOK turns True only when the first copied column and the adjusted paste start fall in
        ' the same group below.
        bOK = False

        '--- クリアボードから選択情報を取得 ------------------------------------------------------
        ' 貼り付けたセルがSelectedCell_Infom(0).Col列(コピーした先頭セルの列)と同じ(U,Y,Z,Uのどの軸)であれば
        ' データをﾍﾟｰｽﾄ可

        Select Case SelectedCellsInfo(0).Col
            '--- Uの概要処理 ---
            Case 1, 7, 14, DGVCMDCOLUMNS_U
                ' Each group holds the column of one kind for every axis block: command (1, 7, 14,
                ' DGVCMDCOLUMNS_U), then data, speed, time and comment. The axis may differ, but
                ' the kind must match. Copying from 8 and pasting at 15 passes because both are
                ' data columns. Pasting from 8 at 9 is refused.
                Select Case iEndCol
                    Case 1, 7, _
                         14, _
                         DGVCMDCOLUMNS_U
                        bOK = True
                    ' A paste start outside the group of the copied column leaves bOK False.
                    Case Else
                End Select
            Case 2, 8, 15, DGVDATACOLUMNS_U
                Select Case iEndCol
                    Case 2, 8, _
                         15, _
                         DGVDATACOLUMNS_U
                        bOK = True
                    Case Else
                End Select
            Case 3, 9, 16, DGVSPDCOLUMNS_U
                Select Case iEndCol
                    Case 3, 9, _
                         16, _
                         DGVSPDCOLUMNS_U
                        bOK = True
                    Case Else
                End Select
            Case 4, 10, 17, DGVTIMCOLUMNS_U
                Select Case iEndCol
                    Case 4, 10, _
                         17, _
                         DGVTIMCOLUMNS_U
                        bOK = True
                    Case Else
                End Select
            Case 5, 11, 18, DGVCMTCOLUMNS_U
                Select Case iEndCol
                    Case 5, 11, _
                         18, _
                         DGVCMTCOLUMNS_U
                        bOK = True
                    Case Else
                End Select
            ' A first copied column that is in none of the five groups also leaves bOK False, so
            ' the copy can never be pasted.
            Case Else
        End Select
        If bOK = False Then
            MessageBox.Show("The copied information does not match the position to be pasted.", "Error")
            Exit Sub
        End If

        '--- 行の貼付可否チェック ---
        iRow_Lp = iRowS + Me.SelectedCellRowNum
        ' iRow_Lp is the row just past the last pasted row, so it may equal gProgramMax but not
        ' exceed it. With a start at gProgramMax - 2, two rows give gProgramMax and are accepted.
        ' Three rows go one over and are refused. iRow_Lp is reused later as the row loop counter.
        If iRow_Lp > gProgramMax Then
            MessageBox.Show("貼り付け開始位置から貼り付けする行のデータ数がオーバーしてしまいます", "エラー")
            Exit Sub
        End If

        '--20191223'
        '--- 列の貼付可否チェック ------------------------------------------------------------------------
        iCol_Lp = iEndCol + Me.SelectedCellColNum
        ' Paste skips column 13, so a run that starts left of it and reaches it needs one more
        ' column. Example: start 7 with 8 columns gives 15, then 16.
        If iColS < DGVREG2Cells Then
            If iCol_Lp >= DGVREG2Cells Then
                iCol_Lp = iCol_Lp + 1
            End If
        End If

        ' 26 is one past the last column, 25.
        If iCol_Lp > 26 Then
            ' iCol_Lp is already raised by one here when the pasted run crosses the DGVREG2Cells
            ' column. The width test therefore counts the skipped column.
            MessageBox.Show("貼り付け開始位置から貼り付けする列のデータ数がオーバーしてしまいます", "エラー")
            Exit Sub
        End If

        '--- 貼り付け位置にデータが入っている場合の貼り付けNG確認 --------------------------------------
        If Check_SelectCells_DataExist(iRowS, iRowE, iColS, iColE) = 1 Then
            '-- 貼り付る場所がデータ入力されていた場合は、確認メッセージを出力して : 20170904
            '-- YesであればOKとする
            If Get_PasteQuestionMng() Then
                '--- 貼り付ける場所にデータが入ている場合、貼り付けするデータで上書きするか、確認を行う
                Using dlgPaste As New MR440AU_PasteQuestion()
                    ' The dialog is shown only when occupied cells are found and
                    ' Get_PasteQuestionMng returns True. Otherwise the paste overwrites without
                    ' asking. Any result other than OK, including closing the dialog, abandons the
                    ' paste. Using disposes the dialog on both paths.
                    If dlgPaste.ShowDialog(Me) <> DialogResult.OK Then
                        '--- 上書きしない場合は、処理を飛ばす
                        Exit Sub
                    End If
                End Using
            End If
        End If

        '--- 選択軸の確認 ----------------------------------------------------------------
        '--- コピー選択情報から、選択が0行目を含むかを判定したり、選択している軸を調べる ---
        ReDim bAxis(4)
        ' It is called with the paste range columns. The start and end axis bits it yields are
        ' turned below into a count of spanned axes.
        Cal_Axis_SelectedCells(iColS, iColE, iSrcAxis, iSrcCell_Axis)
        '-- 貼り付かれる場所の軸番号を調べる ---
        '-- iSrcCell_Axisをみて、貼り付け先の軸が、コピー元の軸の条件を包含しているかを確認する ---
        Select Case iSrcAxis
            ' The start bit and end bit of the paste range become a count of axes spanned, held in
            ' iTgCell_Axis. From start 1, a difference of 0, 1, 3 or 7 gives an end of 1, 2, 4 or
            ' 8, meaning 1 to 4 axes. A difference of 2 is not a single bit and is refused, as is
            ' any other difference.
            Case 1
                Select Case iSrcCell_Axis - iSrcAxis
                    Case 2 '---1,3---
                        Exit Sub
                    Case 0
                        iTgCell_Axis = 1
                    Case 1
                        iTgCell_Axis = 2
                    Case 3
                        iTgCell_Axis = 3
                    Case 7
                        iTgCell_Axis = 4
                    Case Else
                        Exit Sub
                End Select
           ' From start 2, a difference of 0 gives 1 axis and 2 gives 2 axes (Y and Z). A
           ' difference of 4 or 6 gives 3 axes; for example, start 2 with end 8 counts Y, Z and U.
           Case 2
                Select Case iSrcCell_Axis - iSrcAxis
                    Case 1
                        Exit Sub
                    Case 0
                        iTgCell_Axis = 1
                    Case 2
                        iTgCell_Axis = 2
                    Case 4, 6
                        iTgCell_Axis = 3
                    Case Else
                        Exit Sub
                End Select
            ' From start 4, only the Z block alone (difference 0) or Z with U (difference 4, end
            ' 8) is accepted.
            Case 4
                Select Case iSrcCell_Axis - iSrcAxis
                    Case 0
                        iTgCell_Axis = 1
                    Case 4
                        iTgCell_Axis = 2
                    Case Else
                        Exit Sub
                End Select
            ' A range that starts at bit 8 can span only that one block.
            Case 8
                Select Case iSrcCell_Axis - iSrcAxis
                    Case 0
                        iTgCell_Axis = 1
                    Case Else
                        Exit Sub
                End Select
            ' A start bit outside 1, 2, 4 and 8 leaves iTgCell_Axis at 0. Further down, it also
            ' leaves every bAxis flag False after the ReDim, so no block is recalculated.
            Case Else
        End Select

        '--- 貼り付け先の軸情報とコピー元の軸情報の整合を確認 ----------------------------------
        '--- 貼り付け先>コピー元の包含ならば、下位をクリア、又は持つことの遮断を行う ---
        '--- X>Y、X>Z(AT)の例を記載する -------------------------------------------------------------
        Select Case Me.SelectedCellStartAxis
            ' The same table is applied to the axis bits stored with the copied cells. This gives
            ' iSCol_lp, the number of axes the copy spans, which is compared below with
            ' iTgCell_Axis.
            Case 1
                Select Case Me.SelectedCellEndAxis - Me.SelectedCellStartAxis
                    Case 2 '---1,3---
                        Exit Sub
                    Case 0
                        iSCol_lp = 1
                    Case 1
                        iSCol_lp = 2
                    Case 3
                        iSCol_lp = 3
                    Case 7
                        iSCol_lp = 4
                    Case Else
                        Exit Sub
                End Select
            Case 2
                Select Case Me.SelectedCellEndAxis - Me.SelectedCellStartAxis
                    Case 1
                        Exit Sub
                    Case 0
                        iSCol_lp = 1
                    Case 2
                        iSCol_lp = 2
                    Case 4, 6
                        iSCol_lp = 3
                    Case Else
                        Exit Sub
                End Select
            Case 4
                Select Case Me.SelectedCellEndAxis - Me.SelectedCellStartAxis
                    Case 0
                        iSCol_lp = 1
                    Case 4
                        iSCol_lp = 2
                    Case Else
                        Exit Sub
                End Select
            Case 8
                Select Case Me.SelectedCellEndAxis - Me.SelectedCellStartAxis
                    Case 0
                        iSCol_lp = 1
                    Case Else
                        Exit Sub
                End Select
            Case Else
        End Select

        ' When the copy spans more axes than the paste range, the end axis bit is moved right by
        ' the difference. The recalculation then covers the blocks the paste spills into. Example:
        ' Y–Z copied onto Z only gives a difference of 1, so bit 4 becomes 8, and Z and U are
        ' recalculated. A negative difference changes nothing.
        If iSCol_lp <> iTgCell_Axis Then
            '--- 貼り付け先とコピー元の条件を満足していない場合、異常とは限らず、包含している場合 ---
            '--- 貼り付け先>コピー元の関係では、貼り付けられなくなるコピー元元の軸を反転させる(持ちえない) ---
            '--- X>Y、X>Z(AT)の場合 ---
            '--- 1,2>2,  3,  4,  1,2,3 >2,  3,  4 ---
            '--- 1,2,3,4>3,  4    ---
            '--- 1,  4>3,  4    ---
            Select Case iSCol_lp - iTgCell_Axis
                '--- 貼り付け先の方が大きな条件は?> 起こりえない ---
                Case 0
                ' Example: the paste range covers only Z (start and end 4) while the copy spans
                ' two axes. The difference is 1, so the end bit becomes 8 and the U block is
                ' recalculated as well.
                Case 1 '---貼り付け先>コピー元 ---
                    '--- 貼り付け先>コピー元の包含関係を打ち消す(貼り付け先の軸を消す) ---
                    Select Case iSrcCell_Axis
                        Case 1
                            iSrcCell_Axis = 2
                        Case 2
                            iSrcCell_Axis = 4
                        Case 4
                            iSrcCell_Axis = 8
                        Case Else
                            '--- ? 起こりえない? ---
                    End Select
                ' Example: the paste range covers only U from bit 1 while the copy spans three
                ' axes. The end bit 1 becomes 4, so the first three blocks are flagged.
                Case 2 '--- 貼り付け先>コピー元 ---
                    '--- 貼り付け先>コピー元の包含関係を打ち消す(貼り付け先の軸を消す) ---
                    Select Case iSrcCell_Axis
                        Case 1
                            iSrcCell_Axis = 4
                        Case 2
                            iSrcCell_Axis = 8
                        Case Else
                            '--- ? 起こりえない? ---
                    End Select
                ' With a difference of 3, only an end bit of 1 is moved, to 8. Any other end bit
                ' is left as it is.
                Case 3 '--- 貼り付け先>>コピー元 ---
                    '--- 貼り付けは、1とNG(持つことした出来ない) ---
                    If iSrcCell_Axis = 1 Then
                        iSrcCell_Axis = 8
                    End If
                Case Else
            End Select
        End If

        ' bAxis(1..4) flags the blocks from the start axis through the end axis bit. Those blocks
        ' get their data recalculated after the write. An end bit below the start clears all
        ' flags.
        Select Case iSrcAxis
            Case 1
                bAxis(1) = True
                Select Case iSrcCell_Axis
                    Case 1
                        bAxis(2) = False
                        bAxis(3) = False
                        bAxis(4) = False
                    Case 2
                        bAxis(2) = True
                        bAxis(3) = False
                        bAxis(4) = False
                    Case 4
                        bAxis(2) = True
                        bAxis(3) = True
                        bAxis(4) = False
                    Case 8
                        bAxis(2) = True
                        bAxis(3) = True
                        bAxis(4) = True
                    Case Else
                        bAxis(1) = False
                        bAxis(2) = False
                        bAxis(3) = False
                        bAxis(4) = False
                End Select
            ' Example: start 2 with end 8 flags blocks 2, 3 and 4. Start 2 with end 1 clears every
            ' flag.
            Case 2
                bAxis(1) = False
                bAxis(2) = True
                Select Case iSrcCell_Axis
                    Case 1
                        bAxis(1) = False
                        bAxis(2) = False
                        bAxis(3) = False
                        bAxis(4) = False
                    Case 2
                        bAxis(3) = False
                        bAxis(4) = False
                    Case 4
                        bAxis(3) = True
                        bAxis(4) = False
                    Case 8
                        bAxis(3) = True
                        bAxis(4) = True
                    Case Else
                        bAxis(1) = False
                        bAxis(2) = False
                        bAxis(3) = False
                        bAxis(4) = False
                End Select
           ' From start 4, an end bit of 1 or 2 lies below the start and clears every flag. An end
           ' of 8 adds the U block.
           Case 4
                bAxis(1) = False
                bAxis(2) = False
                bAxis(3) = True
                Select Case iSrcCell_Axis
                    Case 1
                        bAxis(1) = False
                        bAxis(2) = False
                        bAxis(3) = False
                        bAxis(4) = False
                    Case 2
                        bAxis(1) = False
                        bAxis(2) = False
                        bAxis(3) = False
                        bAxis(4) = False
                    Case 4
                        bAxis(4) = False
                    Case 8
                        bAxis(4) = True
                    Case Else
                        bAxis(1) = False
                        bAxis(2) = False
                        bAxis(3) = False
                        bAxis(4) = False
                End Select
            ' A start of 8 flags only the last block, whatever the end bit is.
            Case 8
                bAxis(1) = False
                bAxis(2) = False
                bAxis(3) = False
                bAxis(4) = True
            Case Else
        End Select

        ' SelectedCellsInfo is read row by row, left to right. iCount is its running index.
        iCount = 0
        ' iRow is the first target row. Each pasted row is iRow + iRow_Lp, so the copied rows land
        ' one after another with none skipped.
        iRow = iRowS
        '--- 20191223 ---
        If iColS = 0 Or iColS = DGVREG2Cells Then
            ' Same shift as iEndCol: a start in column 0 or in the DGVREG2Cells column begins
            ' writing one column to the right.
            iSCol = iColS + 1
        Else
            iSCol = iColS
        End If
        iECol_lp = iSCol
        ' iTgAxis is set only inside the two D-pulse branches below, and both select on axis bits.
        iTgAxis = 0
        '--- セルの数分、処理(貼り付け) --------------------------------------------------------------------------
        For iRow_Lp = 0 To SelectedCellRowNum - 1
            ' The column offset restarts every row, so the skip over column 13 applies to each row
            ' alike.
            iECol_lp = iSCol
            For iCol_Lp = 0 To SelectedCellColNum - 1
                ' Cells are written in the order SelectedCellsInfo was filled. It therefore needs
                ' at least SelectedCellRowNum × SelectedCellColNum entries for iCount to stay in
                ' range.
                Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(iECol_lp + iCol_Lp).Value = Me.SelectedCellsInfo(iCount).Value
                '--- 20191223 ---
                If iECol_lp + iCol_Lp + 1 = DGVREG2Cells Then
                    ' If the next column would be the DGVREG2Cells column and more cells remain in
                    ' this row, the offset moves one to the right so that column is jumped over.
                    ' Example: starting two columns before it with three columns writes the two
                    ' columns before it and the one after it. The last cell of a row never
                    ' triggers the shift.
                    If iCol_Lp <> Me.SelectedCellColNum - 1 Then
                        iECol_lp = iECol_lp + 1
                    End If
                End If
                ' iCount advances once per written cell, so after the loops it equals rows ×
                ' columns unless an early exit cut the loop short.
                iCount = iCount + 1
            Next iCol_Lp
            '--- この処理はREGのみであることを前提とする ---
            If SelectedOnlyeData_NoDataPulse Then
                ' The D-pulse column of the block at the end bit is chosen and then moved one
                ' column right. 1 maps to column 6; 2, 4 and 8 map to their DGVDPULSECOLUMNS
                ' constants.
                Select Case iSrcCell_Axis
                    Case 3
                        '--- 処理が悪い時 ---
                        Exit Sub
                    Case 1
                        iTgAxis = 6
                    Case 2
                        iTgAxis = DGVDPULSECOLUMNS_Y
                    Case 4
                        iTgAxis = DGVDPULSECOLUMNS_Z
                    Case 8
                        iTgAxis = DGVDPULSECOLUMNS_U
                    Case Else
                        Exit Sub
               End Select
                iTgAxis = iTgAxis + 1
            End If
            '--- 貼り付けた軸(U,Y=iTgAxis=1,2)の編集処理と色付け処理を行う --------------------------------
            If bAxis(1) Then
                ' For the U block, command column 1 and data column 2 are used. sValue is preset
                ' to the current data, so if ReCal_InputValue leaves it unchanged, the cell keeps
                ' its value. The data is reworked only when the cell is not empty. Set_DATAOfCMD
                ' runs for the row either way, given the command, the data, the row and data
                ' column 2.
                If Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(2).Value <> "" Then
                    sValue = Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(2).Value
                    ReCal_InputValue(Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(1).Value, _
                                       Me.DGV_Program.Columns(2).Name, _
                                       Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(2).Value, _
                                       sValue)
                    Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(2).Value = sValue
                End If
                Set_DATAOfCMD(Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(1).Value, _
                                  Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(2).Value, _
                                  iRow + iRow_Lp, 2)
            End If
            '--- 貼り付けた軸(U,Y=iTgAxis=1,2)の編集処理と色付け処理を行う --------------------------------
            If bAxis(2) Then
                ' Same rework for the Y block, with command column 7 and data column 8.
                If Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(8).Value <> "" Then
                    sValue = Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(8).Value
                    ReCal_InputValue(Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(7).Value, _
                                       Me.DGV_Program.Columns(8).Name, _
                                       Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(8).Value, _
                                       sValue)
                    Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(8).Value = sValue
                End If
                Set_DATAOfCMD(Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(7).Value, _
                                  Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(8).Value, _
                                  iRow + iRow_Lp, 8)
            End If
            '--- 20191223 ---
            '--- 貼り付けた軸(U,Y=iTgAxis=1,2)の編集処理と色付け処理を行う --------------------------------
            If bAxis(3) Then
                ' Same rework for the Z block, with command column DGVCMDCOLUMNS_Z and data column
                ' 15.
                If Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(15).Value <> "" Then
                    sValue = Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(15).Value
                    ReCal_InputValue(Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(DGVCMDCOLUMNS_Z).Value, _
                                       Me.DGV_Program.Columns(15).Name, _
                                       Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(15).Value, _
                                       sValue)
                    Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(15).Value = sValue
                End If
                Set_DATAOfCMD(Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(DGVCMDCOLUMNS_Z).Value, _
                                  Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(15).Value, _
                                  iRow + iRow_Lp, 15)
            End If
            '--- 20191223 ---
            '--- 貼り付けた軸(U,Y=iTgAxis=1,2)の編集処理と色付け処理を行う --------------------------------
            If bAxis(4) Then
                ' Same rework for the second U block, using DGVCMDCOLUMNS_U for the command and
                ' DGVDATACOLUMNS_U for the data.
                If Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(DGVDATACOLUMNS_U).Value <> "" Then
                    sValue = Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(DGVDATACOLUMNS_U).Value
                    ReCal_InputValue(Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(DGVCMDCOLUMNS_U).Value, _
                                       Me.DGV_Program.Columns(DGVDATACOLUMNS_U).Name, _
                                       Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(DGVDATACOLUMNS_U).Value, _
                                       sValue)
                    Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(DGVDATACOLUMNS_U).Value = sValue
                End If
                Set_DATAOfCMD(Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(DGVCMDCOLUMNS_U).Value, _
                                  Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(DGVDATACOLUMNS_U).Value, _
                                  iRow + iRow_Lp, DGVDATACOLUMNS_U)
            End If
            '--- 選択範囲にデータは無かったが、DPパルスのセル内にデーターがある場合のクリア ----------------
            If SelectedOnlyeDataPulse_NoData Then
                ' Here the D-pulse column is chosen by the start bit of the paste range and is not
                ' moved right. That one cell is blanked in every pasted row.
                Select Case iSrcAxis
                    Case 3
                        '--- 処理が悪い時 ---
                        Exit Sub
                    Case 1
                        iTgAxis = 6
                    Case 2
                        iTgAxis = DGVDPULSECOLUMNS_Y
                    Case 4
                        iTgAxis = DGVDPULSECOLUMNS_Z
                    Case 8
                        iTgAxis = DGVDPULSECOLUMNS_U
                    Case Else
                        Exit Sub
                End Select
                Me.DGV_Program.Rows(iRow + iRow_Lp).Cells(iTgAxis).Value = ""
            End If
        Next iRow_Lp

        ' Example: 3 rows of 4 columns must give 12. On a mismatch, the cells already written
        ' stay, and no rows are marked.
        If iCount <> Me.SelectedCellNum Then
            ' The message is in Japanese only, unlike the English messages shown before the write
            ' loop.
            MessageBox.Show("貼り付けした個数が不正になっています", "エラー")
            Exit Sub
        End If
        ' iECol_lp comes from the last row. When column 13 was skipped, the end column here is
        ' one higher than iSCol.
        Call Set_EditRow(iSCol, _
                            iECol_lp + Me.SelectedCellColNum, _
                            iRow, _
                            iRow + Me.SelectedCellRowNum - 1)

    End Sub

End Class
