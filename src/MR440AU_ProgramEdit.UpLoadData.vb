' Decodes uploaded program lines and writes the fields into row iReg of DGV_Program, starting at
' column iColumnPos; in each line the text after the first comma is a hex-encoded instruction
' word. Analyze_UpLoadData calls ChkACT to split off the hex text and classify it by its top two
' bits. It then cuts fields out by character position, using Del_StrvbCrLf to strip line breaks
' and treating an empty field as failure. Comment lines go through Analyze_UpLoadData_Comment into
' the column four past the command column. Set_ABSPosition writes up to four prepared entries into
' their column groups, and uses Check_ABSSetCells_DataExist to ask for confirmation before
' overwriting occupied cells.
Imports MR440AUApp.MR440AU_Main

Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

#Region "ÉAÉbÉvÉåÅ[Éh"
    ''' <summary>
    ''' Returns 1 after filling the row, or -1 when ChkACT yields -1 or a required hex field comes
    ''' out empty; on -1 no cell is written. Cell offsets from iColumnPos are +0 command name, +1
    ''' data or index string, +2 speed class, +3 part class and +5 signed absolute data; +4 is never
    ''' written here. Convert.ToInt32 throws on non-hex characters, so malformed text raises an
    ''' exception instead of returning -1.
    ''' </summary>
    Public Function Analyze_UpLoadData(ByVal iColumnPos As Integer, ByVal iReg As Integer, ByVal iRcvStr As String) As Integer
        Dim lRet As Integer = 1
        Dim CmdStr As String = ""
        Dim Data As Double = 0
        Dim IndexStr As String = ""
        Dim SpdClass As Integer = 0
        Dim PartClass As Integer = 0
        Dim Buf As String = ""

        Dim CmdClass As Integer
        Dim DataFlg As Boolean
        Dim Melt As Boolean
        Dim tempComboValue As String = ""
        Dim tempStr As String = ""
        Dim bABSCMD As Boolean
        '-----------------------------------------------------------
        'åˆñÔópDataGridViewǬµƒé¿çsèàóùÔøΩ
        '-----------------------------------------------------------
        CmdClass = ChkACT(iRcvStr, Buf)

        If CmdClass = -1 Then
            Return -1
        End If

        ' bABSCMD marks commands whose value belongs in the +5 column rather than +1.
        bABSCMD = False
        DataFlg = True
        Select Case CmdClass
            Case 0
                ' Bit 0 of the first byte chooses the direction word, e.g. "01" gives ABS and "00"
                ' gives INC.
                Del_StrvbCrLf(Mid(Buf, 1, 2), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If
                If (Convert.ToInt32(tempStr, 16) And 1) = 1 Then
                    CmdStr = "ABS"
                Else
                    CmdStr = "INC"
                End If
                bABSCMD = True
                ' Digits 3 to 8 hold a 24-bit two's-complement value; when bit 23 is set, 2^24 is
                ' subtracted, so "FFFFFE" = 16777214 becomes -2 while "000010" stays 16.
                Del_StrvbCrLf(Mid(Buf, 3, 6), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If
                Data = Convert.ToInt32(tempStr, 16)
                If Data And &H800000 Then
                    Data = Data - &H1000000
                End If

                ' Bits 1 and 2 of the second hex digit give speed class 1 to 4: masked values 0,
                ' 2, 4 and 6 map to 1, 2, 3 and 4, e.g. digit "5" (0101) masks to 4 and gives
                ' class 3.
                Del_StrvbCrLf(Mid(Buf, 2, 1), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If

                Select Case Convert.ToInt32(tempStr, 16) And &H6
                    Case &H0
                        SpdClass = 1
                    Case &H2
                        SpdClass = 2
                    Case &H4
                        SpdClass = 3
                    Case &H6
                        SpdClass = 4
                    Case Else
                        SpdClass = 1
                End Select
                ' The low two bits of the first hex digit give part class 0 to 3; for this class
                ' the top two bits of the byte are zero, so the digit itself is 0 to 3.
                Del_StrvbCrLf(Mid(Buf, 1, 1), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If
                PartClass = Convert.ToInt32(tempStr, 16) And &H3
                Melt = False
            Case 1, 3
                ' Bit 3 of the first byte, tested in ChkACT, picks LN2 when clear and LN3 when
                ' set.
                If (CmdClass = 1) Then
                    CmdStr = "LN2"
                ElseIf (CmdClass = 3) Then
                    CmdStr = "LN3"
                End If
                bABSCMD = True
                ' Fields here are taken from iRcvStr relative to its first comma rather than from
                ' Buf: comma+1 is the first hex digit, comma+2 the second, and comma+3 onward the
                ' 24-bit data. These positions match the Buf offsets used by the other classes
                ' only when no spaces follow the comma, because Buf is left-trimmed and iRcvStr is
                ' not.
                Del_StrvbCrLf(Mid(iRcvStr, InStr(1, iRcvStr, ",") + 3, 6), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If
                Data = Convert.ToInt32(tempStr, 16)

                If Data And &H800000 Then
                    Data = Data - &H1000000
                End If

                Del_StrvbCrLf(Mid(iRcvStr, InStr(1, iRcvStr, ",") + 2, 1), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If
                Select Case Convert.ToInt32(tempStr, 16) And &H6
                    Case &H0
                        SpdClass = 1
                    Case &H2
                        SpdClass = 2
                    Case &H4
                        SpdClass = 3
                    Case &H6
                        SpdClass = 4
                    Case Else
                        SpdClass = 1
                End Select
                Del_StrvbCrLf(Mid(iRcvStr, InStr(1, iRcvStr, ",") + 1, 1), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If
                PartClass = Convert.ToInt32(tempStr, 16) And &H3

                Melt = True
            Case 2
                ' CIR
                Del_StrvbCrLf(Mid(Buf, 1, 2), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If

                If (Convert.ToInt32(tempStr, 16) And 1) = 1 Then
                    CmdStr = "CCW"
                Else
                    CmdStr = "CW"
                End If
                bABSCMD = True

                Del_StrvbCrLf(Mid(Buf, 3, 6), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If
                Data = Convert.ToInt32(tempStr, 16)
                If Data And &H800000 Then
                    Data = Data - &H1000000
                End If

                Del_StrvbCrLf(Mid(Buf, 2, 1), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If

                Select Case Convert.ToInt32(tempStr, 16) And &H6
                    Case &H0
                        SpdClass = 1
                    Case &H2
                        SpdClass = 2
                    Case &H4
                        SpdClass = 3
                    Case &H6
                        SpdClass = 4
                    Case Else
                        SpdClass = 1
                End Select

                Del_StrvbCrLf(Mid(Buf, 1, 1), tempStr)
                If tempStr = "" Then
                    lRet = -1
                    Return -1
                End If
                PartClass = Convert.ToInt32(tempStr, 16) And &H3
                Melt = False
            Case Else
                ' The opcode is the low six bits of the first byte, and this field is converted
                ' without an empty check. Opcodes &H0, &H4, &HA, &HC and any unlisted value leave
                ' CmdStr empty, which later blanks the row's data cells.
                Del_StrvbCrLf(Mid(Buf, 1, 2), tempStr)
                Select Case Convert.ToInt32(tempStr, 16) And &H3F
                    Case &HA
                    Case &H0
                        CmdStr = ""
                    Case &H1
                        'JMP
                        CmdStr = "JMP"
                        ' Everything from digit 3 to the end is parsed and masked to 12 bits,
                        ' giving 0 to 4095; e.g. "C1000123" yields 291.
                        Del_StrvbCrLf(Mid(Buf, 3), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Data = Convert.ToInt32(tempStr, 16) And &HFFF
                    Case &H2
                        'SUB
                        CmdStr = "SUB"
                        Del_StrvbCrLf(Mid(Buf, 3), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Data = Convert.ToInt32(tempStr, 16) And &HFFF
                    Case &H3
                        'REP
                        CmdStr = "REP"
                        ' Digits 3 to 6 masked to 12 bits and digits 7 to 8 as a byte are joined
                        ' as "a;b", e.g. "C300050A" gives "5;10".
                        Del_StrvbCrLf(Mid(Buf, 3, 4), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Data = Convert.ToInt32(tempStr, 16) And &HFFF
                        Del_StrvbCrLf(Mid(Buf, 7, 2), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        IndexStr = Data.ToString & ";" & (Convert.ToInt32(tempStr, 16) And &HFF).ToString
                    Case &H6
                        'IJP
                        CmdStr = "IJP"
                        ' From digits 3 to 4, the low seven bits become the number, and any bit
                        ' shared with INDEXMAX sets the flag to "1" (otherwise "0"). Digits 5 to 8
                        ' masked to 12 bits are then appended, giving "number;flag;value".
                        Del_StrvbCrLf(Mid(Buf, 3, 2), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Data = Convert.ToInt32(tempStr, 16) And &H7F
                        If Convert.ToInt32(tempStr, 16) And INDEXMAX Then
                            IndexStr = Data.ToString & ";" & "1"
                        Else
                            IndexStr = Data.ToString & ";" & "0"
                        End If

                        Del_StrvbCrLf(Mid(Buf, 5, 4), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        IndexStr = IndexStr & ";" & (Convert.ToInt32(tempStr, 16) And &HFFF).ToString
                    Case &H5
                        'INP
                        CmdStr = "INP"
                        ' Same first two fields as IJP, without the trailing value, giving
                        ' "number;flag".
                        Del_StrvbCrLf(Mid(Buf, 3, 2), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Data = Convert.ToInt32(tempStr, 16) And &H7F
                        If Convert.ToInt32(tempStr, 16) And INDEXMAX Then
                            IndexStr = Data.ToString & ";" & "1"
                        Else
                            IndexStr = Data.ToString & ";" & "0"
                        End If
                    Case &H7
                        'OUT
                        CmdStr = "OUT"
                        ' The byte from digits 7 to 8 comes first and bit 0 of digits 3 to 4
                        ' second, so the string "byte;bit" reverses the text order.
                        Del_StrvbCrLf(Mid(Buf, 7, 2), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Del_StrvbCrLf(Mid(Buf, 3, 2), tempComboValue)
                        If tempComboValue = "" Then
                            lRet = -1
                            Return -1
                        End If
                        IndexStr = (Convert.ToInt32(tempStr, 16) And &HFF).ToString & ";" & (Convert.ToInt32(tempComboValue, 16) And &H1).ToString
                    Case &H8
                        'OUP
                        CmdStr = "OTP"
                        Del_StrvbCrLf(Mid(Buf, 3, 2), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Del_StrvbCrLf(Mid(Buf, 5, 4), tempComboValue)
                        If tempComboValue = "" Then
                            lRet = -1
                            Return -1
                        End If
                        IndexStr = (Convert.ToInt32(tempStr, 16) And &HFF).ToString & ";" & (Convert.ToInt32(tempComboValue, 16) And &HFFFF).ToString
                    Case &H9
                        'CNT
                        CmdStr = "CNT"
                        ' Marked absolute; its signed 24-bit value is decoded as for ABS and lands
                        ' in +5 through the CNT branch below.
                        bABSCMD = True

                        Del_StrvbCrLf(Mid(Buf, 3, 6), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If

                        Data = Convert.ToInt32(tempStr, 16)
                        If (Data And &H800000) = &H800000 Then
                            Data = Data - &H1000000
                        End If
                    Case &HB
                        'TIM
                        CmdStr = "TIM"
                        Del_StrvbCrLf(Mid(Buf, 3), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        ' The 16-bit value is assigned to the String IndexStr, which turns it into
                        ' decimal text, e.g. "CB000064" gives "100".
                        IndexStr = Convert.ToInt32(tempStr, 16) And &HFFFF
                    Case &HD
                        CmdStr = "RET"
                    Case &HE
                        CmdStr = "RNY"
                        ' Digits 3 to 4 are compared as text with "01"; only that exact pair
                        ' appends ";1" after the 12-bit value taken from digits 6 to 8, so
                        ' "CE010123" gives "291;1". Digit 5 is not read, and RNZ and RNU repeat
                        ' this layout.
                        Del_StrvbCrLf(Mid(Buf, 3, 2), tempComboValue)
                        Del_StrvbCrLf(Mid(Buf, 6, 3), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        If tempComboValue = "01" Then
                            IndexStr = ((Convert.ToInt32(tempStr, 16) And &HFFF).ToString & ";" & (Convert.ToInt32(tempComboValue, 16) And &HFF).ToString)
                        Else
                            IndexStr = (Convert.ToInt32(tempStr, 16) And &HFFF).ToString
                        End If
                    Case &H11
                        CmdStr = "RNZ"
                        Del_StrvbCrLf(Mid(Buf, 3, 2), tempComboValue)
                        Del_StrvbCrLf(Mid(Buf, 6, 3), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        If tempComboValue = "01" Then
                            IndexStr = ((Convert.ToInt32(tempStr, 16) And &HFFF).ToString & ";" & (Convert.ToInt32(tempComboValue, 16) And &HFF).ToString)
                        Else
                            IndexStr = (Convert.ToInt32(tempStr, 16) And &HFFF).ToString
                        End If
                    Case &H12
                        CmdStr = "RNU"
                        Del_StrvbCrLf(Mid(Buf, 3, 2), tempComboValue)
                        Del_StrvbCrLf(Mid(Buf, 6, 3), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        If tempComboValue = "01" Then
                            IndexStr = ((Convert.ToInt32(tempStr, 16) And &HFFF).ToString & ";" & (Convert.ToInt32(tempComboValue, 16) And &HFF).ToString)
                        Else
                            IndexStr = (Convert.ToInt32(tempStr, 16) And &HFFF).ToString
                        End If
                    Case &HF
                        '(WTY)
                        CmdStr = "WTY"
                    Case &H13
                        CmdStr = "WTZ"
                    Case &H14
                        CmdStr = "WTU"
                    Case &H10
                        CmdStr = "HOM"
                    Case &H3F
                        CmdStr = "END"
                    Case &H15
                        CmdStr = "MOV"
                        ' The whole hex text, opcode included, is parsed, and only bit 0 of its
                        ' last digit is kept, so Data is 0 or 1. The speed class comes from bits 1
                        ' and 2 of digit 6, with the same mapping as for moves.
                        Del_StrvbCrLf(Mid(Buf, 1), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Data = Convert.ToInt32(tempStr, 16) And &H1
                        Del_StrvbCrLf(Mid(Buf, 6, 1), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Select Case Convert.ToInt32(tempStr, 16) And &H6
                            Case 0
                                SpdClass = 1
                            Case 2
                                SpdClass = 2
                            Case 4
                                SpdClass = 3
                            Case 6
                                SpdClass = 4
                            Case Else
                                SpdClass = 1
                        End Select
                    Case &H16
                        ' STO
                        CmdStr = "STO"
                        ' As with MOV, only bit 0 of the whole value is kept, so Data is 0 or 1.
                        Del_StrvbCrLf(Mid(Buf, 1), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Data = Convert.ToInt32(tempStr, 16) And &H1
                    Case &H17
                        ' SPD
                        CmdStr = "SPD"
                        ' Parsing starts at digit 4, skipping digit 3, and keeps the low 16 bits.
                        Del_StrvbCrLf(Mid(Buf, 4), tempStr)
                        If tempStr = "" Then
                            lRet = -1
                            Return -1
                        End If
                        Data = Convert.ToInt32(tempStr, 16) And &HFFFF
                    Case &H4
                        Exit Select
                    Case &HC
                        ' NOP
                        Exit Select
                    Case Else
                        CmdStr = ""
                End Select
        End Select

        If DataFlg = True Then

            ' Cells are written only after every field has decoded. The branches clear the cells
            ' their command does not use, except that the index-string group leaves +5 as it was.
            DGV_Program.Rows(iReg).Cells(iColumnPos).Value = CmdStr

            Select Case CmdStr
                Case "", "RET", "WTY", "WTZ", "WTU", "HOM", "END"
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value = ""
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 2).Value = ""
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 3).Value = ""
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 5).Value = ""
                ' These commands put their single decoded number in +1.
                Case "JMP", "SUB", "STO", "SPD"
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value = Data.ToString
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 2).Value = ""
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 3).Value = ""
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 5).Value = ""
                Case "CNT"
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 5).Value = Data.ToString
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value = ""
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 2).Value = ""
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 3).Value = ""
                ' Index-string commands put the semicolon-joined string in +1 and clear +2 and +3.
                Case "REP", "IJP", "INP", "OUT", "OTP", "TIM", "RNY", "RNZ", "RNU"        'ÉXÉsÅ[Éh
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value = IndexStr.ToString
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 2).Value = ""
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 3).Value = ""
                Case "MOV"
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value = Data.ToString
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 2).Value = SpdClass.ToString
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 3).Value = ""
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 5).Value = ""
                ' Reached by ABS, INC, LN2, LN3, CW and CCW. All of them set bABSCMD, so their
                ' signed value goes to +5 and +1 is cleared, with the speed and part classes in +2
                ' and +3.
                Case Else
                    If bABSCMD = True Then
                        DGV_Program.Rows(iReg).Cells(iColumnPos + 5).Value = Data.ToString
                        DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value = ""
                    Else
                        DGV_Program.Rows(iReg).Cells(iColumnPos + 1).Value = Data.ToString
                        DGV_Program.Rows(iReg).Cells(iColumnPos + 5).Value = ""
                    End If

                    DGV_Program.Rows(iReg).Cells(iColumnPos + 2).Value = SpdClass.ToString
                    DGV_Program.Rows(iReg).Cells(iColumnPos + 3).Value = PartClass.ToString
            End Select

        End If

        Return lRet
    End Function
    ''' <summary>
    ''' Removes every CR and LF from iStr into oStr. Callers treat an empty result as a missing
    ''' field, which covers both a Mid past the end of the line and a field holding only a line
    ''' break.
    ''' </summary>
    Private Sub Del_StrvbCrLf(ByVal iStr As String, ByRef oStr As String)
        Dim lStr As String

        lStr = iStr.Replace(vbCr, "")
        oStr = lStr.Replace(vbLf, "")

    End Sub
    ''' <summary>
    ''' Without a comma InStr returns 0 and the whole of Buf is used. Only the first two hex
    ''' characters are parsed here.
    ''' </summary>
    Public Function ChkACT(ByVal Buf As String, ByRef oIxrBuf As String) As Integer
        Dim Tmp As String
        Dim lret As Integer
        Dim lMcdBuf As String
        'ÅiÉtÉbÉNÉRÅ[Éhåvë¨Åj
        Tmp = InStr(Buf, ",")
        lMcdBuf = LTrim(Mid(Buf, Tmp + 1))
        oIxrBuf = lMcdBuf
        lret = Convert.ToInt32(Mid(lMcdBuf, 1, 2), 16)
        ChkACT = -1
        ' -äÓèÄì_ÉYÉåï‚ê≥É`ÉFÉbÉNÅ|
        Select Case lret And &HC0
            Case &HC0
                ChkACT = &H100 + (lret And &H3F)
            Case &H0
                ChkACT = 0
            Case &H40
                If (lret And &H8) = 0 Then
                    ChkACT = 1
                Else
                    ChkACT = 3
                End If
            Case &H80
                ChkACT = 2
        End Select
    End Function
    ''' <summary>
    ''' Comment text is stored verbatim in the column four past iColumnPos, the one
    ''' Analyze_UpLoadData leaves untouched; the function always returns 1.
    ''' </summary>
    Public Function Analyze_UpLoadData_Comment(ByVal iColumnPos As Integer, ByVal iReg As Integer, ByVal iRcvStr As String) As Integer
        Dim lRet As Integer = 1

        DGV_Program.Rows(iReg).Cells(iColumnPos + 4).Value = iRcvStr

        Return lRet
    End Function

    ''' <summary>
    ''' Reads iSlctData at indices 1 to 4, each mapped to its own group of command, data, speed and
    ''' time columns; entries whose REG is -1 are skipped. Returns 1 after writing, or 0 as soon as
    ''' the user declines an overwrite, and entries already written stay in the grid.
    ''' </summary>
    Public Function Set_ABSPosition(ByVal iSlctData() As ABS_SetInfotStructure) As Integer

        Set_ABSPosition = 1
        Dim lChk As Integer
        Dim i As Integer
        Dim lColumn_Index, lColumn_Data, lColumn_SPD, lColumn_TIM As Integer

        For i = 1 To 4
            If iSlctData(i).REG = -1 Then
                Continue For
            End If

            ' Index 1 uses fixed columns 1 to 4, index 2 fixed columns 7 to 9, and the rest take
            ' their columns partly or wholly from shared constants.
            Select Case i
                Case 1
                    lColumn_Index = 1
                    lColumn_Data = 2
                    lColumn_SPD = 3
                    lColumn_TIM = 4
                Case 2
                    lColumn_Index = 7
                    lColumn_Data = 8
                    lColumn_SPD = 9
                    lColumn_TIM = DGVTIMCOLUMNS_Y
                Case 3
                    lColumn_Index = DGVCMDCOLUMNS_Z
                    lColumn_Data = 15
                    lColumn_SPD = 16
                    lColumn_TIM = DGVTIMCOLUMNS_Z
                Case 4
                    lColumn_Index = DGVCMDCOLUMNS_U
                    lColumn_Data = DGVDATACOLUMNS_U
                    lColumn_SPD = DGVSPDCOLUMNS_U
                    lColumn_TIM = DGVTIMCOLUMNS_U
            End Select

            ' Only the single row REG is scanned, across the group's columns from the command
            ' column to the time column.
            lChk = Check_ABSSetCells_DataExist(iSlctData(i).REG, iSlctData(i).REG, lColumn_Index, lColumn_TIM)
            If lChk = 1 Then
                If MessageBox.Show(mProgram_ABS_Confirm_Message, "MR440AU", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                        MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                    Return 0
                End If
            End If

            DGV_Program.Rows(iSlctData(i).REG).Cells(lColumn_Index).Value = iSlctData(i).Cmd
            DGV_Program.Rows(iSlctData(i).REG).Cells(lColumn_Data).Value = iSlctData(i).Data.ToString
            DGV_Program.Rows(iSlctData(i).REG).Cells(lColumn_SPD).Value = iSlctData(i).SPD.ToString
            DGV_Program.Rows(iSlctData(i).REG).Cells(lColumn_TIM).Value = iSlctData(i).TIM.ToString
            ' Set_DATAOfCMD is called after the data cell already holds the new text.
            Call Set_DATAOfCMD(iSlctData(i).Cmd, iSlctData(i).Data.ToString, iSlctData(i).REG, lColumn_Data)
        Next i

    End Function
    ''' <summary>
    ''' Returns 1 as soon as any cell in the row and column range holds a value other than Nothing
    ''' or "", else 0. A column is skipped when imin_col + j, not j alone, equals 0 or DGVREG2Cells.
    ''' </summary>
    Private Function Check_ABSSetCells_DataExist(ByVal imin_row As Integer, ByVal imax_row As Integer, _
                                                 ByVal imin_col As Integer, ByVal imax_col As Integer) As Integer

        Dim iret As Integer
        Dim i As Integer
        Dim j As Integer

        iret = 0
        For i = imin_row To imax_row
            For j = imin_col To imax_col
                If imin_col + j = 0 Then
                Else
                    If imin_col + j = DGVREG2Cells Then
                    Else
                        If DGV_Program.Rows(i).Cells(j).Value <> Nothing AndAlso DGV_Program.Rows(i).Cells(j).Value <> "" Then
                            iret = 1
                            ' This Exit For leaves only the column loop; the test after the loop
                            ' then leaves the row loop.
                            Exit For
                        End If
                    End If
                End If

            Next j
            If iret = 1 Then
                Exit For
            End If
        Next i

        Check_ABSSetCells_DataExist = iret
    End Function
#End Region

End Class
