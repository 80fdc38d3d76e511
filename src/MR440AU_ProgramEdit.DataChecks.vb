' Validates the text typed into a program-table cell against the rules of the cell's command, for
' this program-editing form. Check_DATAOfCMD picks a check from the command mnemonic and parses
' the cell text, either as one value or as semicolon-separated fields. It compares each field with
' per-command limit constants, and for movement commands it first scales those limits through the
' shared gMR440AU_ScaleInfo table, choosing the entry from the cell's column. Port-based commands
' also consult Check_InputPort or Check_OutputPort once the port number is in range.
' Check_SPDOfCMD separately decides whether a speed cell may hold any value for a given command
' and column, and both functions report integer codes where 1 means accepted.
Imports System.Runtime.InteropServices
Imports vb = Microsoft.VisualBasic

Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    '***********************************************************************************************
    '   DATA GRID VIEW SPEED TABLE DEFINITIONS
    '***********************************************************************************************
    '   In case of changing columns in dgvSPEED, it is necessary to check if the modification 
    '   effect the definitions below


#Region "**** PROGRAM TABLE LIMIT DEFINITIONS ****"

    '*** ABS Data

    '*** INC Data
    '*** LN2 Data
    '*** LN3 Data
    '*** CW Data
    '*** CCW Data
    '*** CNT Data
    '*** JMP Data
    '*** SUB Data
    '*** TIM Data
    '*** MOV Data
    '*** STO Data
    '*** SPD Data
    '*** REP Data
    '*** INP Data
    '*** IJP Data
    '*** OUT Data
    '*** OTP Data
    '*** RN Data

#End Region

    '***********************************************************************************************
    '   Check the data of a command
    '   Return:  1 = OK
    '           -1 = not a number, -2 = out of range, -3 = wrong number of items
    '           -4 = register not greater than current, -5 = port not available, -6 = data not allowed
    '***********************************************************************************************
    Private Function Check_DATAOfCMD(ByVal iCmd As String, ByVal iData As Object, ByVal iREG As Integer, ByVal iCmdClmn As Integer) As Integer
        ' iREG is read only by the REP check, whose register field must exceed it. iCmdClmn is
        ' read only by the movement commands, to pick the scale entry.
        Dim iMinValue As Integer
        Dim iMaxValue As Integer
        Dim iResult As Integer = 1
        Dim sDatas() As String
        Dim iValue As Integer
        Dim iScaleIdx As Integer
        ' The scaled bounds are Double because a per-pulse factor can make them fractional, while
        ' the raw limits come in as whole numbers through the Integer pair.
        Dim dMinValue As Double
        Dim dMaxValue As Double
        Dim dData As Double
        Dim iIntData As Integer

        ' Checks run in order, and the first failing check sets the result. A command not listed
        ' here returns 1. A cell never written holds Nothing, which is checked as empty text.
        ' All bounds are inclusive.
        If iData Is Nothing Then iData = ""
        Select Case iCmd
            Case "ABS", "INC", "LN2", "LN3", "CW", "CCW", "CNT"
                ' The seven movement commands differ only in their limit pair; the parsing,
                ' scaling and comparison after this inner Select are shared.
                Select Case iCmd
                    Case "ABS"
                        iMinValue = ABS_DATA_MINVALUE
                        iMaxValue = ABS_DATA_MAXVALUE
                    Case "INC"
                        iMinValue = INC_DATA_MINVALUE
                        iMaxValue = INC_DATA_MAXVALUE
                    Case "LN2"
                        iMinValue = LN2_DATA_MINVALUE
                        iMaxValue = LN2_DATA_MAXVALUE
                    Case "LN3"
                        iMinValue = LN3_DATA_MINVALUE
                        iMaxValue = LN3_DATA_MAXVALUE
                    Case "CW"
                        iMinValue = CW_DATA_MINVALUE
                        iMaxValue = CW_DATA_MAXVALUE
                    Case "CCW"
                        iMinValue = CCW_DATA_MINVALUE
                        iMaxValue = CCW_DATA_MAXVALUE
                    Case "CNT"
                        iMinValue = CNT_DATA_MINVALUE
                        iMaxValue = CNT_DATA_MAXVALUE
                End Select

                ' Double.TryParse follows the current culture, so the decimal separator it accepts
                ' depends on system settings. Empty or non-numeric text gives -1 before any
                ' scaling is done.
                If Not Double.TryParse(iData.ToString(), dData) Then
                    iResult = -1
                Else
                    ' Columns 2, 8, 15 and 21 map to scale entries 1 to 4, and every other column
                    ' falls back to entry 0.
                    Select Case iCmdClmn
                        Case 2
                            iScaleIdx = 1
                        Case 8
                            iScaleIdx = 2
                        Case 15
                            iScaleIdx = 3
                        Case 21
                            iScaleIdx = 4
                        Case Else
                            iScaleIdx = 0
                    End Select

                    ' Slct 1, or any value outside 2 to 4, keeps the limits in raw units. Slct 2
                    ' to 4 multiplies both limits by ValueOf1Pulse at that same index. For
                    ' example, if ValueOf1Pulse(2) were 0.01 and the limits were -1000 and 1000,
                    ' the accepted range would become -10 to 10.
                    Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(iScaleIdx).Slct
                        Case 1
                            dMinValue = iMinValue
                            dMaxValue = iMaxValue
                        Case 2
                            dMinValue = iMinValue * MR440AU_CommDef.gMR440AU_ScaleInfo(iScaleIdx).ValueOf1Pulse(2)
                            dMaxValue = iMaxValue * MR440AU_CommDef.gMR440AU_ScaleInfo(iScaleIdx).ValueOf1Pulse(2)
                        Case 3
                            dMinValue = iMinValue * MR440AU_CommDef.gMR440AU_ScaleInfo(iScaleIdx).ValueOf1Pulse(3)
                            dMaxValue = iMaxValue * MR440AU_CommDef.gMR440AU_ScaleInfo(iScaleIdx).ValueOf1Pulse(3)
                        Case 4
                            dMinValue = iMinValue * MR440AU_CommDef.gMR440AU_ScaleInfo(iScaleIdx).ValueOf1Pulse(4)
                            dMaxValue = iMaxValue * MR440AU_CommDef.gMR440AU_ScaleInfo(iScaleIdx).ValueOf1Pulse(4)
                        Case Else
                            dMinValue = iMinValue
                            dMaxValue = iMaxValue
                    End Select

                    ' The bounds are inclusive, so a value exactly equal to the scaled minimum or
                    ' maximum passes.
                    If dData < dMinValue OrElse dData > dMaxValue Then
                        iResult = -2
                    End If
                End If

            Case "JMP"
                ' Integer.TryParse rejects decimals such as "1.5" as well as empty text, and both
                ' give -1. The same single-integer pattern is used by TIM, SUB, MOV, STO and SPD.
                If Not Integer.TryParse(iData.ToString(), iIntData) Then
                    iResult = -1
                ElseIf iIntData < JMP_DATA_MINVALUE OrElse iIntData > JMP_DATA_MAXVALUE Then
                    iResult = -2
                End If

            Case "REP"
                ' REP expects "register;loop". Empty text splits into a single element and "5;3;"
                ' into three, so both give -3 before any field is parsed.
                sDatas = iData.ToString().Split(";"c)
                If sDatas.Length <> 2 Then
                    iResult = -3
                ElseIf Not Integer.TryParse(sDatas(0), iValue) Then
                    iResult = -1
                ElseIf iValue < REP_DATA_REG_MINVALUE OrElse iValue > REP_DATA_REG_MAXVALUE Then
                    iResult = -2
                ElseIf iValue <= iREG Then
                    iResult = -4
                ElseIf Not Integer.TryParse(sDatas(1), iValue) Then
                    iResult = -1
                ElseIf iValue < REP_DATA_LOOP_MINVALUE OrElse iValue > REP_DATA_LOOP_MAXVALUE Then
                    iResult = -2
                End If

            Case "INP"
                ' INP expects "port;state". The port is checked for range first, then for
                ' availability, and only then is the state parsed.
                sDatas = iData.ToString().Split(";"c)
                If sDatas.Length <> 2 Then
                    iResult = -3
                ElseIf Not Integer.TryParse(sDatas(0), iValue) Then
                    iResult = -1
                ElseIf iValue < INP_DATA_PORT_MINVALUE OrElse iValue > INP_DATA_PORT_MAXVALUE Then
                    iResult = -2
                ElseIf Not Check_InputPort(iValue) Then
                    iResult = -5
                ElseIf Not Integer.TryParse(sDatas(1), iValue) Then
                    iResult = -1
                ElseIf iValue < INP_DATA_STATE_MINVALUE OrElse iValue > INP_DATA_STATE_MAXVALUE Then
                    iResult = -2
                End If

            Case "IJP"
                ' IJP expects exactly three fields: "port;state;register". Unlike REP, its
                ' register field is checked only against its own limits and not against iREG.
                sDatas = iData.ToString().Split(";"c)
                If sDatas.Length <> 3 Then
                    iResult = -3
                ElseIf Not Integer.TryParse(sDatas(0), iValue) Then
                    iResult = -1
                ElseIf iValue < IJP_DATA_PORT_MINVALUE OrElse iValue > IJP_DATA_PORT_MAXVALUE Then
                    iResult = -2
                ElseIf Not Check_InputPort(iValue) Then
                    iResult = -5
                ElseIf Not Integer.TryParse(sDatas(1), iValue) Then
                    iResult = -1
                ElseIf iValue < IJP_DATA_STATE_MINVALUE OrElse iValue > IJP_DATA_STATE_MAXVALUE Then
                    iResult = -2
                ElseIf Not Integer.TryParse(sDatas(2), iValue) Then
                    iResult = -1
                ElseIf iValue < IJP_DATA_REG_MINVALUE OrElse iValue > IJP_DATA_REG_MAXVALUE Then
                    iResult = -2
                End If

            Case "OUT"
                ' OUT follows the INP pattern but tests the port with Check_OutputPort.
                sDatas = iData.ToString().Split(";"c)
                If sDatas.Length <> 2 Then
                    iResult = -3
                ElseIf Not Integer.TryParse(sDatas(0), iValue) Then
                    iResult = -1
                ElseIf iValue < OUT_DATA_PORT_MINVALUE OrElse iValue > OUT_DATA_PORT_MAXVALUE Then
                    iResult = -2
                ElseIf Not Check_OutputPort(iValue) Then
                    iResult = -5
                ElseIf Not Integer.TryParse(sDatas(1), iValue) Then
                    iResult = -1
                ElseIf iValue < OUT_DATA_STATE_MINVALUE OrElse iValue > OUT_DATA_STATE_MAXVALUE Then
                    iResult = -2
                End If

            Case "OTP"
                ' OTP takes "port;time"; the second field is bounded by the OTP time limits rather
                ' than by a state range.
                sDatas = iData.ToString().Split(";"c)
                If sDatas.Length <> 2 Then
                    iResult = -3
                ElseIf Not Integer.TryParse(sDatas(0), iValue) Then
                    iResult = -1
                ElseIf iValue < OTP_DATA_PORT_MINVALUE OrElse iValue > OTP_DATA_PORT_MAXVALUE Then
                    iResult = -2
                ElseIf Not Check_OutputPort(iValue) Then
                    iResult = -5
                ElseIf Not Integer.TryParse(sDatas(1), iValue) Then
                    iResult = -1
                ElseIf iValue < OTP_DATA_TIME_MINVALUE OrElse iValue > OTP_DATA_TIME_MAXVALUE Then
                    iResult = -2
                End If

            Case "TIM"
                If Not Integer.TryParse(iData.ToString(), iIntData) Then
                    iResult = -1
                ElseIf iIntData < TIM_DATA_MINVALUE OrElse iIntData > TIM_DATA_MAXVALUE Then
                    iResult = -2
                End If

            Case "SUB"
                If Not Integer.TryParse(iData.ToString(), iIntData) Then
                    iResult = -1
                ElseIf iIntData < SUB_DATA_MINVALUE OrElse iIntData > SUB_DATA_MAXVALUE Then
                    iResult = -2
                End If

            Case "RET"
                ' RET accepts only an empty cell. Any other text, even a single space, gives -6.
                If iData.ToString() <> "" Then
                    iResult = -6
                End If

            Case "RNY", "RNZ", "RNU"
                ' RNY, RNZ and RNU take "register" or "register;wait". "3" passes once the
                ' register is in range. "3;" splits into two fields with an empty second one and
                ' gives -1, and empty text gives -1 from the first field.
                sDatas = iData.ToString().Split(";"c)
                If sDatas.Length <> 1 AndAlso sDatas.Length <> 2 Then
                    iResult = -3
                ElseIf Not Integer.TryParse(sDatas(0), iValue) Then
                    iResult = -1
                ElseIf iValue < RN_DATA_REG_MINVALUE OrElse iValue > RN_DATA_REG_MAXVALUE Then
                    iResult = -2
                ElseIf sDatas.Length = 2 Then
                    If Not Integer.TryParse(sDatas(1), iValue) Then
                        iResult = -1
                    ElseIf iValue < RN_DATA_WAIT_MINVALUE OrElse iValue > RN_DATA_WAIT_MAXVALUE Then
                        iResult = -2
                    End If
                End If

            Case "WTY", "WTZ", "WTU"
                ' WTY, WTZ and WTU, like HOM and END below, accept only an empty cell and give -6
                ' otherwise.
                If iData.ToString() <> "" Then
                    iResult = -6
                End If

            Case "HOM"
                If iData.ToString() <> "" Then
                    iResult = -6
                End If

            Case "MOV"
                If Not Integer.TryParse(iData.ToString(), iIntData) Then
                    iResult = -1
                ElseIf iIntData < MOV_DATA_MINVALUE OrElse iIntData > MOV_DATA_MAXVALUE Then
                    iResult = -2
                End If

            Case "STO"
                If Not Integer.TryParse(iData.ToString(), iIntData) Then
                    iResult = -1
                ElseIf iIntData < STO_DATA_MINVALUE OrElse iIntData > STO_DATA_MAXVALUE Then
                    iResult = -2
                End If

            Case "SPD"
                If Not Integer.TryParse(iData.ToString(), iIntData) Then
                    iResult = -1
                ElseIf iIntData < SPD_DATA_MINVALUE OrElse iIntData > SPD_DATA_MAXVALUE Then
                    iResult = -2
                End If

            Case "END"
                If iData.ToString() <> "" Then
                    iResult = -6
                End If
        End Select

        Return iResult
    End Function

    '***********************************************************************************************
    '   Check if the input port is available
    '***********************************************************************************************
    Private Function Check_InputPort(ByVal iPort As Integer) As Boolean
        ' Within 0 to 39, any port whose last digit is 7, 8 or 9 is unavailable; for example 18
        ' gives False and 16 gives True. Numbers outside the four listed ranges, such as 47,
        ' return True, so the caller's range check must bound the port first.
        Dim bResult As Boolean = True

        Select Case iPort
            Case 7 To 9
                bResult = False
            Case 17 To 19
                bResult = False
            Case 27 To 29
                bResult = False
            Case 37 To 39
                bResult = False
        End Select

        Return bResult
    End Function

    '***********************************************************************************************
    '   Check if the output port is available
    '***********************************************************************************************
    Private Function Check_OutputPort(ByVal iPort As Integer) As Boolean
        ' Within 0 to 39, only ports ending in 0 or 1 are available; for example 11 gives True and
        ' 12 gives False. Numbers outside the listed ranges, such as 40, return True.
        Dim bResult As Boolean = True

        Select Case iPort
            Case 2 To 9
                bResult = False
            Case 12 To 19
                bResult = False
            Case 22 To 29
                bResult = False
            Case 32 To 39
                bResult = False
        End Select

        Return bResult
    End Function

    '***********************************************************************************************
    '   Check the speed data of a command
    '   Return:  1 = OK, -1 = speed not allowed
    '***********************************************************************************************
    Private Function Check_SPDOfCMD(ByVal iCmd As String, ByVal iData As Object, ByVal iREG As Integer, ByVal iCmdClmn As Integer) As Integer
        Dim iResult As Integer = 1

        ' An empty speed cell is accepted for every command. Every case below therefore sees
        ' non-empty text only.
        If iData.ToString() = "" Then
            Return iResult
        Else
            Select Case iCmd
                ' ABS and INC have empty case bodies, so they accept a speed in any column. Visual
                ' Basic does not fall through to the next Case.
                Case "ABS"
                Case "INC"
                Case "LN2"
                    ' LN2, LN3, CW and CCW reject a speed only in columns 9, 16 and
                    ' DGVSPDCOLUMNS_U, and accept it in any other column.
                    Select Case iCmdClmn
                        Case 9, 16, DGVSPDCOLUMNS_U
                            iResult = -1
                    End Select
                Case "LN3"
                    Select Case iCmdClmn
                        Case 9, 16, DGVSPDCOLUMNS_U
                            iResult = -1
                    End Select
                Case "CW"
                    Select Case iCmdClmn
                        Case 9, 16, DGVSPDCOLUMNS_U
                            iResult = -1
                    End Select
                Case "CCW"
                    Select Case iCmdClmn
                        Case 9, 16, DGVSPDCOLUMNS_U
                            iResult = -1
                    End Select
                Case "CNT"
                    ' From CNT onward the inner test always holds, because the text is already
                    ' non-empty. These commands therefore return -1 for any speed value, whatever
                    ' the column.
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "JMP"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "REP"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "INP"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "IJP"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "OUT"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "OTP"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "TIM"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "SUB"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "RET"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "RNY", "RNZ", "RNU"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "WTY", "WTZ", "WTU"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "HOM"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                ' MOV has an empty body like ABS and accepts any speed, while STO on the next case
                ' rejects one.
                Case "MOV"
                Case "STO"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "SPD"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
                Case "END"
                    If iData.ToString() <> "" Then
                        iResult = -1
                    End If
            End Select
        End If

        ' The result is 1 unless one of the cases above set -1.
        Return iResult
    End Function

End Class
