' Restores the form's saved operating settings from a per-mode Shift_JIS text file in the user's
' application-data folder, then applies them to form controls and shared state.
' Read_OperationHistory builds the file name and walks the large-class tag table in order. For
' each entry it finds the tag with Search_TagPos and hands the same StreamReader to a section
' parser such as Read_MainTagInfo, which fills the gOpeHisInfo_* globals. Once parsing succeeds,
' those globals are copied into radio buttons, numeric inputs, SpeedInfo, PresetInfo and
' gMR440AU_ScaleInfo. Every tag table is walked until an entry whose Kind is DEF_OPEHIS_TAG_END,
' and the reader is never rewound here, so sections are consumed in table order.
' Read_DisConnectOperationHistory only checks whether the "X" file exists and reports its last
' write time.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns DEF_SUCCEED, or DEF_SERACH_TAG_NONE when a tag or section is missing; in that case
    ''' it stops before any control or shared state is changed. iSWStr picks the file-name suffix
    ''' and also decides whether DispSpeedInfo_SpeedData is called later, because the original
    ''' argument is tested there, not SWStr.
    ''' </summary>
    Public Function Read_OperationHistory(ByVal iSWStr As String, ByVal iMode As Integer) As Integer
        Dim ret As Integer
        Dim i As Integer
        Dim rtn As Integer
        Dim FileName As String
        Dim hFile As System.IO.FileStream
        Dim SWStr As String
        Dim ModeStr As String
        Dim FilePath As String
        ' x is the 1-based axis index and primeMode the per-axis value passed to
        ' DispSpeedInfo_SpeedData; set_val is the chosen speed mode, and rwmode is reused as the
        ' axis loop counter.
        Dim x, rwmode, set_val, primeMode As Integer

        SWStr = iSWStr

        ' An empty selector maps to "X", which makes this read the same file that
        ' Read_DisConnectOperationHistory checks.
        If SWStr = "" Then
            SWStr = "X"
        End If

        ' Only 2 selects Mode2; any other value, for example 0 or 3, falls back to Mode1.
        If iMode = 1 Then
            ModeStr = "Mode1"
        ElseIf iMode = 2 Then
            ModeStr = "Mode2"
        Else
            ModeStr = "Mode1"
        End If

        ' The path is plain concatenation with no separator inserted, so any separator must
        ' already be part of OpeFolder or OpeFile; iSWStr "" with iMode 2 ends in OpeFile &
        ' "XMode2.txt".
        FilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & OpeFolder
        FileName = FilePath
        FileName = FileName & OpeFile
        FileName = FileName & SWStr
        FileName = FileName & ModeStr
        FileName = FileName & ".txt"

        ret = DEF_SUCCEED
        ' Creating the folder first lets File.Create below succeed on a first run.
        If System.IO.Directory.Exists(FilePath) = False Then
            System.IO.Directory.CreateDirectory(FilePath)
        End If

        ' A missing file is created empty and closed at once so no handle stays open, and the
        ' function returns DEF_SUCCEED without applying anything; controls keep their current
        ' values.
        If Not File.Exists(FileName) Then
            hFile = System.IO.File.Create(FileName)
            If Not hFile Is Nothing Then
                hFile.Close()
            End If
            Read_OperationHistory = ret
            Exit Function
        Else
            'ファイルを読み込みモードで開く
            Using reader = New System.IO.StreamReader(FileName, System.Text.Encoding.GetEncoding("Shift_JIS"))
                'ファイルの終わりまで１行ずつ読み込む
                i = 0
                ' Each pass takes the next large-class entry, finds its tag in the file, then lets
                ' the section parser consume the lines after it; the loop ends at the end entry, a
                ' missing tag, a failed section, or an unknown Kind.
                Do
                    'データの終わり？
                    If gMR440AU_OpeHis_LargeClassInfo(i).Kind = DEF_OPEHIS_TAG_END Then
                        Exit Do
                    End If
                    'TAG情報が記録されているか？
                    rtn = Search_TagPos(reader, gMR440AU_OpeHis_LargeClassInfo(i).Tag)
                    ' rtn keeps DEF_SERACH_TAG_NONE after Exit Do, and the check after the Using
                    ' block relies on it to skip all UI updates.
                    If rtn = DEF_SERACH_TAG_NONE Then
                        Exit Do
                    End If

                    'TAG種類別処理
                    Select Case gMR440AU_OpeHis_LargeClassInfo(i).Kind
                        Case OperationHistory.Main
                            rtn = Read_MainTagInfo(reader)
                            If rtn = DEF_SERACH_TAG_NONE Then
                                Exit Do
                            End If

                        Case OperationHistory.Scale
                            rtn = Read_ScaleTagInfo(reader)
                            If rtn = DEF_SERACH_TAG_NONE Then
                                Exit Do
                            End If

                        Case OperationHistory.InOut
                            rtn = Read_InOutTagInfo(reader)
                            If rtn = DEF_SERACH_TAG_NONE Then
                                Exit Do
                            End If

                        ' A missing end-of-line section is not fatal: the termination code falls
                        ' back to CR+LF and the loop moves on to the next entry.
                        Case OperationHistory.TerminationCode
                            rtn = Read_EOLTagInfo(reader)
                            If rtn = DEF_SERACH_TAG_NONE Then
                                gOpeHisInfo_TerminationCode = vbCrLf
                            End If

                        ' Return values of the two program readers are ignored, so rtn still holds
                        ' the Search_TagPos result for this entry.
                        Case OperationHistory.Program
                            'プログラム情報を読み込む
                            'パルス数工程は数値
                            '座標値工程パルス数
                            ReadHisOpeFile_Program(reader)
                            ReadHisOpeFile_Program_Pulse(reader)

                        Case DEF_OPEHIS_TAG_END
                            Exit Do

                        Case Else
                            Exit Do
                    End Select

                    i = i + 1
                Loop
            End Using
        End If

        ' Returning here keeps a partly read file from being applied to the form.
        If rtn = DEF_SERACH_TAG_NONE Then
            Read_OperationHistory = rtn
            Exit Function
        End If

        'ターミネーションコード
        mMR440AU_EOL = gOpeHisInfo_TerminationCode

        ' If AxisSlct is outside 1 to 4, no axis case matches, so x stays 0, no axis button
        ' changes, and the lookups below use index 0 of the per-axis arrays.
        set_val = -1
        x = 0
        primeMode = 1
        ModeStr = "X-Axis Speed Mode Setting"
        ' Each case checks exactly one axis button, colors it light green, resets the other three
        ' to the system control color, and sets primeMode to 1, 2, 4 or 8 for X, Y, Z or U.
        Select Case gOpeHisInfo_MainSpeedMode.AxisSlct
            Case 1
                Slct_SpeedAxis_X.Checked = True
                Slct_SpeedAxis_Y.Checked = False
                Slct_SpeedAxis_Z.Checked = False
                Slct_SpeedAxis_U.Checked = False
                Slct_SpeedAxis_X.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedAxis_Y.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedAxis_Z.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedAxis_U.BackColor = System.Drawing.SystemColors.Control
                x = 1
                primeMode = 1
                ModeStr = "X-Axis Speed Mode Setting"
            Case 2
                Slct_SpeedAxis_X.Checked = False
                Slct_SpeedAxis_Y.Checked = True
                Slct_SpeedAxis_Z.Checked = False
                Slct_SpeedAxis_U.Checked = False
                Slct_SpeedAxis_X.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedAxis_Y.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedAxis_Z.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedAxis_U.BackColor = System.Drawing.SystemColors.Control
                x = 2
                primeMode = 2
                ModeStr = "Y-Axis Speed Mode Setting"
            Case 3
                Slct_SpeedAxis_X.Checked = False
                Slct_SpeedAxis_Y.Checked = False
                Slct_SpeedAxis_Z.Checked = True
                Slct_SpeedAxis_U.Checked = False
                Slct_SpeedAxis_X.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedAxis_Y.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedAxis_Z.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedAxis_U.BackColor = System.Drawing.SystemColors.Control
                x = 3
                primeMode = 4
                ModeStr = "Z-Axis Speed Mode Setting"
            Case 4
                Slct_SpeedAxis_X.Checked = False
                Slct_SpeedAxis_Y.Checked = False
                Slct_SpeedAxis_Z.Checked = False
                Slct_SpeedAxis_U.Checked = True
                Slct_SpeedAxis_X.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedAxis_Y.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedAxis_Z.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedAxis_U.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                x = 4
                primeMode = 8
                ModeStr = "U-Axis Speed Mode Setting"
        End Select

        ' Speed modes 1 to 5 are taken as they are and anything else becomes 1. For example,
        ' AxisSlct 2 with SpeedSlct(2) = 3 gives DispSpeedInfo_SpeedData(2, 3), SpeedInfo(2).Mode
        ' = 3 and the Mode 3 button highlighted.
        Select Case gOpeHisInfo_MainSpeedMode.SpeedSlct(x)
            Case 1
                If iSWStr <> "" Then
                    DispSpeedInfo_SpeedData(primeMode, 1)
                End If

                SpeedInfo(x).Mode = 1
                set_val = 1
            Case 2
                If iSWStr <> "" Then
                    DispSpeedInfo_SpeedData(primeMode, 2)
                End If
                SpeedInfo(x).Mode = 2
                set_val = 2
            Case 3
                If iSWStr <> "" Then
                    DispSpeedInfo_SpeedData(primeMode, 3)
                End If
                SpeedInfo(x).Mode = 3
                set_val = 3
            Case 4
                If iSWStr <> "" Then
                    DispSpeedInfo_SpeedData(primeMode, 4)
                End If
                SpeedInfo(x).Mode = 4
                set_val = 4
            Case 5
                If iSWStr <> "" Then
                    DispSpeedInfo_SpeedData(primeMode, 5)
                End If
                SpeedInfo(x).Mode = 5
                set_val = 5
            Case Else
                If iSWStr <> "" Then
                    DispSpeedInfo_SpeedData(primeMode, 1)
                End If
                SpeedInfo(x).Mode = 1
                set_val = 1
        End Select

        ' The saved rate index is assigned unchecked; an index outside the control's item range
        ' throws instead of being clamped.
        Slct_SpeedUpDown_Rate.SelectedIndex = gOpeHisInfo_MainSpeedMode.SpeedUpDown(x)

        ' set_val is always 1 to 5 by this point, so exactly one speed-mode button ends up checked
        ' and highlighted.
        Disp_SelectSpeed_Axis.Text = ModeStr
        Select Case set_val
            Case 1
                Slct_SpeedMode_1.Checked = True
                Slct_SpeedMode_2.Checked = False
                Slct_SpeedMode_3.Checked = False
                Slct_SpeedMode_4.Checked = False
                Slct_SpeedMode_5.Checked = False
                Slct_SpeedMode_1.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedMode_2.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_3.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_4.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_5.BackColor = System.Drawing.SystemColors.Control
            Case 2
                Slct_SpeedMode_1.Checked = False
                Slct_SpeedMode_2.Checked = True
                Slct_SpeedMode_3.Checked = False
                Slct_SpeedMode_4.Checked = False
                Slct_SpeedMode_5.Checked = False
                Slct_SpeedMode_1.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_2.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedMode_3.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_4.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_5.BackColor = System.Drawing.SystemColors.Control
            Case 3
                Slct_SpeedMode_1.Checked = False
                Slct_SpeedMode_2.Checked = False
                Slct_SpeedMode_3.Checked = True
                Slct_SpeedMode_4.Checked = False
                Slct_SpeedMode_5.Checked = False
                Slct_SpeedMode_1.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_2.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_3.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedMode_4.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_5.BackColor = System.Drawing.SystemColors.Control
            Case 4
                Slct_SpeedMode_1.Checked = False
                Slct_SpeedMode_2.Checked = False
                Slct_SpeedMode_3.Checked = False
                Slct_SpeedMode_4.Checked = True
                Slct_SpeedMode_5.Checked = False
                Slct_SpeedMode_1.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_2.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_3.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_4.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedMode_5.BackColor = System.Drawing.SystemColors.Control
            Case 5
                Slct_SpeedMode_1.Checked = False
                Slct_SpeedMode_2.Checked = False
                Slct_SpeedMode_3.Checked = False
                Slct_SpeedMode_4.Checked = False
                Slct_SpeedMode_5.Checked = True
                Slct_SpeedMode_1.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_2.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_3.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_4.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_5.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
            Case Else
                Slct_SpeedMode_1.Checked = True
                Slct_SpeedMode_2.Checked = False
                Slct_SpeedMode_3.Checked = False
                Slct_SpeedMode_4.Checked = False
                Slct_SpeedMode_5.Checked = False
                Slct_SpeedMode_1.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
                Slct_SpeedMode_2.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_3.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_4.BackColor = System.Drawing.SystemColors.Control
                Slct_SpeedMode_5.BackColor = System.Drawing.SystemColors.Control
        End Select

        ' Copies the raw values of all four axes, which overwrites the SpeedInfo(x).Mode set above
        ' with the unmapped file value; the two agree whenever the value is 1 to 5.
        For i = 1 To 4
            SpeedInfo(i).Mode = gOpeHisInfo_MainSpeedMode.SpeedSlct(i)
            SpeedInfo(i).Rate = gOpeHisInfo_MainSpeedMode.SpeedUpDown(i)
        Next i

        ' Home-search axes are independent check states; only a stored value of exactly 1 counts
        ' as selected.
        If gOpeHisInfo_MainHomeSearch.HAxisSlct(1) = 1 Then
            Slct_HomeSearchAxis_X.Checked = True
            Slct_HomeSearchAxis_X.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_HomeSearchAxis_X.Checked = False
            Slct_HomeSearchAxis_X.BackColor = System.Drawing.SystemColors.Control
        End If
        If gOpeHisInfo_MainHomeSearch.HAxisSlct(2) = 1 Then
            Slct_HomeSearchAxis_Y.Checked = True
            Slct_HomeSearchAxis_Y.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_HomeSearchAxis_Y.Checked = False
            Slct_HomeSearchAxis_Y.BackColor = System.Drawing.SystemColors.Control
        End If
        If gOpeHisInfo_MainHomeSearch.HAxisSlct(3) = 1 Then
            Slct_HomeSearchAxis_Z.Checked = True
            Slct_HomeSearchAxis_Z.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_HomeSearchAxis_Z.Checked = False
            Slct_HomeSearchAxis_Z.BackColor = System.Drawing.SystemColors.Control
        End If
        If gOpeHisInfo_MainHomeSearch.HAxisSlct(4) = 1 Then
            Slct_HomeSearchAxis_U.Checked = True
            Slct_HomeSearchAxis_U.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_HomeSearchAxis_U.Checked = False
            Slct_HomeSearchAxis_U.BackColor = System.Drawing.SystemColors.Control
        End If

        ' Jog modes 1 to 3 are kept and others become 1; Select_JogMode must be set before
        ' Set_SelectJogModeDisp, which refreshes the display.
        Select Case gOpeHisInfo_MainJog.JogMode
            Case 1

                Select_JogMode = 1
            Case 2
                Select_JogMode = 2
            Case 3
                Select_JogMode = 3
            Case Else
                Select_JogMode = 1
        End Select
        Set_SelectJogModeDisp()

        ' Assigning a Value outside the control's Minimum to Maximum range throws, so saved jog
        ' speeds must fit the control limits.
        Set_DriveSpeed_X.Value = CDec(gOpeHisInfo_MainJog.JogSpeed(1).ToString)
        Set_DriveSpeed_Y.Value = CDec(gOpeHisInfo_MainJog.JogSpeed(2).ToString)
        Set_DriveSpeed_Z.Value = CDec(gOpeHisInfo_MainJog.JogSpeed(3).ToString)
        Set_DriveSpeed_U.Value = CDec(gOpeHisInfo_MainJog.JogSpeed(4).ToString)

        ' The jog speeds are also stored as element 5 of each axis's DV array in SpeedInfo.
        For rwmode = 1 To 4
            SpeedInfo(rwmode).DV(5) = gOpeHisInfo_MainJog.JogSpeed(rwmode)
        Next rwmode

        ' Any IdxPrgMode other than 1 selects program mode; Step_ProgIndx is disabled only in
        ' index mode, and the program branch leaves its Enabled state as it was.
        If gOpeHisInfo_MainIndexProgram.IdxPrgMode = 1 Then
            Select_PrgMode = 1
            Slct_PrgMode_Index.Checked = True
            Slct_PrgMode_Index.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
            Slct_PrgMode_Program.BackColor = System.Drawing.SystemColors.Control
            Step_ProgIndx.Enabled = False
        Else
            Select_PrgMode = 2
            Slct_PrgMode_Program.Checked = True
            Slct_PrgMode_Index.BackColor = System.Drawing.SystemColors.Control
            Slct_PrgMode_Program.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
        End If
        ' Maximum is set before Value so that a saved register up to gProgramMax - 1 is accepted;
        ' with gProgramMax 100, the highest allowed register is 99.
        Set_ProgIndx_REG.Maximum = CDec(mMR440AU_ProgramEdit.gProgramMax - 1)
        Set_ProgIndx_REG.Value = CDec(gOpeHisInfo_MainIndexProgram.IdxPrgReg)

        If gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(1) = 1 Then
            Slct_ProgIndxAxis_X.Checked = True
            Slct_ProgIndxAxis_X.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_ProgIndxAxis_X.Checked = False
            Slct_ProgIndxAxis_X.BackColor = System.Drawing.SystemColors.Control
        End If
        If gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(2) = 1 Then
            Slct_ProgIndxAxis_Y.Checked = True
            Slct_ProgIndxAxis_Y.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_ProgIndxAxis_Y.Checked = False
            Slct_ProgIndxAxis_Y.BackColor = System.Drawing.SystemColors.Control
        End If
        If gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(3) = 1 Then
            Slct_ProgIndxAxis_Z.Checked = True
            Slct_ProgIndxAxis_Z.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_ProgIndxAxis_Z.Checked = False
            Slct_ProgIndxAxis_Z.BackColor = System.Drawing.SystemColors.Control
        End If
        If gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(4) = 1 Then
            Slct_ProgIndxAxis_U.Checked = True
            Slct_ProgIndxAxis_U.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(128, 255, 128))
        Else
            Slct_ProgIndxAxis_U.Checked = False
            Slct_ProgIndxAxis_U.BackColor = System.Drawing.SystemColors.Control
        End If

        ' The saved scan time is also used directly as the polling timer interval in milliseconds.
        gMR440AU_MainScanTime = gOpeHisInfo_MainScanTime
        ReadReq_Timer.Interval = gMR440AU_MainScanTime

        'Scale Info
        For rwmode = 1 To 4
            ' Unknown unit codes fall back to pulse, and Slct and BefSlct are set equal so that no
            ' unit change is pending after loading.
            Select Case gOpeHisInfo_ScaleUnitKind.Slct(rwmode)
                Case DEF_UNIT_KIND_PULSE
                    gMR440AU_ScaleInfo(rwmode).Slct = UnitInfo.Pulse
                    gMR440AU_ScaleInfo(rwmode).BefSlct = UnitInfo.Pulse
                Case DEF_UNIT_KIND_MM
                    gMR440AU_ScaleInfo(rwmode).Slct = UnitInfo.mm
                    gMR440AU_ScaleInfo(rwmode).BefSlct = UnitInfo.mm
                Case DEF_UNIT_KIND_UM
                    gMR440AU_ScaleInfo(rwmode).Slct = UnitInfo.um
                    gMR440AU_ScaleInfo(rwmode).BefSlct = UnitInfo.um
                Case DEF_UNIT_KIND_INCH
                    gMR440AU_ScaleInfo(rwmode).Slct = UnitInfo.inch
                    gMR440AU_ScaleInfo(rwmode).BefSlct = UnitInfo.inch
                Case Else
                    gMR440AU_ScaleInfo(rwmode).Slct = UnitInfo.Pulse
                    gMR440AU_ScaleInfo(rwmode).BefSlct = UnitInfo.Pulse
            End Select
        Next rwmode

        ' These are the per-axis values of one pulse in each unit; they must be filled before the
        ' preset conversion below divides by them.
        For rwmode = 1 To 4
            gMR440AU_ScaleInfo(rwmode).ValueOf1Pulse(UnitInfo.Pulse) = gOpeHisInfo_ScaleUnitValue.pulse(rwmode)
            gMR440AU_ScaleInfo(rwmode).ValueOf1Pulse(UnitInfo.mm) = gOpeHisInfo_ScaleUnitValue.mm(rwmode)
            gMR440AU_ScaleInfo(rwmode).ValueOf1Pulse(UnitInfo.um) = gOpeHisInfo_ScaleUnitValue.um(rwmode)
            gMR440AU_ScaleInfo(rwmode).ValueOf1Pulse(UnitInfo.inch) = gOpeHisInfo_ScaleUnitValue.inch(rwmode)
        Next rwmode

        ' Saved presets are in each axis's selected unit and are turned back into pulses by
        ' dividing by the value of one pulse; a mm axis at 0.005 mm per pulse with preset 10 gives
        ' 2000 pulses.
        For rwmode = 1 To 4
            Select Case gMR440AU_ScaleInfo(rwmode).Slct
                Case UnitInfo.Pulse
                    PresetInfo(rwmode).Pulse = gOpeHisInfo_MainJog.JogPreset(rwmode)
                Case UnitInfo.mm
                    PresetInfo(rwmode).Pulse = gOpeHisInfo_MainJog.JogPreset(rwmode) / gMR440AU_ScaleInfo(rwmode).ValueOf1Pulse(UnitInfo.mm)
                Case UnitInfo.um
                    PresetInfo(rwmode).Pulse = gOpeHisInfo_MainJog.JogPreset(rwmode) / gMR440AU_ScaleInfo(rwmode).ValueOf1Pulse(UnitInfo.um)
                Case UnitInfo.inch
                    PresetInfo(rwmode).Pulse = gOpeHisInfo_MainJog.JogPreset(rwmode) / gMR440AU_ScaleInfo(rwmode).ValueOf1Pulse(UnitInfo.inch)
                Case Else
                    PresetInfo(rwmode).Pulse = gOpeHisInfo_MainJog.JogPreset(rwmode)
            End Select
        Next rwmode
        ' With PresetInfo now in pulses, the scaled preset values are recalculated and the preset
        ' and position displays are refreshed.
        CalPresetInfo_Scale()
        DispPresetInfo_PresetData()
        DispUnit_PositionData()

        ' ret is still DEF_SUCCEED here, because every failure path has already returned.
        Read_OperationHistory = ret

    End Function

    ''' <summary>
    ''' Always checks the "X" file for the given mode. It returns True and sets oTime to the file's
    ''' last write time when the file exists; otherwise it returns False and leaves oTime unchanged.
    ''' It creates the folder as a side effect but never the file.
    ''' </summary>
    Public Function Read_DisConnectOperationHistory(ByVal iMode As Integer, ByRef oTime As Date) As Boolean
        Dim ret As Boolean
        Dim FileName As String
        Dim SWStr As String
        Dim FilePath As String
        Dim ModeStr As String

        SWStr = "X"
        If iMode = 1 Then
            ModeStr = "Mode1"
        ElseIf iMode = 2 Then
            ModeStr = "Mode2"
        Else
            ModeStr = "Mode1"
        End If
        FilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & OpeFolder
        FileName = FilePath
        FileName = FileName & OpeFile
        FileName = FileName & SWStr
        FileName = FileName & ModeStr
        FileName = FileName & ".txt"

        ret = False
        If System.IO.Directory.Exists(FilePath) = False Then
            System.IO.Directory.CreateDirectory(FilePath)
        End If

        If Not File.Exists(FileName) Then
            ret = False
        Else
            ret = True
            oTime = File.GetLastWriteTime(FileName)
        End If
        Read_DisConnectOperationHistory = ret
    End Function

    ''' <summary>
    ''' Walks the main sub-tag table in the same pattern as the caller and returns the last rtn.
    ''' DEF_SERACH_TAG_NONE from a missing sub-tag or a failed sub-section makes
    ''' Read_OperationHistory stop as well.
    ''' </summary>
    Private Function Read_MainTagInfo(ByVal iOpeHisFile As System.IO.StreamReader) As Integer
        Dim ret As Integer
        Dim i As Integer
        Dim rtn As Integer

        ret = DEF_SUCCEED

        i = 0
        Do
            If gMR440AU_OpeHis_MainTagInfo(i).Kind = DEF_OPEHIS_TAG_END Then
                Exit Do                                                                         'SUB TAG情報の終了
            End If
            rtn = Search_TagPos(iOpeHisFile, gMR440AU_OpeHis_MainTagInfo(i).Tag)
            If rtn = DEF_SERACH_TAG_NONE Then
                Exit Do                                                                         'TAG情報が記録されていないので終了
            End If
            Select Case gMR440AU_OpeHis_MainTagInfo(i).Kind
                Case OperationHistory.ComInfo
                    rtn = Read_Main_ComInfoTagInfo(iOpeHisFile)
                    If rtn = DEF_SERACH_TAG_NONE Then
                        Exit Do
                    End If
                Case OperationHistory.SpeedMode
                    rtn = Read_Main_SpeedModeTagInfo(iOpeHisFile)
                    If rtn = DEF_SERACH_TAG_NONE Then
                        Exit Do
                    End If
                Case OperationHistory.HomeSearch
                    rtn = Read_Main_HomeSearchTagInfo(iOpeHisFile)
                    If rtn = DEF_SERACH_TAG_NONE Then
                        Exit Do
                    End If
                Case OperationHistory.Jog
                    rtn = Read_Main_JogTagInfo(iOpeHisFile)
                    If rtn = DEF_SERACH_TAG_NONE Then
                        Exit Do
                    End If
                Case OperationHistory.IndexProgram
                    rtn = Read_Main_IndexProgramTagInfo(iOpeHisFile)
                    If rtn = DEF_SERACH_TAG_NONE Then
                        Exit Do
                    End If
                Case OperationHistory.ScanTime
                    ' The scan time is read from the single line after its tag; CInt throws
                    ' InvalidCastException on an empty or non-numeric line.
                    gOpeHisInfo_MainScanTime = CInt(iOpeHisFile.ReadLine())

                ' An unknown Kind stops the loop, but rtn still holds the successful Search_TagPos
                ' result, so the caller continues.
                Case Else
                    Exit Do
            End Select
            i = i + 1
        Loop
        Read_MainTagInfo = rtn

    End Function

    ''' <summary>
    ''' Reads one line per table entry in order without searching for tags, so SW, COM and COMSpeed
    ''' must be on consecutive lines after the section tag. An empty line leaves the previous global
    ''' value unchanged, and an unknown Kind returns DEF_SERACH_TAG_NONE.
    ''' </summary>
    Private Function Read_Main_ComInfoTagInfo(ByVal iOpeHisFile As System.IO.StreamReader) As Integer
        Dim ret As Integer
        Dim i As Integer
        Dim tmpStr As String

        tmpStr = ""
        ret = DEF_SUCCEED

        i = 0
        Do
            If gMR440AU_OpeHis_Main_ComInfoTagInfo(i).Kind = DEF_OPEHIS_TAG_END Then
                Exit Do                                                                         'SUB TAG情報の終了
            End If

            Select Case gMR440AU_OpeHis_Main_ComInfoTagInfo(i).Kind
                Case OperationHistory.SW
                    tmpStr = iOpeHisFile.ReadLine()
                    If tmpStr <> "" Then
                        gOpeHisInfo_MainComInfo.SW = CInt(tmpStr)
                    End If


                Case OperationHistory.COM
                    tmpStr = iOpeHisFile.ReadLine()
                    If tmpStr <> "" Then
                        gOpeHisInfo_MainComInfo.COM = CInt(tmpStr)
                    End If

                Case OperationHistory.COMSpeed
                    tmpStr = iOpeHisFile.ReadLine()
                    If tmpStr <> "" Then
                        gOpeHisInfo_MainComInfo.COMSpeed = CInt(tmpStr)
                    End If

                Case Else
                    ret = DEF_SERACH_TAG_NONE
                    Exit Do
            End Select
            i = i + 1
            tmpStr = ""
        Loop
        Read_Main_ComInfoTagInfo = ret
        Exit Function

    End Function

    ''' <summary>
    ''' Reads sequentially like the ComInfo parser: AxisSlct is one integer, while SpeedSlct and
    ''' SpeedUpDown are comma-separated lines holding the X, Y, Z and U values, stored at indexes 1
    ''' to 4.
    ''' </summary>
    Private Function Read_Main_SpeedModeTagInfo(ByVal iOpeHisFile As System.IO.StreamReader) As Integer
        Dim ret As Integer
        Dim i As Integer
        Dim tmpStr As String
        Dim strSpaced() As String


        tmpStr = ""
        ret = DEF_SUCCEED

        i = 0
        Do
            If gMR440AU_OpeHis_Main_SpeedModeTagInfo(i).Kind = DEF_OPEHIS_TAG_END Then
                Exit Do                                                                         'SUB TAG情報の終了
            End If

            Select Case gMR440AU_OpeHis_Main_SpeedModeTagInfo(i).Kind
                Case OperationHistory.AxisSlct
                    tmpStr = iOpeHisFile.ReadLine()
                    gOpeHisInfo_MainSpeedMode.AxisSlct = CInt(tmpStr)
                Case OperationHistory.SpeedSlct
                    tmpStr = iOpeHisFile.ReadLine()
                    ' "2,1,5,3" gives SpeedSlct(1) = 2 through SpeedSlct(4) = 3. There is no
                    ' empty-line check here: fewer than four fields throws
                    ' IndexOutOfRangeException, extra fields are ignored, and a non-numeric field
                    ' makes CInt throw.
                    strSpaced = tmpStr.ToString.Split(",")
                    gOpeHisInfo_MainSpeedMode.SpeedSlct(1) = CInt(strSpaced(0))
                    gOpeHisInfo_MainSpeedMode.SpeedSlct(2) = CInt(strSpaced(1))
                    gOpeHisInfo_MainSpeedMode.SpeedSlct(3) = CInt(strSpaced(2))
                    gOpeHisInfo_MainSpeedMode.SpeedSlct(4) = CInt(strSpaced(3))

                Case OperationHistory.SpeedUpDown
                    tmpStr = iOpeHisFile.ReadLine()
                    strSpaced = tmpStr.ToString.Split(",")
                    gOpeHisInfo_MainSpeedMode.SpeedUpDown(1) = CInt(strSpaced(0))
                    gOpeHisInfo_MainSpeedMode.SpeedUpDown(2) = CInt(strSpaced(1))
                    gOpeHisInfo_MainSpeedMode.SpeedUpDown(3) = CInt(strSpaced(2))
                    gOpeHisInfo_MainSpeedMode.SpeedUpDown(4) = CInt(strSpaced(3))
                ' Any Kind other than the three speed entries marks the section as missing, which
                ' stops Read_MainTagInfo and then Read_OperationHistory.
                Case Else
                    ret = DEF_SERACH_TAG_NONE
                    Exit Do
            End Select

            i = i + 1
        Loop
        Read_Main_SpeedModeTagInfo = ret

    End Function

End Class
