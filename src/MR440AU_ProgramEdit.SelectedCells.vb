' Validates a cell selection in the program grid DGV_Program and records it for later copy and
' paste work, and also handles the grid's formatting and validation events. Check_SelectCells is
' the entry point: it finds the selection's bounding box, rejects selections made only of column 0
' and the REG column or that are not rectangles, keeps data pulse values through
' Set_Cells_DataAndDataPulse, and fills SelectedCellsInfo with the counts and axis range. The
' data-exist checks read SelectedCellRowNum and SelectedCellColNum, so they only give meaningful
' results after a saving Check_SelectCells call. CommentFlag, set by CheckBox1, steers how comment
' columns are drawn.
Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    '----------------------選択セルのデータ二次元配列----------------------

    'データパルスなしのみ選択されている場合コピーするデータパルス配列

    'データなしのデータパルスのみ選択されている場合コピーするデータパルス配列

    'DataGridViewの列数定義
    '----------DataGridView(Program)の列参照定数定義----------End

    '----------PRGデータの行数----------

    '関数間参照グローバル変数
    '----------------------セルの値----------------------End

    '----------------------コメント参照----------------------
    '****************************************************************************
    'コメント参照値
    '   1:コメント全体より1セル分を参照
    '   2:セル内容全てを参照
    '****************************************************************************
    '----------------------コメント参照----------------------End

#Region "Check Cells"
    'セル選択後のチェック
    '　１回目　有効セルチェック
    '　２回目　矩形選択チェック
    '  ３回目　データありテェク
    '引数
    '   iSaveInfo：選択したセル情報を保存するかしないかフラグ

    '戻り値　
    '   1：成功
    '   2：セル未選択
    '   3：REGを含むX軸のみ選択
    '   4：矩形選択ではない
    Private Function Check_SelectCells(Optional ByVal iSaveInfo As Boolean = True) As Integer
        Dim inMinRow As Integer, inMaxRow As Integer
        Dim inMinCol As Integer, inMaxCol As Integer
        Dim row As Integer
        Dim iOmit As Integer
        Dim iOmitNum As Integer

        'セル未選択
        If DGV_Program.SelectedCells.Count = 0 Then
            Return 2
        End If

        '選択したセル内にREGが含まれているか
        If Check_SelectCells_REGAndMinMax(inMinRow, inMaxRow, inMinCol, inMaxCol) = 0 Then
            Return 3
        End If

        '選択したセルは矩形か
        If Check_SelectCells_Rectangle(inMinRow, inMaxRow, inMinCol, inMaxCol) = 0 Then
            Return 4
        End If

        'データありセル 且つ 矩形1列を関数内の索引に反映
        Call Set_Cells_DataAndDataPulse(inMinRow, inMaxRow, inMinCol, inMaxCol)

        '選択したセル情報を収集する
        If iSaveInfo = True Then
            ' Reset before refilling so counts from an earlier selection never carry over; the
            ' axes stay 0 if Cal_Axis_SelectedCells returns before assigning them.
            SelectedCellNum = 0
            SelectedCellRowNum = 0
            SelectedCellColNum = 0
            SelectedCellStartAxis = 0
            SelectedCellEndAxis = 0
            ' iOmit remembers the first skipped column and iOmitNum counts distinct skipped
            ' columns, at most 2 since only column 0 and the REG column are skipped.
            iOmit = -1                      'コメント番号比較情報を初期化
            iOmitNum = 0

            For row = inMinRow To inMaxRow
                For col = inMinCol To inMaxCol
                    Select Case col
                        ' Column 0 and the REG column are left out of SelectedCellsInfo; the same
                        ' column is met again on every row, so the count grows only when a second,
                        ' different skipped column appears.
                        Case 0, DGVREG2Cells
                            '除外する列数を数える
                            If iOmit = -1 Then
                                iOmitNum += 1
                                iOmit = col
                            ElseIf iOmit <> col AndAlso iOmitNum < 2 Then
                                iOmitNum += 1
                            End If
                            Continue For
                    End Select
                    '----------対象セルの値を二次元配列(SelectedCellsInfo)へ設定----------
                    SelectedCellsInfo(SelectedCellNum).Row = row
                    SelectedCellsInfo(SelectedCellNum).Col = col
                    SelectedCellsInfo(SelectedCellNum).Value = DGV_Program.Rows(row).Cells(col).Value
                    SelectedCellNum += 1
                Next col
            Next row

            ' Example: rows 4 to 6 and columns 0 to 3, with the REG column outside that span, give
            ' SelectedCellRowNum 3, SelectedCellColNum 4 - 1 = 3 and SelectedCellNum 9.
            SelectedCellRowNum = inMaxRow - inMinRow + 1
            SelectedCellColNum = inMaxCol - inMinCol + 1 - iOmitNum
            ' The return value is ignored; on failure the axes keep whatever was assigned before
            ' the method returned.
            Call Cal_Axis_SelectedCells(inMinCol, inMaxCol, SelectedCellStartAxis, SelectedCellEndAxis)

        End If

        Return 1

    End Function

    '選択したセル内にREGが含まれているか
    '　戻り値：0=0列目とREGのみ選択
    Private Function Check_SelectCells_REGAndMinMax(ByRef omin_row As Integer, ByRef omax_row As Integer,
                                                    ByRef omin_col As Integer, ByRef omax_col As Integer) _
                                                    As Integer
        Dim iCell As DataGridViewCell
        Dim blEnbRegSlct As Boolean
        Dim olen As Integer

        ' Sentinels start the minimums at 10000 and the maximums at -1, so the first cell replaces
        ' both; indexes must stay below 10000 for the minimum to be found.
        omin_row = 10000
        omax_row = -1
        omin_col = 10000
        omax_col = -1

        '選択したセルが列削除できる編集セルかチェック
        blEnbRegSlct = True
        ' One pass both decides the REG-only case and finds the bounding box, which need not be
        ' fully selected.
        For Each iCell In DGV_Program.SelectedCells
            '列選択が以下の構成の場合無効：REG無し構成と、0列目を含む
            If (iCell.ColumnIndex <> 0 And iCell.ColumnIndex <> DGVREG2Cells) Then
                blEnbRegSlct = False
            End If

            '最大最小行列を返す
            If omin_row > iCell.RowIndex Then
                omin_row = iCell.RowIndex
            End If
            If omax_row < iCell.RowIndex Then
                omax_row = iCell.RowIndex
            End If
            If omin_col > iCell.ColumnIndex Then
                omin_col = iCell.ColumnIndex
            End If
            If omax_col < iCell.ColumnIndex Then
                omax_col = iCell.ColumnIndex
            End If

        Next iCell

        ' Returns 0 when every selected cell is in column 0 or the REG column, 1 otherwise; the
        ' bounds are set either way.
        If blEnbRegSlct = True Then
            olen = 0
        Else
            olen = 1
        End If

        Return olen

    End Function
    '選択したセルは矩形か
    '　戻り値：1=矩形
    Private Function Check_SelectCells_Rectangle(ByVal imin_row As Integer, ByVal imax_row As Integer,
                                                 ByVal imin_col As Integer, ByVal imax_col As Integer) As Integer

        Dim row As Integer, col As Integer
        Dim row_rect As Integer

        '選択したセルは矩形かチェック
        row_rect = 1
        ' Walks the whole bounding box; the first unselected required cell ends both loops with
        ' row_rect 0.
        For row = imin_row To imax_row
            For col = imin_col To imax_col
                Select Case col
                    Case 0, DGVREG2Cells
                        Continue For
                End Select
                Select Case col
                    ' Data pulse columns (6 for X and the Y, Z and U constants) may stay
                    ' unselected inside a rectangle, so a box whose only gaps lie there still
                    ' passes.
                    Case 6, DGVDPULSECOLUMNS_Y, DGVDPULSECOLUMNS_Z, DGVDPULSECOLUMNS_U
                        'データパルス列は未選択でも可
                    Case Else
                        ' Example: rows 2 to 3 over columns 1 to 2 with column 2 of row 3
                        ' unselected gives 0, and Check_SelectCells then returns 4.
                        If DGV_Program.Item(col, row).Selected = False Then
                            row_rect = 0
                            Exit For
                        End If
                End Select

            Next col
            If row_rect = 0 Then
                Exit For
            End If
        Next row


        Return row_rect

    End Function
    'データがあるセルを調べる
    '　戻り値：1=有
    Private Function Check_SelectCells_DataExist(ByVal imin_row As Integer, ByVal imax_row As Integer,
                                                 ByVal imin_col As Integer, ByVal imax_col As Integer) As Integer
        Dim row As Integer, col As Integer
        Dim olen As Integer

        olen = 0
        ' Loops over SelectedCellRowNum rows and over the grid span holding SelectedCellColNum
        ' data columns from imin_col, so Check_SelectCells must have saved the selection first.
        For row = 0 To (SelectedCellRowNum - 1)                     '0から行数繰り返し
            For col = 0 To (Cal_SpanCols(imin_col, SelectedCellColNum) - 1)                 '0から列数繰り返し
                ' Skips column 0 and the REG column, matching Cal_SpanCols, which counts them in
                ' the span but not as data columns.
                If (imin_col + col <> 0) And (imin_col + col <> DGVREG2Cells) Then          'リビジョン欄とREG２以外
                    ' A cell holds data only if its value is neither Nothing nor an empty string;
                    ' the first such cell ends both loops with 1.
                    If DGV_Program.Rows(imin_row + row).Cells(imin_col + col).Value <> Nothing Then
                        If DGV_Program.Rows(imin_row + row).Cells(imin_col + col).Value <> "" Then
                            olen = 1
                            Exit For
                        End If
                    End If
                End If
            Next col
            If olen = 1 Then
                Exit For
            End If
        Next row

        Return olen

    End Function
    'データがあるセルを調べる（増殖している場合にデータのぶつかりを予防する）
    '　戻り値：1=有
    Private Function Check_SelectCells_DataExistEx(ByVal imin_row As Integer, ByVal imax_row As Integer,
                                                   ByVal imin_col As Integer, ByVal imax_col As Integer,
                                                   ByVal ipaste_num As Integer) As Integer
        Dim row As Integer, col As Integer, num As Integer, lastrow As Integer
        Dim olen As Integer

        olen = 0
        ' Checks ipaste_num blocks stacked downward, each SelectedCellRowNum rows tall, so a
        ' repeated paste is tested over its whole landing area.
        For num = 1 To ipaste_num
            ' Example: 3 selected rows, imin_row 10 and ipaste_num 2 give block starts 10 and 13,
            ' covering rows 10 to 15.
            lastrow = imin_row + (SelectedCellRowNum * (num - 1))

            For row = 0 To (SelectedCellRowNum - 1)                     '0から行数繰り返し
                For col = 0 To (Cal_SpanCols(imin_col, SelectedCellColNum) - 1)                 '0から列数繰り返し
                    If (imin_col + col <> 0) And (imin_col + col <> DGVREG2Cells) Then          'リビジョン欄とREG２以外
                        If DGV_Program.Rows(lastrow + row).Cells(imin_col + col).Value <> Nothing Then
                            If DGV_Program.Rows(lastrow + row).Cells(imin_col + col).Value <> "" Then
                                olen = 1
                                Exit For
                            End If
                        End If
                    End If
                Next col
                If olen = 1 Then
                    Exit For
                End If
            Next row

        Next num

        Return olen

    End Function

    '開始列からデータ列数分を数えた列幅（0列目とREG列を含む）
    Private Function Cal_SpanCols(ByVal istart_col As Integer, ByVal idata_cols As Integer) As Integer
        ' Turns a count of data columns into a grid width by stepping right from istart_col,
        ' counting column 0 and the REG column as width only.
        Dim ocount As Integer = 0
        Dim num As Integer = 0
        ' Example: istart_col 0 and idata_cols 3, with the REG column past column 3: column 0 adds
        ' width only, columns 1 to 3 bring num to 3, and the result is 4. With idata_cols 0 the
        ' result is 0.
        Do While num < idata_cols
            If (istart_col + ocount <> 0) And (istart_col + ocount <> DGVREG2Cells) Then
                num += 1
            End If
            ocount += 1
        Loop
        Return ocount
    End Function

    'データありデータパルスありのセルを確認する
    '   DataGridView(Program)選択セル配列(SelectedCellsInfo)へ反映
    '   画面への反映はせず
    Private Function Set_Cells_DataAndDataPulse(ByVal imin_row As Integer, ByVal imax_row As Integer,
                                                ByVal imin_col As Integer, ByVal imax_col As Integer) As Integer

        Dim row As Integer
        '戻り値は状態確認のため
        Dim oret As Integer = 1
        Dim oret_x As Integer, oret_y As Integer, oret_z As Integer, oret_u As Integer
        Dim counter As Integer = 0      'カウンター

        '保持したデータパルスの配列を初期化
        For i = 0 To SlctCellMax
            ' Clears entries 0 to SlctCellMax so values kept for an earlier selection cannot be
            ' copied again.
            StrOnlyeData_NoDataPulse(i) = ""
        Next i

        ' Both flags start False and are set only by the axis checks below, so they describe the
        ' current selection alone.
        SelectedOnlyeDataPulse_NoData = False
        '保持するデータは選択範囲内にはないフラグ ON
        SelectedOnlyeData_NoDataPulse = False

        'X
        oret_x = Check_SelectCells_DataAndDataPulse(1, imin_col, imax_col)
        ' 現在のデータパルスの値を確認
        Select Case oret_x
            ' Result 2: the range covers X data but stops before its data pulse column 6, so each
            ' row's current data pulse value is kept for the copy.
            Case 2
                'X軸にデータがあり、データパルスが無い場合（データだけを対象としコピーするためデータパルスを保持）
                Console.WriteLine("X軸　保持したDATA_PULSEの値")
                ' One entry per row from imin_row to imax_row, read from column 6 whether or not
                ' that cell is selected.
                For row = imin_row To imax_row
                    'データをメモ
                    StrOnlyeData_NoDataPulse(counter) = DGV_Program.Rows(row).Cells(6).Value
                    'デバッグ用にメモ出力
                    Console.WriteLine("{0}", StrOnlyeData_NoDataPulse(counter))
                    ' counter is shared by all four axes, so kept values lie in X, Y, Z, U order;
                    ' two such axes over 3 rows fill entries 0 to 5.
                    counter += 1
                Next row
                '保持するデータは選択範囲内にあるフラグ ON
                SelectedOnlyeData_NoDataPulse = True
            ' Result 3: the range starts right of the data column and reaches the data pulse
            ' column, so only this flag is set and nothing is kept.
            Case 3
                SelectedOnlyeDataPulse_NoData = True
            'X軸にデータパルス無し　データあり（データパルスのない行のデータパルスをコピーする準備）
            Case 0
            ' Results 0 (axis outside the range) and 1 (data and data pulse both covered) need
            ' nothing kept.
            Case 1
        End Select

        'Y
        oret_y = Check_SelectCells_DataAndDataPulse(2, imin_col, imax_col)
        ' 現在のデータパルスの値を確認
        Select Case oret_y
            ' Same handling as X but reading the Y data pulse column; console output is written
            ' for X only.
            Case 2
                'Y軸にデータがあり、データパルスが無い場合（データだけを対象としコピーするためデータパルスを保持）
                For row = imin_row To imax_row
                    'データをメモ
                    StrOnlyeData_NoDataPulse(counter) = DGV_Program.Rows(row).Cells(DGVDPULSECOLUMNS_Y).Value
                    counter += 1
                Next row
                '保持するデータは選択範囲内にあるフラグ ON
                SelectedOnlyeData_NoDataPulse = True
            Case 3
                SelectedOnlyeDataPulse_NoData = True
            'Y軸にデータパルス無し　データあり（データパルスのない行のデータパルスをコピーする準備）
            Case 0
            Case 1
        End Select

        'Z
        oret_z = Check_SelectCells_DataAndDataPulse(4, imin_col, imax_col)
        ' 現在のデータパルスの値を確認
        Select Case oret_z
            ' Z uses axis code 4, matching the 1, 2, 4, 8 codes of
            ' Check_SelectCells_DataAndDataPulse.
            Case 2
                'Z軸にデータがあり、データパルスが無い場合（データだけを対象としコピーするためデータパルスを保持）
                For row = imin_row To imax_row
                    'データをメモ
                    StrOnlyeData_NoDataPulse(counter) = DGV_Program.Rows(row).Cells(DGVDPULSECOLUMNS_Z).Value
                    counter += 1
                Next row
                '保持するデータは選択範囲内にあるフラグ ON
                SelectedOnlyeData_NoDataPulse = True
            Case 3
                SelectedOnlyeDataPulse_NoData = True
            'Z軸にデータパルス無し　データあり（データパルスのない行のデータパルスをコピーする準備）
            Case 0
            Case 1
        End Select

        'U
        oret_u = Check_SelectCells_DataAndDataPulse(8, imin_col, imax_col)
        ' 現在のデータパルスの値を確認
        Select Case oret_u
            ' U uses axis code 8 and appends after whatever X, Y and Z stored.
            Case 2
                'U軸にデータがあり、データパルスが無い場合（データだけを対象としコピーするためデータパルスを保持）
                For row = imin_row To imax_row
                    'データをメモ
                    StrOnlyeData_NoDataPulse(counter) = DGV_Program.Rows(row).Cells(DGVDPULSECOLUMNS_U).Value
                    counter += 1
                Next row
                '保持するデータは選択範囲内にあるフラグ ON
                SelectedOnlyeData_NoDataPulse = True
            Case 3
                SelectedOnlyeDataPulse_NoData = True
            'U軸にデータパルス無し　データあり（データパルスのない行のデータパルスをコピーする準備）
            Case 0
            Case 1
        End Select


        ' oret is never reassigned, so the result is always 1; the work lies in the kept array and
        ' the two flags.
        Return oret

    End Function
    'データありデータパルスありのセルを確認する（軸別にDataGridView(Program)選択セル配列(SelectedCellsInfo)へ反映）
    '　戻り値：1=有
    ' 　入力値：iAxis　　XYZU軸の数値
    Private Function Check_SelectCells_DataAndDataPulse(ByVal iAxis As Integer,
                                                        ByVal imin_col As Integer, ByVal imax_col As Integer) As Integer

        Dim iSearchDCol As Integer, iSearchDPCol As Integer
        'TRUE:選択セルが対象領域
        'FALSE:選択セルが対象軸列範囲の外側
        Dim oret As Integer = 0

        ' Picks the data column and data pulse column for the axis; any code other than 1, 2, 4 or
        ' 8 falls back to the X pair, columns 2 and 6.
        Select Case iAxis
            Case 1
                '対象軸列範囲
                iSearchDCol = 2
                iSearchDPCol = 6
            Case 2
                '対象軸列範囲
                iSearchDCol = 8
                iSearchDPCol = DGVDPULSECOLUMNS_Y
            Case 4
                '対象軸列範囲
                iSearchDCol = 15
                iSearchDPCol = DGVDPULSECOLUMNS_Z
            Case 8
                '対象軸列範囲
                iSearchDCol = DGVDATACOLUMNS_U
                iSearchDPCol = DGVDPULSECOLUMNS_U
            Case Else
                '対象軸列範囲
                iSearchDCol = 2
                iSearchDPCol = 6

        End Select

        '選択範囲の検索
        If imin_col <= iSearchDCol Then             '選択範囲上限が対象列内に入っている
            '対象列よりも選択範囲上限が小さい
            If imax_col < iSearchDCol Then
                ' The range ends before the data column, so this axis is not touched.
                oret = 0
            Else
                '選択範囲上限が対象列内に入っている かつ
                If imax_col >= iSearchDPCol Then        'データパルス含まれる
                    ' Covering both the data column and the data pulse column gives 1. Example for
                    ' X: columns 1 to 6 give 1, columns 1 to 4 give 2.
                    oret = 1
                Else
                    'データパルス含まれない
                    oret = 2
                End If
            End If
        Else
            ' The range starts right of the data column; starting past the data pulse column as
            ' well puts the axis outside it.
            If imin_col > iSearchDPCol Then
                oret = 0
            Else
                'データパルスだけ含まれる
                If imax_col >= iSearchDPCol Then
                    ' Example for X: columns 3 to 7 start past data column 2 and reach data pulse
                    ' column 6, giving 3.
                    oret = 3
                Else
                    oret = 0
                End If
            End If

        End If

        ' Results: 0 axis outside, 1 data and data pulse, 2 data without data pulse, 3 data pulse
        ' without data.
        Return oret

    End Function

    '選択セルから軸を求める
    '   imin_col, imax_col：選択範囲の先頭と終端
    ' 戻り値：-1(失敗)、1：成功
    Private Function Cal_Axis_SelectedCells(ByVal imin_col As Integer, ByVal imax_col As Integer,
                                            ByRef oStartAxis As Integer, ByRef oEndAxis As Integer) As Integer

        ' A range ending at column 0 holds no axis column, so both outputs are left as the caller
        ' set them.
        If imax_col = 0 Then
            'X軸のリビジョンのみが制御できる
            Return -1
        End If
        '終端軸を求める
        If imax_col = DGVREG2Cells Then
            ' The REG column is tested before the numeric ranges, so as an end column it maps to
            ' axis 2 wherever it lies.
            oEndAxis = 2
        ElseIf (imax_col >= 1) And (imax_col <= 6) Then
            'X軸
            oEndAxis = 1
        ElseIf (imax_col >= 7) And (imax_col <= DGVDPULSECOLUMNS_Y) Then
            'Y軸
            oEndAxis = 2
        ElseIf (imax_col >= DGVCMDCOLUMNS_Z) And (imax_col <= DGVDPULSECOLUMNS_Z) Then
            'Z軸
            oEndAxis = 4
        ElseIf (imax_col >= DGVCMDCOLUMNS_U) And (imax_col <= DGVDPULSECOLUMNS_U) Then
            'U軸
            oEndAxis = 8
        Else
            ' Columns outside every axis range fail here, before the start axis is looked at.
            Return -1
        End If

        '開始軸を求める
        If imin_col = 0 Then
            ' Column 0 belongs to X, so a range starting there starts at axis 1.
            oStartAxis = 1
        ElseIf imin_col = DGVREG2Cells Then
            ' As a start column the REG column maps to axis 4.
            oStartAxis = 4
        ElseIf (imin_col >= 1) And (imin_col <= 6) Then
            'X軸
            oStartAxis = 1
        ElseIf (imin_col >= 7) And (imin_col <= DGVDPULSECOLUMNS_Y) Then
            'Y軸
            oStartAxis = 2
        ElseIf (imin_col >= DGVCMDCOLUMNS_Z) And (imin_col <= DGVDPULSECOLUMNS_Z) Then
            'Z軸
            oStartAxis = 4
        ElseIf (imin_col >= DGVCMDCOLUMNS_U) And (imin_col <= DGVDPULSECOLUMNS_U) Then
            'U軸
            oStartAxis = 8
        Else
            ' An unmapped start column fails after oEndAxis has already been written.
            Return -1
        End If

        '   戻り値：1=成功
        Return 1

    End Function
#End Region

#Region "DataGridView Event"
    'DataGridView イベント
    '  以下に DataGridView のそれぞれのイベントを記述してください

    Private Sub DGV_Program_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_Program.ColumnHeaderMouseClick

    End Sub

    ''' <summary>
    ''' セルの書式変更 
    ''' コメントだけ選択モードにより変更する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DGV_Program_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DGV_Program.CellFormatting
        ' In VB And binds tighter than Or, so the condition below holds for any of the four
        ' comment columns holding a String; other cells keep default formatting.
        Dim Str As String

        '対象行の書式変更
        If (DGV_Program.Columns(e.ColumnIndex).Name = "X_COMMENT") And (TypeOf e.Value Is String) Or
           (DGV_Program.Columns(e.ColumnIndex).Name = "Y_COMMENT") And (TypeOf e.Value Is String) Or
           (DGV_Program.Columns(e.ColumnIndex).Name = "Z_COMMENT") And (TypeOf e.Value Is String) Or
           (DGV_Program.Columns(e.ColumnIndex).Name = "U_COMMENT") And (TypeOf e.Value Is String) Then

            ' Mode 1 shows at most 8 characters, uppercased; shorter strings are shown unchanged
            ' and not uppercased. Only the displayed text changes, not the cell value.
            If CommentFlag = 1 Then
                ' Example: "1234567890コメント" is displayed as "12345678".
                If e.Value.ToString.Length > 8 Then
                    Str = e.Value.ToString.Substring(0, 8)
                    e.Value = Str.ToUpper()
                End If

                ' FormattingApplied tells the grid the value needs no further formatting.
                e.FormattingApplied = True
            ElseIf CommentFlag = 2 Then
                ' Mode 2 shows the full text as stored.
                Str = e.Value.ToString
                e.FormattingApplied = True
            End If

        End If

    End Sub

    'コメント選択ボタン
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        ' Checked means mode 1: CellFormatting shortens comments, and the four columns
        ' DataSet_Test fills with comment text (5, DGVTIMCOLUMNS_Y, 16, DGVDATACOLUMNS_U) are
        ' tinted and locked.
        If CheckBox1.Checked = True Then

            'チェック状態
            CommentFlag = 1


            DGV_Program.Columns(5).DefaultCellStyle.BackColor = Color.LemonChiffon
            DGV_Program.Columns(DGVTIMCOLUMNS_Y).DefaultCellStyle.BackColor = Color.LemonChiffon
            DGV_Program.Columns(16).DefaultCellStyle.BackColor = Color.LemonChiffon
            DGV_Program.Columns(DGVDATACOLUMNS_U).DefaultCellStyle.BackColor = Color.LemonChiffon
            ' Read-only in mode 1, so cells showing the shortened text cannot be edited.
            DGV_Program.Columns(5).ReadOnly = True
            DGV_Program.Columns(DGVTIMCOLUMNS_Y).ReadOnly = True
            DGV_Program.Columns(16).ReadOnly = True
            DGV_Program.Columns(DGVDATACOLUMNS_U).ReadOnly = True
        Else
            'チェック状態でない
            DGV_Program.Columns(5).DefaultCellStyle.BackColor = Color.White
            DGV_Program.Columns(DGVTIMCOLUMNS_Y).DefaultCellStyle.BackColor = Color.White
            DGV_Program.Columns(16).DefaultCellStyle.BackColor = Color.White
            DGV_Program.Columns(DGVDATACOLUMNS_U).DefaultCellStyle.BackColor = Color.White

            ' Mode 2 restores full comment display, a white background and editing.
            CommentFlag = 2

            DGV_Program.Columns(5).ReadOnly = False
            DGV_Program.Columns(DGVTIMCOLUMNS_Y).ReadOnly = False
            DGV_Program.Columns(16).ReadOnly = False
            DGV_Program.Columns(DGVDATACOLUMNS_U).ReadOnly = False
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid with sample rows: rows 0 to DGVTIMCOLUMNS_Y get the same values, then single
    ''' rows are overwritten. It indexes row 1500 and row gProgramMax - 1, so the grid must already
    ''' have that many rows.
    ''' </summary>
    Private Sub DataSet_Test()

        For row = 0 To DGVTIMCOLUMNS_Y  '10行データ
            DGV_Program.Rows(row).Cells(1).Value = "ABS"
            DGV_Program.Rows(row).Cells(2).Value = "11111"
            DGV_Program.Rows(row).Cells(3).Value = "1"
            DGV_Program.Rows(row).Cells(4).Value = "0"
            DGV_Program.Rows(row).Cells(5).Value = "1234567890"      'XマクロNo-コメント
            DGV_Program.Rows(row).Cells(6).Value = "INC"
            DGV_Program.Rows(row).Cells(7).Value = "-11"
            DGV_Program.Rows(row).Cells(8).Value = "2"
            DGV_Program.Rows(row).Cells(9).Value = "1"
            DGV_Program.Rows(row).Cells(DGVTIMCOLUMNS_Y).Value = "1234567890コメント"          'Yコメント
            DGV_Program.Rows(row).Cells(DGVDPULSECOLUMNS_Y).Value = "ABS"
            DGV_Program.Rows(row).Cells(DGVREG2Cells).Value = "-2222"
            DGV_Program.Rows(row).Cells(DGVCMDCOLUMNS_Z).Value = "3"
            DGV_Program.Rows(row).Cells(15).Value = "2"
            DGV_Program.Rows(row).Cells(16).Value = "コメント1234567890"  'Zコメント
            DGV_Program.Rows(row).Cells(DGVTIMCOLUMNS_Z).Value = "INC"
            DGV_Program.Rows(row).Cells(DGVCMTCOLUMNS_Z).Value = "333333"
            DGV_Program.Rows(row).Cells(DGVDPULSECOLUMNS_Z).Value = ""
            DGV_Program.Rows(row).Cells(DGVCMDCOLUMNS_U).Value = ""
            DGV_Program.Rows(row).Cells(DGVDATACOLUMNS_U).Value = "12345678901234567890" 'Uコメント
        Next row
        'リビジョン
        DGV_Program.Rows(0).Cells(1).Value = "ABS"
        ' Row 0 gets its own values after the loop, replacing the shared sample ones.
        DGV_Program.Rows(0).Cells(2).Value = "11111"
        DGV_Program.Rows(0).Cells(3).Value = "2"
        DGV_Program.Rows(0).Cells(4).Value = "1"
        DGV_Program.Rows(0).Cells(5).Value = "絶対位置移動"      'XマクロNo-コメント
        'ENDプログラムNO
        DGV_Program.Rows(DGVTIMCOLUMNS_Y).Cells(1).Value = "END"
        ' Row DGVTIMCOLUMNS_Y was just given END in column 1; row DGVCMTCOLUMNS_Y has columns 1 to
        ' 4 emptied.
        DGV_Program.Rows(DGVCMTCOLUMNS_Y).Cells(1).Value = ""
        DGV_Program.Rows(DGVCMTCOLUMNS_Y).Cells(2).Value = ""
        DGV_Program.Rows(DGVCMTCOLUMNS_Y).Cells(3).Value = ""
        DGV_Program.Rows(DGVCMTCOLUMNS_Y).Cells(4).Value = ""
        'Yコメント
        DGV_Program.Rows(1000).Cells(DGVTIMCOLUMNS_Y).Value = "絶対位置移動"
        'Zコメント
        DGV_Program.Rows(1500).Cells(16).Value = "絶対位置移動"
        'Uコメント
        DGV_Program.Rows(512).Cells(DGVDATACOLUMNS_U).Value = "絶対位置移動"

        ' The last row, gProgramMax - 1, gets its own sample so both ends of the grid hold data.
        DGV_Program.Rows(gProgramMax - 1).Cells(1).Value = "ABS"
        DGV_Program.Rows(gProgramMax - 1).Cells(2).Value = "99999"
        DGV_Program.Rows(gProgramMax - 1).Cells(3).Value = "3"
        DGV_Program.Rows(gProgramMax - 1).Cells(4).Value = "2"
        DGV_Program.Rows(gProgramMax - 1).Cells(5).Value = "最終行"

    End Sub

    Private Sub DGV_Program_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Program.SelectionChanged
    End Sub

    ''' <summary>
    ''' Checks an edited cell by column name before the value is committed, flagging errors through
    ''' the row's ErrorText; when no check exits early and the value differs from the stored one,
    ''' Set_EditRow is called for that single cell.
    ''' </summary>
    Private Sub DGV_Program_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DGV_Program.CellValidating


        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim lRet As Integer
        Dim lCol As DataGridViewComboBoxColumn          'コンボボックス
        Dim sTxt As String

        'Enter到達か
        If e.RowIndex = dgv.NewRowIndex Then
            ' The grid's new-row placeholder is not checked.
            Exit Sub
        End If

        ' DATA, SPD and TIM checks look left for their command at offsets -1, -2 and -3, so CMD,
        ' DATA, SPD and TIM must stay adjacent in that order for every axis.
        Select Case dgv.Columns(e.ColumnIndex).Name
            '-----------------CMD-----------------
            Case "X_CMD", "Y_CMD", "Z_CMD", "U_CMD"
                '---------チェック関数 start---------
                'コンボボックスの存在する列のみチェックする
                If TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then

                    lCol = CType(dgv.Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
                    ' Check_CmdStr result 0 stops with "err", 2 marks "uppercase" and goes on with
                    ' the uppercased text, anything else clears the row error.
                    lRet = Check_CmdStr(e)
                    sTxt = CStr(e.FormattedValue)
                    '---------チェック関数 end-----------

                    If lRet = 0 Then
                        dgv.Rows(e.RowIndex).ErrorText = "err"
                        Exit Sub
                    ElseIf lRet = 2 Then
                        dgv.Rows(e.RowIndex).ErrorText = "uppercase"           'エラーマーカー用テキスト設定
                        ' sTxt, not the typed text, is what Check_DATAOfCMD receives below.
                        sTxt = e.FormattedValue.toUpper                        '正しい文字列をセットすることで、エラースタンプを消す
                    Else
                        dgv.Rows(e.RowIndex).ErrorText = Nothing
                    End If

                    'コマンドフラグの変更時この関数に呼び出し
                    If DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value <> "" Then
                        ' A changed command is rechecked against the data already in the next
                        ' column, so a command that no longer fits its data is flagged.
                        lRet = Check_DATAOfCMD(sTxt, DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value, e.RowIndex, e.ColumnIndex + 1)
                        If lRet <> 1 Then
                            dgv.Rows(e.RowIndex).ErrorText = "err_cmddata"
                            Exit Sub
                        End If
                    End If
                End If

                '-----------------DATA-----------------
            Case "X_DATA", "Y_DATA", "Z_DATA", "U_DATA"
                '---------チェック関数 start---------
                lRet = Check_DATAOfCMD(DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex - 1).Value, e.FormattedValue, e.RowIndex, e.ColumnIndex)
                '---------チェック関数 end-----------
                If lRet <> 1 Then
                    ' Result -6 gets its own "err_space" text; other failures show "err".
                    If lRet = -6 Then
                        dgv.Rows(e.RowIndex).ErrorText = "err_space"
                        Exit Sub
                    Else
                        dgv.Rows(e.RowIndex).ErrorText = "err"
                    End If
                    ' During validation the cell still holds its value from before this edit, and
                    ' that is what gBefDataValue keeps.
                    gBefDataValue = DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value  '前のデータを待避
                    Exit Sub
                End If
            Case "X_SPD", "Y_SPD", "Z_SPD", "U_SPD"
                '---------チェック関数 start---------
                lRet = Check_SPDOfCMD(DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex - 2).Value, e.FormattedValue, e.RowIndex, e.ColumnIndex)
                '---------チェック関数 end-----------
                If lRet <> 1 Then
                    dgv.Rows(e.RowIndex).ErrorText = "err"
                    Exit Sub
                End If
            Case "X_TIM", "Y_TIM", "Z_TIM", "U_TIM"
                '---------チェック関数 start---------
                lRet = Check_TIMOfCMD(DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex - 3).Value, e.FormattedValue, e.RowIndex, e.ColumnIndex)
                '---------チェック関数 end-----------
                If lRet <> 1 Then
                    dgv.Rows(e.RowIndex).ErrorText = "err"
                    Exit Sub
                End If
            Case "X_COMMENT", "Y_COMMENT", "Z_COMMENT", "U_COMMENT"
                '---------チェック関数 start---------
                If MR440AU_CommDef.IsZenkaku(e.FormattedValue) = True Then
                    ' IsZenkaku returning True flags the row and keeps the cell's current,
                    ' pre-edit text in gBefCommentValue, as the DATA branch does.
                    dgv.Rows(e.RowIndex).ErrorText = "err"
                    gBefCommentValue = DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value  '前の文字列を待避
                    Exit Sub
                End If
                '---------チェック関数 end-----------

        End Select

        'DataGridView の各セル毎に値が変わるたびに実行
        If DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> e.FormattedValue Then
            '行が変更された場合
            Call Set_EditRow(e.ColumnIndex, e.ColumnIndex, e.RowIndex, e.RowIndex)
        End If
    End Sub

#End Region
End Class
