' Loads a fixed set of initial settings into three five-entry parameter arrays, rounds the
' home-search offset of entries 1 to 4 to a whole number of pulses, and passes the result through
' an upload step, a copy step and a display refresh. The other two methods build the mode grid and
' the home-search grid. Each grid has one read-only label column and four axis columns of
' drop-down cells. The drop-downs are bound to DataTables filled from global code arrays that end
' at their first empty entry. Each cell starts on a fixed entry of its table, the grid's layout is
' locked, and its size is computed from its columns and rows.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO.File

Partial Public Class MR440AU_ParameterMode
    Inherits System.Windows.Forms.Form
#Region "NonConnect mode initialize operation subroutine"
    ''' <summary>
    ''' Puts every mode, home-search and parameter field back to its mInitValue_ value without
    ''' reading anything from a device, then pushes the arrays on through the same calls used for
    ''' other updates. The offset conversion inside the loop reads the global scale table, so that
    ''' table must be filled for indices 1 to 4 before this runs.
    ''' </summary>
    Public Sub ParameterMode_NonConnectInit()
        Dim l_iAxis As Integer
        ' Indices 0 to 4 are written, so each of the three arrays needs at least five elements or
        ' the first access past the end throws.
        For l_iAxis = 0 To 4
            ' Every index gets the same initial values; the offset rounding below is the only step
            ' that can make entries differ.
            mPM_Mode(l_iAxis).Limit_Stop_Mode = mInitValue_Limit_Stop_Mode
            mPM_Mode(l_iAxis).Limit_Active_Level = mInitValue_Limit_Active_Level
            mPM_Mode(l_iAxis).Servo_Inposition_Enable = mInitValue_Servo_Inposition_Enable
            mPM_Mode(l_iAxis).Servo_Inposition_Level = mInitValue_Servo_Inposition_Level
            mPM_Mode(l_iAxis).Servo_Alarm_Enable = mInitValue_Servo_Alarm_Enable
            mPM_Mode(l_iAxis).Servo_Alarm_Level = mInitValue_Servo_Alarm_Level
            mPM_Mode(l_iAxis).End_Pulse = mInitValue_End_Pulse
            mPM_HomeSearch(l_iAxis).HomeSearch_Mode = mInitValue_HomeSearch_Mode
            mPM_HomeSearch(l_iAxis).Near_Home_Signal_Level = mInitValue_Near_Home_Signal_Level
            mPM_HomeSearch(l_iAxis).Home_Signal_Level = mInitValue_Home_Signal_Level
            mPM_HomeSearch(l_iAxis).Z_Signal_Level = mInitValue_Z_Signal_Level
            mPM_HomeSearch(l_iAxis).Step1_Enable = mInitValue_Step1_Enable
            mPM_HomeSearch(l_iAxis).Step1_Speed = mInitValue_Step1_Speed
            mPM_HomeSearch(l_iAxis).Step2_Enable = mInitValue_Step2_Enable
            mPM_HomeSearch(l_iAxis).Step2_Speed = mInitValue_Step2_Speed
            mPM_HomeSearch(l_iAxis).Step3_Enable = mInitValue_Step3_Enable
            mPM_HomeSearch(l_iAxis).Step3_Speed = mInitValue_Step3_Speed
            mPM_HomeSearch(l_iAxis).Offset_Speed = mInitValue_Offset_Speed
            mPM_HomeSearch(l_iAxis).DevCounter_Clear = mInitValue_DevCounter_Clear
            mPM_Parameter(l_iAxis).Speed_Multiplier = mInitValue_Speed_Multiplier
            mPM_Parameter(l_iAxis).Acceleration_Rate = mInitValue_Acceleration_Rate
            mPM_Parameter(l_iAxis).Start_Speed = mInitValue_Start_Speed
            mPM_Parameter(l_iAxis).Drive_Speed1 = mInitValue_Drive_Speed1
            mPM_Parameter(l_iAxis).Drive_Speed2 = mInitValue_Drive_Speed2
            mPM_Parameter(l_iAxis).Drive_Speed3 = mInitValue_Drive_Speed3
            mPM_Parameter(l_iAxis).Drive_Speed4 = mInitValue_Drive_Speed4
            mPM_Parameter(l_iAxis).Post_Timer1 = mInitValue_Post_Timer1
            mPM_Parameter(l_iAxis).Post_Timer2 = mInitValue_Post_Timer2
            mPM_Parameter(l_iAxis).Post_Timer3 = mInitValue_Post_Timer3
            mPM_Parameter(l_iAxis).HomeSearch_LowSpeed = mInitValue_HomeSearch_LowSpeed
            mPM_Parameter(l_iAxis).HomeSearch_HighSpeed = mInitValue_HomeSearch_HighSpeed
            mPM_Parameter(l_iAxis).HomeSearch_Offset = mInitValue_HomeSearch_Offset
            ' Index 0 keeps this raw copy of the offset as its pulse value, with no rounding,
            ' because the branch below skips it.
            mPM_Parameter(l_iAxis).HomeSearch_Offset_Pulse = mInitValue_HomeSearch_Offset
            ' Only indices 1 to 4 are rounded; each uses the Slct and ValueOf1Pulse of its own
            ' scale entry.
            If l_iAxis <> 0 Then
                'RoundOff値を利用するため、パルスから一度パルスに変換する
                Dim l_dHomeOffsetPulse As Double = 0
                ' Holds the rounded pulse count that both the pulse field and the converted-back
                ' offset are taken from, so the two always agree.
                Dim l_iHomeOffsetPulse As Integer
                ' Slct picks the unit of the offset: 2, 3 or 4 divide by ValueOf1Pulse at that
                ' same index to get pulses, while 1 and any other value treat the offset as pulses
                ' already. For example, an offset of 1.234 with a per-pulse value of 0.01 gives
                ' 123.4 pulses.
                Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(l_iAxis).Slct
                    Case 1
                        l_dHomeOffsetPulse = mPM_Parameter(l_iAxis).HomeSearch_Offset
                    Case 2
                        l_dHomeOffsetPulse = mPM_Parameter(l_iAxis).HomeSearch_Offset / MR440AU_CommDef.gMR440AU_ScaleInfo(l_iAxis).ValueOf1Pulse(2)
                    Case 3
                        l_dHomeOffsetPulse = mPM_Parameter(l_iAxis).HomeSearch_Offset / MR440AU_CommDef.gMR440AU_ScaleInfo(l_iAxis).ValueOf1Pulse(3)
                    Case 4
                        l_dHomeOffsetPulse = mPM_Parameter(l_iAxis).HomeSearch_Offset / MR440AU_CommDef.gMR440AU_ScaleInfo(l_iAxis).ValueOf1Pulse(4)
                    Case Else
                        l_dHomeOffsetPulse = mPM_Parameter(l_iAxis).HomeSearch_Offset
                End Select
                ' AwayFromZero sends halves outward, so 2.5 becomes 3 and -2.5 becomes -3, where
                ' the default banker's rounding would give 2 and -2. The 123.4 from the example
                ' becomes 123. Option Strict Off lets the Double result go into the Integer. A
                ' pulse count outside the Integer range makes that conversion throw, and a zero
                ' per-pulse value leads there too.
                l_iHomeOffsetPulse = Math.Round(l_dHomeOffsetPulse, MidpointRounding.AwayFromZero)
                ' The second Select Case below must keep the same cases as the first one. If a
                ' unit were converted one way but not back, the stored offset would no longer
                ' match this pulse count.
                mPM_Parameter(l_iAxis).HomeSearch_Offset_Pulse = l_iHomeOffsetPulse
                '変換値のパルスを単位に戻して設定値としてパラメータに入れる
                Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(l_iAxis).Slct
                    Case 1
                        l_dHomeOffsetPulse = l_iHomeOffsetPulse
                    Case 2
                        l_dHomeOffsetPulse = l_iHomeOffsetPulse * MR440AU_CommDef.gMR440AU_ScaleInfo(l_iAxis).ValueOf1Pulse(2)
                    Case 3
                        l_dHomeOffsetPulse = l_iHomeOffsetPulse * MR440AU_CommDef.gMR440AU_ScaleInfo(l_iAxis).ValueOf1Pulse(3)
                    Case 4
                        l_dHomeOffsetPulse = l_iHomeOffsetPulse * MR440AU_CommDef.gMR440AU_ScaleInfo(l_iAxis).ValueOf1Pulse(4)
                    Case Else
                        l_dHomeOffsetPulse = l_iHomeOffsetPulse
                End Select
                ' Continuing the example, 123 pulses times 0.01 gives 1.23. The stored offset is
                ' therefore a whole number of pulses, and what the display shows is the value that
                ' will actually be used.
                mPM_Parameter(l_iAxis).HomeSearch_Offset = l_dHomeOffsetPulse
            End If
        Next
        ' Runs after the loop so that the rounded offsets are part of what is handed on. The order
        ' upload, then SetVariable_FwToAp, then Update_Disp must be kept, because
        ' each call follows the one before it.
        SetVariable_UpLoadToFw(mPM_Mode, mPM_HomeSearch, mPM_Parameter, 15)
        SetVariable_FwToAp(15)
        Update_Disp()
    End Sub
#End Region

    ''' <summary>
    ''' Builds the mode grid: it fills three lookup tables, writes the row labels, and puts a
    ''' drop-down cell in rows 0 to 6 of every axis column, each starting on its table's first
    ''' entry. It then locks the layout and sizes the control so that only six rows show.
    ''' </summary>
    Private Sub KR340AU_Make_ModeDisplay()

        'DataGridViewの設定
        DGV_Mode.ColumnCount = 5
        ' AllowUserToAddRows is not turned off here, so with its default the eighth row is the
        ' blank new-row line. Only rows 0 to 6 receive drop-down cells, and the height calculation
        ' at the end relies on this.
        DGV_Mode.RowCount = 8

        ' Column 0 holds the row labels; columns 1 to 4 are one per axis, in the order X, Y, Z, U.
        DGV_Mode.Columns(0).HeaderText = ""
        DGV_Mode.Columns(1).HeaderText = "X-Axis"
        DGV_Mode.Columns(2).HeaderText = "Y-Axis"
        DGV_Mode.Columns(3).HeaderText = "Z-Axis"
        DGV_Mode.Columns(4).HeaderText = "U-Axis"

        Dim l_iDGVloop As Integer
        'DataGridViewコンボボックスで使用するデータテーブルの作成
        'DataTable StopTable
        Dim l_objStopTable As New DataTable("StopTable")
        ' Each lookup table pairs Num, the number stored as the cell value, with Value, the text
        ' shown in the list.
        l_objStopTable.Columns.Add("Num", GetType(Integer))
        l_objStopTable.Columns.Add("Value", GetType(String))
        l_iDGVloop = 0
        ' Copies entries until the first one with an empty CmbCodeStr, so the global array must
        ' contain such an entry or the index runs past its end and throws. Duplicate entries are
        ' added as they are.
        Do
            If gMR440_DGVStopkind(l_iDGVloop).CmbCodeStr = "" Then Exit Do
            l_objStopTable.Rows.Add(gMR440_DGVStopkind(l_iDGVloop).CmbCodeNum, _
                                    gMR440_DGVStopkind(l_iDGVloop).CmbCodeStr)
            l_iDGVloop += 1
        Loop
        'DataTable LevelTable
        Dim l_objLevelTable As New DataTable("LevelTable")
        ' Built once and bound below to rows 1, 3 and 5 of every axis column.
        l_objLevelTable.Columns.Add("Num", GetType(Integer))
        l_objLevelTable.Columns.Add("Value", GetType(String))
        l_iDGVloop = 0
        Do
            If gMR440_DGVLevel(l_iDGVloop).CmbCodeStr = "" Then Exit Do
            l_objLevelTable.Rows.Add(gMR440_DGVLevel(l_iDGVloop).CmbCodeNum, _
                                    gMR440_DGVLevel(l_iDGVloop).CmbCodeStr)
            l_iDGVloop += 1
        Loop
        'DataTable EnableTable
        Dim l_objEnableTable As New DataTable("EnableTable")
        ' Built once and bound below to rows 2, 4 and 6 of every axis column.
        l_objEnableTable.Columns.Add("Num", GetType(Integer))
        l_objEnableTable.Columns.Add("Value", GetType(String))
        l_iDGVloop = 0
        Do
            If gMR440_DGVEnable(l_iDGVloop).CmbCodeStr = "" Then Exit Do
            l_objEnableTable.Rows.Add(gMR440_DGVEnable(l_iDGVloop).CmbCodeNum, _
                                    gMR440_DGVEnable(l_iDGVloop).CmbCodeStr)
            l_iDGVloop += 1
        Loop

        ' With the four 80-pixel axis columns set in the loop below, the columns add up to 180 +
        ' 320 = 500 pixels.
        DGV_Mode.Columns(0).Width = 180

        '描画前提操作
        '----------------
        Dim l_iAxis As Integer
        l_iDGVloop = 0
        ' Labels run until the first empty LabelCodeStr. A label array with more entries than the
        ' grid has rows would index a row that does not exist and throw.
        Do
            If gMR440_DGVMode(l_iDGVloop).LabelCodeStr = "" Then Exit Do
            DGV_Mode.Rows.Item(l_iDGVloop).Cells(0).Value = gMR440_DGVMode(l_iDGVloop).LabelCodeStr
            l_iDGVloop += 1
        Loop

        ' Keeps the label column out of editing and gives it a different background from the
        ' editable axis cells.
        DGV_Mode.Columns(0).ReadOnly = True
        DGV_Mode.Columns(0).DefaultCellStyle.BackColor = Color.WhiteSmoke

        '描画開始
        '----------------
        Dim l_dcbAddCombo1 As New DataGridViewComboBoxCell

        'Add combo items
        For l_iAxis = 1 To 4
            ' Each pass replaces the default text cells of rows 0 to 6 in one axis column with new
            ' drop-down cells, so every cell gets its own cell object while sharing the tables
            ' built above.
            DGV_Mode.Columns(l_iAxis).Width = 80
            'コンボボックス1行目
            'コンボデータテーブル作成 gMR440_DGVStopkind(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Mode.Rows(0).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Mode.Rows(0).Cells(l_iAxis), DataGridViewComboBoxCell)
                ' The value set below must match a Num in the bound table. If it does not, for
                ' example when the source array's first entry is empty and the table stays empty,
                ' the grid raises its DataError event when it formats the cell.
                .DataSource = l_objStopTable
                .ValueMember = "Num"
                .DisplayMember = "Value" 'リスト表示文字列
                ' The drop-down button is drawn only on the current cell; the other cells look
                ' like plain text.
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                'セル数値データを配列から呼び込み
                DGV_Mode.Rows(0).Cells(l_iAxis).Value = gMR440_DGVStopkind(0).CmbCodeNum
            End With
            'コンボボックス2行目
            'コンボデータテーブル作成 gMR440_DGVLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Mode.Rows(1).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Mode.Rows(1).Cells(l_iAxis), DataGridViewComboBoxCell)
                ' The same LevelTable instance backs rows 1, 3 and 5 in all four axis columns, so
                ' any change to its rows appears in all twelve cells.
                .DataSource = l_objLevelTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Mode.Rows(1).Cells(l_iAxis).Value = gMR440_DGVLevel(0).CmbCodeNum
            End With
            'コンボボックス3行目
            'コンボデータテーブル作成 gMR440_DGVEnable(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Mode.Rows(2).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Mode.Rows(2).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objEnableTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Mode.Rows(2).Cells(l_iAxis).Value = gMR440_DGVEnable(0).CmbCodeNum
            End With
            'コンボボックス4行目
            'コンボデータテーブル作成 gMR440_DGVLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Mode.Rows(3).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Mode.Rows(3).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objLevelTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Mode.Rows(3).Cells(l_iAxis).Value = gMR440_DGVLevel(0).CmbCodeNum
            End With
            'コンボボックス5行目
            'コンボデータテーブル作成 gMR440_DGVEnable(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Mode.Rows(4).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Mode.Rows(4).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objEnableTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Mode.Rows(4).Cells(l_iAxis).Value = gMR440_DGVEnable(0).CmbCodeNum
            End With
            'コンボボックス6行目
            'コンボデータテーブル作成 gMR440_DGVLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Mode.Rows(5).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Mode.Rows(5).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objLevelTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Mode.Rows(5).Cells(l_iAxis).Value = gMR440_DGVLevel(0).CmbCodeNum
            End With
            'コンボボックス7行目
            'コンボデータテーブル作成 gMR440_DGVEnable(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Mode.Rows(6).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Mode.Rows(6).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objEnableTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                ' Row 6 gets a drop-down and a default like the rows above it, but it is hidden
                ' right after the loop. Its value stays in the cell, and its height is still
                ' counted in the sizing loop below.
                DGV_Mode.Rows(6).Cells(l_iAxis).Value = gMR440_DGVEnable(0).CmbCodeNum
            End With
        Next
        '7行目は見せないように
        DGV_Mode.Rows(6).Visible = False

        ' Every column, including the label column, gets the same 10-point font.
        For Each l_objCol As DataGridViewColumn In DGV_Mode.Columns
            l_objCol.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 10)
        Next
        For Each l_objCol As DataGridViewColumn In DGV_Mode.Columns
            l_objCol.SortMode = DataGridViewColumnSortMode.NotSortable 'クリック時ソートしない
        Next
        ' Together with the settings that follow, this keeps the user from resizing headers,
        ' columns and rows or deleting rows, so the computed control size stays correct.
        DGV_Mode.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing 'ユーザーはヘッダーの高さを変えれない
        DGV_Mode.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DGV_Mode.AllowUserToResizeColumns = False
        DGV_Mode.AllowUserToResizeRows = False
        DGV_Mode.AllowUserToDeleteRows = False

        'Row選択型
        DGV_Mode.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        ' A cell click selects only that cell; a click on a row header selects the whole row, in
        ' the colours set here.
        DGV_Mode.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
        DGV_Mode.DefaultCellStyle.SelectionForeColor = SystemColors.Window
        DGV_Mode.ColumnHeadersDefaultCellStyle.Alignment _
            = DataGridViewContentAlignment.MiddleCenter
        ' Copying to the clipboard gives the cell values without the column header text.
        DGV_Mode.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim l_iTotalColumnWidth As Integer

        For Each l_objCol As DataGridViewColumn In DGV_Mode.Columns
            l_iTotalColumnWidth += l_objCol.Width
        Next
        ' With the widths above, the width is 500 + 1 = 501 pixels. Only columns are summed, so
        ' any row-header width is not included.
        DGV_Mode.Width = l_iTotalColumnWidth + 1

        Dim l_iTotalRowHeight As Integer
        Dim l_iWHROW As Integer
        ' l_iWHROW ends up holding the height of the last row the loop visits, and that height is
        ' used below as the height of one row.
        For Each l_objRow As Windows.Forms.DataGridViewRow In DGV_Mode.Rows
            l_iTotalRowHeight += l_objRow.Height
            l_iWHROW = l_objRow.Height
        Next
        ' Takes away two rows, the hidden row 6 and the new-row line, on the assumption that all
        ' rows are the same height. For example, eight 22-pixel rows give 176 − 44 = 132, and the
        ' column header height is added to that.
        l_iTotalRowHeight -= l_iWHROW * 2
        DGV_Mode.Height = l_iTotalRowHeight + DGV_Mode.ColumnHeadersHeight

    End Sub

    ''' <summary>
    ''' Builds the home-search grid the same way as the mode grid, with twelve drop-down rows. It
    ''' uses five lookup tables, and rows 5 and 10 start on their table's second entry instead of
    ''' the first.
    ''' </summary>
    Private Sub KR340AU_Make_HSearchDisplay()

        'DataGridViewの設定
        DGV_Hsearch.ColumnCount = 5
        ' Without this the twelfth row (DevCounter Clear) is the grid's blank new-row line.
        DGV_Hsearch.AllowUserToAddRows = False
        ' All twelve rows are real rows, each given a drop-down below, so the height calculation
        ' at the end subtracts nothing.
        DGV_Hsearch.RowCount = 12

        DGV_Hsearch.Columns(0).HeaderText = ""
        DGV_Hsearch.Columns(1).HeaderText = "X-Axis"
        DGV_Hsearch.Columns(2).HeaderText = "Y-Axis"
        DGV_Hsearch.Columns(3).HeaderText = "Z-Axis"
        DGV_Hsearch.Columns(4).HeaderText = "U-Axis"

        Dim l_iHsearchLoop As Integer

        'DataGridViewコンボボックスで使用するデータテーブルの作成
        'DataTable HModeTable
        Dim l_objHModeTable As New DataTable("HModeTable")
        ' Each table maps the stored Num to the displayed Value. SLevelTable is filled from the
        ' same array as the mode grid's level table, but it is a separate table belonging only to
        ' this grid.
        l_objHModeTable.Columns.Add("Num", GetType(Integer))
        l_objHModeTable.Columns.Add("Value", GetType(String))
        l_iHsearchLoop = 0
        ' Like every fill loop here, this stops at the first empty CmbCodeStr and throws if the
        ' array has no such entry before its end.
        Do
            If gMR440_DGVHMode(l_iHsearchLoop).CmbCodeStr = "" Then Exit Do
            l_objHModeTable.Rows.Add(gMR440_DGVHMode(l_iHsearchLoop).CmbCodeNum, _
                                    gMR440_DGVHMode(l_iHsearchLoop).CmbCodeStr)
            l_iHsearchLoop += 1
        Loop
        'DataTable SLevelTable
        Dim l_objSLevelTable As New DataTable("SLevelTable")
        l_objSLevelTable.Columns.Add("Num", GetType(Integer))
        l_objSLevelTable.Columns.Add("Value", GetType(String))
        l_iHsearchLoop = 0
        Do
            If gMR440_DGVLevel(l_iHsearchLoop).CmbCodeStr = "" Then Exit Do
            l_objSLevelTable.Rows.Add(gMR440_DGVLevel(l_iHsearchLoop).CmbCodeNum, _
                                    gMR440_DGVLevel(l_iHsearchLoop).CmbCodeStr)
            l_iHsearchLoop += 1
        Loop
        'DataTable HEnableTable
        Dim l_objHEnableTable As New DataTable("HEnableTable")
        l_objHEnableTable.Columns.Add("Num", GetType(Integer))
        l_objHEnableTable.Columns.Add("Value", GetType(String))
        l_iHsearchLoop = 0
        Do
            If gMR440_DGVHEnable(l_iHsearchLoop).CmbCodeStr = "" Then Exit Do
            l_objHEnableTable.Rows.Add(gMR440_DGVHEnable(l_iHsearchLoop).CmbCodeNum, _
                                    gMR440_DGVHEnable(l_iHsearchLoop).CmbCodeStr)
            l_iHsearchLoop += 1
        Loop
        'DataTable HSpeedTable
        Dim l_objHSpeedTable As New DataTable("HSpeedTable")
        ' HSpeedTable backs rows 5, 7, 9 and 10.
        l_objHSpeedTable.Columns.Add("Num", GetType(Integer))
        l_objHSpeedTable.Columns.Add("Value", GetType(String))
        l_iHsearchLoop = 0
        Do
            If gMR440_DGVHSpeedLevel(l_iHsearchLoop).CmbCodeStr = "" Then Exit Do
            l_objHSpeedTable.Rows.Add(gMR440_DGVHSpeedLevel(l_iHsearchLoop).CmbCodeNum, _
                                     gMR440_DGVHSpeedLevel(l_iHsearchLoop).CmbCodeStr)
            l_iHsearchLoop += 1
        Loop
        'DataTable EnableTable
        Dim l_objEnableTable As New DataTable("EnableTable")
        l_objEnableTable.Columns.Add("Num", GetType(Integer))
        l_objEnableTable.Columns.Add("Value", GetType(String))
        l_iHsearchLoop = 0
        Do
            If gMR440_DGVEnable(l_iHsearchLoop).CmbCodeStr = "" Then Exit Do
            l_objEnableTable.Rows.Add(gMR440_DGVEnable(l_iHsearchLoop).CmbCodeNum, _
                                    gMR440_DGVEnable(l_iHsearchLoop).CmbCodeStr)
            l_iHsearchLoop += 1
        Loop

        ' Label column of 180 pixels, plus four axis columns of 80 pixels set in the loop below.
        DGV_Hsearch.Columns(0).Width = 180

        '描画前提操作
        '----------------
        Dim l_iAxis As Integer
        l_iHsearchLoop = 0
        ' Labels stop at the first empty LabelCodeStr; more than twelve labels would index past
        ' the last row and throw.
        Do
            If gMR440_DGVHSearch(l_iHsearchLoop).LabelCodeStr = "" Then Exit Do
            DGV_Hsearch.Rows.Item(l_iHsearchLoop).Cells(0).Value = gMR440_DGVHSearch(l_iHsearchLoop).LabelCodeStr
            l_iHsearchLoop += 1
        Loop

        ' Read-only label column, shaded apart from the editable cells.
        DGV_Hsearch.Columns(0).ReadOnly = True
        DGV_Hsearch.Columns(0).DefaultCellStyle.BackColor = Color.WhiteSmoke

        Dim l_dcbAddCombo1 As New DataGridViewComboBoxCell

        'Add combo items
        For l_iAxis = 1 To 4
            ' Each pass puts drop-down cells in rows 0 to 11 of one axis column. Rows 1 to 3 use
            ' SLevelTable, rows 4, 6 and 8 use HEnableTable, rows 5, 7, 9 and 10 use HSpeedTable,
            ' and row 11 uses EnableTable.
            DGV_Hsearch.Columns(l_iAxis).Width = 80
            'コンボボックス1行目
            'コンボデータテーブル作成 gMR440_DGVHMode(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(0).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(0).Cells(l_iAxis), DataGridViewComboBoxCell)
                ' Row 0 is the only row bound to HModeTable and starts on its first entry.
                .DataSource = l_objHModeTable
                .ValueMember = "Num"
                .DisplayMember = "Value" 'リスト表示文字列
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                'セル数値データを配列から呼び込み
                DGV_Hsearch.Rows(0).Cells(l_iAxis).Value = gMR440_DGVHMode(0).CmbCodeNum
            End With
            'コンボボックス2行目
            'コンボデータテーブル作成 gMR440_DGVLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(1).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(1).Cells(l_iAxis), DataGridViewComboBoxCell)
                ' The one SLevelTable instance is shared by rows 1, 2 and 3 in all four axis
                ' columns.
                .DataSource = l_objSLevelTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(1).Cells(l_iAxis).Value = gMR440_DGVLevel(0).CmbCodeNum
            End With
            'コンボボックス3行目
            'コンボデータテーブル作成 gMR440_DGVLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(2).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(2).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objSLevelTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(2).Cells(l_iAxis).Value = gMR440_DGVLevel(0).CmbCodeNum
            End With

            'コンボボックス4行目
            'コンボデータテーブル作成 gMR440_DGVLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(3).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(3).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objSLevelTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(3).Cells(l_iAxis).Value = gMR440_DGVLevel(0).CmbCodeNum
            End With
            'コンボボックス5行目
            'コンボデータテーブル作成 gMR440_DGVHEnable(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(4).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(4).Cells(l_iAxis), DataGridViewComboBoxCell)
                ' HEnableTable is shared by rows 4, 6 and 8.
                .DataSource = l_objHEnableTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(4).Cells(l_iAxis).Value = gMR440_DGVHEnable(0).CmbCodeNum
            End With
            'コンボボックス6行目
            'コンボデータテーブル作成 gMR440_DGVHSpeedLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(5).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(5).Cells(l_iAxis), DataGridViewComboBoxCell)
                ' This row starts on entry 1, not entry 0, so the speed array needs at least two
                ' non-empty entries before its empty one. Otherwise the default is not in the list
                ' and the grid raises DataError.
                .DataSource = l_objHSpeedTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(5).Cells(l_iAxis).Value = gMR440_DGVHSpeedLevel(1).CmbCodeNum
            End With
            'コンボボックス7行目
            'コンボデータテーブル作成 gMR440_DGVHEnable(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(6).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(6).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objHEnableTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(6).Cells(l_iAxis).Value = gMR440_DGVHEnable(0).CmbCodeNum
            End With
            'コンボボックス8行目
            'コンボデータテーブル作成 gMR440_DGVHSpeedLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(7).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(7).Cells(l_iAxis), DataGridViewComboBoxCell)
                ' Rows 7 and 9 start on the first speed entry.
                .DataSource = l_objHSpeedTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(7).Cells(l_iAxis).Value = gMR440_DGVHSpeedLevel(0).CmbCodeNum
            End With

            'コンボボックス9行目
            'コンボデータテーブル作成 gMR440_DGVHEnable(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(8).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(8).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objHEnableTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(8).Cells(l_iAxis).Value = gMR440_DGVHEnable(0).CmbCodeNum
            End With
            'コンボボックス10行目
            'コンボデータテーブル作成 gMR440_DGVHSpeedLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(9).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(9).Cells(l_iAxis), DataGridViewComboBoxCell)
                .DataSource = l_objHSpeedTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(9).Cells(l_iAxis).Value = gMR440_DGVHSpeedLevel(0).CmbCodeNum
            End With
            'コンボボックス11行目
            'コンボデータテーブル作成 gMR440_DGVHSpeedLevel(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(10).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(10).Cells(l_iAxis), DataGridViewComboBoxCell)
                ' Row 10 also starts on entry 1, so it has the same two-entry requirement as row
                ' 5.
                .DataSource = l_objHSpeedTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(10).Cells(l_iAxis).Value = gMR440_DGVHSpeedLevel(1).CmbCodeNum
            End With

            'コンボボックス12行目
            'コンボデータテーブル作成 gMR440_DGVEnable(x).CmbCodeStrを使用
            '-------------------------------------------------------------------------------------------------
            DGV_Hsearch.Rows(11).Cells(l_iAxis) = New DataGridViewComboBoxCell()
            With DirectCast(DGV_Hsearch.Rows(11).Cells(l_iAxis), DataGridViewComboBoxCell)
                ' Row 11 uses the general enable table, not the home-search one; the existing
                ' comment notes that this is the row that would otherwise be the new-row line.
                .DataSource = l_objEnableTable
                .ValueMember = "Num"
                .DisplayMember = "Value"
                .DisplayStyleForCurrentCellOnly = True '選択時以外はテキストボックス禁止

                DGV_Hsearch.Rows(11).Cells(l_iAxis).Value = gMR440_DGVEnable(0).CmbCodeNum
            End With
        Next

        ' Same 10-point font on every column, as in the mode grid.
        For Each l_objCol As DataGridViewColumn In DGV_Hsearch.Columns
            l_objCol.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 10)
        Next
        For Each l_objCol As DataGridViewColumn In DGV_Hsearch.Columns
            l_objCol.SortMode = DataGridViewColumnSortMode.NotSortable 'クリック時ソートしない
        Next
        ' Header, column, row and deletion changes are locked so the computed size stays valid.
        DGV_Hsearch.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing 'ユーザーはヘッダーの高さを変えれない
        DGV_Hsearch.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DGV_Hsearch.AllowUserToResizeColumns = False
        DGV_Hsearch.AllowUserToResizeRows = False
        DGV_Hsearch.AllowUserToDeleteRows = False

        'Row選択型
        DGV_Hsearch.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        DGV_Hsearch.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
        DGV_Hsearch.DefaultCellStyle.SelectionForeColor = SystemColors.Window
        DGV_Hsearch.ColumnHeadersDefaultCellStyle.Alignment _
            = DataGridViewContentAlignment.MiddleCenter
        DGV_Hsearch.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim l_iTotalColumnWidth As Integer

        For Each l_objCol As DataGridViewColumn In DGV_Hsearch.Columns
            l_iTotalColumnWidth += l_objCol.Width
        Next
        ' As in the mode grid, the width is 180 + 4 × 80 + 1 = 501 pixels.
        DGV_Hsearch.Width = l_iTotalColumnWidth + 1

        Dim l_iTotalRowHeight As Integer
        ' All twelve rows are counted, so no row is cut off; for example twelve 22-pixel rows give
        ' 264, and the column header height is added to that.
        For Each l_objRow As Windows.Forms.DataGridViewRow In DGV_Hsearch.Rows
            l_iTotalRowHeight += l_objRow.Height
        Next
        DGV_Hsearch.Height = l_iTotalRowHeight + DGV_Hsearch.ColumnHeadersHeight

    End Sub

End Class
