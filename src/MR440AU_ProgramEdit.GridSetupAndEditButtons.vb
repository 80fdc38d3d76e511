' Builds and styles the program grid DGV_Program, paints its header and comment cells itself, and
' wires up the form's buttons. KR340AU_Make_ProgramDisplay runs in a fixed order. It applies
' header settings through KR340AU_ProgramDisplay_DGVSetting, builds command lists from
' gMR440_DGVCmd, adds the REG number column and the X and Y axis groups, then REG2 and the Z and U
' groups. It then fills gProgramMax numbered rows and blocks user resizing, adding and deleting.
' The CellPainting handler draws each header as a two-line label and trims comment text to a
' Shift_JIS byte limit through CutStrByteLen; all other cells are left to the grid. A user close
' and Button12 only hide the form, and the edit buttons forward to routines elsewhere in the
' class.
Imports System.ComponentModel
Imports System.Text
Imports System.Drawing.Drawing2D

Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    'PG_Editの構築
    Private Sub KR340AU_Make_ProgramDisplay()
        ' i is the index for every gMR440_DGVCmd scan below and is reused later as the row number
        ' when the rows are filled.
        Dim i As Integer

        ' Header height, font, colours and border are set before any column is added, so the
        ' columns created below are laid out under the taller bold header row.
        KR340AU_ProgramDisplay_DGVSetting()

        ' 新規menuCMB-DataGridViewComboBox用 
        ' ＭＮ＿ＭＯ・ln2より後のコマンド
        Dim CmdTable As DataTable

        ' CmdTable lists every command string in gMR440_DGVCmd order and is the single data source
        ' shared by all four CMD combo columns.
        CmdTable = New DataTable("CmdTable")
        CmdTable.Columns.Add("Value", GetType(String))

        i = 0
        ' The scan stops at the first entry whose CmdCodeStr is "---" and never adds that entry,
        ' so gMR440_DGVCmd must contain it or the index runs past the end of the array.
        Do
            If gMR440_DGVCmd(i).CmdCodeStr = "---" Then Exit Do
            CmdTable.Rows.Add(gMR440_DGVCmd(i).CmdCodeStr)
            i += 1
        Loop

        ' 新規menuCMB-DataGridViewComboBox用 
        ' ＭＮ＿ＭＯ～WAITまでの以外のコマンド
        Dim CmdTableR As DataTable

        ' Uses the same sentinel scan, but RNY, RNZ, RNU, WTY, WTZ and WTU are filtered out, so
        ' the table keeps every other command in its original order.
        CmdTableR = New DataTable("CmdTable")
        CmdTableR.Columns.Add("Value", GetType(String))

        i = 0
        Do
            If gMR440_DGVCmd(i).CmdCodeStr = "---" Then Exit Do
            If gMR440_DGVCmd(i).CmdCodeStr <> "RNY" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "RNZ" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "RNU" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "WTY" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "WTZ" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "WTU" Then
                CmdTableR.Rows.Add(gMR440_DGVCmd(i).CmdCodeStr)
            End If
            i += 1
        Loop

        ' 新規menuCMB-DataGridViewComboBox用 
        ' ＭＮ＿ＭＯ～WAITまでのコマンドを除外かつ円弧以外のコマンド
        Dim CmdTableR1 As DataTable

        ' Also excludes LN2, CW, CCW and CNT. For example, the entries LN3, LN2, CW, RNY followed
        ' by "---" would leave only LN3 here.
        CmdTableR1 = New DataTable("CmdTable")
        CmdTableR1.Columns.Add("Value", GetType(String))

        i = 0
        Do
            If gMR440_DGVCmd(i).CmdCodeStr = "---" Then Exit Do
            If gMR440_DGVCmd(i).CmdCodeStr <> "RNY" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "RNZ" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "RNU" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "WTY" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "WTZ" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "WTU" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "LN2" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "CW" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "CCW" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "CNT" Then
                CmdTableR1.Rows.Add(gMR440_DGVCmd(i).CmdCodeStr)
            End If
            i += 1
        Loop

        ' 新規menuCMB-DataGridViewComboBox用 
        ' ＭＮ＿ＭＯ～WAITまでのコマンドを除外かつ補間＋ＭＯ・WAITコマンドを除外
        Dim CmdTableR2 As DataTable

        ' Also excludes LN3, making this the narrowest list; the example entries LN3, LN2, CW, RNY
        ' before the sentinel would leave it empty.
        CmdTableR2 = New DataTable("CmdTable")
        CmdTableR2.Columns.Add("Value", GetType(String))

        i = 0
        Do
            If gMR440_DGVCmd(i).CmdCodeStr = "---" Then Exit Do
            If gMR440_DGVCmd(i).CmdCodeStr <> "RNY" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "RNZ" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "RNU" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "WTY" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "WTZ" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "WTU" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "LN2" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "CW" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "CCW" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "CNT" AndAlso _
                    gMR440_DGVCmd(i).CmdCodeStr <> "LN3" Then
                CmdTableR2.Rows.Add(gMR440_DGVCmd(i).CmdCodeStr)
            End If
            i += 1
        Loop

        ' Speed choices are 1 to 4. The trailing empty row keeps a cleared cell valid, because a
        ' combo cell whose value is not among its items raises the grid's DataError event.
        Dim SpdTable As DataTable
        SpdTable = New DataTable("SpdTable")
        SpdTable.Columns.Add("Value", GetType(String))
        SpdTable.Rows.Add("1")
        SpdTable.Rows.Add("2")
        SpdTable.Rows.Add("3")
        SpdTable.Rows.Add("4")
        SpdTable.Rows.Add("")

        ' Timer choices are 0 to 3, with an empty row added for the same reason as in SpdTable.
        Dim TimTable As DataTable
        TimTable = New DataTable("TimTable")
        TimTable.Columns.Add("Value", GetType(String))
        TimTable.Rows.Add("0")
        TimTable.Rows.Add("1")
        TimTable.Rows.Add("2")
        TimTable.Rows.Add("3")
        TimTable.Rows.Add("")

        ' Both variables get a new instance before each column is added, so every Columns.Add
        ' receives a distinct column object.
        Dim DataCol As New DataGridViewTextBoxColumn
        Dim CmbCol As New DataGridViewComboBoxColumn

        ' ____________________________________________________________
        ' 新規menuCMB-No
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "REG"
        ' The leading CR+LF leaves the top line of the header empty, so "REG" sits on the lower
        ' line next to the field names of the axis columns.
        DataCol.HeaderText = vbCr & vbLf & "REG"
        DataCol.Width = DGVRegWidth
        DGV_Program.Columns.Add(DataCol)

        ' 新規menuCMB-Command
        CmbCol = New DataGridViewComboBoxColumn
        ' Each header is made of an axis letter, a CR+LF and a field name; the CellPainting
        ' handler draws it as two lines, for example X above CMD.
        CmbCol.HeaderText = "X" & vbCr & vbLf & "CMD"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = DGVCmdWidth
        CmbCol.Name = "X_CMD"
        CmbCol.DataPropertyName = "X_CMD"
        ' The X, Y, Z and U CMD columns all bind to this same CmdTable, so every axis offers the
        ' identical command list.
        CmbCol.DataSource = CmdTable
        CmbCol.DisplayMember = "Value"
        ' The drop-down button is drawn only in the current cell; the other cells of the column
        ' show just their text.
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        ' 新規MenuCMB-Data
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "X_DATA"
        DataCol.HeaderText = "X" & vbCr & vbLf & "DATA"
        DataCol.Width = DGVDataWidth
        DGV_Program.Columns.Add(DataCol)

        ' 新規MenuBtn-CMB-SPD
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "X" & vbCr & vbLf & "SPD"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        ' The SPD and TIM columns use a fixed width of 40, while the other columns take their
        ' widths from the DGV...Width members.
        CmbCol.Width = 40
        CmbCol.Name = "X_SPD"
        CmbCol.DataPropertyName = "X_SPD"
        CmbCol.DataSource = SpdTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        ' 新規MenuBtn-TIM
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "X" & vbCr & vbLf & "TIM"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = 40
        CmbCol.Name = "X_TIM"
        CmbCol.DataPropertyName = "X_TIM"
        CmbCol.DataSource = TimTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        'Comment
        DataCol = New DataGridViewTextBoxColumn
        ' Text in the comment columns is drawn by DGV_Program_CellPainting, which trims it by byte
        ' length rather than by character count.
        DataCol.Name = "X_COMMENT"
        DataCol.HeaderText = "X" & vbCr & vbLf & "COMMENT"
        DataCol.Width = DGVCommentWidth

        DGV_Program.Columns.Add(DataCol)

        ' 新規DATA-PULSE表示
        DataCol = New DataGridViewTextBoxColumn
        ' Each axis adds its columns in the order CMD, DATA, SPD, TIM, COMMENT, DATA_PULSE. With
        ' REG at index 0, this puts X_DATA_PULSE at index 6, which is hidden further down.
        DataCol.Name = "X_DATA_PULSE"
        DataCol.HeaderText = "X" & vbCr & vbLf & "DATA_PULSE"
        DataCol.Width = DGVDataWidth

        DGV_Program.Columns.Add(DataCol)

        ' 新規menuCMB-Command
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "Y" & vbCr & vbLf & "CMD"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = DGVCmdWidth
        CmbCol.Name = "Y_CMD"
        CmbCol.DataPropertyName = "Y_CMD"
        CmbCol.DataSource = CmdTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        ' 新規MenuCMB-Data
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "Y_DATA"
        DataCol.HeaderText = "Y" & vbCr & vbLf & "DATA"
        DataCol.Width = DGVDataWidth
        DGV_Program.Columns.Add(DataCol)

        ' 新規MenuBtn-CMB-SPD
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "Y" & vbCr & vbLf & "SPD"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = 40
        CmbCol.Name = "Y_SPD"
        CmbCol.DataPropertyName = "Y_SPD"
        CmbCol.DataSource = SpdTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        ' 新規MenuBtn-TIM
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "Y" & vbCr & vbLf & "TIM"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = 40
        CmbCol.Name = "Y_TIM"
        CmbCol.DataPropertyName = "Y_TIM"
        CmbCol.DataSource = TimTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        'Comment
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "Y_COMMENT"
        DataCol.HeaderText = "Y" & vbCr & vbLf & "COMMENT"
        DataCol.Width = DGVCommentWidth

        DGV_Program.Columns.Add(DataCol)

        ' 新規DATA-PULSE表示
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "Y_DATA_PULSE"
        DataCol.HeaderText = "X" & vbCr & vbLf & "DATA_PULSE"
        DataCol.Width = DGVDataWidth

        DGV_Program.Columns.Add(DataCol)

        ' ____________________________________________________________
        ' 新規menuCMB-No
        DataCol = New DataGridViewTextBoxColumn
        ' REG2 repeats the row number at the start of the Z/U half of the grid; by the order of
        ' the Add calls it lands at column index 13.
        DataCol.Name = "REG2"
        DataCol.HeaderText = vbCr & vbLf & "REG"
        DataCol.Width = DGVRegWidth
        DGV_Program.Columns.Add(DataCol)

        ' 新規menuCMB-Command
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "Z" & vbCr & vbLf & "CMD"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = DGVCmdWidth
        CmbCol.Name = "Z_CMD"
        CmbCol.DataPropertyName = "Z_CMD"
        CmbCol.DataSource = CmdTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        ' 新規MenuCMB-Data
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "Z_DATA"
        DataCol.HeaderText = "Z" & vbCr & vbLf & "DATA"
        DataCol.Width = DGVDataWidth
        DGV_Program.Columns.Add(DataCol)

        ' 新規MenuBtn-CMB-SPD
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "Z" & vbCr & vbLf & "SPD"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = 40
        CmbCol.Name = "Z_SPD"
        CmbCol.DataPropertyName = "Z_SPD"
        CmbCol.DataSource = SpdTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        ' 新規MenuBtn-TIM
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "Z" & vbCr & vbLf & "TIM"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = 40
        CmbCol.Name = "Z_TIM"
        CmbCol.DataPropertyName = "Z_TIM"
        CmbCol.DataSource = TimTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        'Comment
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "Z_COMMENT"
        DataCol.HeaderText = "Z" & vbCr & vbLf & "COMMENT"
        DataCol.Width = DGVCommentWidth

        DGV_Program.Columns.Add(DataCol)

        ' 新規DATA-PULSE表示
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "Z_DATA_PULSE"
        DataCol.HeaderText = "Z" & vbCr & vbLf & "DATA_PULSE"
        DataCol.Width = DGVDataWidth

        DGV_Program.Columns.Add(DataCol)

        ' 新規menuCMB-Command
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "U" & vbCr & vbLf & "CMD"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = DGVCmdWidth
        CmbCol.Name = "U_CMD"
        CmbCol.DataPropertyName = "U_CMD"
        CmbCol.DataSource = CmdTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        ' 新規MenuCMB-Data
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "U_DATA"
        DataCol.HeaderText = "U" & vbCr & vbLf & "DATA"
        DataCol.Width = DGVDataWidth
        DGV_Program.Columns.Add(DataCol)

        ' 新規MenuBtn-CMB-SPD
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "U" & vbCr & vbLf & "SPD"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = 40
        CmbCol.Name = "U_SPD"
        CmbCol.DataPropertyName = "U_SPD"
        CmbCol.DataSource = SpdTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        ' 新規MenuBtn-TIM
        CmbCol = New DataGridViewComboBoxColumn
        CmbCol.HeaderText = "U" & vbCr & vbLf & "TIM"
        CmbCol.AutoComplete = False
        CmbCol.DropDownWidth = DGVCMB_DDWidth
        CmbCol.MaxDropDownItems = 15
        CmbCol.Width = 40
        CmbCol.Name = "U_TIM"
        CmbCol.DataPropertyName = "U_TIM"
        CmbCol.DataSource = TimTable
        CmbCol.DisplayMember = "Value"
        CmbCol.DisplayStyleForCurrentCellOnly = True

        DGV_Program.Columns.Add(CmbCol)

        'Comment
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "U_COMMENT"
        DataCol.HeaderText = "U" & vbCr & vbLf & "COMMENT"
        DataCol.Width = DGVCommentWidth

        DGV_Program.Columns.Add(DataCol)

        ' 新規DATA-PULSE表示
        DataCol = New DataGridViewTextBoxColumn
        DataCol.Name = "U_DATA_PULSE"
        DataCol.HeaderText = "X" & vbCr & vbLf & "DATA_PULSE"
        DataCol.Width = DGVDataWidth

        DGV_Program.Columns.Add(DataCol)
        ' ____________________________________________________________

        ' Font
        For Each col As DataGridViewColumn In DGV_Program.Columns
            ' Every column gets the same 12-point font that the comment painter creates, so
            ' painted text and grid-drawn text match.
            col.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 12)
        Next

        ' Not SORTable
        For Each col As DataGridViewColumn In DGV_Program.Columns
            ' Clicking a header never reorders rows, so row i always stays program step i.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' REG Read Only
        For Each col As DataGridViewColumn In DGV_Program.Columns
            ' Both number columns become read-only with a grey background, so the row numbers
            ' written below cannot be edited.
            If col.Name = "REG" Then
                col.ReadOnly = True
                col.DefaultCellStyle.BackColor = Color.WhiteSmoke
            ElseIf col.Name = "REG2" Then
                col.ReadOnly = True
                col.DefaultCellStyle.BackColor = Color.WhiteSmoke
            End If
        Next

        ' One row is added per program step, gProgramMax rows in all. Both number cells get the
        ' index padded to four digits, for example i = 7 gives "0007" and i = 123 gives "0123".
        For i = 0 To gProgramMax - 1
            DGV_Program.Rows.Add()
            DGV_Program.Rows(i).Cells(0).Value = i.ToString("D4")
            DGV_Program.Rows(i).Cells(DGVREG2Cells).Value = i.ToString("D4")
        Next

        ' Index 6 is X_DATA_PULSE by the order of addition; the other three pulse columns are
        ' hidden through their index members.
        DGV_Program.Columns(6).Visible = False
        DGV_Program.Columns(DGVDPULSECOLUMNS_Y).Visible = False
        DGV_Program.Columns(DGVDPULSECOLUMNS_Z).Visible = False
        DGV_Program.Columns(DGVDPULSECOLUMNS_U).Visible = False

        ' ColumnHeader Resize Disable
        DGV_Program.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' Row Header Resize Disable
        DGV_Program.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

        ' Add User Disable
        DGV_Program.AllowUserToAddRows = False

        ' AllowUserToResizeColumns
        DGV_Program.AllowUserToResizeColumns = False

        ' AllowUserToResizeRows
        DGV_Program.AllowUserToResizeRows = False

        ' AllowUserToDeleteRows
        DGV_Program.AllowUserToDeleteRows = False

        ' Row-header clicks would select whole rows, but the row headers themselves are hidden in
        ' KR340AU_ProgramDisplay_DGVSetting, so selection normally happens cell by cell.
        DGV_Program.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        ' 選択時の背景色を設定する
        DGV_Program.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
        ' 選択時の前景色を変更する
        DGV_Program.DefaultCellStyle.SelectionForeColor = SystemColors.Window

        'ヘッダーの中央寄せ
        DGV_Program.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'コピーモード設定
        DGV_Program.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

        'セルの選択を解除する
        DGV_Program.ClearSelection()

    End Sub
    'PG_Pateの設定 DGVの2行目
    Private Sub KR340AU_ProgramDisplay_DGVSetting()
        'DGV設定
        DGV_Program.RowHeadersVisible = False   'RowHeader非表示
        ' The mode is switched away from auto-sizing so the height assigned below is kept;
        ' KR340AU_Make_ProgramDisplay later switches to DisableResizing, which keeps that height.
        DGV_Program.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing

        Dim IntWK As Integer
        ' The header row grows by the value of DGVTIMCOLUMNS_Y on top of its current height, which
        ' gives room for the two-line labels.
        IntWK = DGV_Program.ColumnHeadersHeight
        DGV_Program.ColumnHeadersHeight = IntWK + DGVTIMCOLUMNS_Y

        'Column名テキスト　標準フォント．太字
        DGV_Program.ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ ゴシック", 12, FontStyle.Bold)

        'Column名テキスト 中央下部
        DGV_Program.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter

        ' Visual styles must be turned off, or the themed header drawing ignores the header
        ' BackColor set next.
        DGV_Program.EnableHeadersVisualStyles = False
        DGV_Program.ColumnHeadersDefaultCellStyle.BackColor = Color.LightGray

        'Border style
        DGV_Program.BorderStyle = BorderStyle.None

    End Sub
    ' PG_Edit DGVの表示内容に関する処理
    Private Sub DGV_Program_CellPainting(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) _
            Handles DGV_Program.CellPainting

        ' セルの境界線を描画する
        Dim BackBrush As New Drawing2D.LinearGradientBrush( _
            e.CellBounds, _
            DGV_Program.DefaultCellStyle.BackColor, _
            DGV_Program.DefaultCellStyle.BackColor, _
            Drawing2D.LinearGradientMode.Horizontal)

        ' Each brush uses the same start and end colour, so it fills with a solid colour. Both are
        ' created on every paint call and disposed at the end of the handler, whichever branch
        ' ran.
        Dim SelBackBrush As New Drawing2D.LinearGradientBrush( _
            e.CellBounds, _
            DGV_Program.DefaultCellStyle.SelectionBackColor, _
            DGV_Program.DefaultCellStyle.SelectionBackColor, _
            Drawing2D.LinearGradientMode.Horizontal)

        '描画が必要な部分を指定するPaintPartsの設定
        Dim PaintParts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background

        ' The font matches the 12-point column font, so the comment text painted by hand lines up
        ' with the text the grid draws itself.
        Dim Font As New Font("ＭＳ ゴシック", 12)
        Dim StringFormat As New StringFormat()

        ' Row index -1 is the column-header row. Header cells are drawn completely here and marked
        ' as handled, so the grid adds nothing on top.
        If e.RowIndex = -1 Then
            'ヘッダーの描画処理
            Dim HeadBackBrush As Brush = New SolidBrush(DGV_Program.ColumnHeadersDefaultCellStyle.BackColor)
            Dim ForeBrush As Brush = New SolidBrush(DGV_Program.ColumnHeadersDefaultCellStyle.ForeColor)
            Dim ForePen As Pen = New Pen(DGV_Program.GridColor)

            '背景を描く
            e.Graphics.FillRectangle(HeadBackBrush, e.CellBounds)

            'ヘッダーテキストを上下に分けて表示する
            '(その枠を表示する)
            Dim HeaderYmd As Integer = e.CellBounds.Bottom \ 2
            ' The divider is drawn at half of the cell's Bottom coordinate using integer division,
            ' for example a bottom of 40 puts the line at 20.
            e.Graphics.DrawLine(ForePen, e.CellBounds.X, HeaderYmd, e.CellBounds.Right, HeaderYmd)
            e.Graphics.DrawRectangle(ForePen, e.CellBounds.X - 1, e.CellBounds.Y, e.CellBounds.Right, e.CellBounds.Bottom - 1)

            'またはテキストと枠を表示しない
            Dim StringForm As StringFormat = New StringFormat()
            ' Center alignment centres the string on the x passed below, which is the middle of
            ' the cell. NoWrap with ellipsis keeps each part on one line, while the CR+LF in the
            ' header text still starts the second line.
            StringForm.Alignment = StringAlignment.Center
            StringForm.FormatFlags = StringFormatFlags.NoWrap
            StringForm.Trimming = StringTrimming.EllipsisCharacter

            ' Text starts 1 pixel below the cell top. A header cell whose value is Nothing gets
            ' only its background and lines.
            If e.Value IsNot Nothing Then
                e.Graphics.DrawString(e.Value.ToString(), _
                    DGV_Program.ColumnHeadersDefaultCellStyle.Font, _
                    ForeBrush, _
                    e.CellBounds.X + e.CellBounds.Width \ 2, _
                    e.CellBounds.Y + 1, _
                    StringForm)
            End If

            ' These brushes, the pen and the format are created only for header cells and are
            ' released before leaving the branch.
            HeadBackBrush.Dispose()
            ForeBrush.Dispose()
            ForePen.Dispose()
            StringForm.Dispose()

            ' Setting Handled keeps the grid from painting its default header over the custom
            ' drawing.
            e.Handled = True
        ElseIf (DGV_Program.Columns(e.ColumnIndex).Name = "X_COMMENT" AndAlso TypeOf e.Value Is String) OrElse _
                (DGV_Program.Columns(e.ColumnIndex).Name = "Y_COMMENT" AndAlso TypeOf e.Value Is String) OrElse _
                (DGV_Program.Columns(e.ColumnIndex).Name = "Z_COMMENT" AndAlso TypeOf e.Value Is String) OrElse _
                (DGV_Program.Columns(e.ColumnIndex).Name = "U_COMMENT" AndAlso TypeOf e.Value Is String) Then

            ' Backcolor zone(Selection off)
            If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 _
                AndAlso (e.PaintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then
                ' The normal background is filled only when the grid asks for it; a selected cell
                ' is filled again with the selection colour just after.
                e.Graphics.FillRectangle(BackBrush, e.CellBounds)
            End If

            ' コメントセルか調べる．コメントセルの場合．セルの境界線，背景などの部分を描画する
            If DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True Then
                '選択されているとき
                '背景を塗る
                e.Graphics.FillRectangle(SelBackBrush, e.CellBounds)
            End If
            '境界線の描画
            e.Paint(e.ClipBounds, PaintParts And Not DataGridViewPaintParts.ContentForeground)

            '切り詰めないCell Style
            DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.Alignment = DataGridViewContentAlignment.TopLeft

            '文字列を描画
            Dim bmp As New Bitmap(e.CellBounds.Width, e.CellBounds.Height, e.Graphics)
            ' The text is first drawn in the form's ForeColor onto a cell-sized bitmap at the
            ' cell's grid coordinates, and the bitmap is then drawn over the cell. Y + 1.8 is
            ' converted to an Integer Point coordinate by rounding, so the text starts 2 pixels
            ' below the top.
            Using g As Graphics = Graphics.FromImage(bmp)
                TextRenderer.DrawText(g, _
                e.FormattedValue, _
                Font, _
                New Point(e.CellBounds.X, e.CellBounds.Y + 1.8), _
                Me.ForeColor, _
                TextFormatFlags.Top Or TextFormatFlags.Left)
            End Using


            ' A new bitmap is created on every comment-cell paint, so it is disposed right after
            ' it is drawn.
            e.Graphics.DrawImage(bmp, e.CellBounds)
            bmp.Dispose()

            StringFormat.Alignment = StringAlignment.Near
            StringFormat.LineAlignment = StringAlignment.Near
            StringFormat.Trimming = StringTrimming.Character

            '表示する文字列を取得する
            Dim tmp As String
            ' This branch runs only when e.Value is a String, so the formatted value holds the
            ' comment text itself.
            tmp = e.FormattedValue

            '# バイト数で文字列を切り出す
            Dim cut As String
            ' Only the leading characters that fit within MR440AU_CommDef.mCmmntSndRcvByte
            ' Shift_JIS bytes are shown, even when the cell holds a longer string.
            cut = CutStrByteLen(tmp, MR440AU_CommDef.mCmmntSndRcvByte)

            ' The trimmed text is drawn in blue at the same 2-pixel offset, on top of what the
            ' bitmap left in the cell.
            TextRenderer.DrawText(e.Graphics, _
                            cut, _
                            Font, _
                            New Point(e.CellBounds.X, e.CellBounds.Y + 1.8), _
                            Color.Blue, _
                            TextFormatFlags.Top Or TextFormatFlags.Left)

            ' Setting Handled keeps the grid from painting its own content over the custom text.
            e.Handled = True

        End If

        ' Every branch reaches this point, including cells the grid paints itself, so the objects
        ' created per call never outlive the event.
        Font.Dispose()
        StringFormat.Dispose()
        BackBrush.Dispose()
        SelBackBrush.Dispose()
    End Sub
    ' Strings cut function of Byte number
    Private Function CutStrByteLen(ByVal strInput As String, ByVal intLen As Integer) As String
        Dim ret As String
        ' Lengths are counted in Shift_JIS bytes: ASCII and half-width katakana take one byte
        ' each, and most full-width Japanese characters take two.
        Dim cutStream As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        Dim count As Integer = cutStream.GetByteCount(strInput)

        ' A negative limit or an empty input returns "".
        If (intLen < 0 OrElse strInput.Length <= 0) Then
            ret = ""
        ElseIf (count <= intLen) Then
            ret = strInput
        Else
            ' Otherwise only the first intLen bytes are decoded. A cut just after the first byte
            ' of a two-byte character leaves an incomplete byte at the end.
            Dim b As Byte() = cutStream.GetBytes(strInput)
            ret = cutStream.GetString(b, 0, intLen)
            ' If the decoded text ends in a null char or "・", the last byte is treated as half a
            ' character and dropped. For example, "あいう" is 6 bytes; with a limit of 5 the result
            ' may end in such a mark, and the retry with 4 bytes returns "あい".
            If (ret.EndsWith(ControlChars.NullChar) OrElse ret.EndsWith("・")) Then
                ret = cutStream.GetString(b, 0, intLen - 1)
            End If
        End If

        Return ret
    End Function

    'Supermanual EDIT Button
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' The form is hidden rather than closed, so it and its grid contents stay available for
        ' the next Show.
        Me.Hide()
    End Sub

    ' The close box hides the window as Exit does; the main window disposes it at its end.
    Private Sub MR440AU_ProgramEdit_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close, such as the close box or Alt+F4, is cancelled; other close reasons,
        ' such as a Windows shutdown or an Application.Exit call, let the form close.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

#Region "Coppy,Cut,Paste,Delete,Undo,LineINS,LineDEL"
    ' EDITボタン群
    ' Copy処理 
    Private Sub Btn_Edit_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Edit_Copy.Click
        ' Each edit button only calls its routine in the class, so the grid changes for copy,
        ' paste, cut, delete, undo and line insert or delete all happen there.
        Copy_Mng()
    End Sub

    ' Paste処理
    Private Sub Btn_Edit_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Edit_Paste.Click
        Paste_MngEx()
    End Sub

    ' Cut処理
    Private Sub Btn_Edit_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Edit_Cut.Click
        Cut_MngEx()
    End Sub

    ' Delete Key処理
    Private Sub Btn_Edit_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Edit_Delete.Click
        Delete_MngEx()
    End Sub

    ' Undo Key処理
    Private Sub Btn_Edit_Undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Edit_Undo.Click
        Undo_Mng()
    End Sub

    'LineInsert
    Private Sub Btn_Edit_LineIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Edit_LineIns.Click
        LineInsert_Mng()
    End Sub

    'LineDEl
    Private Sub Btn_Edit_LineDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Edit_LineDel.Click
        LineDelete_Mng()
    End Sub

    'Check
    Private Sub Btn_Edit_Check_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Edit_Check.Click
        Check_Program(True)
    End Sub


#End Region

End Class
