' Keeps three settings grids (DGV_Mode, DGV_Hsearch, DGV_Parameter) in step with
' gAp_ParameterMode, where grid columns 1 to 4 stand for axes 1 to 4 and a numeric Kind picks the
' field that a grid row holds. The links from row to Kind come from global lookup tables, which
' are scanned from index 0 up to a sentinel entry. On the parameter grid an edit goes through
' three steps: CellEnter shows the allowed range, CellValidating parses the text and marks the row
' "err", and CellValidated either shows a message and posts a restore of the stored value, or
' rounds the value and stores it. On the home-search grid each change is committed and stored as
' soon as the cell turns dirty. Entering column 0 of any grid arms ItemCheck_Timer, whose tick
' moves the current cell one column right.
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class MR440AU_ParameterMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies one Mode-grid cell into gAp_ParameterMode.Mode, with Kinds 1 to 7 mapped to grid rows
    ''' 0 to 6.
    ''' </summary>
    Private Sub Set_Mode_ApInfo(ByVal iKind As Integer, ByVal iColumnIndex As Integer)
        Dim wsku As Integer = 0
        Dim wRowsPosition As Integer = 0
        ' The grid column is used directly as the axis index. Columns outside 1 to 4 leave both
        ' indexes at 0, so the value lands in Mode(0) and is read from cell 0.
        Select Case iColumnIndex
            Case 1
                wsku = 1
                wRowsPosition = 1
            Case 2
                wsku = 2
                wRowsPosition = 2
            Case 3
                wsku = 3
                wRowsPosition = 3
            Case 4
                wsku = 4
                wRowsPosition = 4
        End Select
        ' Kinds outside 1 to 7 match no case, so nothing is stored.
        Select Case iKind
            Case 1 ' リミット入力停止制御
                gAp_ParameterMode.Mode(wRowsPosition).Limit_Stop_Mode = DGV_Mode.Rows(0).Cells(wsku).Value
            Case 2 ' リミットアクティブレベル設定
                gAp_ParameterMode.Mode(wRowsPosition).Limit_Active_Level = DGV_Mode.Rows(1).Cells(wsku).Value
            Case 3 ' ｼﾞｮｲﾝﾄ位置決め完了入力可否
                gAp_ParameterMode.Mode(wRowsPosition).Servo_Inposition_Enable = DGV_Mode.Rows(2).Cells(wsku).Value
            Case 4 ' ｼﾞｮｲﾝﾄ位置決め完了レベル設定
                gAp_ParameterMode.Mode(wRowsPosition).Servo_Inposition_Level = DGV_Mode.Rows(3).Cells(wsku).Value
            Case 5 ' サーボアラームシグナル入力可否
                gAp_ParameterMode.Mode(wRowsPosition).Servo_Alarm_Enable = DGV_Mode.Rows(4).Cells(wsku).Value
            Case 6 ' サーボアラームシグナルレベル設定
                gAp_ParameterMode.Mode(wRowsPosition).Servo_Alarm_Level = DGV_Mode.Rows(5).Cells(wsku).Value
            Case 7 ' エンドパルス出力
                gAp_ParameterMode.Mode(wRowsPosition).End_Pulse = DGV_Mode.Rows(6).Cells(wsku).Value
        End Select
    End Sub

    Private Sub DGV_Mode_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Mode.CellEnter
        ' Column 0 is not meant to hold the current cell. The move to column 1 waits for the timer
        ' tick rather than happening inside CellEnter, where setting CurrentCell would re-enter
        ' the grid's own cell-change handling.
        If e.ColumnIndex = 0 Then
            ItemCheck_Timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Stores home-search edits at once, instead of waiting until the user leaves the cell.
    ''' </summary>
    Private Sub DGV_Hsearch_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DGV_Hsearch.CurrentCellDirtyStateChanged
        Dim wDgv As DataGridView = CType(sender, DataGridView)
        Dim wRowsPosition As Integer
        If wDgv.IsCurrentCellDirty = True Then
            ' Committing while the cell is dirty pushes the edited value into Cell.Value, which
            ' Set_HomeSearch_ApInfo reads below. Without the commit, the old value would be
            ' stored.
            wDgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
            wDgv.EndEdit()
            ' Commits that happen while another tab is shown reach the grid but not
            ' gAp_ParameterMode.
            If Tab_ParameterMode.SelectedTab.Name = TabPage_HSearch.Name Then
                wRowsPosition = 0
                Do
                    ' A Kind of 0 ends the table, so a row with no entry falls through and nothing
                    ' is stored.
                    If gMR440AU_HomeSearch_RowsPosInfo(wRowsPosition).Kind = 0 Then
                        Exit Do
                    End If
                    If gMR440AU_HomeSearch_RowsPosInfo(wRowsPosition).RowsPos = DGV_Hsearch.CurrentCell.RowIndex Then
                        Set_HomeSearch_ApInfo(gMR440AU_HomeSearch_RowsPosInfo(wRowsPosition).Kind, DGV_Hsearch.CurrentCell.ColumnIndex)
                        Exit Do
                    End If
                    wRowsPosition = wRowsPosition + 1
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies one home-search cell into gAp_ParameterMode.HomeSearch, with Kinds 8 to 19 mapped to
    ''' grid rows 0 to 11. Column-to-axis mapping works as in Set_Mode_ApInfo.
    ''' </summary>
    Private Sub Set_HomeSearch_ApInfo(ByVal iKind As Integer, ByVal iColumnIndex As Integer)
        Dim wsku As Integer = 0
        Dim wRowsPosition As Integer = 0
        Select Case iColumnIndex
            Case 1
                wsku = 1
                wRowsPosition = 1
            Case 2
                wsku = 2
                wRowsPosition = 2
            Case 3
                wsku = 3
                wRowsPosition = 3
            Case 4
                wsku = 4
                wRowsPosition = 4
        End Select
        ' Each Kind reads a fixed row index, so the row order of DGV_Hsearch must match this list.
        ' Kind 8, for example, always reads row 0.
        Select Case iKind
            Case 8 ' 原点復帰運転モード設定
                gAp_ParameterMode.HomeSearch(wRowsPosition).HomeSearch_Mode = DGV_Hsearch.Rows(0).Cells(wsku).Value
            Case 9 '   ニアホームシグナルLEVEL設定
                gAp_ParameterMode.HomeSearch(wRowsPosition).Near_Home_Signal_Level = DGV_Hsearch.Rows(1).Cells(wsku).Value
            Case 10 ' ホームシグナルLEVEL設定
                gAp_ParameterMode.HomeSearch(wRowsPosition).Home_Signal_Level = DGV_Hsearch.Rows(2).Cells(wsku).Value
            Case 11 ' Zフェーズシグナルレベル設定
                gAp_ParameterMode.HomeSearch(wRowsPosition).Z_Signal_Level = DGV_Hsearch.Rows(3).Cells(wsku).Value
            Case 12
                gAp_ParameterMode.HomeSearch(wRowsPosition).Step1_Enable = DGV_Hsearch.Rows(4).Cells(wsku).Value
            Case 13 ' Step1速度X1
                gAp_ParameterMode.HomeSearch(wRowsPosition).Step1_Speed = DGV_Hsearch.Rows(5).Cells(wsku).Value
            Case 14
                gAp_ParameterMode.HomeSearch(wRowsPosition).Step2_Enable = DGV_Hsearch.Rows(6).Cells(wsku).Value
            Case 15 ' Step2速度X1
                gAp_ParameterMode.HomeSearch(wRowsPosition).Step2_Speed = DGV_Hsearch.Rows(7).Cells(wsku).Value
            Case 16
                gAp_ParameterMode.HomeSearch(wRowsPosition).Step3_Enable = DGV_Hsearch.Rows(8).Cells(wsku).Value
            Case 17 ' Step3速度X1
                gAp_ParameterMode.HomeSearch(wRowsPosition).Step3_Speed = DGV_Hsearch.Rows(9).Cells(wsku).Value
            Case 18 '  ﾎｰﾑｻｰﾁｵﾌｾｯﾄ
                gAp_ParameterMode.HomeSearch(wRowsPosition).Offset_Speed = DGV_Hsearch.Rows(10).Cells(wsku).Value
            Case 19 ' 偏差カウンタクリア出力
                gAp_ParameterMode.HomeSearch(wRowsPosition).DevCounter_Clear = DGV_Hsearch.Rows(11).Cells(wsku).Value
        End Select
    End Sub

    Private Sub DGV_Hsearch_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Hsearch.CellEnter
        If e.ColumnIndex = 0 Then
            ItemCheck_Timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows help for the entered cell in Disp_Parameter_Value, either a numeric range or a fixed
    ''' text.
    ''' </summary>
    Private Sub DGV_Parameter_CellEnter(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                                              Handles DGV_Parameter.CellEnter
        Console.WriteLine("")
        Console.WriteLine("CellEnter")
        Dim wDgv_Col As Integer = e.ColumnIndex
        Dim wDgv_Row As Integer = e.RowIndex
        Dim wAxis As Integer
        Dim wRowsPosition As Integer

        If wDgv_Col = 0 Then
            ItemCheck_Timer.Enabled = True
        Else
            wRowsPosition = 0
            Do
                ' This table ends at an entry whose RowsPos is -1, not at Kind 0 as in the
                ' RowsPosInfo tables.
                If gMR440AU_Parameter_ValueInfo(wRowsPosition).RowsPos = -1 Then
                    Exit Do
                End If
                If gMR440AU_Parameter_ValueInfo(wRowsPosition).RowsPos = wDgv_Row Then
                    ' Kind 32 is the row that Set_Parameter_ApInfo stores as HomeSearch_Offset.
                    ' Its limits are kept in pulses and are converted here to the axis's selected
                    ' display unit.
                    If gMR440AU_Parameter_ValueInfo(wRowsPosition).Kind = 32 Then
                        Select Case wDgv_Col
                            Case 1
                                wAxis = 1
                            Case 2
                                wAxis = 2
                            Case 3
                                wAxis = 3
                            Case 4
                                wAxis = 4
                            Case Else
                                wAxis = 0
                        End Select
                        Dim wMin As Double
                        Dim wMax As Double
                        ' Slct values 2 to 4 scale by the matching ValueOf1Pulse entry, while 1
                        ' and any other value show raw pulses. For example, MinValue -100,
                        ' MaxValue 100 and ValueOf1Pulse(2) = 0.01 give "-1 ～ 1".
                        Select Case gMR440AU_ScaleInfo(wAxis).Slct
                            Case 1
                                wMin = gMR440AU_Parameter_ValueInfo(wRowsPosition).MinValue
                                wMax = gMR440AU_Parameter_ValueInfo(wRowsPosition).MaxValue
                            Case 2
                                wMin = gMR440AU_Parameter_ValueInfo(wRowsPosition).MinValue * gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(2)
                                wMax = gMR440AU_Parameter_ValueInfo(wRowsPosition).MaxValue * gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(2)
                            Case 3
                                wMin = gMR440AU_Parameter_ValueInfo(wRowsPosition).MinValue * gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(3)
                                wMax = gMR440AU_Parameter_ValueInfo(wRowsPosition).MaxValue * gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(3)
                            Case 4
                                wMin = gMR440AU_Parameter_ValueInfo(wRowsPosition).MinValue * gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(4)
                                wMax = gMR440AU_Parameter_ValueInfo(wRowsPosition).MaxValue * gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(4)
                            Case Else
                                wMin = gMR440AU_Parameter_ValueInfo(wRowsPosition).MinValue
                                wMax = gMR440AU_Parameter_ValueInfo(wRowsPosition).MaxValue
                        End Select

                        Disp_Parameter_Value.Text = wMin.ToString & " ～ " & wMax.ToString
                    Else
                        ' Every other Kind shows its prepared description text.
                        Disp_Parameter_Value.Text = gMR440AU_Parameter_ValueInfo(wRowsPosition).Disp1
                    End If
                    Exit Do
                End If
                wRowsPosition = wRowsPosition + 1
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Checks the edited text against the row's limits. The edit is not cancelled; a bad row gets
    ''' ErrorText "err", which CellValidated then acts on.
    ''' </summary>
    Private Sub DGV_Parameter_CellValidating(ByVal sender As Object, _
                                             ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) _
                                                              Handles DGV_Parameter.CellValidating
        Console.WriteLine("CellValidating")
        Dim wDgv_Col As Integer = e.ColumnIndex
        Dim wDgv_Row As Integer = e.RowIndex
        Dim wAxis As Integer
        Dim wEdtValStr As String
        Dim wValue As Double
        Dim wValueInt As Integer
        Dim wValueDbl As Double
        Dim wRowsPosition As Integer
        Dim wDgv As DataGridView
        wDgv = CType(sender, DataGridView)
        ' The new-row placeholder and the label column 0 are never checked.
        If wDgv_Row = wDgv.NewRowIndex Or wDgv_Col = 0 Then
            Exit Sub
        End If
        wRowsPosition = 0
        Do
            If gMR440AU_Parameter_ValueInfo(wRowsPosition).RowsPos = -1 Then
                Exit Do
            End If
            If gMR440AU_Parameter_ValueInfo(wRowsPosition).RowsPos = wDgv_Row Then
                ' The text is read from CurrentCell rather than from e. This only matches the
                ' validated cell because validation runs on the cell being left.
                wEdtValStr = DGV_Parameter(DGV_Parameter.CurrentCell.ColumnIndex, _
                                     DGV_Parameter.CurrentCell.RowIndex).EditedFormattedValue

                ' For Kind 32 the input is in display units, so it is converted back to pulses
                ' before the comparison, since MinValue and MaxValue are in pulses.
                If gMR440AU_Parameter_ValueInfo(wRowsPosition).Kind = 32 Then
                    If Double.TryParse(wEdtValStr, wValue) Then

                        Select Case DGV_Parameter.CurrentCell.ColumnIndex
                            Case 1
                                wAxis = 1
                            Case 2
                                wAxis = 2
                            Case 3
                                wAxis = 3
                            Case 4
                                wAxis = 4
                            Case Else
                                wAxis = 0
                        End Select

                        ' For example, with Slct 2 and ValueOf1Pulse(2) = 0.01, an input of 1.5
                        ' becomes 150 pulses.
                        Select Case gMR440AU_ScaleInfo(wAxis).Slct
                            Case 1
                                wValueDbl = wValue
                            Case 2
                                wValueDbl = wValue / gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(2)
                            Case 3
                                wValueDbl = wValue / gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(3)
                            Case 4
                                wValueDbl = wValue / gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(4)
                            Case Else
                                wValueDbl = wValue
                        End Select

                        ' Both limits are inclusive; a value equal to MinValue or MaxValue passes.
                        If wValueDbl < gMR440AU_Parameter_ValueInfo(wRowsPosition).MinValue OrElse _
                           wValueDbl > gMR440AU_Parameter_ValueInfo(wRowsPosition).MaxValue Then
                            Console.WriteLine("CellValidating MinMaxError")
                            wDgv.Rows(e.RowIndex).ErrorText = "err"
                        Else

                            wDgv.Rows(e.RowIndex).ErrorText = Nothing
                        End If
                    Else

                        Console.WriteLine("CellValidating ValueError")
                        wDgv.Rows(e.RowIndex).ErrorText = "err"
                    End If
                Else 'gMR440AU_Parameter_ValueInfo(wRowsPosition).Kind = 32 Else
                    ' Rows other than Kind 32 accept only whole numbers. Text such as "1.5" fails
                    ' Integer.TryParse and is marked "err".
                    If Integer.TryParse(wEdtValStr, wValueInt) Then
                        If wValueInt < gMR440AU_Parameter_ValueInfo(wRowsPosition).MinValue OrElse _
                           wValueInt > gMR440AU_Parameter_ValueInfo(wRowsPosition).MaxValue Then
                            Console.WriteLine("CellValidating MinMaxError")
                            wDgv.Rows(e.RowIndex).ErrorText = "err"
                        Else

                            wDgv.Rows(e.RowIndex).ErrorText = Nothing
                        End If
                    Else

                        Console.WriteLine("CellValidating ValueError")
                        wDgv.Rows(e.RowIndex).ErrorText = "err"
                    End If
                End If
                Exit Do
            End If
            wRowsPosition = wRowsPosition + 1
        Loop

    End Sub

    ''' <summary>
    ''' Acts on the verdict of CellValidating, which it reads from the row's ErrorText. A rejected
    ''' value is reported and reverted; an accepted one is normalized and stored.
    ''' </summary>
    Private Sub DGV_Parameter_CellValidated(ByVal sender As Object, _
                                            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                                              Handles DGV_Parameter.CellValidated
        Console.WriteLine("CellValidated")
        Dim wDgv_Col As Integer = e.ColumnIndex
        Dim wDgv_Row As Integer = e.RowIndex
        Dim wDgv As DataGridView
        Dim wketa As Integer
        Dim wRowsPosition As Integer
        Dim wAxis As Integer
        Dim wValue As Double
        Dim wRecalValue As Double
        wDgv = CType(sender, DataGridView)
        If wDgv_Row = wDgv.NewRowIndex Or wDgv_Col = 0 Then
            Exit Sub
        End If
        ' On error, gAp_ParameterMode is left unchanged, so it still holds the previous value for
        ' the restore.
        If wDgv.Rows(e.RowIndex).ErrorText = "err" Then
            MessageBox.Show(mParamMode_ParameterInput_Error_Message, mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            wRowsPosition = 0
            Do
                ' Searches gMR440AU_Parameter_RowsPosInfo, which ends at Kind 0, for the current
                ' row.
                If gMR440AU_Parameter_RowsPosInfo(wRowsPosition).Kind = 0 Then
                    Exit Do
                End If
                If gMR440AU_Parameter_RowsPosInfo(wRowsPosition).RowsPos = DGV_Parameter.CurrentCell.RowIndex Then
                    ' Writes the value held in gAp_ParameterMode back into the cell, discarding
                    ' the rejected entry. Posted, so it lands after the grid has stored the edit.
                    BeginInvoke(New Action(Of Integer, Integer)(AddressOf SetDgv_BefParamData_Axis), gMR440AU_Parameter_RowsPosInfo(wRowsPosition).Kind, e.ColumnIndex)
                    Exit Do
                Else
                    wRowsPosition = wRowsPosition + 1
                End If
            Loop
        Else
            ' Finds the index of the current row, or -1 if the table has no entry for it.
            wRowsPosition = 0
            Do
                If gMR440AU_Parameter_RowsPosInfo(wRowsPosition).Kind = 0 Then
                    wRowsPosition = -1
                    Exit Do
                End If
                If gMR440AU_Parameter_RowsPosInfo(wRowsPosition).RowsPos = DGV_Parameter.CurrentCell.RowIndex Then
                    Exit Do
                End If
                wRowsPosition = wRowsPosition + 1
            Loop
            If wRowsPosition <> -1 Then
                ' The index found in gMR440AU_Parameter_RowsPosInfo is also used for
                ' gMR440AU_Parameter_ValueInfo, so both tables must list the rows in the same
                ' order.
                If gMR440AU_Parameter_ValueInfo(wRowsPosition).Kind = 32 Then
                    ' wketa codes the column as 1, 2, 4 or 8, which ReCal_InputValue turns back
                    ' into axes 1 to 4. Any other column gives axis 0, code 1.
                    Select Case DGV_Parameter.CurrentCell.ColumnIndex
                        Case 1
                            wAxis = 1
                            wketa = 1
                        Case 2
                            wAxis = 2
                            wketa = 2
                        Case 3
                            wAxis = 3
                            wketa = 4
                        Case 4
                            wAxis = 4
                            wketa = 8
                        Case Else
                            wAxis = 0
                            wketa = 1
                    End Select
                    ' In pulse mode, CInt turns the validated integer text into an Integer cell
                    ' value.
                    If gMR440AU_ScaleInfo(wAxis).Slct = 1 Then
                        DGV_Parameter(e.ColumnIndex, e.RowIndex).Value = _
                        CInt(wDgv(e.ColumnIndex, e.RowIndex).EditedFormattedValue)
                    Else
                        ' In a scaled unit the value is snapped to a whole number of pulses. For
                        ' example, 1.234 with 0.01 per pulse is stored as 1.23.
                        If Double.TryParse(wDgv(e.ColumnIndex, e.RowIndex).EditedFormattedValue, wValue) Then
                            ReCal_InputValue(wketa, _
                                             gMR440AU_ScaleInfo(wAxis).Slct, _
                                             wValue, _
                                             wRecalValue)
                            DGV_Parameter(e.ColumnIndex, e.RowIndex).Value = wRecalValue
                        End If
                    End If
                Else
                    ' Other Kinds store the edited text as it is; Set_Parameter_ApInfo converts it
                    ' when it assigns the field.
                    DGV_Parameter(e.ColumnIndex, e.RowIndex).Value = wDgv(e.ColumnIndex, e.RowIndex).EditedFormattedValue
                End If
                ' Runs after the cell value is set, because Set_Parameter_ApInfo reads the cell
                ' and not the edited text.
                Set_Parameter_ApInfo(gMR440AU_Parameter_RowsPosInfo(wRowsPosition).Kind, e.ColumnIndex)
                wDgv.Rows(e.RowIndex).ErrorText = Nothing

            End If
        End If
    End Sub

    ''' <summary>
    ''' Rounds a value in display units to the nearest whole pulse and returns it in the same units
    ''' through oReCalValue.
    ''' </summary>
    Private Sub ReCal_InputValue(ByVal iAxis As Integer, ByVal iKind As Integer, ByVal iValue As Double, ByRef oReCalValue As Double)
        Dim wAxis As Integer
        Dim wTmpDbl As Double
        Dim wRoundedInt As Integer
        wAxis = 0
        ' Decodes the 1/2/4/8 column code into axes 1 to 4. Any other code leaves axis 0.
        Select Case iAxis
            Case 1
                wAxis = 1
            Case 2
                wAxis = 2
            Case 4
                wAxis = 3
            Case 8
                wAxis = 4
        End Select
        ' The unit is chosen from the axis's own Slct, which is read again here.
        Select Case gMR440AU_ScaleInfo(wAxis).Slct
            Case 1
                wTmpDbl = iValue
            Case 2
                wTmpDbl = iValue / gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(2)
            Case 3
                wTmpDbl = iValue / gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(3)
            Case 4
                wTmpDbl = iValue / gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(4)
            Case Else
                wTmpDbl = iValue
        End Select
        ' Halves round away from zero. For example, 0.005 at 0.01 per pulse is 0.5 pulse, which
        ' rounds to 1 and returns 0.01. Values beyond the Integer range make CInt throw.
        wRoundedInt = CInt(Math.Round(wTmpDbl, MidpointRounding.AwayFromZero))
        ' Scaling back uses the same ValueOf1Pulse entry as the division above, so in pulse mode
        ' the result is the rounded integer itself.
        Select Case gMR440AU_ScaleInfo(wAxis).Slct
            Case 1
                oReCalValue = wRoundedInt
            Case 2
                oReCalValue = wRoundedInt * gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(2)
            Case 3
                oReCalValue = wRoundedInt * gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(3)
            Case 4
                oReCalValue = wRoundedInt * gMR440AU_ScaleInfo(wAxis).ValueOf1Pulse(4)
            Case Else
                oReCalValue = wRoundedInt
        End Select
    End Sub


    ''' <summary>
    ''' Writes the value stored in gAp_ParameterMode.Parameter back into the cell, using the same
    ''' column-to-axis and Kind-to-row mapping as Set_Parameter_ApInfo.
    ''' </summary>
    Private Sub SetDgv_BefParamData_Axis(ByVal iKind As Integer, ByVal iColumnIndex As Integer)
        Dim wRowsPosition As Integer = 0
        Dim wAxis As Integer = 0

        Select Case iColumnIndex
            Case 1
                wRowsPosition = 1
                wAxis = 1
            Case 2
                wRowsPosition = 2
                wAxis = 2
            Case 3
                wRowsPosition = 3
                wAxis = 3
            Case 4
                wRowsPosition = 4
                wAxis = 4
        End Select

        ' Kinds 20 to 32 map to rows 0 to 12. Kind 32 writes back HomeSearch_Offset in display
        ' units, not the pulse count.
        Select Case iKind
            Case 20
                DGV_Parameter.Rows(0).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Speed_Multiplier
            Case 21
                DGV_Parameter.Rows(1).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Acceleration_Rate
            Case 22
                DGV_Parameter.Rows(2).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Start_Speed
            Case 23
                DGV_Parameter.Rows(3).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Drive_Speed1
            Case 24
                DGV_Parameter.Rows(4).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Drive_Speed2
            Case 25
                DGV_Parameter.Rows(5).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Drive_Speed3
            Case 26
                DGV_Parameter.Rows(6).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Drive_Speed4
            Case 27
                DGV_Parameter.Rows(7).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Post_Timer1
            Case 28
                DGV_Parameter.Rows(8).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Post_Timer2
            Case 29
                DGV_Parameter.Rows(9).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).Post_Timer3
            Case 30
                DGV_Parameter.Rows(10).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).HomeSearch_LowSpeed
            Case 31
                DGV_Parameter.Rows(11).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).HomeSearch_HighSpeed
            Case 32
                DGV_Parameter.Rows(12).Cells(wRowsPosition).Value = gAp_ParameterMode.Parameter(wAxis).HomeSearch_Offset
        End Select
    End Sub


    ''' <summary>
    ''' Copies one parameter cell into gAp_ParameterMode.Parameter, with Kinds 20 to 32 mapped to
    ''' grid rows 0 to 12. The assignments depend on implicit conversion from the cell's Object
    ''' value.
    ''' </summary>
    Private Sub Set_Parameter_ApInfo(ByVal iKind As Integer, ByVal iColumnIndex As Integer)
        Dim wsku As Integer = 0
        Dim wRowsPosition As Integer = 0
        Dim wOffset As Double
        Dim wPulseValue As Integer

        Select Case iColumnIndex
            Case 1
                wsku = 1
                wRowsPosition = 1
            Case 2
                wsku = 2
                wRowsPosition = 2
            Case 3
                wsku = 3
                wRowsPosition = 3
            Case 4
                wsku = 4
                wRowsPosition = 4
        End Select
        ' Each Kind reads a fixed row index, so the row order of DGV_Parameter must match both
        ' this list and SetDgv_BefParamData_Axis.
        Select Case iKind
            Case 20
                gAp_ParameterMode.Parameter(wRowsPosition).Speed_Multiplier = DGV_Parameter.Rows(0).Cells(wsku).Value
            Case 21
                gAp_ParameterMode.Parameter(wRowsPosition).Acceleration_Rate = DGV_Parameter.Rows(1).Cells(wsku).Value
            Case 22
                gAp_ParameterMode.Parameter(wRowsPosition).Start_Speed = DGV_Parameter.Rows(2).Cells(wsku).Value
            Case 23
                gAp_ParameterMode.Parameter(wRowsPosition).Drive_Speed1 = DGV_Parameter.Rows(3).Cells(wsku).Value
            Case 24
                gAp_ParameterMode.Parameter(wRowsPosition).Drive_Speed2 = DGV_Parameter.Rows(4).Cells(wsku).Value
            Case 25
                gAp_ParameterMode.Parameter(wRowsPosition).Drive_Speed3 = DGV_Parameter.Rows(5).Cells(wsku).Value
            Case 26
                gAp_ParameterMode.Parameter(wRowsPosition).Drive_Speed4 = DGV_Parameter.Rows(6).Cells(wsku).Value
            Case 27
                gAp_ParameterMode.Parameter(wRowsPosition).Post_Timer1 = DGV_Parameter.Rows(7).Cells(wsku).Value
            Case 28
                gAp_ParameterMode.Parameter(wRowsPosition).Post_Timer2 = DGV_Parameter.Rows(8).Cells(wsku).Value
            Case 29
                gAp_ParameterMode.Parameter(wRowsPosition).Post_Timer3 = DGV_Parameter.Rows(9).Cells(wsku).Value
            Case 30
                gAp_ParameterMode.Parameter(wRowsPosition).HomeSearch_LowSpeed = DGV_Parameter.Rows(10).Cells(wsku).Value
            Case 31
                gAp_ParameterMode.Parameter(wRowsPosition).HomeSearch_HighSpeed = DGV_Parameter.Rows(11).Cells(wsku).Value
            Case 32
                ' If the offset does not parse, neither the offset nor its pulse count is changed.
                If Double.TryParse(DGV_Parameter.Rows(12).Cells(wsku).Value, wOffset) Then
                    gAp_ParameterMode.Parameter(wRowsPosition).HomeSearch_Offset = wOffset
                    ' Keeps a pulse count alongside the offset in display units, dividing by the
                    ' same ValueOf1Pulse entry used for display.
                    Select Case gMR440AU_ScaleInfo(wRowsPosition).Slct
                        Case 1
                            wPulseValue = CInt(wOffset)
                        Case 2
                            ' CInt rounds instead of truncating, so small floating errors still
                            ' give the right count. For example, 1.23 / 0.01 may give 122.99999…,
                            ' which becomes 123.
                            wPulseValue = CInt(wOffset / gMR440AU_ScaleInfo(wRowsPosition).ValueOf1Pulse(2))
                        Case 3
                            wPulseValue = CInt(wOffset / gMR440AU_ScaleInfo(wRowsPosition).ValueOf1Pulse(3))
                        Case 4
                            wPulseValue = CInt(wOffset / gMR440AU_ScaleInfo(wRowsPosition).ValueOf1Pulse(4))
                        Case Else
                            wPulseValue = CInt(wOffset)
                    End Select
                    gAp_ParameterMode.Parameter(wRowsPosition).HomeSearch_Offset_Pulse = wPulseValue
                End If
        End Select
    End Sub

    Private Sub MR440AU_ParameterMode_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Drops a pending edit on the parameter grid, so the typed text is never validated or stored.
    ''' The Mode and home-search tabs are left as they are.
    ''' </summary>
    Private Sub Dgv_EditCancelMng()
        Dim wRowsPosition As Integer
        Select Case Tab_ParameterMode.SelectedTab.Name
            Case TabPage_Mode.Name
            Case TabPage_HSearch.Name
            Case TabPage_Param.Name
                If DGV_Parameter.IsCurrentCellInEditMode = True Then
                    wRowsPosition = 0
                    Do
                        If gMR440AU_Parameter_RowsPosInfo(wRowsPosition).Kind = 0 Then
                            Exit Do
                        End If
                        ' The edit is cancelled only when the current row is listed in
                        ' gMR440AU_Parameter_RowsPosInfo.
                        If gMR440AU_Parameter_RowsPosInfo(wRowsPosition).RowsPos = DGV_Parameter.CurrentCell.RowIndex Then
                            DGV_Parameter.CancelEdit()
                            Exit Do
                        End If
                        wRowsPosition = wRowsPosition + 1
                    Loop
                End If
        End Select
    End Sub


    Private Sub DGV_Parameter_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_Parameter.CurrentCellDirtyStateChanged
    End Sub

    ''' <summary>
    ''' One-shot step that moves the current cell from column 0 to the next column in the same row
    ''' of the grid on the selected tab.
    ''' </summary>
    Private Sub ItemCheck_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The timer is stopped first, so each arming from a CellEnter handler gives exactly one
        ' move.
        ItemCheck_Timer.Enabled = False
        Select Case Tab_ParameterMode.SelectedTab.Name
            Case TabPage_Mode.Name
                ' Column + 1 is computed from the current cell before the move. Setting
                ' CurrentCell then fires CellEnter for column 1, which does not re-arm the timer.
                DGV_Mode.Item(DGV_Mode.CurrentCell.ColumnIndex + 1, _
                              DGV_Mode.CurrentCell.RowIndex).Selected = True
                DGV_Mode.CurrentCell = DGV_Mode.Item(DGV_Mode.CurrentCell.ColumnIndex + 1, DGV_Mode.CurrentCell.RowIndex)
            Case TabPage_HSearch.Name
                DGV_Hsearch.Item(DGV_Hsearch.CurrentCell.ColumnIndex + 1, _
                                 DGV_Hsearch.CurrentCell.RowIndex).Selected = True
                DGV_Hsearch.CurrentCell = DGV_Hsearch.Item(DGV_Hsearch.CurrentCell.ColumnIndex + 1, DGV_Hsearch.CurrentCell.RowIndex)
            Case TabPage_Param.Name
                DGV_Parameter.Item(DGV_Parameter.CurrentCell.ColumnIndex + 1, _
                                   DGV_Parameter.CurrentCell.RowIndex).Selected = True
                DGV_Parameter.CurrentCell = DGV_Parameter.Item(DGV_Parameter.CurrentCell.ColumnIndex + 1, DGV_Parameter.CurrentCell.RowIndex)
        End Select

    End Sub

End Class
