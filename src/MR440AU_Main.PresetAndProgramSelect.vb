' Handles the form's per-axis preset entry boxes, the speed up/down step selector and the
' index/program mode buttons, with axes X, Y, Z and U mapped to slots 1 to 4 of the shared
' PresetInfo, SpeedInfo and gMR440AU_ScaleInfo arrays. A preset box goes through Validating first,
' which parses the text and range-checks it in pulses converted from the axis's current display
' unit, then Validated, which snaps the value to a whole number of pulses and stores both the unit
' value and the pulse count. Validated only runs when Validating did not cancel, so the two
' routines must stay consistent in how they convert units. The mode buttons pause the serial
' read-request timer, wait for any read in progress, restart the timer, and only then check the X
' axis status bits before switching Select_PrgMode.
Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    '****************************************************************************
    'プリセットの読み取り値、変更値格納用構造体
    '****************************************************************************
    '****************************************************************************
    'プリセット値の変換数
    '****************************************************************************

    Private Sub Slct_SpeedUpDown_Rate_TextChanged(sender As Object, e As System.EventArgs) Handles Slct_SpeedUpDown_Rate.TextChanged, Slct_SpeedUpDown_Rate.SelectedIndexChanged
        '***********************************************************************************
        '   機能        : Updown(RATE) TextChangeイベント
        '   機能説明    : 速度変更のUpDown値を変更する
        '***********************************************************************************

        Dim Idx As Integer = 0

        ' The first checked axis radio button decides which axis's rate label and drive-speed step
        ' receive the selected rate. Idx stays 0 when no axis radio is checked, so the selected
        ' index is then stored in SpeedInfo(0) and no axis control changes.
        If Slct_SpeedAxis_X.Checked = True Then                             'X軸選択 
            Idx = 1
            ' The selected item is parsed as an integer and used both as the displayed rate and as
            ' the up-down control's Increment. For example, selecting 100 makes each arrow click
            ' on the X drive speed change it by 100.
            Rate_SpeedUpDown_X.Text = Integer.Parse(Slct_SpeedUpDown_Rate.SelectedItem)
            Set_DriveSpeed_X.Increment = Integer.Parse(Slct_SpeedUpDown_Rate.SelectedItem)

        ElseIf Slct_SpeedAxis_Y.Checked = True Then                         'Y軸選択 
            ' Same as the X branch, applied to the Y rate label and Y drive-speed control.
            Idx = 2
            Rate_SpeedUpDown_Y.Text = Integer.Parse(Slct_SpeedUpDown_Rate.SelectedItem)
            Set_DriveSpeed_Y.Increment = Integer.Parse(Slct_SpeedUpDown_Rate.SelectedItem)

        ElseIf Slct_SpeedAxis_Z.Checked = True Then                         'Z軸選択 
            Idx = 3
            Rate_SpeedUpDown_Z.Text = Integer.Parse(Slct_SpeedUpDown_Rate.SelectedItem)
            Set_DriveSpeed_Z.Increment = Integer.Parse(Slct_SpeedUpDown_Rate.SelectedItem)

        ElseIf Slct_SpeedAxis_U.Checked = True Then                         'U軸選択 
            Idx = 4
            Rate_SpeedUpDown_U.Text = Integer.Parse(Slct_SpeedUpDown_Rate.SelectedItem)
            Set_DriveSpeed_U.Increment = Integer.Parse(Slct_SpeedUpDown_Rate.SelectedItem)
        End If

        'UD変更値保存
        SpeedInfo(Idx).Rate = Slct_SpeedUpDown_Rate.SelectedIndex

    End Sub

    ''' <summary>
    ''' Each axis's Validating handler only passes its axis constant and its own text box to the
    ''' shared check; setting e.Cancel inside that check keeps focus in the box.
    ''' </summary>
    Private Sub Set_Preset_X_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Set_Preset_X.Validating
        '*************************************************************************
        '   機能            : プリセット値Validatingイベント制御
        '*************************************************************************

        '***** プリセット値チェック共通処理　***********************************************************
        Preset_Validating_CommMng(MR440AU_CommDef.Axis.X, Set_Preset_X, e)

    End Sub

    Private Sub Set_Preset_Y_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Set_Preset_Y.Validating
        '*************************************************************************
        '   機能            : プリセット値Validatingイベント制御
        '*************************************************************************

        '***** プリセット値チェック共通処理　***********************************************************
        Preset_Validating_CommMng(MR440AU_CommDef.Axis.Y, Set_Preset_Y, e)

    End Sub

    Private Sub Set_Preset_Z_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Set_Preset_Z.Validating
        '*************************************************************************
        '   機能            : プリセット値Validatingイベント制御
        '*************************************************************************

        '***** プリセット値チェック共通処理　***********************************************************
        Preset_Validating_CommMng(MR440AU_CommDef.Axis.Z, Set_Preset_Z, e)

    End Sub

    Private Sub Set_Preset_U_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Set_Preset_U.Validating
        '*************************************************************************
        '   機能            : プリセット値Validatingイベント制御
        '*************************************************************************

        '***** プリセット値チェック共通処理　***********************************************************
        Preset_Validating_CommMng(MR440AU_CommDef.Axis.U, Set_Preset_U, e)

    End Sub

    ''' <summary>
    ''' Parses the preset text and checks that it converts to between 1 and mPreset_MAXValue pulses
    ''' for the axis's current unit. On any failure it shows a message, restores the box to the last
    ''' stored PresetInfo(Slct).Scale and cancels validation, so focus stays in the box and
    ''' Validated does not run.
    ''' </summary>
    Private Sub Preset_Validating_CommMng(ByVal iAxis As Integer, ByVal iText As TextBox, ByVal e As System.ComponentModel.CancelEventArgs)
        '***********************************************************************************
        '   機能        : プリセット値Validatingイベント制御
        '***********************************************************************************
        Dim Slct As Integer = 0
        Dim IsOK As Boolean
        Dim InputNum As Double
        Dim CalcData As Double
        Dim minValue As Double
        Dim maxValue As Double
        Dim InputMinValue As Double
        Dim InputMaxValue As Double

        '=== スケール選択値取得 ===
        Select Case iAxis
            ' Axis constants map to array slots 1 to 4; an axis value not listed here leaves Slct
            ' at 0.
            Case MR440AU_CommDef.Axis.X
                Slct = 1
            Case MR440AU_CommDef.Axis.Y
                Slct = 2
            Case MR440AU_CommDef.Axis.Z
                Slct = 3
            Case MR440AU_CommDef.Axis.U
                Slct = 4
        End Select

        '=== 入力値の数値チェック =====================================================
        IsOK = Double.TryParse(iText.Text, InputNum)

        ' Non-numeric or empty text fails TryParse and is replaced by the last accepted preset
        ' value rather than left as typed.
        If IsOK = False Then
            MessageBox.Show(MR440AU_Message.mInputData_Error_NonData_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            iText.Text = PresetInfo(Slct).Scale.ToString
            e.Cancel = True
            Exit Sub
        End If

        '=== 入力値の範囲チェック(現在のスケールで変換) ===
        Select Case gMR440AU_ScaleInfo(Slct).Slct

            ' The check is always made in pulses. The input is divided by the unit length of one
            ' pulse, and the limits shown to the user are the pulse limits multiplied back into
            ' that unit. For example, if one pulse were 0.005 mm, an entry of 2.5 mm is 500
            ' pulses, and the message would offer 0.005 up to mPreset_MAXValue times 0.005.
            Case UnitInfo.Pulse
                CalcData = InputNum
                InputMinValue = 1
                InputMaxValue = mPreset_MAXValue
            Case UnitInfo.um
                CalcData = InputNum / gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.um)
                InputMinValue = 1 * gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.um)
                InputMaxValue = mPreset_MAXValue * gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.um)
            Case UnitInfo.mm
                CalcData = InputNum / gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.mm)
                InputMinValue = 1 * gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.mm)
                InputMaxValue = mPreset_MAXValue * gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.mm)
            Case UnitInfo.inch
                CalcData = InputNum / gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.inch)
                InputMinValue = 1 * gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.inch)
                InputMaxValue = mPreset_MAXValue * gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.inch)
            Case Else
                CalcData = InputNum
                InputMinValue = 1
                InputMaxValue = mPreset_MAXValue
        End Select

        ' Both bounds are inclusive in pulses. A value such as 0.6 pulses fails as below 1, while
        ' 1.4 passes here and is rounded later in Validated.
        If CalcData < 1 Or CalcData > mPreset_MAXValue Then
            MessageBox.Show(InputMinValue.ToString & " から " & InputMaxValue.ToString & "の値を入力してください。", MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            iText.Text = PresetInfo(Slct).Scale.ToString
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Runs only after Validating accepted the text. It converts the box value to a whole-pulse
    ''' value and stores it for the realtime processing.
    ''' </summary>
    Private Sub Set_Preset_X_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Set_Preset_X.Validated
        '*************************************************************************
        '   機能            : プリセット値Validatedイベント制御
        '   機能説明        : プリセット値に変換割合を掛けて元の値に戻し
        '                     リアルタイム処理用プリセット値格納バッファ
        '                     へ値を格納
        '*************************************************************************

        '***** プリセットボックスの値を実体を現す値に変換　*********************************************
        Preset_Validated_CommMng(MR440AU_CommDef.Axis.X, Set_Preset_X)

    End Sub

    Private Sub Set_Preset_Y_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Set_Preset_Y.Validated
        '*************************************************************************
        '   機能            : プリセット値Validatedイベント制御
        '   機能説明        : プリセット値に変換割合を掛けて元の値に戻し
        '                     リアルタイム処理用プリセット値格納バッファ
        '                     へ値を格納
        '*************************************************************************

        '***** プリセットボックスの値を実体を現す値に変換　*********************************************
        Preset_Validated_CommMng(MR440AU_CommDef.Axis.Y, Set_Preset_Y)

    End Sub

    Private Sub Set_Preset_Z_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Set_Preset_Z.Validated
        '*************************************************************************
        '   機能            : プリセット値Validatedイベント制御
        '   機能説明        : プリセット値に変換割合を掛けて元の値に戻し
        '                     リアルタイム処理用プリセット値格納バッファ
        '                     へ値を格納
        '*************************************************************************

        '***** プリセットボックスの値を実体を現す値に変換　*********************************************
        Preset_Validated_CommMng(MR440AU_CommDef.Axis.Z, Set_Preset_Z)

    End Sub

    Private Sub Set_Preset_U_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Set_Preset_U.Validated
        '*************************************************************************
        '   機能            : プリセット値Validatedイベント制御
        '   機能説明        : プリセット値に変換割合を掛けて元の値に戻し
        '                     リアルタイム処理用プリセット値格納バッファ
        '                     へ値を格納
        '*************************************************************************

        '***** プリセットボックスの値を実体を現す値に変換　*********************************************
        Preset_Validated_CommMng(MR440AU_CommDef.Axis.U, Set_Preset_U)

    End Sub

    ''' <summary>
    ''' Re-parses the text, snaps it to a whole number of pulses through ReCal_InputValue, writes
    ''' the snapped unit value into PresetInfo(Slct).Scale and back into the box, then derives
    ''' PresetInfo(Slct).Pulse from it. PresetInfo therefore always holds a value that has passed
    ''' the Validating range check.
    ''' </summary>
    Private Sub Preset_Validated_CommMng(ByVal iAxis As Integer, ByVal iText As TextBox)
        '***********************************************************************************
        '   機能        : プリセット値Validatedイベント制御
        '***********************************************************************************
        Dim Slct As Integer = 0
        Dim IsOK As Boolean
        Dim InputNum As Double
        Dim ReCalValue As Double

        '=== スケール選択値取得 ===
        Select Case iAxis
            Case MR440AU_CommDef.Axis.X
                Slct = 1
            Case MR440AU_CommDef.Axis.Y
                Slct = 2
            Case MR440AU_CommDef.Axis.Z
                Slct = 3
            Case MR440AU_CommDef.Axis.U
                Slct = 4
        End Select

        '=== 入力値の数値チェック =====================================================
        IsOK = Double.TryParse(iText.Text, InputNum)

        ' Validated cannot cancel focus, so a parse failure here only restores the stored value
        ' into the box.
        If IsOK = False Then
            MessageBox.Show(MR440AU_Message.mInputData_Error_NonData_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            iText.Text = PresetInfo(Slct).Scale.ToString
            Exit Sub
        End If

        ' ReCal_InputValue reads the unit itself from gMR440AU_ScaleInfo for this axis, so the
        ' Scale result is a whole pulse count expressed in the current unit.
        Call ReCal_InputValue(iAxis, gMR440AU_ScaleInfo(Slct).Slct, InputNum, ReCalValue)

        'プリセット値を設定
        PresetInfo(Slct).Scale = ReCalValue

        ' The box shows the snapped value rather than what was typed. For example, with 0.005 mm
        ' per pulse an entry of 1.0126 is shown as 1.015.
        iText.Text = PresetInfo(Slct).Scale.ToString

        'パルス値の計算
        Select Case gMR440AU_ScaleInfo(Slct).Slct
            ' The pulse count is recovered by dividing the snapped value by the same unit length
            ' used to build it, so it matches the rounded pulse count from ReCal_InputValue.
            Case UnitInfo.Pulse
                PresetInfo(Slct).Pulse = PresetInfo(Slct).Scale
            Case UnitInfo.um
                PresetInfo(Slct).Pulse = PresetInfo(Slct).Scale / gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.um)
            Case UnitInfo.mm
                PresetInfo(Slct).Pulse = PresetInfo(Slct).Scale / gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.mm)
            Case UnitInfo.inch
                PresetInfo(Slct).Pulse = PresetInfo(Slct).Scale / gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.inch)
            Case Else
                PresetInfo(Slct).Pulse = PresetInfo(Slct).Scale
        End Select


    End Sub

    ''' <summary>
    ''' Enter moves focus to this axis's rate display, which makes the preset box raise Validating
    ''' and Validated. Every other key is flagged as an input key, so the box receives it instead of
    ''' the form treating it as a navigation key.
    ''' </summary>
    Private Sub Set_Preset_X_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Set_Preset_X.PreviewKeyDown
        '*************************************************************************
        '   機能            : プリセット値PreviewKeyDownイベント制御
        '   話数            : なし
        '*************************************************************************
        Dim KeyCode As Keys
        KeyCode = e.KeyCode


        If KeyCode = Keys.Enter Then
            ActiveControl = Rate_SpeedUpDown_X
        Else
            e.IsInputKey = True
        End If

    End Sub

    ''' <summary>
    ''' Same key handling as the X box; Enter moves focus to the Y rate display.
    ''' </summary>
    Private Sub Set_Preset_Y_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Set_Preset_Y.PreviewKeyDown
        '*************************************************************************
        '   機能            : プリセット値PreviewKeyDownイベント制御
        '   話数            : なし
        '*************************************************************************
        Dim KeyCode As Keys
        KeyCode = e.KeyCode


        If KeyCode = Keys.Enter Then
            ActiveControl = Rate_SpeedUpDown_Y
        Else
            e.IsInputKey = True
        End If

    End Sub

    ''' <summary>
    ''' Same key handling as the X box; Enter moves focus to the Z rate display.
    ''' </summary>
    Private Sub Set_Preset_Z_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Set_Preset_Z.PreviewKeyDown
        '*************************************************************************
        '   機能            : プリセット値PreviewKeyDownイベント制御
        '   話数            : なし
        '*************************************************************************
        Dim KeyCode As Keys
        KeyCode = e.KeyCode


        If KeyCode = Keys.Enter Then
            ActiveControl = Rate_SpeedUpDown_Z
        Else
            e.IsInputKey = True
        End If

    End Sub

    ''' <summary>
    ''' Same key handling as the X box; Enter moves focus to the U rate display.
    ''' </summary>
    Private Sub Set_Preset_U_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Set_Preset_U.PreviewKeyDown
        '*************************************************************************
        '   機能            : プリセット値PreviewKeyDownイベント制御
        '   話数            : なし
        '*************************************************************************
        Dim KeyCode As Keys
        KeyCode = e.KeyCode


        If KeyCode = Keys.Enter Then
            ActiveControl = Rate_SpeedUpDown_U
        Else
            e.IsInputKey = True
        End If

    End Sub

    ''' <summary>
    ''' Converts a value in the axis's current unit to pulses, rounds to the nearest whole pulse
    ''' with halves going away from zero, and multiplies back into the unit. For example, with 0.005
    ''' mm per pulse, 1.0126 mm is 202.52 pulses, which rounds to 203 and is returned as 1.015 mm.
    ''' Pulse mode and unknown units pass the value through and only round it.
    ''' </summary>
    Private Sub ReCal_InputValue(ByVal iAxis As Integer, ByVal iKind As Integer, ByVal iValue As Double, ByRef oReCalValue As Double)
        '*********************************************************************************
        '   機能        : 入力値の再計算
        '*********************************************************************************
        Dim Slct As Integer = 0
        Dim FigureValue As Double
        Dim RecIntValue As Integer

        '=== スケール選択値取得 ===
        Select Case iAxis
            Case MR440AU_CommDef.Axis.X
                Slct = 1
            Case MR440AU_CommDef.Axis.Y
                Slct = 2
            Case MR440AU_CommDef.Axis.Z
                Slct = 3
            Case MR440AU_CommDef.Axis.U
                Slct = 4
        End Select


        '=== リアルタイム処理用パルス値に変換 ===
        Select Case gMR440AU_ScaleInfo(Slct).Slct
            Case UnitInfo.Pulse
                FigureValue = iValue        'パルスの値を代入
            Case UnitInfo.um
                FigureValue = iValue / gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.um)
            Case UnitInfo.mm
                FigureValue = iValue / gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.mm)
            Case UnitInfo.inch
                FigureValue = iValue / gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.inch)
            Case Else
                FigureValue = iValue        'パルスの値を代入
        End Select

        '=== 計算結果を四捨五入して整数にし、逆算して保存 ===
        RecIntValue = Math.Round(FigureValue, MidpointRounding.AwayFromZero)

        ' The back-conversion must use the same unit branch as the forward conversion so the
        ' result is an exact multiple of one pulse in that unit.
        Select Case gMR440AU_ScaleInfo(Slct).Slct
            Case UnitInfo.Pulse
                oReCalValue = RecIntValue       'パルスの値を代入
            Case UnitInfo.um
                oReCalValue = RecIntValue * gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.um)
            Case UnitInfo.mm
                oReCalValue = RecIntValue * gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.mm)
            Case UnitInfo.inch
                oReCalValue = RecIntValue * gMR440AU_ScaleInfo(Slct).ValueOf1Pulse(UnitInfo.inch)
            Case Else
                oReCalValue = RecIntValue       'パルスの値を代入
        End Select

    End Sub

    ''' <summary>
    ''' Switches to index mode. The serial read cycle is paused and restarted first, with its filter
    ''' state reset; the restart happens before the axis check, so it happens even when the mode
    ''' change is refused.
    ''' </summary>
    Private Sub Slct_PrgMode_Index_Click(sender As System.Object, e As System.EventArgs) Handles Slct_PrgMode_Index.Click
        '***********************************************************************************
        '   機能説明    : プリグラムモードのインデックスへの変更
        '***********************************************************************************

        'デバッグエリアの文字列をクリア
        Call Debug_Disp("")

        'シリアルポートの読込リクエスト停止    '<V101>
        If gMR440AU_Select.gSerialPort IsNot Nothing AndAlso gMR440AU_Select.gSerialPort.IsOpen = True Then
            ' The timer is disabled before waiting, so no new read request can start while the
            ' pending one completes.
            ReadReq_Timer.Enabled = False

            '読込リクエスト中だったら、読込完了まで待つ
            Call Wait_CycleRead_Rcv()

            'シリアルポートの読込リクエスト再開
            Call ReStart_ReadReq_Timer(True)                                    'Timerイベント再開(True:フィルタ処理初期化)
        End If

        ' Only the X axis selection is checked here; when X is not selected the mode changes
        ' without a status check.
        If Slct_ProgIndxAxis_X.Checked Then                                 'X軸選択 
            ' Bit 8 of the X status word marks a program in progress. For example, a status of
            ' &H301 has bit 8 set, so the mode stays unchanged and a message is shown.
            If (gMR440AU_Prg_Axis(1) And &H100) = &H100 Then                'ビット8(256)のチェック
                Call Debug_Disp("選択軸Xはプログラム実行中のため、モードを変更できません")
                Exit Sub
            End If
        End If

        ' Select_PrgMode 1 means index mode. The active button is highlighted light green and the
        ' other reset to the system colour, and both Checked states are set explicitly so only one
        ' mode button is ever on.
        Select_PrgMode = 1
        Slct_PrgMode_Index.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Slct_PrgMode_Program.BackColor = SystemColors.Control

        Slct_PrgMode_Index.Checked = True                       'インデックス指定ON
        Slct_PrgMode_Program.Checked = False                    'プログラム指定OFF

        ' Step execution is offered only in program mode, so it is disabled here.
        Step_ProgIndx.Enabled = False                           'ステップ実行ボタンの無効

    End Sub

    ''' <summary>
    ''' Switches to program mode, with the same serial pause and restart sequence as the index
    ''' button before the axis check.
    ''' </summary>
    Private Sub Slct_PrgMode_Program_Click(sender As System.Object, e As System.EventArgs) Handles Slct_PrgMode_Program.Click
        '***********************************************************************************
        '   機能説明    : プログラムモードへの変更
        '***********************************************************************************

        'デバッグエリアの文字列をクリア
        Call Debug_Disp("")

        'シリアルポートの読込リクエスト停止    '<V101>
        If gMR440AU_Select.gSerialPort IsNot Nothing AndAlso gMR440AU_Select.gSerialPort.IsOpen = True Then
            ReadReq_Timer.Enabled = False

            '読込リクエスト中だったら、読込完了まで待つ
            Call Wait_CycleRead_Rcv()

            'シリアルポートの読込リクエスト再開
            Call ReStart_ReadReq_Timer(True)                                    'Timerイベント再開(True:フィルタ処理初期化)
        End If

        If Slct_ProgIndxAxis_X.Checked Then                                 'X軸選択 
            ' Bit 9 of the X status word marks an index run in progress. For example, a status of
            ' &H201 has it set, so the switch is refused.
            If (gMR440AU_Prg_Axis(1) And &H200) = &H200 Then                'ビット9(512)のチェック
                Call Debug_Disp("選択軸Xはインデックス実行中のため、モードを変更できません")
                Exit Sub
            End If
        End If

        Select_PrgMode = 2
        Slct_PrgMode_Index.BackColor = SystemColors.Control
        Slct_PrgMode_Program.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))

        Slct_PrgMode_Index.Checked = False                  'インデックス指定OFF
        Slct_PrgMode_Program.Checked = True                 'プログラム指定ON

        ' Program mode is the only mode that enables the step execution button.
        Step_ProgIndx.Enabled = True                        'ステップ実行ボタンの有効
    End Sub

    ''' <summary>
    ''' Axis toggle buttons only change colour here: light green while checked and the system colour
    ''' otherwise. The Checked state itself is read by the mode handlers.
    ''' </summary>
    Private Sub Slct_ProgIndxAxis_X_Click(sender As System.Object, e As System.EventArgs) Handles Slct_ProgIndxAxis_X.Click
        'インデックス、プログラム 選択(X)
        If Slct_ProgIndxAxis_X.Checked = True Then
            Slct_ProgIndxAxis_X.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_ProgIndxAxis_X.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub Slct_ProgIndxAxis_Y_Click(sender As System.Object, e As System.EventArgs) Handles Slct_ProgIndxAxis_Y.Click
        'インデックス、プログラム 選択(Y)
        If Slct_ProgIndxAxis_Y.Checked = True Then
            Slct_ProgIndxAxis_Y.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_ProgIndxAxis_Y.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub Slct_ProgIndxAxis_Z_Click(sender As System.Object, e As System.EventArgs) Handles Slct_ProgIndxAxis_Z.Click
        'インデックス、プログラム 選択(Z)
        If Slct_ProgIndxAxis_Z.Checked = True Then
            Slct_ProgIndxAxis_Z.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_ProgIndxAxis_Z.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub Slct_ProgIndxAxis_U_Click(sender As System.Object, e As System.EventArgs) Handles Slct_ProgIndxAxis_U.Click
        'インデックス、プログラム 選択(U)
        If Slct_ProgIndxAxis_U.Checked = True Then
            Slct_ProgIndxAxis_U.BackColor = ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_ProgIndxAxis_U.BackColor = SystemColors.Control
        End If

    End Sub

End Class
