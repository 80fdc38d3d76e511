' Refreshes an I/O monitor form on each timer tick by showing, for every signal, either its ON
' label or its OFF label. The tick handler first has Disp_AxisOUTSigState_CommMng show the two OUT
' signals of each of four axes. Then, only when the parallel flag reads 1, it parses a
' space-separated hexadecimal status string into one input byte per axis plus a 32-bit parallel
' word, and sets the matching labels. Next it reads sixteen extended inputs and then sixteen
' extended outputs into one shared array and shows them. Per-axis input labels change only when
' that axis's byte differs from a value latched in Static locals on an earlier tick, and the
' parallel flag is reset to 0 after each parse so parsing runs again only once the flag is back at
' 1.
Option Explicit On
Option Strict On
Imports System.Math

Partial Public Class MR440AU_IO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Names the two states of this signal group, off as 0 and on as 1; the tick handler tests its
    ''' signals against the literal 1 rather than these members.
    ''' </summary>
    Enum ExSig
        OffState = 0
        OnState = 1
    End Enum
    ''' <summary>
    ''' Same 0 and 1 pairing as ExSig, kept as a separate type for the InSig group.
    ''' </summary>
    Enum InSig
        OffState = 0
        OnState = 1
    End Enum
    ''' <summary>
    ''' Same 0 and 1 pairing again, as its own type for the OutSig group.
    ''' </summary>
    Enum OutSig
        OffState = 0
        OnState = 1
    End Enum

    ''' <summary>
    ''' Each tick runs four stages in a fixed order: axis OUT signals, the optional parallel parse,
    ''' extended inputs, then extended outputs. A failure in an earlier stage, such as a bad
    ''' hexadecimal field, ends the handler before the later stages refresh.
    ''' </summary>
    Private Sub IO_Timer_Tick(sender As Object, e As EventArgs) Handles IO_Timer.Tick

        ' Declared with upper bound 16, giving 17 slots (0 to 16), though only slots 0 to 15 are
        ' read. The same array is passed first to the input read and then to the output read.
        Dim iInSig_Axis(16) As Integer
        Dim strInSig As String
        Dim startPos As Integer
        Dim nextPos As Integer
        Dim tmp_Value_X As Double
        Dim tmp_Value_Y As Double
        Dim tmp_Value_Z As Double
        Dim tmp_Value_U As Double
        ' Holds the 8-digit hexadecimal parallel word. Convert.ToInt32 with base 16 returns a
        ' negative Integer when the first of the eight digits is 8 to F, and that sign carries
        ' into this Long; for example, FFFFFFFF becomes -1.
        Dim tmp_long As Long
        ' Static locals keep each axis's last displayed byte across ticks and start at 0. If an
        ' axis's first parsed byte is 0, its labels keep whatever state they already had until the
        ' byte becomes nonzero.
        Static InSig_X As Double = 0
        Static InSig_Y As Double = 0
        Static InSig_Z As Double = 0
        Static InSig_U As Double = 0

        ' Axis codes 1, 2, 4 and 8 go with the X, Y, Z and U label sets passed alongside them.
        ' These four calls run on every tick, whether or not parallel data is waiting.
        Call Disp_AxisOUTSigState_CommMng(1, StateON_OUT0_X, StateOFF_OUT0_X, StateON_OUT1_X, StateOFF_OUT1_X) 'OUT信号表示(X軸)
        Call Disp_AxisOUTSigState_CommMng(2, StateON_OUT0_Y, StateOFF_OUT0_Y, StateON_OUT1_Y, StateOFF_OUT1_Y) 'OUT信号表示(Y軸)
        Call Disp_AxisOUTSigState_CommMng(4, StateON_OUT0_Z, StateOFF_OUT0_Z, StateON_OUT1_Z, StateOFF_OUT1_Z) 'OUT信号表示(Z軸)
        Call Disp_AxisOUTSigState_CommMng(8, StateON_OUT0_U, StateOFF_OUT0_U, StateON_OUT1_U, StateOFF_OUT1_U) 'OUT信号表示(U軸)

        'Parallel in state
        If Get_ParallelFlag() = 1 Then

            ' The string must hold at least five spaces, each followed by a field. Each axis field
            ' takes the two characters that begin two places after its space, so one character
            ' between the space and the digits is skipped. Any non-hexadecimal character in a
            ' field makes Convert.ToInt32 throw a FormatException out of this handler.
            strInSig = Get_ParallelData()
            'X axis
            startPos = InStr(strInSig, Chr(32))
            ' Worked example: if the first space is at position 3, Mid reads positions 5 and 6, so
            ' the text "3A" there gives tmp_Value_X = 58.
            tmp_Value_X = Convert.ToInt32(MR_VbStrings.Mid(strInSig, startPos + 2, 2), 16)
            'Y axis
            nextPos = InStr((startPos + 1), strInSig, Chr(32))
            ' The search starts one past the previous space so it finds the next one. startPos and
            ' nextPos take turns as the search cursor across the five fields.
            tmp_Value_Y = Convert.ToInt32(MR_VbStrings.Mid(strInSig, (nextPos + 2), 2), 16)
            'Z axis
            startPos = InStr((nextPos + 1), strInSig, Chr(32))
            ' Z uses the third space and reuses startPos, which is no longer needed for X by this
            ' point.
            tmp_Value_Z = Convert.ToInt32(MR_VbStrings.Mid(strInSig, startPos + 2, 2), 16)
            'U axis
            nextPos = InStr((startPos + 1), strInSig, Chr(32))
            ' U uses the fourth space, found from the position after the Z space.
            tmp_Value_U = Convert.ToInt32(MR_VbStrings.Mid(strInSig, (nextPos + 2), 2), 16)
            'HOME
            startPos = InStr((nextPos + 1), strInSig, Chr(32))
            ' Unlike the axis fields, the parallel word starts right after the fifth space (offset
            ' +1) and is eight hexadecimal digits wide, covering up to 32 bits.
            tmp_long = Convert.ToInt32(MR_VbStrings.Mid(strInSig, startPos + 1, 8), 16)

            'バイナリ変換
            If tmp_long <> ParaOutBitORG Then
                ' Subtracting the low 16 bits and dividing by 65536 moves bits 16 and up down to
                ' bit 0. For example, &H12345 (74565) minus &H2345 (9029) gives 65536, and 65536 /
                ' 65536 gives 1.
                ParaOutBitORG = tmp_long - (tmp_long And CType(&HFFFF, Long))
                ParaOutBitORG = ParaOutBitORG / 65536
            Else
                ' When the raw word equals the value currently held in ParaOutBitORG, the value is
                ' set to 0 rather than shifted. For example, a raw 0 with a stored 0 stays 0.
                ParaOutBitORG = 0
            End If
            ' ParaOutBit receives the same shifted value. The parallel labels further down test
            ' tmp_long directly, not this value.
            ParaOutBit = ParaOutBitORG

            '変化検知Flg
            If tmp_Value_X <> InSig_X Then

                'X軸のトグル処理
                If (CType(tmp_Value_X, Long) And &H1) = &H1 Then 'mini Limit
                    ' Bit 0 (&H1) drives the LMTP pair and bit 1 (&H2) the LMTM pair, and each
                    ' tested bit shows exactly one label of its pair. Bit 5 (&H20) drives no
                    ' label. Example: byte &H49 has bits 0, 3 and 6 set, so LMTP, HOME and INPOS
                    ' show ON and the other four show OFF.
                    StateON_LMTP_X.Visible = True
                    StateOFF_LMTP_X.Visible = False
                Else
                    StateON_LMTP_X.Visible = False
                    StateOFF_LMTP_X.Visible = True
                End If
                ' The explicit CType to Long is needed because Option Strict On rejects And on a
                ' Double. The parsed values are whole numbers from 0 to 255, so the conversion
                ' loses nothing.
                If (CType(tmp_Value_X, Long) And &H2) = &H2 Then 'plus Limit
                    StateON_LMTM_X.Visible = True
                    StateOFF_LMTM_X.Visible = False
                Else
                    StateON_LMTM_X.Visible = False
                    StateOFF_LMTM_X.Visible = True
                End If
                If (CType(tmp_Value_X, Long) And &H4) = &H4 Then 'Home not
                    ' Bits 2 (&H4) and 3 (&H8) drive the NHOME and HOME pairs independently, so
                    ' both can show ON at once if both bits are set.
                    StateON_NHOME_X.Visible = True
                    StateOFF_NHOME_X.Visible = False
                Else
                    StateON_NHOME_X.Visible = False
                    StateOFF_NHOME_X.Visible = True
                End If
                If (CType(tmp_Value_X, Long) And &H8) = &H8 Then 'Home
                    StateON_HOME_X.Visible = True
                    StateOFF_HOME_X.Visible = False
                Else
                    StateON_HOME_X.Visible = False
                    StateOFF_HOME_X.Visible = True
                End If
                If (CType(tmp_Value_X, Long) And &H10) = &H10 Then 'ECZ
                    ' Bit 4 (&H10) drives ECZ, bit 6 (&H40) drives INPOS and bit 7 (&H80) drives
                    ' ALARM.
                    StateON_ECZ_X.Visible = True
                    StateOFF_ECZ_X.Visible = False
                Else
                    StateON_ECZ_X.Visible = False
                    StateOFF_ECZ_X.Visible = True
                End If
                If (CType(tmp_Value_X, Long) And &H40) = &H40 Then 'INPOS
                    StateON_INPOS_X.Visible = True
                    StateOFF_INPOS_X.Visible = False
                Else
                    StateON_INPOS_X.Visible = False
                    StateOFF_INPOS_X.Visible = True
                End If
                If (CType(tmp_Value_X, Long) And &H80) = &H80 Then 'Alarm
                    StateON_ALARM_X.Visible = True
                    StateOFF_ALARM_X.Visible = False
                Else
                    StateON_ALARM_X.Visible = False
                    StateOFF_ALARM_X.Visible = True
                End If

                ' Latching only after all seven pairs are set makes later ticks skip this block
                ' until the X byte changes again.
                InSig_X = tmp_Value_X 'ラッチ
            End If

            '変化検知Flg
            If tmp_Value_Y <> InSig_Y Then
                'Y軸のトグル処理
                If (CType(tmp_Value_Y, Long) And &H1) = &H1 Then 'mini Limit
                    ' The Y byte uses the same bit-to-label layout as X, and the same change test
                    ' against its own latched value.
                    StateON_LMTP_Y.Visible = True
                    StateOFF_LMTP_Y.Visible = False
                Else
                    StateON_LMTP_Y.Visible = False
                    StateOFF_LMTP_Y.Visible = True
                End If
                If (CType(tmp_Value_Y, Long) And &H2) = &H2 Then 'plus Limit
                    StateON_LMTM_Y.Visible = True
                    StateOFF_LMTM_Y.Visible = False
                Else
                    StateON_LMTM_Y.Visible = False
                    StateOFF_LMTM_Y.Visible = True
                End If
                If (CType(tmp_Value_Y, Long) And &H4) = &H4 Then 'Home not
                    StateON_NHOME_Y.Visible = True
                    StateOFF_NHOME_Y.Visible = False
                Else
                    StateON_NHOME_Y.Visible = False
                    StateOFF_NHOME_Y.Visible = True
                End If
                If (CType(tmp_Value_Y, Long) And &H8) = &H8 Then 'Home
                    StateON_HOME_Y.Visible = True
                    StateOFF_HOME_Y.Visible = False
                Else
                    StateON_HOME_Y.Visible = False
                    StateOFF_HOME_Y.Visible = True
                End If
                If (CType(tmp_Value_Y, Long) And &H10) = &H10 Then 'ECZ
                    StateON_ECZ_Y.Visible = True
                    StateOFF_ECZ_Y.Visible = False
                Else
                    StateON_ECZ_Y.Visible = False
                    StateOFF_ECZ_Y.Visible = True
                End If
                If (CType(tmp_Value_Y, Long) And &H40) = &H40 Then 'INPOS
                    StateON_INPOS_Y.Visible = True
                    StateOFF_INPOS_Y.Visible = False
                Else
                    StateON_INPOS_Y.Visible = False
                    StateOFF_INPOS_Y.Visible = True
                End If
                If (CType(tmp_Value_Y, Long) And &H80) = &H80 Then 'Alarm
                    StateON_ALARM_Y.Visible = True
                    StateOFF_ALARM_Y.Visible = False
                Else
                    StateON_ALARM_Y.Visible = False
                    StateOFF_ALARM_Y.Visible = True
                End If

                ' Latching Y here suppresses redraws of the Y labels until a different Y byte
                ' arrives.
                InSig_Y = tmp_Value_Y 'ラッチ
            End If

            '変化検知Flg
            If tmp_Value_Z <> InSig_Z Then
                'Z軸のトグル処理
                If (CType(tmp_Value_Z, Long) And &H1) = &H1 Then 'mini Limit
                    ' The Z byte follows the X layout, with bits 0 to 4, 6 and 7 tested and bit 5
                    ' ignored.
                    StateON_LMTP_Z.Visible = True
                    StateOFF_LMTP_Z.Visible = False
                Else
                    StateON_LMTP_Z.Visible = False
                    StateOFF_LMTP_Z.Visible = True
                End If
                If (CType(tmp_Value_Z, Long) And &H2) = &H2 Then 'plus Limit
                    StateON_LMTM_Z.Visible = True
                    StateOFF_LMTM_Z.Visible = False
                Else
                    StateON_LMTM_Z.Visible = False
                    StateOFF_LMTM_Z.Visible = True
                End If
                If (CType(tmp_Value_Z, Long) And &H4) = &H4 Then 'Home not
                    StateON_NHOME_Z.Visible = True
                    StateOFF_NHOME_Z.Visible = False
                Else
                    StateON_NHOME_Z.Visible = False
                    StateOFF_NHOME_Z.Visible = True
                End If
                If (CType(tmp_Value_Z, Long) And &H8) = &H8 Then 'Home
                    StateON_HOME_Z.Visible = True
                    StateOFF_HOME_Z.Visible = False
                Else
                    StateON_HOME_Z.Visible = False
                    StateOFF_HOME_Z.Visible = True
                End If
                If (CType(tmp_Value_Z, Long) And &H10) = &H10 Then 'ECZ
                    StateON_ECZ_Z.Visible = True
                    StateOFF_ECZ_Z.Visible = False
                Else
                    StateON_ECZ_Z.Visible = False
                    StateOFF_ECZ_Z.Visible = True
                End If
                If (CType(tmp_Value_Z, Long) And &H40) = &H40 Then 'INPOS
                    StateON_INPOS_Z.Visible = True
                    StateOFF_INPOS_Z.Visible = False
                Else
                    StateON_INPOS_Z.Visible = False
                    StateOFF_INPOS_Z.Visible = True
                End If
                If (CType(tmp_Value_Z, Long) And &H80) = &H80 Then 'Alarm
                    StateON_ALARM_Z.Visible = True
                    StateOFF_ALARM_Z.Visible = False
                Else
                    StateON_ALARM_Z.Visible = False
                    StateOFF_ALARM_Z.Visible = True
                End If

                ' Latching Z here makes an unchanged Z byte on a later parse leave these labels as
                ' they are.
                InSig_Z = tmp_Value_Z 'ラッチ
            End If

            '変化検知Flg
            If tmp_Value_U <> InSig_U Then
                'U軸のトグル処理
                If (CType(tmp_Value_U, Long) And &H1) = &H1 Then 'mini Limit
                    ' The U byte follows the X layout, with its own Static latch starting at 0.
                    StateON_LMTP_U.Visible = True
                    StateOFF_LMTP_U.Visible = False
                Else
                    StateON_LMTP_U.Visible = False
                    StateOFF_LMTP_U.Visible = True
                End If
                If (CType(tmp_Value_U, Long) And &H2) = &H2 Then 'plus Limit
                    StateON_LMTM_U.Visible = True
                    StateOFF_LMTM_U.Visible = False
                Else
                    StateON_LMTM_U.Visible = False
                    StateOFF_LMTM_U.Visible = True
                End If
                If (CType(tmp_Value_U, Long) And &H4) = &H4 Then 'Home not
                    StateON_NHOME_U.Visible = True
                    StateOFF_NHOME_U.Visible = False
                Else
                    StateON_NHOME_U.Visible = False
                    StateOFF_NHOME_U.Visible = True
                End If
                If (CType(tmp_Value_U, Long) And &H8) = &H8 Then 'Home
                    StateON_HOME_U.Visible = True
                    StateOFF_HOME_U.Visible = False
                Else
                    StateON_HOME_U.Visible = False
                    StateOFF_HOME_U.Visible = True
                End If
                If (CType(tmp_Value_U, Long) And &H10) = &H10 Then 'ECZ
                    StateON_ECZ_U.Visible = True
                    StateOFF_ECZ_U.Visible = False
                Else
                    StateON_ECZ_U.Visible = False
                    StateOFF_ECZ_U.Visible = True
                End If
                If (CType(tmp_Value_U, Long) And &H40) = &H40 Then 'INPOS
                    StateON_INPOS_U.Visible = True
                    StateOFF_INPOS_U.Visible = False
                Else
                    StateON_INPOS_U.Visible = False
                    StateOFF_INPOS_U.Visible = True
                End If
                If (CType(tmp_Value_U, Long) And &H80) = &H80 Then 'Alarm
                    StateON_ALARM_U.Visible = True
                    StateOFF_ALARM_U.Visible = False
                Else
                    StateON_ALARM_U.Visible = False
                    StateOFF_ALARM_U.Visible = True
                End If

                ' Latching U here completes the change test for all four axes. Each axis latches
                ' independently, so one changed axis never redraws another.
                InSig_U = tmp_Value_U 'ラッチ
            End If

            'parallel Hardware pin
            If (tmp_long And &H1) = &H1 Then 'Home
                ' Unlike the axis bytes, the parallel word has no change test, so every one of its
                ' labels is rewritten on each parse. Bit 0 drives the HOME pair and bit 1 the
                ' STROBE pair.
                StateON_PARALLEL_HOME.Visible = True
                StateOFF_PARALLEL_HOME.Visible = False
            Else
                StateON_PARALLEL_HOME.Visible = False
                StateOFF_PARALLEL_HOME.Visible = True
            End If
            If (tmp_long And &H2) = &H2 Then 'START
                StateON_PARALLEL_STROBE.Visible = True
                StateOFF_PARALLEL_STROBE.Visible = False
            Else
                StateON_PARALLEL_STROBE.Visible = False
                StateOFF_PARALLEL_STROBE.Visible = True
            End If

            ' Bits 2 to 5 (&H4 to &H20) drive the X, Y, Z and U parallel pairs in that order.
            If (tmp_long And &H4) = &H4 Then 'X
                StateON_PARALLEL_X.Visible = True
                StateOFF_PARALLEL_X.Visible = False
            Else
                StateON_PARALLEL_X.Visible = False
                StateOFF_PARALLEL_X.Visible = True
            End If
            If (tmp_long And &H8) = &H8 Then 'Y
                StateON_PARALLEL_Y.Visible = True
                StateOFF_PARALLEL_Y.Visible = False
            Else
                StateON_PARALLEL_Y.Visible = False
                StateOFF_PARALLEL_Y.Visible = True
            End If
            If (tmp_long And &H10) = &H10 Then 'Z
                StateON_PARALLEL_Z.Visible = True
                StateOFF_PARALLEL_Z.Visible = False
            Else
                StateON_PARALLEL_Z.Visible = False
                StateOFF_PARALLEL_Z.Visible = True
            End If
            If (tmp_long And &H20) = &H20 Then 'U
                StateON_PARALLEL_U.Visible = True
                StateOFF_PARALLEL_U.Visible = False
            Else
                StateON_PARALLEL_U.Visible = False
                StateOFF_PARALLEL_U.Visible = True
            End If

            ' Bits 6 to 12 (&H40 to &H1000) drive REG0 to REG6 in order. For example, a word of
            ' &H0C0 turns on REG0 and REG1 only.
            If (tmp_long And &H40) = &H40 Then 'REG0
                StateON_PARALLEL_REG0.Visible = True
                StateOFF_PARALLEL_REG0.Visible = False
            Else
                StateON_PARALLEL_REG0.Visible = False
                StateOFF_PARALLEL_REG0.Visible = True
            End If
            If (tmp_long And &H80) = &H80 Then 'REG1
                StateON_PARALLEL_REG1.Visible = True
                StateOFF_PARALLEL_REG1.Visible = False
            Else
                StateON_PARALLEL_REG1.Visible = False
                StateOFF_PARALLEL_REG1.Visible = True
            End If
            If (tmp_long And &H100) = &H100 Then 'REG2
                StateON_PARALLEL_REG2.Visible = True
                StateOFF_PARALLEL_REG2.Visible = False
            Else
                StateON_PARALLEL_REG2.Visible = False
                StateOFF_PARALLEL_REG2.Visible = True
            End If
            If (tmp_long And &H200) = &H200 Then 'REG3
                StateON_PARALLEL_REG3.Visible = True
                StateOFF_PARALLEL_REG3.Visible = False
            Else
                StateON_PARALLEL_REG3.Visible = False
                StateOFF_PARALLEL_REG3.Visible = True
            End If
            If (tmp_long And &H400) = &H400 Then 'REG4
                StateON_PARALLEL_REG4.Visible = True
                StateOFF_PARALLEL_REG4.Visible = False
            Else
                StateON_PARALLEL_REG4.Visible = False
                StateOFF_PARALLEL_REG4.Visible = True
            End If
            If (tmp_long And &H800) = &H800 Then 'REG5
                StateON_PARALLEL_REG5.Visible = True
                StateOFF_PARALLEL_REG5.Visible = False
            Else
                StateON_PARALLEL_REG5.Visible = False
                StateOFF_PARALLEL_REG5.Visible = True
            End If
            If (tmp_long And &H1000) = &H1000 Then 'REG6
                StateON_PARALLEL_REG6.Visible = True
                StateOFF_PARALLEL_REG6.Visible = False
            Else
                StateON_PARALLEL_REG6.Visible = False
                StateOFF_PARALLEL_REG6.Visible = True
            End If

            ' Bit 13 (&H2000) drives STOP0, and bits 14 and 15 drive MODE0 and MODE1.
            If (tmp_long And &H2000) = &H2000 Then 'STOP0
                StateON_PARALLEL_STOP0.Visible = True
                StateOFF_PARALLEL_STOP0.Visible = False
            Else
                StateON_PARALLEL_STOP0.Visible = False
                StateOFF_PARALLEL_STOP0.Visible = True
            End If
            If (tmp_long And &H4000) = &H4000 Then 'MODE0
                StateON_PARALLEL_MODE0.Visible = True
                StateOFF_PARALLEL_MODE0.Visible = False
            Else
                StateON_PARALLEL_MODE0.Visible = False
                StateOFF_PARALLEL_MODE0.Visible = True
            End If
            ' The L suffix makes this mask a Long literal, the same type as tmp_long.
            If (tmp_long And &H8000L) = &H8000L Then 'MODE1
                StateON_PARALLEL_MODE1.Visible = True
                StateOFF_PARALLEL_MODE1.Visible = False
            Else
                StateON_PARALLEL_MODE1.Visible = False
                StateOFF_PARALLEL_MODE1.Visible = True
            End If
            If (tmp_long And &H10000) = &H10000 Then 'Check
                ' Bit 16 (&H10000) is the lowest bit that the shift above moves into
                ' ParaOutBitORG, where it becomes bit 0.
                StateON_PARALLEL_ACK.Visible = True
                StateOFF_PARALLEL_ACK.Visible = False
            Else
                StateON_PARALLEL_ACK.Visible = False
                StateOFF_PARALLEL_ACK.Visible = True
            End If

            ' Bits 17 to 20 drive the XRUN, YRUN, ZRUN and URUN pairs, one bit per axis.
            If (tmp_long And &H20000) = &H20000 Then 'X
                StateON_PARALLEL_XRUN.Visible = True
                StateOFF_PARALLEL_XRUN.Visible = False
            Else
                StateON_PARALLEL_XRUN.Visible = False
                StateOFF_PARALLEL_XRUN.Visible = True
            End If
            If (tmp_long And &H40000) = &H40000 Then 'Y
                StateON_PARALLEL_YRUN.Visible = True
                StateOFF_PARALLEL_YRUN.Visible = False
            Else
                StateON_PARALLEL_YRUN.Visible = False
                StateOFF_PARALLEL_YRUN.Visible = True
            End If
            If (tmp_long And &H80000) = &H80000 Then 'Z
                StateON_PARALLEL_ZRUN.Visible = True
                StateOFF_PARALLEL_ZRUN.Visible = False
            Else
                StateON_PARALLEL_ZRUN.Visible = False
                StateOFF_PARALLEL_ZRUN.Visible = True
            End If
            If (tmp_long And &H100000) = &H100000 Then 'U
                StateON_PARALLEL_URUN.Visible = True
                StateOFF_PARALLEL_URUN.Visible = False
            Else
                StateON_PARALLEL_URUN.Visible = False
                StateOFF_PARALLEL_URUN.Visible = True
            End If

            ' Bits 21 to 23 drive ERR0 to ERR2. Bits 24 and above drive no label here; a negative
            ' word has them set, but they do not change any display.
            If (tmp_long And &H200000) = &H200000 Then 'ERR0
                StateON_PARALLEL_ERR0.Visible = True
                StateOFF_PARALLEL_ERR0.Visible = False
            Else
                StateON_PARALLEL_ERR0.Visible = False
                StateOFF_PARALLEL_ERR0.Visible = True
            End If
            If (tmp_long And &H400000) = &H400000 Then 'ERR1
                StateON_PARALLEL_ERR1.Visible = True
                StateOFF_PARALLEL_ERR1.Visible = False
            Else
                StateON_PARALLEL_ERR1.Visible = False
                StateOFF_PARALLEL_ERR1.Visible = True
            End If
            If (tmp_long And &H800000) = &H800000 Then 'ERR2
                StateON_PARALLEL_ERR2.Visible = True
                StateOFF_PARALLEL_ERR2.Visible = False
            Else
                StateON_PARALLEL_ERR2.Visible = False
                StateOFF_PARALLEL_ERR2.Visible = True
            End If

            ' Resetting the flag to 0 makes later ticks skip the whole parallel block until the
            ' flag reads 1 again, so each received string is parsed only once.
            Call Set_ParallelFlag(0) 'パラレル通信情報の読み込み済みフラグON

        End If

        '拡張ビット入力
        Get_ExpandedSignalINAll(iInSig_Axis)
        ' Slot n of the array drives the EX_INPn pair. Only the value 1 counts as on, so any other
        ' value, whether 0, 2 or negative, shows OFF. This block runs on every tick, independent
        ' of the parallel flag.
        If iInSig_Axis(0) = 1 Then
            StateON_EX_INP0.Visible = True
            StateOFF_EX_INP0.Visible = False
        Else
            StateON_EX_INP0.Visible = False
            StateOFF_EX_INP0.Visible = True
        End If
        ' The sixteen blocks differ only in the slot index and the label names, so a signal added
        ' here needs both its ON label and its OFF label.
        If iInSig_Axis(1) = 1 Then
            StateON_EX_INP1.Visible = True
            StateOFF_EX_INP1.Visible = False
        Else
            StateON_EX_INP1.Visible = False
            StateOFF_EX_INP1.Visible = True
        End If
        If iInSig_Axis(2) = 1 Then
            StateON_EX_INP2.Visible = True
            StateOFF_EX_INP2.Visible = False
        Else
            StateON_EX_INP2.Visible = False
            StateOFF_EX_INP2.Visible = True
        End If
        If iInSig_Axis(3) = 1 Then
            StateON_EX_INP3.Visible = True
            StateOFF_EX_INP3.Visible = False
        Else
            StateON_EX_INP3.Visible = False
            StateOFF_EX_INP3.Visible = True
        End If
        If iInSig_Axis(4) = 1 Then
            StateON_EX_INP4.Visible = True
            StateOFF_EX_INP4.Visible = False
        Else
            StateON_EX_INP4.Visible = False
            StateOFF_EX_INP4.Visible = True
        End If
        If iInSig_Axis(5) = 1 Then
            StateON_EX_INP5.Visible = True
            StateOFF_EX_INP5.Visible = False
        Else
            StateON_EX_INP5.Visible = False
            StateOFF_EX_INP5.Visible = True
        End If
        If iInSig_Axis(6) = 1 Then
            StateON_EX_INP6.Visible = True
            StateOFF_EX_INP6.Visible = False
        Else
            StateON_EX_INP6.Visible = False
            StateOFF_EX_INP6.Visible = True
        End If
        If iInSig_Axis(7) = 1 Then
            StateON_EX_INP7.Visible = True
            StateOFF_EX_INP7.Visible = False
        Else
            StateON_EX_INP7.Visible = False
            StateOFF_EX_INP7.Visible = True
        End If
        ' Slots 8 to 15 follow the same rule as slots 0 to 7. Slot 16 of the array is never shown.
        If iInSig_Axis(8) = 1 Then
            StateON_EX_INP8.Visible = True
            StateOFF_EX_INP8.Visible = False
        Else
            StateON_EX_INP8.Visible = False
            StateOFF_EX_INP8.Visible = True
        End If
        If iInSig_Axis(9) = 1 Then
            StateON_EX_INP9.Visible = True
            StateOFF_EX_INP9.Visible = False
        Else
            StateON_EX_INP9.Visible = False
            StateOFF_EX_INP9.Visible = True
        End If
        If iInSig_Axis(10) = 1 Then
            StateON_EX_INP10.Visible = True
            StateOFF_EX_INP10.Visible = False
        Else
            StateON_EX_INP10.Visible = False
            StateOFF_EX_INP10.Visible = True
        End If
        If iInSig_Axis(11) = 1 Then
            StateON_EX_INP11.Visible = True
            StateOFF_EX_INP11.Visible = False
        Else
            StateON_EX_INP11.Visible = False
            StateOFF_EX_INP11.Visible = True
        End If
        If iInSig_Axis(12) = 1 Then
            StateON_EX_INP12.Visible = True
            StateOFF_EX_INP12.Visible = False
        Else
            StateON_EX_INP12.Visible = False
            StateOFF_EX_INP12.Visible = True
        End If
        If iInSig_Axis(13) = 1 Then
            StateON_EX_INP13.Visible = True
            StateOFF_EX_INP13.Visible = False
        Else
            StateON_EX_INP13.Visible = False
            StateOFF_EX_INP13.Visible = True
        End If
        If iInSig_Axis(14) = 1 Then
            StateON_EX_INP14.Visible = True
            StateOFF_EX_INP14.Visible = False
        Else
            StateON_EX_INP14.Visible = False
            StateOFF_EX_INP14.Visible = True
        End If
        If iInSig_Axis(15) = 1 Then
            StateON_EX_INP15.Visible = True
            StateOFF_EX_INP15.Visible = False
        Else
            StateON_EX_INP15.Visible = False
            StateOFF_EX_INP15.Visible = True
        End If


        '拡張OUTビット表示'
        Get_ExpandedSignalOUTAll(iInSig_Axis)

        ' From here the shared array holds the values written by Get_ExpandedSignalOUTAll. Slot n
        ' drives the EX_OUTPn pair, again with only 1 counting as on.
        If iInSig_Axis(0) = 1 Then
            StateON_EX_OUTP0.Visible = True
            StateOFF_EX_OUTP0.Visible = False
        Else
            StateON_EX_OUTP0.Visible = False
            StateOFF_EX_OUTP0.Visible = True
        End If
        If iInSig_Axis(1) = 1 Then
            StateON_EX_OUTP1.Visible = True
            StateOFF_EX_OUTP1.Visible = False
        Else
            StateON_EX_OUTP1.Visible = False
            StateOFF_EX_OUTP1.Visible = True
        End If
        If iInSig_Axis(2) = 1 Then
            StateON_EX_OUTP2.Visible = True
            StateOFF_EX_OUTP2.Visible = False
        Else
            StateON_EX_OUTP2.Visible = False
            StateOFF_EX_OUTP2.Visible = True
        End If
        If iInSig_Axis(3) = 1 Then
            StateON_EX_OUTP3.Visible = True
            StateOFF_EX_OUTP3.Visible = False
        Else
            StateON_EX_OUTP3.Visible = False
            StateOFF_EX_OUTP3.Visible = True
        End If
        If iInSig_Axis(4) = 1 Then
            StateON_EX_OUTP4.Visible = True
            StateOFF_EX_OUTP4.Visible = False
        Else
            StateON_EX_OUTP4.Visible = False
            StateOFF_EX_OUTP4.Visible = True
        End If
        If iInSig_Axis(5) = 1 Then
            StateON_EX_OUTP5.Visible = True
            StateOFF_EX_OUTP5.Visible = False
        Else
            StateON_EX_OUTP5.Visible = False
            StateOFF_EX_OUTP5.Visible = True
        End If
        If iInSig_Axis(6) = 1 Then
            StateON_EX_OUTP6.Visible = True
            StateOFF_EX_OUTP6.Visible = False
        Else
            StateON_EX_OUTP6.Visible = False
            StateOFF_EX_OUTP6.Visible = True
        End If
        If iInSig_Axis(7) = 1 Then
            StateON_EX_OUTP7.Visible = True
            StateOFF_EX_OUTP7.Visible = False
        Else
            StateON_EX_OUTP7.Visible = False
            StateOFF_EX_OUTP7.Visible = True
        End If
        ' The upper eight output slots use the same 1-means-on test. A value left in a slot by the
        ' input read would be shown here only if the output read does not write that slot.
        If iInSig_Axis(8) = 1 Then
            StateON_EX_OUTP8.Visible = True
            StateOFF_EX_OUTP8.Visible = False
        Else
            StateON_EX_OUTP8.Visible = False
            StateOFF_EX_OUTP8.Visible = True
        End If
        If iInSig_Axis(9) = 1 Then
            StateON_EX_OUTP9.Visible = True
            StateOFF_EX_OUTP9.Visible = False
        Else
            StateON_EX_OUTP9.Visible = False
            StateOFF_EX_OUTP9.Visible = True
        End If
        If iInSig_Axis(10) = 1 Then
            StateON_EX_OUTP10.Visible = True
            StateOFF_EX_OUTP10.Visible = False
        Else
            StateON_EX_OUTP10.Visible = False
            StateOFF_EX_OUTP10.Visible = True
        End If
        If iInSig_Axis(11) = 1 Then
            StateON_EX_OUTP11.Visible = True
            StateOFF_EX_OUTP11.Visible = False
        Else
            StateON_EX_OUTP11.Visible = False
            StateOFF_EX_OUTP11.Visible = True
        End If
        If iInSig_Axis(12) = 1 Then
            StateON_EX_OUTP12.Visible = True
            StateOFF_EX_OUTP12.Visible = False
        Else
            StateON_EX_OUTP12.Visible = False
            StateOFF_EX_OUTP12.Visible = True
        End If
        If iInSig_Axis(13) = 1 Then
            StateON_EX_OUTP13.Visible = True
            StateOFF_EX_OUTP13.Visible = False
        Else
            StateON_EX_OUTP13.Visible = False
            StateOFF_EX_OUTP13.Visible = True
        End If
        If iInSig_Axis(14) = 1 Then
            StateON_EX_OUTP14.Visible = True
            StateOFF_EX_OUTP14.Visible = False
        Else
            StateON_EX_OUTP14.Visible = False
            StateOFF_EX_OUTP14.Visible = True
        End If
        ' Slot 15 is the last one shown. Like the input side, slot 16 is read by neither display.
        If iInSig_Axis(15) = 1 Then
            StateON_EX_OUTP15.Visible = True
            StateOFF_EX_OUTP15.Visible = False
        Else
            StateON_EX_OUTP15.Visible = False
            StateOFF_EX_OUTP15.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shows OUT0 and OUT1 for one axis by setting the given ON and OFF label pairs. The caller
    ''' passes the axis code and the four labels together, so a mismatched pair would show another
    ''' axis's state.
    ''' </summary>
    Private Sub Disp_AxisOUTSigState_CommMng(ByVal iAxis As Integer, ByVal iOUT0ON As Label, ByVal iOUT0OFF As Label, ByVal iOUT1ON As Label, ByVal iOUT1OFF As Label)

        Dim iState As Integer

        ' The second argument selects the signal, 0 for OUT0 and 1 for OUT1. It is queried freshly
        ' on every call, with no latch, so these labels are rewritten each tick.
        iState = Get_AxisOutSignal(iAxis, 0)
        ' Only a return of exactly 1 shows ON, and any other code shows OFF.
        If iState = 1 Then
            iOUT0ON.Visible = True
            iOUT0OFF.Visible = False
        Else
            iOUT0ON.Visible = False
            iOUT0OFF.Visible = True
        End If
        ' OUT1 is read after OUT0 with a separate query, so the two pairs reflect two reads taken
        ' one after the other.
        iState = Get_AxisOutSignal(iAxis, 1)
        If iState = 1 Then
            iOUT1ON.Visible = True
            iOUT1OFF.Visible = False
        Else
            iOUT1ON.Visible = False
            iOUT1OFF.Visible = True
        End If

    End Sub

End Class
