' Builds the 32-bit download word for one program step from the program grid. Get_DownLoadDataEx
' reads the command name in a row and looks up its entry in gMR440AU_UpLoadDownLoadInfo. It starts
' from that entry's TransData and ORs in fields parsed from the neighbouring cells, picking the
' layout by the entry's DATAInfo. Speed and TIMData bits are then added from the next columns, and
' the comment cell is returned alongside the word.
Option Explicit On
Imports Microsoft

Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    'MR440AU V1.00

    ''' <summary>
    ''' 指定コマンドの現在ステータスを取得します
    ''' </summary>
    ''' <param name="iAxis">軸位置</param>
    ''' <param name="iColumnPos">列位置</param>
    ''' <param name="iReg">行位置</param>
    ''' <param name="oData"></param>
    ''' <param name="oCommentStr"></param>
    ''' <returns>0:異常 1:正常</returns>
    Public Function Get_DownLoadDataEx(ByVal iAxis As Integer, ByVal iColumnPos As Integer, ByVal iReg As Integer, ByRef oData As Integer, ByRef oCommentStr As String) As Integer
        Dim RtnCode As Integer
        Dim CommandStr As String
        Dim WorkStr As String
        Dim i As Integer
        Dim WorkData As Integer
        Dim FWorkData As Double
        Dim WorkData1 As Integer
        Dim WorkStr1 As String
        Dim WorkStr2 As String
        Dim SpdDataFlg As Boolean
        Dim Pos1 As Long
        Dim Pos2 As Long
        Dim Pos3 As Long

        ' oData is reset before any cell is read, so every call starts building from zero rather
        ' than from the caller's previous value.
        oData = 0 '2017/04/09
        SpdDataFlg = False '2017/04/09
        CommandStr = DGV_Program.Rows(iReg).Cells(iColumnPos).Value
        ' Table position 28 is handled on its own: its TransData is passed through untouched and
        ' no grid value is encoded into it.
        i = Program_DownLoadUpLoadTablePos(CommandStr)
        If (i = 28) Then
            SpdDataFlg = True
        End If
        ' Every step below only ORs bits onto this base word, so bits already set by TransData
        ' stay set and a grid field can only add bits.
        WorkData = gMR440AU_UpLoadDownLoadInfo(i).TransData

        If (SpdDataFlg = True) Then
            oData = WorkData
            ' The comment is always read from four columns right of the command cell, here and in
            ' the general branch.
            oCommentStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 4).Value
            RtnCode = 1
        Else
            ' When Check_ProgramEx does not return 1, the DATAInfo encoding is skipped, but the
            ' speed and TIMData bits and the comment below are still applied and 1 is still
            ' returned.
            If (1 = Check_ProgramEx(iAxis, iReg)) Then
                Select Case gMR440AU_UpLoadDownLoadInfo(i).DATAInfo
                    Case 1
                    Case 2
                        Select Case CommandStr
                            ' These commands take their numeric operand from five columns right of
                            ' the command. All others use the next column.
                            Case "ABS", "INC", "LN2", "LN3", "CW", "CCW", "CNT"
                                FWorkData = DGV_Program.Rows(iReg).Cells(iColumnPos + 5).Value
                            Case Else
                                FWorkData = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        End Select
                        ' Halves round away from zero, then only the low 24 bits are kept. For
                        ' example, 12.5 becomes 13 (&H00000D), and -3 becomes &HFFFFFD in two's
                        ' complement.
                        WorkData1 = System.Math.Round(FWorkData, MidpointRounding.AwayFromZero)
                        WorkData = WorkData Or (WorkData1 And &HFFFFFF)
                    Case 3
                        WorkData1 = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        WorkData = WorkData Or (WorkData1 And &HFFFFFF)
                    Case 4
                        ' The cell holds "a;b". b goes into the low byte, and a is shifted up 8
                        ' bits by appending "00" to its hex text, so "3;5" adds &H0305. The
                        ' decimal-to-hex-to-integer round trip leaves each value unchanged.
                        WorkStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        WorkStr1 = MR_VbStrings.Mid(WorkStr, InStr(WorkStr, ";") + 1)
                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16)
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16))

                        WorkStr1 = Strings.Left(WorkStr, InStr(WorkStr, ";") - 1)
                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16) & "00"
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16))

                    Case 5
                        ' The cell holds "a;b". a lands at bit 16 through the appended "0000", and
                        ' b only sets bit 23 (&H800000) when it is anything other than exactly
                        ' "0". For example, "2;1" adds &H820000.
                        WorkStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        WorkStr1 = Strings.Left(WorkStr, InStr(WorkStr, ";") - 1)
                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16) & "0000"
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16))

                        Pos1 = InStr(WorkStr, ";")
                        Pos2 = InStr(Pos1 + 1, WorkStr, ";", CompareMethod.Text)
                        WorkStr1 = CStr(MR_VbStrings.Mid(WorkStr, Pos1 + 1))
                        If (WorkStr1 = "0") Then
                            WorkStr2 = "000000"
                        Else
                            WorkStr2 = "800000"

                        End If
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16) And &HFFFFFF)
                    Case 6
                        ' The cell holds three fields, "a;b;c". a goes to bit 16, b acts as the
                        ' &H800000 flag as in case 5, and c, the text after the second semicolon,
                        ' fills the low 24 bits. For example, "1;1;100" adds &H810064.
                        WorkStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        WorkData1 = Len(WorkStr)
                        WorkStr1 = Strings.Left(WorkStr, InStr(WorkStr, ";") - 1)
                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16) & "0000"
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16))

                        Pos1 = InStr(WorkStr, ";")
                        Pos2 = InStr(Pos1 + 1, WorkStr, ";", CompareMethod.Text)
                        WorkStr1 = CStr(MR_VbStrings.Mid(WorkStr, Pos1 + 1, Pos2 - (Pos1 + 1)))
                        If (WorkStr1 = "0") Then
                            WorkStr2 = "000000"
                        Else
                            WorkStr2 = "800000"

                        End If
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16))

                        ' The length Len minus Pos2 takes everything after the second semicolon,
                        ' so c has no fixed width.
                        WorkStr1 = CStr(MR_VbStrings.Mid(WorkStr, Pos2 + 1, WorkData1 - Pos2))
                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16)
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16) And &HFFFFFF)

                    Case 7
                        ' The first field goes into the low bits and the second is shifted to bit
                        ' 16, so "5;2" adds &H020005. Case 8 swaps these two positions.
                        WorkStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        WorkStr1 = Strings.Left(WorkStr, InStr(WorkStr, ";") - 1)
                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16)
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16))

                        WorkStr1 = CStr(MR_VbStrings.Mid(WorkStr, InStr(WorkStr, ";") + 1))

                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16) & "0000"
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16) And CInt(&HFFFFFF))

                    Case 8
                        WorkStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        WorkStr1 = Strings.Left(WorkStr, InStr(WorkStr, ";") - 1)
                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16) & "0000"
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16))

                        WorkStr1 = CStr(MR_VbStrings.Mid(WorkStr, InStr(WorkStr, ";") + 1))
                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16)
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16) And &HFFFFFF)

                    Case 9
                        ' This works like case 7, but the semicolon is optional. A bare number
                        ' goes to the low bits and the upper field counts as 0.
                        WorkStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value

                        If (InStr(WorkStr, ";") <> 0) Then
                            WorkStr1 = Strings.Left(WorkStr, InStr(WorkStr, ";") - 1)
                            WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16)

                        Else
                            WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr), 16)

                        End If
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16))

                        Pos3 = InStr(WorkStr, ";")
                        If (Pos3 <> 0) Then
                            WorkStr1 = CStr(MR_VbStrings.Mid(WorkStr, Pos3 + 1))

                        Else
                            WorkStr1 = "0"
                        End If
                        WorkStr2 = Convert.ToString(Convert.ToInt32(WorkStr1), 16) & "0000"
                        WorkData = WorkData Or (Convert.ToInt32(WorkStr2, 16) And &HFFFFFF)

                    Case 10
                        FWorkData = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        ' The cell value is converted to a whole number and only bit 0 is kept, so
                        ' 1 sets the bit and 2 leaves it clear.
                        WorkData = WorkData Or (CLng(Val(FWorkData)) And 1)

                    Case 11
                        FWorkData = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        WorkData = WorkData Or (CLng(Val(FWorkData)) And 1)

                    Case 12
                        FWorkData = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                        ' Only the low 16 bits of the converted value are kept; higher bits of the
                        ' cell value are dropped.
                        WorkData = WorkData Or (CLng(Val(FWorkData)) And &HFFFF)

                    Case Else
                End Select
            End If


            ' A speed selection of 1 to 4, read from two columns right, is stored as n-1 in a
            ' two-bit field. Any other text adds nothing.
            If gMR440AU_UpLoadDownLoadInfo(i).SPDData = True Then
                '速度関連項目
                WorkStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 2).Value

                Select Case gMR440AU_UpLoadDownLoadInfo(i).DATAInfo
                    ' Entries whose DATAInfo equals DGVTIMCOLUMNS_Y place the field at bits 9-10,
                    ' so "3" gives &H400. All other entries place it at bits 25-26, so "3" gives
                    ' &H4000000.
                    Case DGVTIMCOLUMNS_Y
                        Select Case WorkStr
                            Case "1"
                                WorkData = WorkData Or &H0
                            Case "2"
                                WorkData = WorkData Or &H200
                            Case "3"
                                WorkData = WorkData Or &H400
                            Case "4"
                                WorkData = WorkData Or &H600
                        End Select
                    Case Else
                        Select Case WorkStr
                            Case "1"
                                WorkData = WorkData Or &H0

                            Case "2"
                                WorkData = WorkData Or &H2000000

                            Case "3"
                                WorkData = WorkData Or &H4000000

                            Case "4"
                                WorkData = WorkData Or &H6000000

                        End Select
                End Select
            End If

            ' A value of 0 to 3, read from three columns right, is shifted into bits 28-29, so "2"
            ' gives &H20000000. Any other text adds nothing.
            If gMR440AU_UpLoadDownLoadInfo(i).TIMData = True Then
                WorkStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 3).Value
                Select Case WorkStr
                    Case "0"
                        WorkData = WorkData Or &H0
                    Case "1"
                        WorkData = WorkData Or &H10000000

                    Case "2"
                        WorkData = WorkData Or &H20000000

                    Case "3"
                        WorkData = WorkData Or &H30000000

                End Select

            End If

            oCommentStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 4).Value

            oData = WorkData
            RtnCode = 1
        End If
        ' Assigning to the function name sets the return value. Both branches set RtnCode to 1
        ' before reaching this point.
        Get_DownLoadDataEx = RtnCode

    End Function

End Class
