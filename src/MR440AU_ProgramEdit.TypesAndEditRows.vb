' Keeps a four-axis program grid in a form consistent between stored pulse counts and the values
' shown in each axis's chosen unit, and tracks which rows were edited. Each axis group of columns
' has a command cell, a data cell and a pulse cell, and the pulse cell is the source the shown
' value is computed from. Set_DATAOfCMD turns a typed value into pulses, Set_ScaleDATAOfCMD turns
' pulses back into the shown unit after the unit choice changes, and ReCal_Program re-runs the
' validate-and-convert path over every row. Set_EditRow and Clear_EditRow keep the per-axis edit
' marks in gPrgEditREG, the yellow highlighting and gPrgEdit_Flag in step. Grid and form event
' handlers commit command choices, toggle the pulse columns and lock the menus while a cell is
' being edited.
Option Explicit On
Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs a command code with an integer data kind; the constructor only copies the two
    ''' arguments.
    ''' </summary>
    Public Structure DATAKindOfCMDTBL
        Dim CmdCode As String
        Dim DataKind As Integer

        Sub New(ByVal iCmdCode As String, ByVal iDataKind As Integer)
            CmdCode = iCmdCode
            DataKind = iDataKind
        End Sub
    End Structure
    ''' <summary>プログラムデータの初期設定内容</summary>
    Structure DGV_CMD_StructureTBL
        Dim CmdCodeStr As String      '!< ｺﾏﾝﾄﾞｺｰﾄﾞ

        Sub New(ByVal CmdCode As String)
            CmdCodeStr = CmdCode
        End Sub
    End Structure


#Region "DataGridの設定"
#Region "目盛りデータとパルスデータの表示位置"
    ''' <summary>
    ''' The values 1, 7, 14 and 20 are the same command-column indices that Set_ScaleDATAOfCMD uses
    ''' for the X, Y, Z and U groups.
    ''' </summary>
    Enum Axis_Column As Integer
        X = &H1
        Y = &H7  '2020.12.8 UPDATE
        Z = &HE  '2020.12.8 UPDATE
        U = &H14 '2020.12.8 UPDATE
    End Enum

#End Region

#Region "Formの構成要素"
#Region "表示の更新"
    ''' <summary>
    ''' Recomputes every row's shown data value from its pulse cell for each axis, following
    ''' gMR440AU_ScaleInfo(axis).Slct. Returns 1 on success, -1 on OverflowException, -2 on any
    ''' other exception and -3 if a shown value reads back as infinite. Example: pulse cell "1000",
    ''' Slct 3 and a ValueOf1Pulse(3) of 0.005 give a shown value of "5".
    ''' </summary>
    Public Function Set_ScaleDATAOfCMD() As Integer
        Dim iDATA As Integer
        Dim iDGVCmdColumn As Integer
        Dim iDGVDATAColumn As Integer
        Dim iDGVDPulseColumn As Integer
        Dim i As Integer
        Dim VVal As Integer
        Dim DATA As Double
        Dim i2 As Integer

        Set_ScaleDATAOfCMD = 1
        For i = 0 To gProgramMax - 1
            ' VVal does two jobs. It indexes gMR440AU_ScaleInfo (1 to 4), and it chooses the
            ' command, data and pulse column triple for that axis.
            For VVal = 1 To 4 '2020.12.25 UPDATE
                Select Case VVal
                    Case 1
                        iDGVCmdColumn = 1
                        iDGVDATAColumn = 2
                        iDGVDPulseColumn = 6
                    Case 2
                        iDGVCmdColumn = 7
                        iDGVDATAColumn = 8
                        iDGVDPulseColumn = 12 '2020.12.8 UPDATE
                    Case 3
                        iDGVCmdColumn = 14 '2020.12.9 UPDATE
                        iDGVDATAColumn = 15 '2020.12.10 UPDATE
                        iDGVDPulseColumn = 19 '2020.12.10 UPDATE
                    Case 4
                        iDGVCmdColumn = 20 '2020.12.8 INSERT
                        iDGVDATAColumn = 21 '2020.12.8 INSERT
                        iDGVDPulseColumn = 25 '2020.12.8 INSERT
                End Select
                'スケール種別切替えによる表示更新
                Try
                    ' Only these motion commands carry a pulse value. Rows with any other command,
                    ' including an empty one, are left untouched for this axis.
                    Select Case DGV_Program.Rows(i).Cells(iDGVCmdColumn).Value
                        Case "ABS", "INC", "LN2", "LN3", "CW", "CCW", "CNT"
                            ' An empty pulse cell jumps to EndRtn, just before Next VVal, so only
                            ' this axis of this row is skipped and the loops go on.
                            If DGV_Program.Rows(i).Cells(iDGVDPulseColumn).Value = "" OrElse DGV_Program.Rows(i).Cells(iDGVDPulseColumn).Value Is Nothing Then
                                GoTo EndRtn
                            End If
                            DATA = CDbl(DGV_Program.Rows(i).Cells(iDGVDPulseColumn).Value)
                            ' Rounds halves away from zero: 2.5 becomes 3 and -2.5 becomes -3.
                            ' CInt raises OverflowException outside the Integer range, and the
                            ' handler below turns that into -1.
                            i2 = CInt(Math.Round(DATA, MidpointRounding.AwayFromZero))
                            Select Case gMR440AU_ScaleInfo(VVal).Slct '2020.12.25 UPDATE 
                                Case 1 'パルス表示
                                    ' In pulse display the rounded integer is written to both
                                    ' cells, so the pulse cell is also brought to a whole number.
                                    DGV_Program.Rows(i).Cells(iDGVDATAColumn).Value = i2.ToString
                                    DGV_Program.Rows(i).Cells(iDGVDPulseColumn).Value = i2.ToString '2020.12.1 INSERT
                                Case 2 'IN表示
                                    ' Unit displays multiply the unrounded pulse value by the
                                    ' factor whose index equals Slct, and they leave the pulse
                                    ' cell unchanged.
                                    DGV_Program.Rows(i).Cells(iDGVDATAColumn).Value = (DATA * gMR440AU_ScaleInfo(VVal).ValueOf1Pulse(2)).ToString
                                Case 3  'mm表示
                                    DGV_Program.Rows(i).Cells(iDGVDATAColumn).Value = (DATA * gMR440AU_ScaleInfo(VVal).ValueOf1Pulse(3)).ToString
                                Case 4 'deg表示
                                    DGV_Program.Rows(i).Cells(iDGVDATAColumn).Value = (DATA * gMR440AU_ScaleInfo(VVal).ValueOf1Pulse(4)).ToString
                                Case Else  '表示無し
                                    DGV_Program.Rows(i).Cells(iDGVDATAColumn).Value = i2.ToString '2020.12.3 INSERT
                                    DGV_Program.Rows(i).Cells(iDGVDPulseColumn).Value = i2.ToString '2020.12.3 INSERT
                            End Select

                            ' Reads back the text just written. A product too large for Double
                            ' shows as infinity, and the function then returns at once, so later
                            ' rows and axes are not updated.
                            If Double.IsInfinity(CDbl(DGV_Program.Rows(i).Cells(iDGVDATAColumn).Value)) Then
                                Return -3 '無限大
                            End If
                        Case Else
                    End Select
                Catch ex As OverflowException
                    Return -1 'オーバーフロー
                Catch ex As Exception
                    Return -2 'エラー
                End Try
EndRtn:
            Next
        Next
        Return 1
    End Function

    'ｺﾏﾝﾄﾞに対するデータ設定
    '正常終了で１、エラーで‐１を返す
    Public Function Set_DATAOfCMD(ByVal iCmd As String, ByVal iData As String, ByVal iREG As Integer, ByVal iCmdClmn As Integer) As Integer
        Dim RetVal As Integer
        Dim VVal As Integer
        Dim iDGVDPulseColumn As Integer
        Dim dVal As Double

        RetVal = 1
        Select Case iCmd
            Case "ABS", "INC", "LN2", "LN3", "CW", "CCW", "CNT"
                ' Maps the data column to an axis index and its pulse column. An unknown column
                ' falls back to axis 0 and pulse column 6, so gMR440AU_ScaleInfo(0) then decides
                ' the conversion.
                Select Case iCmdClmn
                    Case 2
                        VVal = 1
                        iDGVDPulseColumn = 6
                    Case 8
                        VVal = 2
                        iDGVDPulseColumn = DGVDPULSECOLUMNS_Y
                    Case 15
                        VVal = 3
                        iDGVDPulseColumn = DGVDPULSECOLUMNS_Z
                    Case DGVDATACOLUMNS_U
                        VVal = 4
                        iDGVDPulseColumn = DGVDPULSECOLUMNS_U
                    Case Else
                        VVal = 0
                        iDGVDPulseColumn = 6
                End Select
                'データ無し？
                If iData = "" OrElse iData Is Nothing Then
                    DGV_Program.Rows(iREG).Cells(iDGVDPulseColumn).Value = ""
                    Return RetVal
                End If
                ' Non-numeric text blanks the pulse cell and reports -1. The data cell itself is
                ' not changed here.
                If Double.TryParse(iData.ToString, dVal) = False Then
                    DGV_Program.Rows(iREG).Cells(iDGVDPulseColumn).Value = ""
                    RetVal = -1
                Else
                    Select Case gMR440AU_ScaleInfo(VVal).Slct
                        Case 1 'パルス表示
                            ' Pulse display stores the text as typed, without rounding. Rounding
                            ' to a whole pulse happens only in Set_ScaleDATAOfCMD.
                            DGV_Program.Rows(iREG).Cells(iDGVDPulseColumn).Value = iData
                        Case 2 'IN表示
                            ' The unit value is divided by the per-pulse factor. Under Double
                            ' arithmetic a zero factor yields Infinity or NaN text, not an
                            ' exception.
                            DGV_Program.Rows(iREG).Cells(iDGVDPulseColumn).Value = (CDbl(iData) / gMR440AU_ScaleInfo(VVal).ValueOf1Pulse(2)).ToString
                        Case 3 'mm表示
                            DGV_Program.Rows(iREG).Cells(iDGVDPulseColumn).Value = (CDbl(iData) / gMR440AU_ScaleInfo(VVal).ValueOf1Pulse(3)).ToString
                        Case 4 'deg表示
                            DGV_Program.Rows(iREG).Cells(iDGVDPulseColumn).Value = (CDbl(iData) / gMR440AU_ScaleInfo(VVal).ValueOf1Pulse(4)).ToString
                        Case Else '表示無し
                            DGV_Program.Rows(iREG).Cells(iDGVDPulseColumn).Value = iData
                    End Select
                End If
            ' Commands without a pulse value always get a blank pulse cell in the group that
            ' matches the column, and the function returns 1.
            Case Else
                Select Case iCmdClmn
                    Case 2
                        iDGVDPulseColumn = 6
                    Case 8
                        iDGVDPulseColumn = DGVDPULSECOLUMNS_Y
                    Case 15
                        iDGVDPulseColumn = DGVDPULSECOLUMNS_Z
                    Case DGVDATACOLUMNS_U
                        iDGVDPulseColumn = DGVDPULSECOLUMNS_U
                    Case Else
                        iDGVDPulseColumn = 6
                End Select
                DGV_Program.Rows(iREG).Cells(iDGVDPulseColumn).Value = ""
        End Select
        Return RetVal
    End Function

#Region "パラメータ"

    ''' <summary>
    ''' One entry of the command table gMR440AU_UpLoadDownLoadInfo. ReCal_Program matches CmdStr
    ''' against a row's command and reads DATAInfo to pick the format check for the data cell.
    ''' </summary>
    Structure Program_DownLoadUpLoadInfoTBL
        'ｺﾏﾝﾄﾞｺｰﾄﾞ
        Dim CmdStr As String
        '転送するデータ(0番地・パラメータ番号・レジスタ+パラメータ・データ）
        Dim TransData As Integer
        'データの種類・内容
        Dim DATAInfo As Integer
        ' SPDデータ有かどうか
        Dim SPDData As Boolean
        ' TIMデータ有かどうか
        Dim TIMData As Boolean
        Sub New(ByVal iCmd As String, ByVal iTransData As Integer, ByVal iDATA As Integer, ByVal iSPDData As Boolean, ByVal iTIMData As Boolean)
            CmdStr = iCmd
            TransData = iTransData
            DATAInfo = iDATA
            SPDData = iSPDData
            TIMData = iTIMData
        End Sub
    End Structure

    ''' <summary>
    ''' Pairs an axis number with a grid column position.
    ''' </summary>
    Structure Axis_DgvColumnInfoTBL
        Dim Axis As Integer
        Dim ColumnPos As Integer
        Sub New(ByVal iAxis As Integer, ByVal iColumn As Integer)
            Axis = iAxis
            ColumnPos = iColumn
        End Sub
    End Structure

#End Region

#Region "変更部データの管理"
    ''' <summary>
    ''' iAxis is a bit mask: 1 is X, 2 is Y, 4 is Z and 8 is U, and the default &amp;HF clears all
    ''' four. For each bit that is set, that axis's marks in gPrgEditREG are zeroed and its pulse
    ''' cells turn white again. For each bit that is clear, the axis is scanned for a surviving mark
    ''' to decide gPrgEdit_Flag. Example: with iAxis &amp;H2 and X row 5 still marked, Y is cleared
    ''' and the flag stays 1.
    ''' </summary>
    Public Sub Clear_EditRow(Optional ByVal iAxis As Integer = &HF)
        Dim i As Integer
        Dim iAxisFlag As Boolean

        ' Once any uncleared axis is found with a mark, the later scans are skipped, because one
        ' surviving mark is enough to keep the flag set.
        iAxisFlag = False
        If (iAxis And &H1) = &H1 Then
            For i = 0 To gProgramMax - 1
                gPrgEditREG(1, i) = 0
                DGV_Program.Rows(i).Cells(6).Style.BackColor = Color.White
            Next
        Else
            For i = 0 To gProgramMax - 1
                If gPrgEditREG(1, i) = 1 Then
                    iAxisFlag = True
                    Exit For
                End If
            Next
        End If

        If (iAxis And &H2) = &H2 Then
            For i = 0 To gProgramMax - 1
                gPrgEditREG(2, i) = 0
                DGV_Program.Rows(i).Cells(DGVDPULSECOLUMNS_Y).Style.BackColor = Color.White
            Next
        Else
            If iAxisFlag = False Then
                For i = 0 To gProgramMax - 1
                    If gPrgEditREG(2, i) = 1 Then
                        iAxisFlag = True
                        Exit For
                    End If
                Next
            End If
        End If

        If (iAxis And &H4) = &H4 Then
            For i = 0 To gProgramMax - 1
                gPrgEditREG(3, i) = 0
                DGV_Program.Rows(i).Cells(DGVDPULSECOLUMNS_Z).Style.BackColor = Color.White
            Next
        Else
            If iAxisFlag = False Then
                For i = 0 To gProgramMax - 1
                    If gPrgEditREG(3, i) = 1 Then
                        iAxisFlag = True
                        Exit For
                    End If
                Next
            End If

        End If
        If (iAxis And &H8) = &H8 Then
            For i = 0 To gProgramMax - 1
                gPrgEditREG(4, i) = 0
                DGV_Program.Rows(i).Cells(DGVDPULSECOLUMNS_U).Style.BackColor = Color.White
            Next
        Else
            If iAxisFlag = False Then
                For i = 0 To gProgramMax - 1
                    If gPrgEditREG(4, i) = 1 Then
                        iAxisFlag = True
                        Exit For
                    End If
                Next
            End If

        End If
        ' The flag ends up 1 only if some axis that was not cleared still holds a mark.
        If iAxisFlag = True Then
            gPrgEdit_Flag = 1
        Else
            gPrgEdit_Flag = 0
        End If

    End Sub

    ''' <summary>
    ''' Marks rows iStartRow to iEndRow as edited on every axis from the start column's axis through
    ''' the end column's axis. Cal_Axis_SelectedCells supplies these as the axis bits 1, 2, 4 and 8.
    ''' Example: start Y (2) and end U (8) mark Y, Z and U. An end axis before the start axis, or an
    ''' unknown value, marks nothing, and a U start ignores the end value.
    ''' </summary>
    Public Sub Set_EditRow(iStartCol As Integer, ByVal iEndCol As Integer, ByVal iStartRow As Integer, ByVal iEndRow As Integer) '2020.11.19 UPDATE
        Dim i As Integer
        Dim retAxis As Integer
        Dim retRow As Integer
        Dim iAxisEdit(4) As Boolean

        ' An invalid row range leaves every mark unchanged and returns without a message.
        If iStartRow < 0 Then
            Exit Sub
        End If
        If iEndRow >= gProgramMax Then
            Exit Sub
        End If
        If iEndRow < iStartRow Then
            Exit Sub
        End If
        Cal_Axis_SelectedCells(iStartCol, iEndCol, retAxis, retRow)
        If retAxis = 1 Then 'X軸
            iAxisEdit(1) = True
            If retRow = 1 Then
                iAxisEdit(2) = False
                iAxisEdit(3) = False
                iAxisEdit(4) = False
            ElseIf retRow = 2 Then
                iAxisEdit(2) = True
                iAxisEdit(3) = False
                iAxisEdit(4) = False
            ElseIf retRow = 4 Then
                iAxisEdit(2) = True
                iAxisEdit(3) = True
                iAxisEdit(4) = False
            ElseIf retRow = 8 Then
                iAxisEdit(2) = True
                iAxisEdit(3) = True
                iAxisEdit(4) = True
            Else
                iAxisEdit(1) = False
                iAxisEdit(2) = False
                iAxisEdit(3) = False
                iAxisEdit(4) = False
            End If
        ElseIf retAxis = 2 Then 'Y軸
            iAxisEdit(1) = False
            iAxisEdit(2) = True
            If retRow = 2 Then
                iAxisEdit(3) = False
                iAxisEdit(4) = False
            ElseIf retRow = 4 Then
                iAxisEdit(3) = True
                iAxisEdit(4) = False
            ElseIf retRow = 8 Then
                iAxisEdit(3) = True
                iAxisEdit(4) = True
            Else
                iAxisEdit(1) = False
                iAxisEdit(2) = False
                iAxisEdit(3) = False
                iAxisEdit(4) = False
            End If
        ElseIf retAxis = 4 Then 'Z軸
            iAxisEdit(1) = False
            iAxisEdit(2) = False
            iAxisEdit(3) = True
            If retRow = 4 Then
                iAxisEdit(4) = False
            ElseIf retRow = 8 Then
                iAxisEdit(4) = True
            Else
                iAxisEdit(1) = False
                iAxisEdit(2) = False
                iAxisEdit(3) = False
                iAxisEdit(4) = False
            End If
        ElseIf retAxis = 8 Then 'U軸
            iAxisEdit(1) = False
            iAxisEdit(2) = False
            iAxisEdit(3) = False
            iAxisEdit(4) = True
        Else
            iAxisEdit(1) = False
            iAxisEdit(2) = False
            iAxisEdit(3) = False
            iAxisEdit(4) = False
        End If
        ' Each marked axis gets a 1 in gPrgEditREG and a yellow pulse cell, the same cells that
        ' Clear_EditRow turns white again.
        For i = iStartRow To iEndRow
            If iAxisEdit(1) = True Then
                gPrgEditREG(1, i) = 1
                DGV_Program.Rows(i).Cells(6).Style.BackColor = Color.Yellow
            End If
            If iAxisEdit(2) = True Then
                gPrgEditREG(2, i) = 1
                DGV_Program.Rows(i).Cells(DGVDPULSECOLUMNS_Y).Style.BackColor = Color.Yellow
            End If
            If iAxisEdit(3) = True Then
                gPrgEditREG(3, i) = 1
                DGV_Program.Rows(i).Cells(DGVDPULSECOLUMNS_Z).Style.BackColor = Color.Yellow
            End If
            If iAxisEdit(4) = True Then
                gPrgEditREG(4, i) = 1
                DGV_Program.Rows(i).Cells(DGVDPULSECOLUMNS_U).Style.BackColor = Color.Yellow
            End If
        Next i
        ' Once the row range passes the checks, the flag is set to 1 whether or not any axis was
        ' marked.
        gPrgEdit_Flag = 1

    End Sub

    'ダブルバッファリングを有効にする
    Public Shared Sub EnableDoubleBuffering(ByVal control As Control)
        ' DoubleBuffered is a protected Control property, so it can only be reached through
        ' reflection with the Instance, NonPublic and SetProperty flags. Turning it on draws the
        ' control off-screen first, which reduces flicker while it repaints.
        control.GetType().InvokeMember("DoubleBuffered",
                                       System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.SetProperty,
                                       Nothing,
                                       control,
                                       New Object() {True})
    End Sub


#End Region

#End Region

#End Region


    'チェックボックスカラムで値が変更された時にコミットする
    Private Sub DGV_Program_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DGV_Program.CurrentCellDirtyStateChanged
        'DataGridView1がビジネスオブジェクトにバインドされていない場合、
        'この処理が必要
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        ' Reacts only to the four command columns. A choice made in a command cell is committed at
        ' once, so nobody has to leave the cell first.
        Select Case dgv.CurrentCell.ColumnIndex
            Case 1, 7, DGVCMDCOLUMNS_Z, DGVCMDCOLUMNS_U '2020.12.8 UPDATE
                'データ変更時のみ処理（ｶｰｿﾙ有無とタイミングの兼ね合いで追加）
                If (dgv.IsCurrentCellDirty) = True Then
                    Dim Row As Integer
                    Dim Column As Integer
                    Row = dgv.CurrentCell.RowIndex
                    Column = dgv.CurrentCell.ColumnIndex
                    ' Commits and ends the edit, moves the cursor to the data cell just to the
                    ' right, and marks that row as edited for the axis of that column.
                    dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    dgv.EndEdit()
                    dgv.CurrentCell = DGV_Program.Item(Column + 1, Row)
                    Set_EditRow(Column, Column, Row, Row) 'データの変更設定
                End If
        End Select
    End Sub

    Private Sub MR440AU_ProgramEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Mono's grid starts a cell edit on Ctrl+C/V/X and types the key there: its shortcuts run
        ' here, before the grid sees the key.
        If DGV_Program.Focused AndAlso e.Control AndAlso (e.KeyCode = Keys.C OrElse e.KeyCode = Keys.V OrElse e.KeyCode = Keys.X) Then
            ' Passes the same event arguments to the grid's own key handler. Setting Handled stops
            ' the key from being processed again.
            DGV_Program_KeyDown(DGV_Program, e)
            e.Handled = True
        End If
        ' Ctrl+Shift+F1 shows the pulse-display check box and the recalculate button, and
        ' Ctrl+Shift+F3 hides both again.
        If e.Control = True And e.Shift = True Then '2020.12.2 INSERT
            If e.KeyCode = Keys.F1 Then
                Chk_Disp_DataPulse.Visible = True '2020.12.2 INSERT
                Btn_RecalDATA_PULSE.Visible = True '2020.12.2 INSERT
            ElseIf e.KeyCode = Keys.F3 Then
                Chk_Disp_DataPulse.Visible = False '2020.12.2 INSERT
                Btn_RecalDATA_PULSE.Visible = False '2020.12.2 INSERT
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the four pulse columns, the same cells that Set_DATAOfCMD writes and
    ''' Set_EditRow highlights.
    ''' </summary>
    Private Sub Chk_Disp_DataPulse_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Disp_DataPulse.CheckedChanged '2020.12.2 INSERT
        If Chk_Disp_DataPulse.Checked = True Then
            DGV_Program.Columns(6).Visible = True
            DGV_Program.Columns(DGVDPULSECOLUMNS_Y).Visible = True
            DGV_Program.Columns(DGVDPULSECOLUMNS_Z).Visible = True
            DGV_Program.Columns(DGVDPULSECOLUMNS_U).Visible = True
        Else
            DGV_Program.Columns(6).Visible = False
            DGV_Program.Columns(DGVDPULSECOLUMNS_Y).Visible = False
            DGV_Program.Columns(DGVDPULSECOLUMNS_Z).Visible = False
            DGV_Program.Columns(DGVDPULSECOLUMNS_U).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking clears the debug message box, but only while mDbg_MSg is 1.
    ''' </summary>
    Private Sub Dbg_Msg_DoubleClick(sender As Object, e As EventArgs) Handles Dbg_Msg.DoubleClick
        If mDbg_MSg = 1 Then
            Dbg_Msg.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' When the selection both starts and ends in column 0, the whole row of every selected cell is
    ''' selected. A nonzero result from Check_SelectCells_REGAndMinMax means there is no usable
    ''' range, so nothing is done.
    ''' </summary>
    Private Sub DGV_Program_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_Program.CellMouseUp
        Dim iStartCrntRow As Integer
        Dim iEndCrntRow As Integer
        Dim iStartCrntCol As Integer
        Dim iEndCrntCol As Integer
        Dim ret As Integer

        If DGV_Program.SelectedCells.Count = 0 Then
            Exit Sub
        End If

        ret = Check_SelectCells_REGAndMinMax(iStartCrntRow, iEndCrntRow, iStartCrntCol, iEndCrntCol)
        If ret <> 0 Then
            Exit Sub
        End If
        If iStartCrntCol <> 0 Then
            Exit Sub
        End If
        If iEndCrntCol <> 0 Then
            Exit Sub
        End If

        '選択されたセルの行を選択する
        For Each sc As DataGridViewCell In DGV_Program.SelectedCells
            DGV_Program.Rows(sc.RowIndex).Selected = True
        Next

    End Sub


    ''' <summary>
    ''' When an exception is present, it shows the column, the row and the exception message, then
    ''' blanks the offending cell so the bad value is not kept.
    ''' </summary>
    Private Sub DGV_Program_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGV_Program.DataError
        'エラーメッセージを表示する
        If Not (e.Exception Is Nothing) Then
            MessageBox.Show(Me, String.Format(" An error occurred in cell ({0}, {1}). " _
            + vbCrLf + vbCrLf + "Explanation: {2}", e.ColumnIndex, e.RowIndex, e.Exception.Message), _
            "An error occurred.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
        Else
            e.Cancel = False
        End If

    End Sub


    ''' <summary>
    ''' While a cell is being edited, the menu, GroupBox1 and Button12 are turned off. CellEndEdit
    ''' below turns them back on.
    ''' </summary>
    Private Sub DGV_Program_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGV_Program.CellBeginEdit
        MenuStrip1.Enabled = False
        GroupBox1.Enabled = False
        Button12.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-enables the controls that CellBeginEdit turned off, once the edit ends.
    ''' </summary>
    Private Sub DGV_Program_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Program.CellEndEdit
        MenuStrip1.Enabled = True
        GroupBox1.Enabled = True
        Button12.Enabled = True
    End Sub

    Private Sub Btn_RecalDATA_PULSE_Click(sender As Object, e As EventArgs) Handles Btn_RecalDATA_PULSE.Click
        ReCal_Program()
    End Sub


    ''' <summary>
    ''' For each axis group and row, it looks the command up in the command table and skips commands
    ''' that are unknown or excluded for that axis. It then checks the data text format given by
    ''' DATAInfo, asks Check_DATAOfCMD to accept it, normalizes the text with ReCal_InputValue and
    ''' rebuilds the pulse cell with Set_DATAOfCMD. A row that fails any step is skipped without
    ''' notice, and the function returns 1 after the full pass.
    ''' </summary>
    Public Function ReCal_Program() As Integer
        Dim RetVal As Integer
        Dim sCmd As String
        Dim i As Integer
        Dim bFlag As Boolean
        Dim Ret As Integer
        Dim iDataCls As Integer
        Dim dVal As Double
        Dim tmpstrdata As String
        Dim iVal As Integer
        Dim SplitVal() As String
        Dim iCmdColumn As Integer
        Dim iDataColumn As Integer
        Dim i2 As Integer

        RetVal = -1
        ' The outer loop walks the axis groups with the same command and data column pairs that
        ' Set_ScaleDATAOfCMD uses.
        For i2 = 1 To 4 '2020.12.10 UPDATE
            Select Case i2
                Case 1
                    iCmdColumn = 1
                    iDataColumn = 2
                Case 2
                    iCmdColumn = 7
                    iDataColumn = 8
                Case 3
                    iCmdColumn = DGVCMDCOLUMNS_Z '2020.12.8 UPDATE
                    iDataColumn = 15 '2020.12.10 UPDATE
                Case 4
                    iCmdColumn = DGVCMDCOLUMNS_U '2020.12.8 UPDATE
                    iDataColumn = DGVDATACOLUMNS_U '2020.12.8 UPDATE
            End Select
            For i = 0 To gProgramMax - 1
                sCmd = DGV_Program.Rows(i).Cells(iCmdColumn).Value
                'コマンドが有る？
                bFlag = False
                Ret = 0
                ' A linear search that needs the table to end with an entry whose CmdStr is ".".
                ' Without that entry the index would run past the array's end and throw.
                While True
                    'テーブルの最後?
                    If gMR440AU_UpLoadDownLoadInfo(Ret).CmdStr = "." Then
                        bFlag = True
                        Exit While
                    End If
                    'ｺﾏﾝﾄﾞあり？
                    If gMR440AU_UpLoadDownLoadInfo(Ret).CmdStr = sCmd Then
                        Exit While
                    End If
                    '次へ
                    Ret = Ret + 1
                End While
                'ｺﾏﾝﾄﾞが無い？
                If bFlag = True Then
                    GoTo NextProc1
                End If
                'パルスカラムに入力があるコマンドか？
                Select Case i2
                    Case 2
                        'パルス値の再設定の対象外のコマンド
                        If sCmd = "RNY" Or
                                    sCmd = "RNZ" Or
                                    sCmd = "RNU" Or
                                    sCmd = "WTY" Or
                                    sCmd = "WTZ" Then '2020.11.26
                            GoTo NextProc1
                        End If
                        If sCmd = "WTU" Then
                            GoTo NextProc1
                        End If
                    Case 3
                        'パルス値の再設定の対象外のコマンド
                        If sCmd = "RNY" Or
                                    sCmd = "RNZ" Or
                                    sCmd = "RNU" Or
                                    sCmd = "WTY" Or
                                    sCmd = "WTZ" Or
                                    sCmd = "WTU" Or
                                    sCmd = "LN2" Or
                                    sCmd = "CW" Or
                                    sCmd = "CCW" Then '2020.12.25 UPDATE
                            GoTo NextProc1
                        End If
                        If sCmd = "CNT" Then
                            GoTo NextProc1
                        End If
                    Case 4
                        'パルス値の再設定の対象外のコマンド
                        If sCmd = "RNY" Or
                                    sCmd = "RNZ" Or
                                    sCmd = "RNU" Or
                                    sCmd = "WTY" Or
                                    sCmd = "WTZ" Or
                                    sCmd = "WTU" Or
                                    sCmd = "LN2" Or
                                    sCmd = "CW" Or
                                    sCmd = "CCW" Or
                                    sCmd = "CNT" Or
                                    sCmd = "LN3" Then '2020.12.25 UPDATE
                            GoTo NextProc1
                        End If
                End Select

                ' Every data kind checks only the text's format, and dVal and iVal are thrown
                ' away. Any mismatch jumps to NextProc1.
                iDataCls = gMR440AU_UpLoadDownLoadInfo(Ret).DATAInfo
                Select Case iDataCls
                    Case 2 '小数
                        If Double.TryParse(DGV_Program.Rows(i).Cells(iDataColumn).Value, dVal) = False Then
                            GoTo NextProc1
                        End If
                    Case 3 'ﾚｼﾞｽﾀ番号。整数
                        If Integer.TryParse(DGV_Program.Rows(i).Cells(iDataColumn).Value, iVal) = False Then
                            GoTo NextProc1
                        End If
                    Case 4 'ﾚｼﾞｽﾀ番号（７ビットと６５ビットのペア。　４８は除く）
                        ' This kind and kinds 5, 7 and 8 need exactly two integers separated by
                        ' ";", for example "3;12". Kind 6 needs three, and kind 9 takes one or
                        ' two.
                        SplitVal = Convert.ToString(DGV_Program.Rows(i).Cells(iDataColumn).Value).Split(CType(";", Char))
                        If SplitVal.Length <> 2 Then '2つペアのデータでない？
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(0), iVal) = False Then
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(1), iVal) = False Then
                            GoTo NextProc1
                        End If
                    Case 5 'ﾚｼﾞｽﾀ番号（１ビットと６５ビットのペア）
                        SplitVal = Convert.ToString(DGV_Program.Rows(i).Cells(iDataColumn).Value).Split(CType(";", Char))
                        If SplitVal.Length <> 2 Then '2つペアのデータでない？
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(0), iVal) = False Then
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(1), iVal) = False Then
                            GoTo NextProc1
                        End If
                    Case 6 'ﾚｼﾞｽﾀ番号（２ビットの並びと６４ビット）
                        SplitVal = Convert.ToString(DGV_Program.Rows(i).Cells(iDataColumn).Value).Split(CType(";", Char))
                        If SplitVal.Length <> 3 Then '3つのデータでない？
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(0), iVal) = False Then
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(1), iVal) = False Then
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(2), iVal) = False Then
                            GoTo NextProc1
                        End If
                    Case 7 'ﾚｼﾞｽﾀ番号（４ビットの並び9と48ビット）
                        SplitVal = Convert.ToString(DGV_Program.Rows(i).Cells(iDataColumn).Value).Split(CType(";", Char))
                        If SplitVal.Length <> 2 Then '2つペアのデータでない？
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(0), iVal) = False Then
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(1), iVal) = False Then
                            GoTo NextProc1
                        End If
                    Case 8 'ﾚｼﾞｽﾀ番号（４ビットの並びと８ビット）
                        SplitVal = Convert.ToString(DGV_Program.Rows(i).Cells(iDataColumn).Value).Split(CType(";", Char))
                        If SplitVal.Length <> 2 Then '2つペアのデータでない？
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(0), iVal) = False Then
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(1), iVal) = False Then
                            GoTo NextProc1
                        End If
                    Case 9 'AO X ; Y
                        SplitVal = Convert.ToString(DGV_Program.Rows(i).Cells(iDataColumn).Value).Split(CType(";", Char)) '2020.11.16 UPDATE
                        If SplitVal.Length <> 1 And SplitVal.Length <> 2 Then '2つ以上のデータ？
                            GoTo NextProc1
                        End If
                        If Integer.TryParse(SplitVal(0), iVal) = False Then
                            GoTo NextProc1
                        End If
                        If SplitVal.Length = 2 Then
                            If Integer.TryParse(SplitVal(1), iVal) = False Then
                                GoTo NextProc1
                            End If
                        End If
                    Case 10 'LN2X ; Y , X5 2020.11.12 INSRT
                        ' These kinds accept only integer text. "12" passes and "1.5" skips the
                        ' row, even though the result lands in the Double dVal.
                        If Integer.TryParse(DGV_Program.Rows(i).Cells(iDataColumn).Value, dVal) = False Then
                            GoTo NextProc1
                        End If
                    Case 11 'LN2X ; Y , X5 2020.12.25 IINSERT
                        If Integer.TryParse(DGV_Program.Rows(i).Cells(iDataColumn).Value, dVal) = False Then
                            GoTo NextProc1
                        End If
                    Case 12 'LN2X ; Y , X5 2020.12.25 IINSERT
                        If Integer.TryParse(DGV_Program.Rows(i).Cells(iDataColumn).Value, dVal) = False Then
                            GoTo NextProc1
                        End If
                End Select

                ' Check_DATAOfCMD gets the command, the data text, the row and the data column.
                ' Only a result of 1 lets the row be recalculated.
                If Check_DATAOfCMD(DGV_Program.Rows(i).Cells(iCmdColumn).Value,
                                   DGV_Program.Rows(i).Cells(iDataColumn).Value,
                                   i,
                                   iDataColumn) = 1 Then
                    ' tmpstrdata starts as the current text. Whatever it holds after
                    ' ReCal_InputValue is written back to the data cell before the pulse is
                    ' computed, so the pulse comes from the normalized text.
                    If DGV_Program.Rows(i).Cells(iDataColumn).Value <> "" Then
                        tmpstrdata = DGV_Program.Rows(i).Cells(iDataColumn).Value
                        Call ReCal_InputValue(DGV_Program.Rows(i).Cells(iCmdColumn).Value,
                                              DGV_Program.Columns(iDataColumn).Name,
                                              DGV_Program.Rows(i).Cells(iDataColumn).Value,
                                              tmpstrdata)

                        DGV_Program.Rows(i).Cells(iDataColumn).Value = tmpstrdata
                    End If
                    ' The return value is not used. An unparseable value here just leaves the
                    ' pulse cell blank.
                    Set_DATAOfCMD(DGV_Program.Rows(i).Cells(iCmdColumn).Value,
                                  DGV_Program.Rows(i).Cells(iDataColumn).Value,
                                  i,
                                  iDataColumn)
                End If

' The label sits just before Next i, so every skip moves on to the next row within the same axis
' group.
NextProc1:
            Next i
        Next i2

        Return 1
    End Function

#End Region

    End Class
