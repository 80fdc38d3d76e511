' Builds the 32-bit word sent over RS-232C for one program step from a row of the DGV_Program
' grid. Program_DownLoadUpLoadTablePos turns the command text in the grid cell into an index into
' gMR440AU_UpLoadDownLoadInfo. Get_DownLoadData takes that entry's TransData as the base word and
' ORs in fields parsed from neighbouring cells, as chosen by the entry's DATAInfo, SPDData and
' TIMData. Cells are read relative to the command column: +1 data, +2 speed class, +3 start time,
' +4 comment, and +5 numeric value for motion and CNT commands. System.Math supplies Round.
Imports System.Math

Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    '//=======================================================================================================
    ' Common Variables

    Private Function Program_DownLoadUpLoadTablePos(ByVal iCmd As String) As Integer
        ' INC through INP map straight to 0–9, TIM and RET to the fixed 15 and 16, and the rest
        ' through named constants. Any text not listed here, including an empty cell, falls to
        ' Case Else.
        Select Case iCmd
            Case "INC" : Return 0
            Case "ABS" : Return 1
            Case "LN2" : Return 2
            Case "LN3" : Return 3
            Case "CW" : Return 4
            Case "CCW" : Return 5
            Case "JMP" : Return 6
            Case "SUB" : Return 7
            Case "REP" : Return 8
            Case "INP" : Return 9
            Case "IJP" : Return DGVTIMCOLUMNS_Y
            Case "OUT" : Return DGVCMTCOLUMNS_Y
            Case "OTP" : Return DGVDPULSECOLUMNS_Y
            Case "CNT" : Return DGVREG2Cells
            Case "DCP" : Return DGVCMDCOLUMNS_Z '14
            Case "TIM" : Return 15 '15
            Case "RET" : Return 16 '16
            Case "RNY" : Return DGVTIMCOLUMNS_Z '17
            Case "WTY" : Return DGVCMTCOLUMNS_Z '18
            Case "HOM" : Return DGVDPULSECOLUMNS_Z '19
            Case "RNZ" : Return DGVCMDCOLUMNS_U '20
            Case "RNU" : Return DGVDATACOLUMNS_U '21
            Case "WTZ" : Return DGVSPDCOLUMNS_U '22
            Case "WTU" : Return DGVTIMCOLUMNS_U '23
            Case "MOV" : Return DGVCMTCOLUMNS_U '24
            Case "STO" : Return DGVDPULSECOLUMNS_U '25
            Case "SPD" : Return DGVDPULSECOLUMNS_U + 1 '26
            Case "END" : Return DGVDPULSECOLUMNS_U + 2  '27
            ' Get_DownLoadData compares against this same value to take its data-only path, so the
            ' table needs a valid entry at this index.
            Case Else : Return DGVDPULSECOLUMNS_U + 3 '28
        End Select

    End Function

    '//=======================================================================================================
    ' RS232C Down Load Information 座標を求めるファンクション
    '//=======================================================================================================
    Public Function Get_DownLoadData(ByVal iColumnPos As Integer, ByVal iReg As Integer, ByRef oData As Integer, ByRef oCommentStr As String) As Integer

        Dim BarString As String         ' 一次バッファ
        Dim BufformNumber As String     ' 数値変換用
        Dim Number As Integer
        Dim dNumber As Double           ' 数値変換用
        Dim Number_add As Integer       ' Add Status
        ' Accumulates the outgoing word. It starts as TransData and every field is ORed in, so no
        ' field can clear a bit already set in TransData.
        Dim Buforata As Integer
        Dim TbliPos As String

        ' 変数を初期化する
        oData = 0
        Number_add = 0

        TbliPos = DGV_Program.Rows(iReg).Cells(iColumnPos).Value
        ' CMD Get Information Table Position
        Dim TBLPos As Integer
        Dim SpecialFucntion As Boolean = False
        Number = 0
        ' The index picks both the base word and the parsing rules, so the table and this mapping
        ' must stay in step.
        TBLPos = Program_DownLoadUpLoadTablePos(TbliPos)
        '// Get Special command
        If TBLPos = DGVDPULSECOLUMNS_U + 3 Then
            SpecialFucntion = True
        End If

        '// Get Download Normal Command
        Buforata = gMR440AU_UpLoadDownLoadInfo(TBLPos).TransData
        '// DataOnly
        If (SpecialFucntion) Then

            ' The data-only path returns the base word unchanged and skips the data, speed and
            ' time fields.
            oData = Buforata
            oCommentStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 4).Value
            ' Both exits return 1. Cell text that cannot be parsed raises an exception from
            ' Convert.ToInt32 or Strings.Left instead of giving another return code.
            Get_DownLoadData = 1 ' Data Only

            Exit Function
        End If

        Select Case gMR440AU_UpLoadDownLoadInfo(TBLPos).DATAInfo
            Case 2
                Select Case TbliPos
                    Case "INC", "ABS", "LN2", "LN3", "CW", "CCW", "CNT"
                        ' Motion commands and CNT read their value from column +5, while the other
                        ' commands read it from +1.
                        dNumber = DGV_Program.Rows(iReg).Cells(iColumnPos + 5).Value
                    Case Else
                        dNumber = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                End Select
                ' AwayFromZero rounds 2.5 to 3 and -2.5 to -3.
                Number = Round(dNumber, MidpointRounding.AwayFromZero) ' Rounding
                ' The mask keeps only the low 24 bits, so a negative value is sent as two's
                ' complement and does not reach the upper byte. For example, -3 becomes &HFFFFFD.
                Buforata = Buforata Or (Number And &HFFFFFF)

            Case 3
                Number = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                Buforata = Buforata Or (Number And &HFFFFFF)

            Case 4
                BarString = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                Dim StrCutDelm As String
                Dim DelmCmp As String
                Dim HexNumberString As String
                ' Text has the form "a;b". Here b goes into the low bits unshifted; a follows
                ' below, shifted 8 bits. No mask is applied in this case.
                StrCutDelm = MR_VbStrings.Mid(BarString, InStr(BarString, ";") + 1)
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16)
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16)

                ' A missing semicolon makes the length -1, which Strings.Left rejects with an
                ' exception. Appending "00" to the hex text multiplies by 256, so "3;5" gives 5 Or
                ' &H300 = &H305.
                StrCutDelm = Strings.Left(BarString, InStr(BarString, ";") - 1)
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16) & "00"
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16)

            Case 5
                BarString = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                Dim HexNumberString As String
                Dim StrCutDelm As String
                Dim DelmCmp As String

                ' Text has the form "a;flag". Appending "0000" shifts a by 16 bits, so a = 2 gives
                ' &H20000.
                StrCutDelm = Strings.Left(BarString, InStr(BarString, ";") - 1)
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16) & "0000"
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16)

                Dim nInStr As Long
                Dim lsInstrPos As Long
                nInStr = InStr(BarString, ";")
                lsInstrPos = InStr(nInStr + 1, BarString, ";", CompareMethod.Text)

                ' Everything after the first semicolon is compared with "0". A flag of "0" leaves
                ' bit 23 clear, and any other text, even "0;x", sets &H800000. So "2;1" gives
                ' &H820000.
                StrCutDelm = MR_VbStrings.Mid(BarString, (nInStr + 1))
                If StrCutDelm = "0" Then
                    HexNumberString = "000000" ' Not Break
                Else
                    HexNumberString = "800000" ' with Break
                End If
                ' And binds tighter than Or, so the mask applies only to the new value and not to
                ' the accumulated word.
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16) And &HFFFFFF

            Case 6
                Dim Comment As String

                Comment = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                Dim iCutLen As Integer
                Dim iLen As Integer
                Dim HexNumberString As String
                Dim StrCutDelm As String
                Dim DelmCmp As String
                Dim StpDataStr As String
                Dim StpDataPosCut As String
                Dim DelmPos As Long
                Dim ndelmPos As Long
                Dim T_Comment As String
                iLen = Len(Comment)

                ' Text has the form "a;flag;n". a is shifted 16 bits, flag sets bit 23 unless it
                ' is "0", and n fills the low bits.
                StrCutDelm = Strings.Left(Comment, InStr(Comment, ";") - 1)
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16) + "0000"
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16)

                DelmPos = InStr(Comment, ";")
                ndelmPos = InStr(DelmPos + 1, Comment, ";", CompareMethod.Text)
                ' Without a second semicolon, ndelmPos is 0, the length turns negative and Mid
                ' throws.
                StrCutDelm = MR_VbStrings.Mid(Comment, DelmPos + 1, ndelmPos - (DelmPos + 1))
                If StrCutDelm = "0" Then
                    HexNumberString = "000000" ' Not Break Pattern
                Else
                    HexNumberString = "800000" ' with Break Pattern
                End If
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16)

                ' Takes the rest of the text after the second semicolon. For example, "1;0;7"
                ' gives &H10000 Or 7 = &H10007.
                StrCutDelm = MR_VbStrings.Mid(Comment, ndelmPos + 1, iLen - (ndelmPos))
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16)
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16) And &HFFFFFF

            Case 7
                BarString = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                Dim HexNumberString As String
                Dim StrCutDelm As String
                Dim DelmCmp As String
                ' Text has the form "a;b", the mirror of case 8: a goes into the low bits and b is
                ' shifted 16. So "4;9" gives &H90004.
                StrCutDelm = Strings.Left(BarString, InStr(BarString, ";") - 1)
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16)
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16)

                StrCutDelm = MR_VbStrings.Mid(BarString, InStr(BarString, ";") + 1)
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16) & "0000"
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16) And &HFFFFFF

            Case 8
                BarString = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                Dim HexNumberString As String
                Dim StrCutDelm As String
                ' Text has the form "a;b": a is shifted 16 and b goes into the low bits. So "4;9"
                ' gives &H40009.
                StrCutDelm = Strings.Left(BarString, InStr(BarString, ";") - 1)
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16) & "0000"
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16)

                StrCutDelm = MR_VbStrings.Mid(BarString, InStr(BarString, ";") + 1)
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16)
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16) And &HFFFFFF

            Case 9
                Dim Hexcmd As String
                Dim HexNumberString As String
                Dim StrCutDelm As String
                BarString = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                ' InStr returns the 1-based position, or 0 when absent, and a nonzero value counts
                ' as True. A bare number is taken whole as the low-bits value.
                If InStr(BarString, ";") Then
                    StrCutDelm = Strings.Left(BarString, InStr(BarString, ";") - 1)
                    HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16)
                Else
                    HexNumberString = Convert.ToString(Convert.ToInt32(BarString), 16)
                End If
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16)
                '// Get CutData

                Dim lsInstrPos As Long
                lsInstrPos = InStr(BarString, ";")
                If Not lsInstrPos = 0 Then
                    StrCutDelm = MR_VbStrings.Mid(BarString, lsInstrPos + 1)
                Else
                    ' When there is no semicolon, the upper field defaults to 0, so "6" gives just
                    ' 6.
                    StrCutDelm = "0"
                End If
                HexNumberString = Convert.ToString(Convert.ToInt32(StrCutDelm), 16) & "0000"
                Buforata = Buforata Or Convert.ToInt32(HexNumberString, 16) And &HFFFFFF

            Case 10
                dNumber = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                ' Only bit 0 survives, so an odd value sets the bit and an even one adds nothing.
                Buforata = Buforata Or (Val(dNumber) And &H1&)

            Case 11
                dNumber = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                Buforata = Buforata Or (Val(dNumber) And &H1&)

            Case 12
                dNumber = DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value
                ' Keeps the low 16 bits of the value.
                Buforata = Buforata Or (Val(dNumber) And &HFFFF&)

            ' Case 1 and any unlisted DATAInfo add no data field, and the word keeps only
            ' TransData plus the speed and time bits.
            Case 1

            Case Else
        End Select

        '// Speed Command
        If gMR440AU_UpLoadDownLoadInfo(TBLPos).SPDData Then
            Dim CellData As String

            CellData = DGV_Program.Rows(iReg).Cells(iColumnPos + 2).Value

            ' Program Start Class of Speed
            Select Case gMR440AU_UpLoadDownLoadInfo(TBLPos).DATAInfo
                ' Speed classes "1" to "4" become 0 to 3. They go at bit 9 when DATAInfo equals
                ' this constant and at bit 25 otherwise. For example, "3" gives &H4000000, which
                ' is 2 shifted 25. Any other text adds nothing.
                Case DGVTIMCOLUMNS_Y '10
                    Select Case CellData
                        Case "1" : Buforata = Buforata Or 0
                        Case "2" : Buforata = Buforata Or &H200
                        Case "3" : Buforata = Buforata Or &H400
                        Case "4" : Buforata = Buforata Or &H600
                    End Select
                Case Else
                    Select Case CellData
                        Case "1" : Buforata = Buforata Or 0
                        Case "2" : Buforata = Buforata Or &H2000000
                        Case "3" : Buforata = Buforata Or &H4000000
                        Case "4" : Buforata = Buforata Or &H6000000
                    End Select
            End Select
        End If
        ' Start time "0" to "3" fills bits 28–29. For example, "2" gives &H20000000. Any other
        ' text adds nothing.
        If gMR440AU_UpLoadDownLoadInfo(TBLPos).TIMData Then
            Dim CellData As String

            CellData = DGV_Program.Rows(iReg).Cells(iColumnPos + 3).Value
            '// Get Command Start time process for option
            Select Case CellData
                Case "0" : Buforata = Buforata Or &H0
                Case "1" : Buforata = Buforata Or &H10000000
                Case "2" : Buforata = Buforata Or &H20000000
                Case "3" : Buforata = Buforata Or &H30000000
            End Select

        End If
        '//指令+時間進行 信号
        oCommentStr = DGV_Program.Rows(iReg).Cells(iColumnPos + 4).Value
        ' The comment from column +4 is passed back alongside the finished word.
        oData = Buforata
        Get_DownLoadData = 1
    End Function
End Class
