' Finishes edits in the program grid, where each of the X, Y, Z and U axes has a command combo
' column, a data column at the next index and a comment column. CellValidated is posted with
' BeginInvoke so the work runs after the edited value is stored. The handler then reads a marker
' left in the row's ErrorText ("err", "err_cmddata", "uppercase", "err_space"), acts on it and
' clears it. Numeric data under a motion command is snapped to the axis pulse grid by
' ReCal_InputValue and handed, with its command, to Set_DATAOfCMD. Check_CmdStr and Check_TIMOfCMD
' return codes for a typed command and for whether data may go with it, and the key handler sends
' Ctrl+C, Ctrl+V, Ctrl+X and Delete to the copy, paste, cut and delete helpers.
Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Yields 1 or -1 for a data value given with command iCmd in grid column iCmdClmn; iREG is not
    ''' read. Empty data always gives 1, and so do ABS, INC and any command not listed. LN2, LN3, CW
    ''' and CCW give -1 only when iCmdClmn is 9, 16 or DGVSPDCOLUMNS_U, so ("CW", "100", r, 16)
    ''' gives -1 while ("CW", "100", r, 2) gives 1. Every other listed command gives -1 for any
    ''' non-empty data.
    ''' </summary>
    Private Function Check_TIMOfCMD(ByVal iCmd As String, _
                                    ByVal iData As Object, _
                                    ByVal iREG As Integer, _
                                    ByVal iCmdClmn As Integer) As Integer
        Dim tRet As Integer
        tRet = 1

        ' Empty data returns here, so the later cases only ever see non-empty text.
        If (iData.ToString() = "") Then
            Return (tRet)
        End If

        Select Case iCmd
            Case "ABS"

            Case "INC"

            Case "LN2"
                Select Case iCmdClmn
                    Case 9, 16, DGVSPDCOLUMNS_U
                        tRet = -1
                End Select

            Case "LN3"
                Select Case iCmdClmn
                    Case 9, 16, DGVSPDCOLUMNS_U
                        tRet = -1
                End Select

            Case "CW"
                Select Case iCmdClmn
                    Case 9, 16, DGVSPDCOLUMNS_U
                        tRet = -1
                End Select

            Case "CCW"
                Select Case iCmdClmn
                    Case 9, 16, DGVSPDCOLUMNS_U
                        tRet = -1
                End Select

            Case "CNT"
                ' Reached only with non-empty data, so this case and each case after it always
                ' ends at -1.
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "JMP"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "REP"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "INP"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "IJP"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "OUT"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "OTP"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "TIM"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "SUB"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "RET"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "RNY", "RNZ", "RNU"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "WTY", "WTZ", "WTU"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "HOM"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "MOV"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "STO"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "SPD"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1

            Case "END"
                If (iData.ToString() = "") Then
                    Return (tRet)
                End If
                tRet = -1
        End Select

        Return (tRet)
    End Function
    ''' <summary>
    ''' Walks gMR440_DGVCmd from index 0 and stops at the entry whose CmdCodeStr is "---", which
    ''' ends the table. It returns 1 on an exact match, 2 when only the upper-cased text matches
    ''' ("abs" against "ABS"), and 0 when nothing before "---" matches. A table code holding
    ''' lower-case letters can never match, since it is compared with ToUpper of the text.
    ''' </summary>
    Private Function Check_CmdStr(ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) As Integer
        Dim i As UInt32
        Dim tCallBackVal As Integer

        tCallBackVal = 0
        i = 0

        While (True)
            If (gMR440_DGVCmd(i).CmdCodeStr = "---") Then
                Exit While
            End If

            ' FormattedValue is an Object, so ToUpper and both comparisons are late-bound.
            If (gMR440_DGVCmd(i).CmdCodeStr = e.FormattedValue.toUpper()) Then
                If (gMR440_DGVCmd(i).CmdCodeStr <> e.FormattedValue) Then
                    tCallBackVal = 2
                    Exit While
                End If
                tCallBackVal = 1
                Exit While
            End If
            i = i + 1
        End While

        Return (tCallBackVal)
    End Function
    ' Mono raises CellValidated before it stores the edited value, and stores it afterwards over
    ' anything written here, so the handling below runs once the value is in the cell.
    Private Sub DGV_Program_CellValidated_Posted(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Program.CellValidated
        BeginInvoke(New Action(Sub() DGV_Program_CellValidated(sender, e)))
    End Sub
    ''' <summary>
    ''' Runs after the deferred post, applies the row's ErrorText marker and keeps each data cell in
    ''' line with its command through Set_DATAOfCMD. It relies on a command's data sitting at the
    ''' command column index plus one.
    ''' </summary>
    Private Sub DGV_Program_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim tPreVal As String

        ' The placeholder new row holds no program line, so nothing is applied to it.
        If (e.RowIndex = dgv.NewRowIndex) Then
            Exit Sub
        End If

        ' Command columns are handled only while they are combo columns; each marker is cleared
        ' once used so it does not carry over to the next edit.
        If (dgv.Columns(e.ColumnIndex).Name = "X_CMD" AndAlso TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn) _
        OrElse (dgv.Columns(e.ColumnIndex).Name = "Y_CMD" AndAlso TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn) _
        OrElse (dgv.Columns(e.ColumnIndex).Name = "Z_CMD" AndAlso TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn) _
        OrElse (dgv.Columns(e.ColumnIndex).Name = "U_CMD" AndAlso TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn) Then

            ' The marker is left in place here, and neither the command nor its data is touched.
            If (dgv.Rows(e.RowIndex).ErrorText = "err") Then
                Exit Sub
            End If

            If (dgv.Rows(e.RowIndex).ErrorText = "err_cmddata") Then
                ' The data cell to the right is emptied instead of being kept with the new
                ' command.
                DGV_Program.Item(e.ColumnIndex + 1, e.RowIndex).Value() = ""
                dgv.Rows(e.RowIndex).ErrorText() = Nothing
                Exit Sub
            End If


            ' A command typed in lower case is stored upper-cased, so "inc" becomes "INC".
            If (dgv.Rows(e.RowIndex).ErrorText = "uppercase") Then
                DGV_Program.Item(e.ColumnIndex, e.RowIndex).Value() = dgv.Item(e.ColumnIndex, e.RowIndex).EditedFormattedValue.ToUpper()
            Else
                DGV_Program.Item(e.ColumnIndex, e.RowIndex).Value() = dgv.Item(e.ColumnIndex, e.RowIndex).EditedFormattedValue
            End If
            dgv.Rows(e.RowIndex).ErrorText() = Nothing

            ' Any result other than 1 from Set_DATAOfCMD for the kept data clears that data.
            If (Set_DATAOfCMD(DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, _
                              DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value, _
                              e.RowIndex, e.ColumnIndex + 1) <> 1) Then
                DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value() = ""
            End If

            ' Remaining data is snapped under the new command and written back, then passed to
            ' Set_DATAOfCMD again so that it sees the adjusted value.
            If (DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value <> "") Then

                ' ReCal_InputValue sets its ByRef output on every path, so tPreVal ends as either
                ' the snapped number or the unchanged text.
                tPreVal = DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value

                ReCal_InputValue(DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, _
                                           dgv.Columns(e.ColumnIndex + 1).Name, _
                                           DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value, _
                                           tPreVal)

                DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value() = tPreVal

                Set_DATAOfCMD(DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, _
                               DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value, _
                               e.RowIndex, e.ColumnIndex + 1)
                Exit Sub
            End If
        End If

        If (dgv.Columns(e.ColumnIndex).Name = "X_DATA") _
            OrElse (dgv.Columns(e.ColumnIndex).Name = "Y_DATA") _
            OrElse (dgv.Columns(e.ColumnIndex).Name = "Z_DATA") _
            OrElse (dgv.Columns(e.ColumnIndex).Name = "U_DATA") Then

            ' This marker empties the data cell and keeps no previous value.
            If (dgv.Rows(e.RowIndex).ErrorText = "err_space") Then
                DGV_Program.Item(e.ColumnIndex, e.RowIndex).Value() = ""
                dgv.Rows(e.RowIndex).ErrorText() = Nothing
                Exit Sub
            End If

            If (dgv.Rows(e.RowIndex).ErrorText = "err") Then
                ' The message appears only when the rejected text is not empty; either way the
                ' value held in gBefDataValue is put back.
                If (DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> "") Then
                    MessageBox.Show(MR440AU_Message.mProgram_DATAInput_Error_Message,
                               MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = (gBefDataValue)
                dgv.Rows(e.RowIndex).ErrorText() = Nothing
                Exit Sub
            End If

            ' Only non-empty data is snapped; empty data still goes to Set_DATAOfCMD, with the
            ' command taken from the column to the left.
            If (DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> "") Then
                tPreVal = DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                ReCal_InputValue(DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex - 1).Value, _
                                               dgv.Columns(e.ColumnIndex).Name, _
                                               DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, _
                                               tPreVal)

                DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value() = tPreVal
            End If
            Set_DATAOfCMD(DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex - 1).Value, _
                          DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, _
                          e.RowIndex, e.ColumnIndex)
            Exit Sub
        End If

        If (dgv.Columns(e.ColumnIndex).Name = "X_COMMENT") _
        OrElse (dgv.Columns(e.ColumnIndex).Name = "Y_COMMENT") _
        OrElse (dgv.Columns(e.ColumnIndex).Name = "Z_COMMENT") _
        OrElse (dgv.Columns(e.ColumnIndex).Name = "U_COMMENT") Then

            ' A rejected comment is replaced by the value held in gBefCommentValue.
            If (dgv.Rows(e.RowIndex).ErrorText = "err") Then
                DGV_Program.Rows(e.RowIndex).Cells(e.ColumnIndex).Value() = (gBefCommentValue)
                dgv.Rows(e.RowIndex).ErrorText() = Nothing
            End If
        End If

    End Sub
    ''' <summary>
    ''' Snaps a numeric distance to a whole number of pulses for the axis of iDATAName and returns
    ''' it as text in oReCalValue. Non-numeric text, and any command outside ABS, INC, LN2, LN3, CW,
    ''' CCW and CNT, comes back unchanged. With Slct 2, 3 or 4 the value is divided by ValueOf1Pulse
    ''' at that index, rounded and multiplied back: a step of 0.5 turns 1.3 into 2.6, then 3, then
    ''' 1.5. With Slct 1 or any other value it is only rounded, so 2.5 becomes 3 and -2.5 becomes
    ''' -3.
    ''' </summary>
    Private Sub ReCal_InputValue(ByVal iCmd As String, _
                                ByVal iDATAName As String, _
                                 ByVal iValue As String, _
                                 ByRef oReCalValue As String)
        Dim iAxis As Integer
        Dim nPulse2Dist As Double
        Dim sDistance As Double
        Dim sNum As Double

        iAxis = 0
        ' Both the parse here and the final ToString follow the current culture.
        If Not Double.TryParse(iValue, sDistance) Then
            oReCalValue = iValue
            Exit Sub
        End If
        oReCalValue = iValue

        Select Case iCmd
            Case "ABS", "INC", "LN2", "LN3", "CW", "CCW", "CNT"

            Case Else
                oReCalValue = iValue
                Exit Sub
        End Select

        ' A name outside the four data columns leaves iAxis at 0, so entry 0 of gMR440AU_ScaleInfo
        ' is used.
        Select Case iDATAName
            Case "X_DATA"
                iAxis = 1

            Case "Y_DATA"
                iAxis = 2

            Case "Z_DATA"
                iAxis = 3

            Case "U_DATA"
                iAxis = 4
        End Select

        Select Case gMR440AU_ScaleInfo(iAxis).Slct
            Case 1
                nPulse2Dist = sDistance

            Case 2
                nPulse2Dist = sDistance / gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(2)

            Case 3
                nPulse2Dist = sDistance / gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(3)

            Case 4
                nPulse2Dist = sDistance / gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(4)

            Case Else
                nPulse2Dist = sDistance
        End Select
        Dim tnum As Integer

        ' Midpoints round away from zero, not to even; the conversion to Integer raises an
        ' OverflowException when the pulse count is outside the Integer range.
        tnum = Math.Round(nPulse2Dist, MidpointRounding.AwayFromZero)


        ' Multiplying by the same ValueOf1Pulse turns the pulse count back into a distance on that
        ' grid.
        Select Case gMR440AU_ScaleInfo(iAxis).Slct
            Case 1
                sNum = tnum

            Case 2
                sNum = tnum * gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(2)

            Case 3
                sNum = tnum * gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(3)

            Case 4
                sNum = tnum * gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(4)

            Case Else
                sNum = tnum
        End Select

        oReCalValue = sNum.ToString()


    End Sub
    ''' <summary>
    ''' Only the command combo editors are changed here; any other editing control is left as the
    ''' grid supplies it.
    ''' </summary>
    Private Sub DGV_Program_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGV_Program.EditingControlShowing
        If (TypeOf e.Control Is DataGridViewComboBoxEditingControl) Then
            Dim dgv As DataGridView = CType(sender, DataGridView)
            If (dgv.CurrentCell.OwningColumn.Name = "X_CMD" _
             OrElse dgv.CurrentCell.OwningColumn.Name = "Y_CMD" _
               OrElse dgv.CurrentCell.OwningColumn.Name = "Z_CMD" _
               OrElse dgv.CurrentCell.OwningColumn.Name = "U_CMD") Then

                Dim comb As DataGridViewComboBoxEditingControl = CType(e.Control,  _
                    DataGridViewComboBoxEditingControl)
                ' DropDown lets a code be typed as well as picked; text matching no item makes
                ' FindStringExact return -1, which leaves nothing selected.
                comb.DropDownStyle = ComboBoxStyle.DropDown
                ' Under Mono the editor shared by the cells keeps the last cell's command: start from
                ' this cell's own, selected so that typing replaces it.
                comb.SelectedIndex = comb.FindStringExact(dgv.CurrentCell.FormattedValue)
                comb.SelectAll()
            End If
        End If
    End Sub


#Region "ショートカットキー対応"
    ''' <summary>
    ''' Sends Ctrl+C, Ctrl+V and Ctrl+X to Copy_Mng, Paste_MngEx and Cut_MngEx, and Delete to
    ''' Delete_MngEx. Ctrl with Delete does nothing here, since Delete is tested only in the branch
    ''' without Ctrl, and e.Handled is never set.
    ''' </summary>
    Private Sub DGV_Program_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV_Program.KeyDown
        If e.Control = True Then

            ''ｺﾋﾟｰ
            If e.KeyCode = Keys.C Then

                Copy_Mng()
                Exit Sub

                'ペースト
            ElseIf e.KeyCode = Keys.V Then
                Paste_MngEx()

                'ｶｯﾄ
            ElseIf e.KeyCode = Keys.X Then
                Cut_MngEx()

            End If
        Else
            If e.KeyCode = Keys.Delete Then
                Delete_MngEx()
            End If

        End If

    End Sub
#End Region
End Class
