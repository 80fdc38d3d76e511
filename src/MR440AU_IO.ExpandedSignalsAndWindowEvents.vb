' Keeps shared tables of signal values: per-axis output signals and numbered extended input and
' output signals, each read and written only under its own lock so any thread can use the Shared
' accessors. Each extended table has slot-by-slot and whole-table accessors, and each stores
' caller signal numbers one slot higher because slot 0 is where out-of-range requests go. Loading
' the form clears the axis output table, fills any blank signal names with defaults, copies the
' names into the labels and then starts IO_Timer. Closing the form stops that timer before closing
' the form held in mMR440AU_IOTitleEdit.
Partial Public Class MR440AU_IO
    Inherits System.Windows.Forms.Form

    '**********************************************************
    '　機　能：１軸の１出力信号の内容を取得する
    '　入　力：AxisIndex　（１：Ｘ軸、　２：Ｙ軸、　４：Ｚ軸、　８：Ｕ軸）
    '　　　　：SigKind　（０：ＯＵＴ０、　１：ＯＵＴ１）
    '　出　力：なし
    '　戻り値：読み込み値
    '　備　考：なし
    '**********************************************************
    Public Shared Function Get_AxisOutSignal(ByVal iAxis As Integer, ByVal iSigKind As Integer) As Integer

        ' Reads under lockAxisOutMng, the same lock any writer of gMR440AU_AxisOUT is expected to
        ' take, so a read never sees a half-updated table.
        SyncLock lockAxisOutMng

            ' Both indices start at 0, so an unrecognized axis or signal kind reads row or column
            ' 0 instead of failing.
            Dim index As Integer
            Dim kind As Integer

            index = 0
            kind = 0

            ' Axis arguments are single bit values, not positions: 1, 2, 4 and 8 become rows 1 to
            ' 4. Combined bits such as 3 match no case and read row 0.
            Select Case iAxis
                Case 1
                    index = 1
                    Exit Select
                Case 2
                    index = 2
                    Exit Select
                Case 4
                    index = 3
                    Exit Select
                Case 8
                    index = 4
                    Exit Select
            End Select

            ' OUT0 maps to column 1 and OUT1 to column 2; anything else reads column 0. Example:
            ' iAxis = 4 with OUT1Sig reads gMR440AU_AxisOUT(3, 2).
            Select Case iSigKind
                Case eAxisOutSigKind.OUT0Sig
                    kind = 1
                    Exit Select
                Case eAxisOutSigKind.OUT1Sig
                    kind = 2
                    Exit Select
                Case Else
                    kind = 0
                    Exit Select
            End Select

            Get_AxisOutSignal = gMR440AU_AxisOUT(index, kind)

        End SyncLock

    End Function

    '**********************************************************
    '　機　能：拡張用信号（１〜１６）を設定する
    '　入　力：SigKind　（０〜１５：拡張用IN1〜IN16）
    '　　　　：set_data（０〜９９９９９９）
    '　出　力：なし
    '　戻り値：なし
    '　備　考：なし
    '**********************************************************
    Public Shared Sub Set_ExpandedSignalIN(ByVal iSigKind As Integer, ByVal iset_data As Integer)

        ' Shares lockAxisExpandedINMng with the other three extended-input accessors. The outputs
        ' use a separate lock, so input and output traffic never block each other.
        SyncLock lockAxisExpandedINMng

            Dim sig_kind As Integer

            ' Callers number signals from 0 but the table stores them from slot 1, so iSigKind = 3
            ' writes slot 4.
            sig_kind = iSigKind + 1
            ' An iSigKind above MR440AU_MAX_EXSIGNAL_INPUT is sent to slot 0, which absorbs the
            ' stray write instead of overrunning the array. Values of iset_data are stored as
            ' given, with no range check.
            If (sig_kind > (MR440AU_MAX_EXSIGNAL_INPUT + 1)) Then
                sig_kind = 0    'ミスパラメータ(保険)
            End If
            gMR440AU_ExpandedSigIN(sig_kind) = iset_data

        End SyncLock

    End Sub

    '**********************************************************
    '　機　能：拡張用信号（０〜１５）を一括設定する
    '　入　力：iset_data　（０〜９９９９９９）
    '　出　力：なし
    '　戻り値：なし
    '　備　考：なし
    '**********************************************************
    Public Shared Sub Set_ExpandedSignalINAll(ByVal iset_data() As Integer)

        ' Holding the lock across the whole loop makes the update appear all at once to
        ' Get_ExpandedSignalIN and Get_ExpandedSignalINAll.
        SyncLock lockAxisExpandedINMng

            Dim i As Integer

            ' Copies iset_data(0 .. MAX-1) into slots 1 .. MAX and leaves slot 0 untouched. The
            ' caller's array needs at least MR440AU_MAX_EXSIGNAL_INPUT elements.
            For i = 0 To (MR440AU_MAX_EXSIGNAL_INPUT - 1)
                gMR440AU_ExpandedSigIN(i + 1) = iset_data(i)
            Next i

        End SyncLock

    End Sub

    '**********************************************************
    '　機　能：拡張用信号（１〜１６）を取り出す
    '　入　力：SigKind　（０〜１５：拡張用IN1〜IN16）
    '　出　力：なし
    '　戻り値：set_data（０〜９９９９９９）
    '　備　考：なし
    '**********************************************************
    Public Shared Function Get_ExpandedSignalIN(ByVal iSigKind As Integer) As Integer

        ' Reads under the same lock as the setters, so it never returns a value from partway
        ' through Set_ExpandedSignalINAll.
        SyncLock lockAxisExpandedINMng

            Dim sig_kind As Integer

            ' Same 0-based to 1-based shift as the setter: iSigKind = 0 reads slot 1.
            sig_kind = iSigKind + 1
            ' An iSigKind above MR440AU_MAX_EXSIGNAL_INPUT reads slot 0, so the caller gets
            ' whatever an earlier out-of-range set left there.
            If (sig_kind > (MR440AU_MAX_EXSIGNAL_INPUT + 1)) Then
                sig_kind = 0    'ミスパラメータ(保険)
            End If
            Get_ExpandedSignalIN = gMR440AU_ExpandedSigIN(sig_kind)

        End SyncLock

    End Function

    '**********************************************************
    '　機　能：拡張用信号（０〜１５）を一括読み込みする
    '　入　力：なし
    '　出　力：osignal　（０〜９９９９９９）
    '　戻り値：なし
    '　備　考：なし
    '**********************************************************
    Public Shared Sub Get_ExpandedSignalINAll(ByRef osignal() As Integer)

        ' Fills the caller's array in place. The array must already be allocated with at least
        ' MR440AU_MAX_EXSIGNAL_INPUT elements, because nothing here resizes it.
        SyncLock lockAxisExpandedINMng

            Dim i As Integer

            ' Element i receives slot i + 1, so the result is 0-based again and matches the
            ' numbering used by Set_ExpandedSignalINAll.
            For i = 0 To (MR440AU_MAX_EXSIGNAL_INPUT - 1)
                osignal(i) = gMR440AU_ExpandedSigIN(i + 1)
            Next i

        End SyncLock

    End Sub

    '***********以下は拡張用信号出力関連***********

    '**********************************************************
    '　機　能：拡張用信号（１〜１６）を設定する
    '　入　力：SigKind　（０〜１５：拡張用OUT1〜OUT16）
    '　　　　：set_data（０〜９９９９９９）
    '　出　力：なし
    '　戻り値：なし
    '　備　考：なし
    '**********************************************************
    Public Shared Sub Set_ExpandedSignalOUT(ByVal iSigKind As Integer, ByVal iset_data As Integer)

        ' Mirrors Set_ExpandedSignalIN, but for the output table under lockAxisExpandedOUTMng,
        ' with bounds taken from MR440AU_MAX_EXSIGNAL_OUTPUT.
        SyncLock lockAxisExpandedOUTMng

            Dim sig_kind As Integer

            ' iSigKind = 15 is stored in slot 16, and an iSigKind above
            ' MR440AU_MAX_EXSIGNAL_OUTPUT falls back to slot 0.
            sig_kind = iSigKind + 1
            If (sig_kind > (MR440AU_MAX_EXSIGNAL_OUTPUT + 1)) Then
                sig_kind = 0    'ミスパラメータ(保険)
            End If
            gMR440AU_ExpandedSigOUT(sig_kind) = iset_data

        End SyncLock

    End Sub

    '**********************************************************
    '　機　能：拡張用信号（０〜１５）を一括設定する
    '　入　力：iset_data　（０〜９９９９９９）
    '　出　力：なし
    '　戻り値：なし
    '　備　考：なし
    '**********************************************************
    Public Shared Sub Set_ExpandedSignalOUTAll(ByVal iset_data() As Integer)

        SyncLock lockAxisExpandedOUTMng

            Dim i As Integer

            ' Copies iset_data(0 .. MAX-1) into slots 1 .. MAX under one lock, so readers see
            ' either the old set or the new set. The input array needs at least
            ' MR440AU_MAX_EXSIGNAL_OUTPUT elements.
            For i = 0 To (MR440AU_MAX_EXSIGNAL_OUTPUT - 1)
                gMR440AU_ExpandedSigOUT(i + 1) = iset_data(i)
            Next i

        End SyncLock

    End Sub

    '**********************************************************
    '　機　能：拡張用信号（１〜１６）を取り出す
    '　入　力：SigKind　（０〜１５：拡張用OUT１〜OUT16）
    '　出　力：なし
    '　戻り値：set_data（０〜９９９９９９）
    '　備　考：なし
    '**********************************************************
    Public Shared Function Get_ExpandedSignalOUT(ByVal iSigKind As Integer) As Integer

        SyncLock lockAxisExpandedOUTMng

            Dim sig_kind As Integer

            ' Shifts the 0-based request to the stored 1-based slot. A request above the limit
            ' returns slot 0.
            sig_kind = iSigKind + 1
            If (sig_kind > (MR440AU_MAX_EXSIGNAL_OUTPUT + 1)) Then
                sig_kind = 0    'ミスパラメータ(保険)
            End If
            Get_ExpandedSignalOUT = gMR440AU_ExpandedSigOUT(sig_kind)

        End SyncLock

    End Function

    '**********************************************************
    '　機　能：拡張用信号（０〜１５）を一括読み込みする
    '　入　力：なし
    '　出　力：osignal　（０〜９９９９９９）
    '　戻り値：なし
    '　備　考：なし
    '**********************************************************
    Public Shared Sub Get_ExpandedSignalOUTAll(ByRef osignal() As Integer)

        ' The caller provides the array, sized to at least MR440AU_MAX_EXSIGNAL_OUTPUT. Element i
        ' receives stored slot i + 1.
        SyncLock lockAxisExpandedOUTMng

            Dim i As Integer

            For i = 0 To (MR440AU_MAX_EXSIGNAL_OUTPUT - 1)
                osignal(i) = gMR440AU_ExpandedSigOUT(i + 1)
            Next i

        End SyncLock

    End Sub

    ''' <summary>
    ''' The order matters: the value table is cleared and the names are filled and shown before
    ''' IO_Timer is enabled, so the first tick finds both ready.
    ''' </summary>
    Private Sub MR440AU_IO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim axis As Integer
        Dim output_kind As Integer

        'キャプションのToggle
        Me.ControlBox = Not Me.ControlBox
        ' Unchecks Chk_NameChange every time the form loads, whatever state it was last left in.
        Chk_NameChange.Checked = False

        ' Zeroes rows 0 to Axis_Num and columns 0 to 2, which includes the row 0 and column 0
        ' fallback slots that Get_AxisOutSignal reads for unknown arguments.
        For axis = 0 To (Axis_Num)
            For output_kind = 0 To 2
                gMR440AU_AxisOUT(axis, output_kind) = 0
            Next output_kind
        Next axis

        '信号名称の既定値設定と表示
        Check_SigName()
        Disp_SignalName()

        'タイマー起動
        IO_Timer.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills only blank entries with the defaults, so names already set are kept. VB string
    ''' comparison also treats a Nothing string as equal to "", so a Nothing name receives its
    ''' default too.
    ''' </summary>
    Public Sub Check_SigName()

        Dim i As Integer

        ' Axis name arrays are read from index 1 to Axis_Num, the same 1-based axis numbering as
        ' the rows of the value tables.
        For i = 1 To Axis_Num
            If (gOpeHisInfo_InOutInputAxis.Lmtp(i) = "") Then
                gOpeHisInfo_InOutInputAxis.Lmtp(i) = SignalDefName_InOutInput_Lmtp(i)
            End If
            If (gOpeHisInfo_InOutInputAxis.Lmtm(i) = "") Then
                gOpeHisInfo_InOutInputAxis.Lmtm(i) = SignalDefName_InOutInput_Lmtm(i)
            End If
            If (gOpeHisInfo_InOutInputAxis.Nhome(i) = "") Then
                gOpeHisInfo_InOutInputAxis.Nhome(i) = SignalDefName_InOutInput_Nhome(i)
            End If
            If (gOpeHisInfo_InOutInputAxis.Home(i) = "") Then
                gOpeHisInfo_InOutInputAxis.Home(i) = SignalDefName_InOutInput_Home(i)
            End If
            If (gOpeHisInfo_InOutInputAxis.Ecz(i) = "") Then
                gOpeHisInfo_InOutInputAxis.Ecz(i) = SignalDefName_InOutInput_Ecz(i)
            End If
            If (gOpeHisInfo_InOutInputAxis.Inpos(i) = "") Then
                gOpeHisInfo_InOutInputAxis.Inpos(i) = SignalDefName_InOutInput_Inpos(i)
            End If
            If (gOpeHisInfo_InOutInputAxis.Alarm(i) = "") Then
                gOpeHisInfo_InOutInputAxis.Alarm(i) = SignalDefName_InOutInput_Alarm(i)
            End If
        Next

        ' The two per-axis output names follow the same fill-if-blank rule as the input names
        ' above.
        For i = 1 To Axis_Num
            If (gOpeHisInfo_InOutOutputAxis.Out0(i) = "") Then
                gOpeHisInfo_InOutOutputAxis.Out0(i) = SignalDefName_InOutOutput_Out0(i)
            End If
            If (gOpeHisInfo_InOutOutputAxis.Out1(i) = "") Then
                gOpeHisInfo_InOutOutputAxis.Out1(i) = SignalDefName_InOutOutput_Out1(i)
            End If
        Next

        ' The sixteen extended-input names are separate fields. Inp0 to Inp15 take default entries
        ' 0 to 15, a fixed count that does not follow MR440AU_MAX_EXSIGNAL_INPUT.
        If (gOpeHisInfo_InOutExInput.Inp0 = "") Then
            gOpeHisInfo_InOutExInput.Inp0 = SignalDefName_InOutExInput_Inp(0)
        End If
        If (gOpeHisInfo_InOutExInput.Inp1 = "") Then
            gOpeHisInfo_InOutExInput.Inp1 = SignalDefName_InOutExInput_Inp(1)
        End If
        If (gOpeHisInfo_InOutExInput.Inp2 = "") Then
            gOpeHisInfo_InOutExInput.Inp2 = SignalDefName_InOutExInput_Inp(2)
        End If
        If (gOpeHisInfo_InOutExInput.Inp3 = "") Then
            gOpeHisInfo_InOutExInput.Inp3 = SignalDefName_InOutExInput_Inp(3)
        End If
        If (gOpeHisInfo_InOutExInput.Inp4 = "") Then
            gOpeHisInfo_InOutExInput.Inp4 = SignalDefName_InOutExInput_Inp(4)
        End If
        If (gOpeHisInfo_InOutExInput.Inp5 = "") Then
            gOpeHisInfo_InOutExInput.Inp5 = SignalDefName_InOutExInput_Inp(5)
        End If
        If (gOpeHisInfo_InOutExInput.Inp6 = "") Then
            gOpeHisInfo_InOutExInput.Inp6 = SignalDefName_InOutExInput_Inp(6)
        End If
        If (gOpeHisInfo_InOutExInput.Inp7 = "") Then
            gOpeHisInfo_InOutExInput.Inp7 = SignalDefName_InOutExInput_Inp(7)
        End If
        If (gOpeHisInfo_InOutExInput.Inp8 = "") Then
            gOpeHisInfo_InOutExInput.Inp8 = SignalDefName_InOutExInput_Inp(8)
        End If
        If (gOpeHisInfo_InOutExInput.Inp9 = "") Then
            gOpeHisInfo_InOutExInput.Inp9 = SignalDefName_InOutExInput_Inp(9)
        End If
        If (gOpeHisInfo_InOutExInput.Inp10 = "") Then
            gOpeHisInfo_InOutExInput.Inp10 = SignalDefName_InOutExInput_Inp(10)
        End If
        If (gOpeHisInfo_InOutExInput.Inp11 = "") Then
            gOpeHisInfo_InOutExInput.Inp11 = SignalDefName_InOutExInput_Inp(11)
        End If
        If (gOpeHisInfo_InOutExInput.Inp12 = "") Then
            gOpeHisInfo_InOutExInput.Inp12 = SignalDefName_InOutExInput_Inp(12)
        End If
        If (gOpeHisInfo_InOutExInput.Inp13 = "") Then
            gOpeHisInfo_InOutExInput.Inp13 = SignalDefName_InOutExInput_Inp(13)
        End If
        If (gOpeHisInfo_InOutExInput.Inp14 = "") Then
            gOpeHisInfo_InOutExInput.Inp14 = SignalDefName_InOutExInput_Inp(14)
        End If
        If (gOpeHisInfo_InOutExInput.Inp15 = "") Then
            gOpeHisInfo_InOutExInput.Inp15 = SignalDefName_InOutExInput_Inp(15)
        End If

        ' Outp0 to Outp15 take default entries 0 to 15 in the same way, likewise fixed at sixteen
        ' names.
        If (gOpeHisInfo_InOutExOutput.Outp0 = "") Then
            gOpeHisInfo_InOutExOutput.Outp0 = SignalDefName_InOutExOutput_Outp(0)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp1 = "") Then
            gOpeHisInfo_InOutExOutput.Outp1 = SignalDefName_InOutExOutput_Outp(1)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp2 = "") Then
            gOpeHisInfo_InOutExOutput.Outp2 = SignalDefName_InOutExOutput_Outp(2)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp3 = "") Then
            gOpeHisInfo_InOutExOutput.Outp3 = SignalDefName_InOutExOutput_Outp(3)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp4 = "") Then
            gOpeHisInfo_InOutExOutput.Outp4 = SignalDefName_InOutExOutput_Outp(4)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp5 = "") Then
            gOpeHisInfo_InOutExOutput.Outp5 = SignalDefName_InOutExOutput_Outp(5)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp6 = "") Then
            gOpeHisInfo_InOutExOutput.Outp6 = SignalDefName_InOutExOutput_Outp(6)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp7 = "") Then
            gOpeHisInfo_InOutExOutput.Outp7 = SignalDefName_InOutExOutput_Outp(7)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp8 = "") Then
            gOpeHisInfo_InOutExOutput.Outp8 = SignalDefName_InOutExOutput_Outp(8)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp9 = "") Then
            gOpeHisInfo_InOutExOutput.Outp9 = SignalDefName_InOutExOutput_Outp(9)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp10 = "") Then
            gOpeHisInfo_InOutExOutput.Outp10 = SignalDefName_InOutExOutput_Outp(10)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp11 = "") Then
            gOpeHisInfo_InOutExOutput.Outp11 = SignalDefName_InOutExOutput_Outp(11)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp12 = "") Then
            gOpeHisInfo_InOutExOutput.Outp12 = SignalDefName_InOutExOutput_Outp(12)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp13 = "") Then
            gOpeHisInfo_InOutExOutput.Outp13 = SignalDefName_InOutExOutput_Outp(13)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp14 = "") Then
            gOpeHisInfo_InOutExOutput.Outp14 = SignalDefName_InOutExOutput_Outp(14)
        End If
        If (gOpeHisInfo_InOutExOutput.Outp15 = "") Then
            gOpeHisInfo_InOutExOutput.Outp15 = SignalDefName_InOutExOutput_Outp(15)
        End If

    End Sub

    ''' <summary>
    ''' Only copies the stored names into the labels and changes no data, so it can be called again
    ''' whenever a name changes.
    ''' </summary>
    Public Sub Disp_SignalName()

        ' Axis indices 1 to 4 are fixed here to the X, Y, Z and U labels, so each name array needs
        ' at least four axis entries whatever Axis_Num is.
        LMTP_X.Text = gOpeHisInfo_InOutInputAxis.Lmtp(1)
        LMTM_X.Text = gOpeHisInfo_InOutInputAxis.Lmtm(1)
        NHOME_X.Text = gOpeHisInfo_InOutInputAxis.Nhome(1)
        HOME_X.Text = gOpeHisInfo_InOutInputAxis.Home(1)
        ECZ_X.Text = gOpeHisInfo_InOutInputAxis.Ecz(1)
        INPOS_X.Text = gOpeHisInfo_InOutInputAxis.Inpos(1)
        ALARM_X.Text = gOpeHisInfo_InOutInputAxis.Alarm(1)

        LMTP_Y.Text = gOpeHisInfo_InOutInputAxis.Lmtp(2)
        LMTM_Y.Text = gOpeHisInfo_InOutInputAxis.Lmtm(2)
        NHOME_Y.Text = gOpeHisInfo_InOutInputAxis.Nhome(2)
        HOME_Y.Text = gOpeHisInfo_InOutInputAxis.Home(2)
        ECZ_Y.Text = gOpeHisInfo_InOutInputAxis.Ecz(2)
        INPOS_Y.Text = gOpeHisInfo_InOutInputAxis.Inpos(2)
        ALARM_Y.Text = gOpeHisInfo_InOutInputAxis.Alarm(2)

        LMTP_Z.Text = gOpeHisInfo_InOutInputAxis.Lmtp(3)
        LMTM_Z.Text = gOpeHisInfo_InOutInputAxis.Lmtm(3)
        NHOME_Z.Text = gOpeHisInfo_InOutInputAxis.Nhome(3)
        HOME_Z.Text = gOpeHisInfo_InOutInputAxis.Home(3)
        ECZ_Z.Text = gOpeHisInfo_InOutInputAxis.Ecz(3)
        INPOS_Z.Text = gOpeHisInfo_InOutInputAxis.Inpos(3)
        ALARM_Z.Text = gOpeHisInfo_InOutInputAxis.Alarm(3)

        LMTP_U.Text = gOpeHisInfo_InOutInputAxis.Lmtp(4)
        LMTM_U.Text = gOpeHisInfo_InOutInputAxis.Lmtm(4)
        NHOME_U.Text = gOpeHisInfo_InOutInputAxis.Nhome(4)
        HOME_U.Text = gOpeHisInfo_InOutInputAxis.Home(4)
        ECZ_U.Text = gOpeHisInfo_InOutInputAxis.Ecz(4)
        INPOS_U.Text = gOpeHisInfo_InOutInputAxis.Inpos(4)
        ALARM_U.Text = gOpeHisInfo_InOutInputAxis.Alarm(4)

        ' Output names use the same fixed 1 to 4 axis mapping onto the OUT0 and OUT1 labels.
        OUT0_X.Text = gOpeHisInfo_InOutOutputAxis.Out0(1)
        OUT1_X.Text = gOpeHisInfo_InOutOutputAxis.Out1(1)

        OUT0_Y.Text = gOpeHisInfo_InOutOutputAxis.Out0(2)
        OUT1_Y.Text = gOpeHisInfo_InOutOutputAxis.Out1(2)

        OUT0_Z.Text = gOpeHisInfo_InOutOutputAxis.Out0(3)
        OUT1_Z.Text = gOpeHisInfo_InOutOutputAxis.Out1(3)

        OUT0_U.Text = gOpeHisInfo_InOutOutputAxis.Out0(4)
        OUT1_U.Text = gOpeHisInfo_InOutOutputAxis.Out1(4)

        ' Label EX_INPn shows field Inpn, keeping the 0-based numbering that the extended-signal
        ' accessors expose to callers.
        EX_INP0.Text = gOpeHisInfo_InOutExInput.Inp0
        EX_INP1.Text = gOpeHisInfo_InOutExInput.Inp1
        EX_INP2.Text = gOpeHisInfo_InOutExInput.Inp2
        EX_INP3.Text = gOpeHisInfo_InOutExInput.Inp3
        EX_INP4.Text = gOpeHisInfo_InOutExInput.Inp4
        EX_INP5.Text = gOpeHisInfo_InOutExInput.Inp5
        EX_INP6.Text = gOpeHisInfo_InOutExInput.Inp6
        EX_INP7.Text = gOpeHisInfo_InOutExInput.Inp7
        EX_INP8.Text = gOpeHisInfo_InOutExInput.Inp8
        EX_INP9.Text = gOpeHisInfo_InOutExInput.Inp9
        EX_INP10.Text = gOpeHisInfo_InOutExInput.Inp10
        EX_INP11.Text = gOpeHisInfo_InOutExInput.Inp11
        EX_INP12.Text = gOpeHisInfo_InOutExInput.Inp12
        EX_INP13.Text = gOpeHisInfo_InOutExInput.Inp13
        EX_INP14.Text = gOpeHisInfo_InOutExInput.Inp14
        EX_INP15.Text = gOpeHisInfo_InOutExInput.Inp15

        ' Label EX_OUTPn shows field Outpn, with the same 0-based numbering as the extended output
        ' accessors.
        EX_OUTP0.Text = gOpeHisInfo_InOutExOutput.Outp0
        EX_OUTP1.Text = gOpeHisInfo_InOutExOutput.Outp1
        EX_OUTP2.Text = gOpeHisInfo_InOutExOutput.Outp2
        EX_OUTP3.Text = gOpeHisInfo_InOutExOutput.Outp3
        EX_OUTP4.Text = gOpeHisInfo_InOutExOutput.Outp4
        EX_OUTP5.Text = gOpeHisInfo_InOutExOutput.Outp5
        EX_OUTP6.Text = gOpeHisInfo_InOutExOutput.Outp6
        EX_OUTP7.Text = gOpeHisInfo_InOutExOutput.Outp7
        EX_OUTP8.Text = gOpeHisInfo_InOutExOutput.Outp8
        EX_OUTP9.Text = gOpeHisInfo_InOutExOutput.Outp9
        EX_OUTP10.Text = gOpeHisInfo_InOutExOutput.Outp10
        EX_OUTP11.Text = gOpeHisInfo_InOutExOutput.Outp11
        EX_OUTP12.Text = gOpeHisInfo_InOutExOutput.Outp12
        EX_OUTP13.Text = gOpeHisInfo_InOutExOutput.Outp13
        EX_OUTP14.Text = gOpeHisInfo_InOutExOutput.Outp14
        EX_OUTP15.Text = gOpeHisInfo_InOutExOutput.Outp15

    End Sub

    Private Sub MR440AU_IO_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub MR440AU_IO_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

    End Sub

    Private Sub MR440AU_IO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The timer is stopped first so that no tick runs while the form is being torn down.
        IO_Timer.Enabled = False

        ' Both checks are needed: a form that was never created is Nothing, and one that is
        ' already disposed must not be closed again. Passing both lets Close and Dispose run
        ' exactly once.
        If Not mMR440AU_IOTitleEdit Is Nothing Then
            If Not mMR440AU_IOTitleEdit.IsDisposed Then
                mMR440AU_IOTitleEdit.Close()
                mMR440AU_IOTitleEdit.Dispose()
            End If
        End If

    End Sub

End Class
