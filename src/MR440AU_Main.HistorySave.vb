' Saves the software's current operating state to a text history file, and reads the
' line-termination setting back from such a file. Save_OperationHistory walks a top-level tag
' table and, for each entry, writes the tag line and then hands the same StreamWriter to a section
' writer. Each section writer walks its own table the same way, taking values from form controls
' and global state. Every table ends at an entry whose Kind is -1, and an unrecognised Kind stops
' the walk and makes the whole save return -1. On the reading side, Read_EOLTagInfo uses
' Search_TagPos to move the reader past a tag line and then parses the line after it, so tags must
' appear in the file in table order.
Imports System.Text
Imports System.IO
Imports MR440AUApp.MR440AU_Calc
Imports MR440AUApp.MR440AU_CommDef
Imports MR440AUApp.MR440AU_ComLib
Imports MR440AUApp.MR440AU_Mtn

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

#Region "File Access関連"
#End Region

    '++++++++++++++++++++操作履歴処理関数群+++++++++++++++++++++++++++++++
#Region "操作履歴処理(関数)"
    ''' <summary>
    ''' 操作履歴ファイルに記載されているTerminationCodeを検索し、TerminationCodeを読み出す
    ''' </summary>
    Private Function Read_EOLTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        ' Walks the termination-code tag table up to its Kind -1 entry. For each entry it searches
        ' forward for the tag, then parses the next line into gOpeHisInfo_TerminationCode. Returns
        ' the TagPos of the last entry handled, so -1 means that tag was not found or its value
        ' line was empty.
        Dim TagPos As Integer
        Dim Idx As Integer
        Dim LineStr As String = ""
        Dim split As String()
        Dim WkLoop As Integer
        Dim WkNum As Integer
        Dim WkStr As String = ""
        Dim ReadOk As Integer

        ReadOk = 1
        Idx = 0
        ' The loop stops at the sentinel entry whose Kind is -1, or earlier when a tag is missing
        ' or a symbolic value ends it.
        Do While (gMR440AU_OpeHis_TerminationCodeTagInfo(Idx).Kind <> -1)
            ' Search_TagPos consumes lines, so the reader is left just after the tag line and the
            ' ReadLine below gets the tag's value.
            TagPos = Search_TagPos(iOpeHisFile, gMR440AU_OpeHis_TerminationCodeTagInfo(Idx).Tag)
            If (TagPos = -1) Then
                Exit Do
            End If
            LineStr = iOpeHisFile.ReadLine
            ' ReadLine returns Nothing at end of file, and VB string equality treats Nothing as
            ' equal to "". So a blank line and end of file both land here and set TagPos to -1,
            ' but the loop still moves on to the next table entry.
            If (LineStr = "") Then
                TagPos = -1
            Else
                split = LineStr.ToString.Split(","c)
                '' データが1つの場合 Ex.vbCrLf
                If (split.Length = 1) Then
                    Select Case split(0)
                        Case "vbCrLf"
                            gOpeHisInfo_TerminationCode = vbCrLf
                        Case "vbLf"
                            gOpeHisInfo_TerminationCode = vbLf
                        Case "vbCr"
                            gOpeHisInfo_TerminationCode = vbCr
                        Case Else
                            gOpeHisInfo_TerminationCode = vbCrLf
                    End Select
                    Exit Do
                End If
                Try
                    '' データが複数の場合　Ex.13,10,65
                    For WkLoop = 0 To split.Length - 1
                        If (Integer.TryParse(split(WkLoop), WkNum)) Then
                            WkStr = WkStr & CStr(Chr(WkNum))
                        Else
                            gOpeHisInfo_TerminationCode = vbCrLf
                            Exit For
                        End If
                    Next
                    ' A partial parse discards the codes collected so far and falls back to CR+LF.
                    If (WkLoop <> split.Length) Then
                        gOpeHisInfo_TerminationCode = vbCrLf
                    Else
                        gOpeHisInfo_TerminationCode = WkStr
                    End If
                Catch ex As ArgumentException
                    gOpeHisInfo_TerminationCode = vbCrLf
                End Try
            End If
            Idx = Idx + 1
        Loop
        Read_EOLTagInfo = TagPos
    End Function

    ''' <summary>
    ''' オープン中の操作履歴ファイルは、オープン直後行の先頭で位置している状態とする
    ''' 先頭からTagが出力された行を検索する
    ''' </summary>
    ''' <param name="iOpeHisFile">検索する操作履歴ファイル</param>
    ''' <param name="iSearchStr">検索する文字列</param>
    Private Function Search_TagPos(ByVal iOpeHisFile As StreamReader, ByVal iSearchStr As String) As Integer
        ' Reads forward from the reader's current position, comparing each whole line with
        ' iSearchStr. Returns the zero-based count of lines read since the call began: a match on
        ' the first line read gives 0. End of file gives -1. The reader is left just after the
        ' matched line, or at end of file.
        Dim LineStr As String = ""
        Dim LineCnt As Integer = 0
        Dim TagPos As Integer = -1

        LineStr = iOpeHisFile.ReadLine

        ' ReadLine returns Nothing at end of stream, which ends the search with TagPos still -1.
        Do While (Not LineStr Is Nothing)
            If (LineStr = iSearchStr) Then
                TagPos = LineCnt
                Exit Do
            End If
            LineStr = iOpeHisFile.ReadLine
            ' LineCnt counts from where this call started, not from the top of the file, unless
            ' the reader was at the start.
            LineCnt = LineCnt + 1
        Loop

        Search_TagPos = TagPos

    End Function

    ''' <summary>
    ''' 現在のソフトウェアの動作状態を保存する
    ''' </summary>
    Private Function Save_OperationHistory(ByVal iSWStr As String, ByVal iMode As Integer) As Integer
        ' Builds the file name from the application data folder, OpeFolder, OpeFile, the SW string
        ' and the mode, then overwrites that file with the full history. Returns 1 on success and
        ' -1 when a section writer fails or the top-level table has an unknown Kind. Using closes
        ' the file either way, so lines written before a failure remain in it.
        Dim Ret As Integer
        Dim SWStr As String
        Dim ModeStr As String
        Dim FilePath As String
        Dim Idx As Integer

        SWStr = iSWStr
        ' An empty SW string becomes "X" so the name keeps that part. For example, iSWStr "" with
        ' iMode 2 ends the path with OpeFile & "XMode2.txt".
        If (SWStr = "") Then
            SWStr = "X"
        End If

        ' Only 2 selects Mode2; every other value, including 0 and negatives, is saved under
        ' Mode1.
        If (iMode = 1) Then
            ModeStr = "Mode1"
        ElseIf (iMode = 2) Then
            ModeStr = "Mode2"
        Else
            ModeStr = "Mode1"
        End If
        ' The parts are joined by plain concatenation, so any path separators must come from
        ' OpeFolder or OpeFile themselves.
        FilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & OpeFolder

        FilePath = FilePath & OpeFile
        FilePath = FilePath & SWStr
        FilePath = FilePath & ModeStr
        FilePath = FilePath & ".txt"
        Ret = 1

        ' The second argument, False, replaces any existing file instead of appending, and the
        ' text is encoded as Shift_JIS.
        Using sWriter As New StreamWriter(FilePath, False, Encoding.GetEncoding("Shift_JIS"))
            Idx = 0

            '' 操作履歴情報 書込み実行
            Do
                ' Each recognised Kind writes its tag line first and then that section's lines, so
                ' Search_TagPos can later find the section by its tag. Sections appear in the file
                ' in table order.
                Select Case (gMR440AU_OpeHis_LargeClassInfo(Idx).Kind)
                    Case -1       '' 大項目「-1」で、情報取得を終了
                        Exit Do
                    Case 20480
                        sWriter.WriteLine(gMR440AU_OpeHis_LargeClassInfo(Idx).Tag)
                        If (Save_EOLTagInfo(sWriter) = -1) Then
                            Ret = -1
                            Exit Do
                        End If
                    Case 4096
                        sWriter.WriteLine(gMR440AU_OpeHis_LargeClassInfo(Idx).Tag)
                        If (Save_MainTagInfo(sWriter) = -1) Then
                            Ret = -1
                            Exit Do
                        End If
                    Case 8192
                        sWriter.WriteLine(gMR440AU_OpeHis_LargeClassInfo(Idx).Tag)
                        If (Save_ScaleTagInfo(sWriter) = -1) Then
                            Ret = -1
                            Exit Do
                        End If
                    Case 12288
                        sWriter.WriteLine(gMR440AU_OpeHis_LargeClassInfo(Idx).Tag)
                        If (Save_InOutTagInfo(sWriter) = -1) Then
                            Ret = -1
                            Exit Do
                        End If
                    Case 16384
                        sWriter.WriteLine(gMR440AU_OpeHis_LargeClassInfo(Idx).Tag)
                        ' The return values of these two program writers are not checked, so this
                        ' section never sets Ret to -1.
                        SaveFile_Program(sWriter, False)
                        SaveFile_Program_Pulse(sWriter)
                    ' An unrecognised Kind ends the save with -1, and the lines already written
                    ' stay in the file.
                    Case Else
                        Ret = -1
                        Exit Do
                End Select
                Idx = Idx + 1
            Loop
        End Using

        Save_OperationHistory = Ret

    End Function

    ''' <summary>
    ''' Main情報をStreamWriterにて書込みを行う
    ''' </summary>
    Private Function Save_MainTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Walks the Main table the same way as the top level: tag line, then the sub-section's
        ' values. The first -1 from a sub-writer, or an unknown Kind, stops the walk and returns
        ' -1.
        Dim Ret As Integer
        Dim Idx As Integer

        Ret = 1
        Idx = 0
        Do
            Select Case (gMR440AU_OpeHis_MainTagInfo(Idx).Kind)
                Case -1          '' 大項目「-1」で、情報取得を終了
                    Exit Do
                Case 4352
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_MainTagInfo(Idx).Tag)
                    If (Save_Main_ComInfoTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case 4608
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_MainTagInfo(Idx).Tag)
                    If (Save_Main_SpeedModeTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case 4864
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_MainTagInfo(Idx).Tag)
                    If (Save_Main_HomeSearchTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case 5120
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_MainTagInfo(Idx).Tag)
                    If (Save_Main_JogTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case 5376
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_MainTagInfo(Idx).Tag)
                    If (Save_Main_IndexProgramTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case 5632
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_MainTagInfo(Idx).Tag)
                    ' Scan time has no sub-table, so its single value follows its tag line
                    ' directly.
                    iOpeHisFile.WriteLine(gMR440AU_MainScanTime.ToString)
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_MainTagInfo = Ret

    End Function

    ''' <summary>
    ''' COM,SW情報をStreamWriterにて書込みを行う
    ''' </summary>
    Private Function Save_Main_ComInfoTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Writes one bare value line per table entry, in table order, with no tag line of its own.
        ' Only the three known Kinds are accepted.
        Dim Ret As Integer
        Dim Idx As Integer
        Dim str As String

        Ret = 1
        Idx = 0

        Do
            Select Case (gMR440AU_OpeHis_Main_ComInfoTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 4368
                    iOpeHisFile.WriteLine(gMR440AU_Select.SWNo)
                Case 4384
                    ' For example, "COM3" is written as "3". Replace removes every occurrence of
                    ' the text, not just a prefix.
                    str = gMR440AU_Select.ComNo.Replace("COM", "")     ' 数値のみにする
                    iOpeHisFile.WriteLine(str)
                Case 4400
                    ' For example, "9600bps" is written as "9600".
                    str = gMR440AU_Select.Speed.Replace("bps", "")     ' 数値のみにする
                    iOpeHisFile.WriteLine(str)
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_Main_ComInfoTagInfo = Ret

    End Function

    ''' <summary>
    ''' SpeedModeに関するタグの出力を行う
    ''' </summary>
    Private Function Save_Main_SpeedModeTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Writes the selected speed axis as 1 to 4 (X, Y, Z, U), then the per-axis mode and rate
        ' as four comma-separated values each.
        Dim Ret As Integer
        Dim Idx As Integer
        Dim str As String
        Dim Index As Integer

        Ret = 1
        Idx = 0

        Do
            ' str is cleared on every pass so the text built for one entry does not carry into the
            ' next.
            str = ""
            Select Case (gMR440AU_OpeHis_Main_SpeedModeTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 4624
                    ' When none of the four axis buttons is checked, no line at all is written for
                    ' this entry.
                    If (Slct_SpeedAxis_X.Checked = True) Then
                        iOpeHisFile.WriteLine("1")
                    ElseIf (Slct_SpeedAxis_Y.Checked = True) Then
                        iOpeHisFile.WriteLine("2")
                    ElseIf (Slct_SpeedAxis_Z.Checked = True) Then
                        iOpeHisFile.WriteLine("3")
                    ElseIf (Slct_SpeedAxis_U.Checked = True) Then
                        iOpeHisFile.WriteLine("4")
                    End If
                Case 4640
                    ' SpeedInfo is read at indexes 1 to 4, and a comma follows every value but the
                    ' last. For example, modes 0, 1, 0, 2 are written as "0,1,0,2".
                    For Index = 1 To 4
                        str = str & SpeedInfo(Index).Mode.ToString
                        If (Index <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 4656
                    For Index = 1 To 4
                        str = str & SpeedInfo(Index).Rate.ToString
                        If (Index <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_Main_SpeedModeTagInfo = Ret

    End Function

    ''' <summary>
    ''' HomeSearchに関するタグの出力を行う
    ''' </summary>
    Private Function Save_Main_HomeSearchTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Writes one line of four 0/1 flags in X,Y,Z,U order. For example, with X and Z checked
        ' the line is "1,0,1,0".
        Dim Ret As Integer
        Dim Idx As Integer
        Dim str As String

        Ret = 1
        Idx = 0
        Do
            str = ""
            Select Case (gMR440AU_OpeHis_Main_HomeSearchTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 4880
                    If Slct_HomeSearchAxis_X.Checked = True Then
                        str = str & "1,"
                    Else
                        str = str & "0,"
                    End If
                    If Slct_HomeSearchAxis_Y.Checked = True Then
                        str = str & "1,"
                    Else
                        str = str & "0,"
                    End If
                    If Slct_HomeSearchAxis_Z.Checked = True Then
                        str = str & "1,"
                    Else
                        str = str & "0,"
                    End If
                    If Slct_HomeSearchAxis_U.Checked = True Then
                        str = str & "1"
                    Else
                        str = str & "0"
                    End If
                    iOpeHisFile.WriteLine(str)
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_Main_HomeSearchTagInfo = Ret

    End Function

    ''' <summary>
    ''' JOGに関するタグの出力を行う
    ''' </summary>
    Private Function Save_Main_JogTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Writes the jog mode as 1 (scan), 2 (continuous) or 3 (preset), then the preset and
        ' drive-speed boxes as four comma-separated values each.
        Dim Ret As Integer
        Dim Idx As Integer
        Dim str As String

        Ret = 1
        Idx = 0

        Do
            str = ""
            Select Case (gMR440AU_OpeHis_Main_JogTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 5136
                    ' If none of the three buttons is checked, str stays "" and an empty line is
                    ' written, unlike the speed-axis case, which writes nothing.
                    If (Slct_JogMode_Scan.Checked) Then
                        str = "1"
                    ElseIf (Slct_JogMode_Continuous.Checked) Then
                        str = "2"
                    ElseIf (Slct_JogMode_Preset.Checked) Then
                        str = "3"
                    End If
                    iOpeHisFile.WriteLine(str)
                Case 5152
                    ' The text boxes are written as typed, without checks, so a comma inside a box
                    ' would add a field to the line.
                    str = str & CStr(Set_Preset_X.Text) & ","
                    str = str & CStr(Set_Preset_Y.Text) & ","
                    str = str & CStr(Set_Preset_Z.Text) & ","
                    str = str & CStr(Set_Preset_U.Text)
                    iOpeHisFile.WriteLine(str)
                Case 5168
                    str = str & CStr(Set_DriveSpeed_X.Text) & ","
                    str = str & CStr(Set_DriveSpeed_Y.Text) & ","
                    str = str & CStr(Set_DriveSpeed_Z.Text) & ","
                    str = str & CStr(Set_DriveSpeed_U.Text)
                    iOpeHisFile.WriteLine(str)
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop


        Save_Main_JogTagInfo = Ret

    End Function

    ''' <summary>
    ''' IndexProgramに関するタグの出力を行う
    ''' </summary>
    Private Function Save_Main_IndexProgramTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Writes the program mode, the REG control's value, the four axis flags, and a fixed line
        ' of zeros.
        Dim Ret As Integer
        Dim Idx As Integer
        Dim str As String

        Ret = 1
        Idx = 0

        Do
            str = ""
            Select Case (gMR440AU_OpeHis_Main_IndexProgramTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 5392
                    ' Any Select_PrgMode other than 2 is saved as "1", matching the Mode1 fallback
                    ' used for the file name.
                    If (Select_PrgMode = 1) Then
                        str = "1"
                    ElseIf (Select_PrgMode = 2) Then
                        str = "2"
                    Else
                        str = "1"
                    End If
                    iOpeHisFile.WriteLine(str)
                Case 5408
                    ' The numeric control's Value is written through the WriteLine overload for
                    ' its type.
                    iOpeHisFile.WriteLine(Set_ProgIndx_REG.Value)
                Case 5424
                    ' Same X,Y,Z,U flag format as the home-search line. For example, only Y
                    ' checked gives "0,1,0,0".
                    If Slct_ProgIndxAxis_X.Checked = True Then
                        str = str & "1,"
                    Else
                        str = str & "0,"
                    End If
                    If Slct_ProgIndxAxis_Y.Checked = True Then
                        str = str & "1,"
                    Else
                        str = str & "0,"
                    End If
                    If Slct_ProgIndxAxis_Z.Checked = True Then
                        str = str & "1,"
                    Else
                        str = str & "0,"
                    End If
                    If Slct_ProgIndxAxis_U.Checked = True Then
                        str = str & "1"
                    Else
                        str = str & "0"
                    End If
                    iOpeHisFile.WriteLine(str)
                Case 5440
                    ' str is always "" here, so this entry always writes "0,0,0,0" whatever the
                    ' current state.
                    iOpeHisFile.WriteLine(str & "0,0,0,0")
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_Main_IndexProgramTagInfo = Ret

    End Function

    ''' <summary>
    ''' scaleクラスに関するタグの出力を行う
    ''' </summary>
    Private Function Save_ScaleTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Same tag-then-section walk as the top level, covering the unit-kind and unit-value
        ' sub-sections.
        Dim Ret As Integer
        Dim Idx As Integer

        Ret = 1
        Idx = 0

        Do
            Select Case (gMR440AU_OpeHis_ScaleTagInfo(Idx).Kind)
                Case -1         '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 8448
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_ScaleTagInfo(Idx).Tag)         ' Tagの出力
                    If (Save_Scale_UnitKindTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case 8704
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_ScaleTagInfo(Idx).Tag)
                    If (Save_Scale_UnitValueTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_ScaleTagInfo = Ret

    End Function

    ''' <summary>
    ''' slect UnitKindに関する出力を行う
    ''' </summary>
    Private Function Save_Scale_UnitKindTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Writes one line holding the unit selection for axes 1 to 4, mapped from 1–4 to 0–3.
        Dim Ret As Integer
        Dim Idx As Integer
        Dim str As String
        Dim Axis As Integer

        Ret = 1
        Idx = 0

        Do
            ' Checking for -1 ahead of the Select ends the walk exactly as the Case -1 does in the
            ' sibling writers.
            If (gMR440AU_OpeHis_Scale_UnitKindTagInfo(Idx).Kind = -1) Then                     '' 中項目「-1」で、情報取得を終了
                Exit Do
            End If
            Select Case (gMR440AU_OpeHis_Scale_UnitKindTagInfo(Idx).Kind)
                Case 8464
                    str = ""
                    For Axis = 1 To 4
                        ' Any Slct outside 1 to 4 is written as 0. For example, Slct values 2, 1,
                        ' 4, 7 give "1,0,3,0".
                        Select Case (gMR440AU_ScaleInfo(Axis).Slct)
                            Case 1 : str = str & "0"
                            Case 2 : str = str & "1"
                            Case 3 : str = str & "2"
                            Case 4 : str = str & "3"
                            Case Else : str = str & "0"
                        End Select
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_Scale_UnitKindTagInfo = Ret

    End Function

    ''' <summary>
    ''' UnitValueの様式に関する操作履歴を残す
    ''' </summary>
    Private Function Save_Scale_UnitValueTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Each of the four entries writes one slot of ValueOf1Pulse across all four axes. The 8720
        ' line holds slot 1 of axes 1 to 4, the 8736 line holds slot 2, and so on.
        Dim Ret As Integer
        Dim Idx As Integer
        Dim str As String
        Dim Axis As Integer

        Ret = 1
        Idx = 0

        Do
            Select Case (gMR440AU_OpeHis_Scale_UnitValueTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 8720
                    str = ""
                    For Axis = 1 To 4
                        ' The values are joined by commas in axis order, with no comma after axis
                        ' 4.
                        str = str & gMR440AU_ScaleInfo(Axis).ValueOf1Pulse(1).ToString
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 8736
                    str = ""
                    For Axis = 1 To 4
                        str = str & gMR440AU_ScaleInfo(Axis).ValueOf1Pulse(2).ToString
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 8752
                    str = ""
                    For Axis = 1 To 4
                        str = str & gMR440AU_ScaleInfo(Axis).ValueOf1Pulse(3).ToString
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 8768
                    str = ""
                    For Axis = 1 To 4
                        str = str & gMR440AU_ScaleInfo(Axis).ValueOf1Pulse(4).ToString
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_Scale_UnitValueTagInfo = Ret

    End Function

    ''' <summary>
    ''' 入出力に関するタグの出力を行う
    ''' </summary>
    Private Function Save_InOutTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Same tag-then-section walk for the four I/O sub-sections: input axis, output axis,
        ' extended input and extended output.
        Dim Ret As Integer
        Dim Idx As Integer

        Ret = 1
        Idx = 0

        Do
            Select Case (gMR440AU_OpeHis_InputOutputTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 12544
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_InputOutputTagInfo(Idx).Tag)
                    If (Save_InOut_InputAxisTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case 12800
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_InputOutputTagInfo(Idx).Tag)
                    If (Save_InOut_OutputAxisTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case 13056
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_InputOutputTagInfo(Idx).Tag)
                    If (Save_InOut_ExInputTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case 13312
                    iOpeHisFile.WriteLine(gMR440AU_OpeHis_InputOutputTagInfo(Idx).Tag)
                    If (Save_InOut_ExOutputTagInfo(iOpeHisFile) = -1) Then
                        Ret = -1
                        Exit Do
                    End If
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_InOutTagInfo = Ret

    End Function

    ''' <summary>
    ''' InputAxis関連IOに関するタグの出力を行う
    ''' </summary>
    Private Function Save_InOut_InputAxisTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Each entry writes one signal across axes 1 to 4 as comma-separated values, taken from
        ' the stored gOpeHisInfo_InOutInputAxis state rather than from controls.
        Dim Ret As Integer
        Dim Idx As Integer
        Dim Axis As Integer
        Dim str As String

        Ret = 1
        Idx = 0

        Do
            Select Case (gMR440AU_OpeHis_InputOutput_InputAxisTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 12560
                    str = ""
                    For Axis = 1 To 4
                        ' String & converts each stored value to text, so the line shows the
                        ' values as stored. For example, limits of 0, 1, 0, 0 give "0,1,0,0".
                        str = str & gOpeHisInfo_InOutInputAxis.Lmtp(Axis)
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 12576
                    str = ""
                    For Axis = 1 To 4
                        str = str & gOpeHisInfo_InOutInputAxis.Lmtm(Axis)
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 12592
                    str = ""
                    For Axis = 1 To 4
                        str = str & gOpeHisInfo_InOutInputAxis.Nhome(Axis)
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 12608
                    str = ""
                    For Axis = 1 To 4
                        str = str & gOpeHisInfo_InOutInputAxis.Home(Axis)
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 12624
                    str = ""
                    For Axis = 1 To 4
                        str = str & gOpeHisInfo_InOutInputAxis.Ecz(Axis)
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 12640
                    str = ""
                    For Axis = 1 To 4
                        str = str & gOpeHisInfo_InOutInputAxis.Inpos(Axis)
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 12656
                    str = ""
                    For Axis = 1 To 4
                        str = str & gOpeHisInfo_InOutInputAxis.Alarm(Axis)
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_InOut_InputAxisTagInfo = Ret

    End Function

    ''' <summary>
    ''' OutputAxis関連IOに関するタグの出力を行う
    ''' </summary>
    Private Function Save_InOut_OutputAxisTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Writes the two output signals, each as four comma-separated per-axis values, from
        ' gOpeHisInfo_InOutOutputAxis.
        Dim Ret As Integer
        Dim Idx As Integer
        Dim Axis As Integer
        Dim str As String

        Ret = 1
        Idx = 0

        Do
            Select Case (gMR440AU_OpeHis_InputOutput_OutputAxisTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 12816
                    str = ""
                    For Axis = 1 To 4
                        str = str & gOpeHisInfo_InOutOutputAxis.Out0(Axis)
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case 12832
                    str = ""
                    For Axis = 1 To 4
                        str = str & gOpeHisInfo_InOutOutputAxis.Out1(Axis)
                        If (Axis <= 3) Then
                            str = str & ","
                        End If
                    Next
                    iOpeHisFile.WriteLine(str)
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_InOut_OutputAxisTagInfo = Ret

    End Function

    ''' <summary>
    ''' 入力拡張IOに関するタグの出力を行う
    ''' </summary>
    Private Function Save_InOut_ExInputTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' Writes one extended-input value per line, Inp0 to Inp15. Which inputs appear, and in
        ' what order, is decided by the table entries and their Kind values.
        Dim Ret As Integer
        Dim Idx As Integer

        Ret = 1
        Idx = 0

        Do
            Select Case (gMR440AU_OpeHis_InputOutput_ExInputTagInfo(Idx).Kind)
                Case -1          '' 中項目「-1」で、情報取得を終了
                    Exit Do
                Case 13072
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp0)
                Case 13088
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp1)
                Case 13104
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp2)
                Case 13120
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp3)
                Case 13136
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp4)
                Case 13152
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp5)
                Case 13168
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp6)
                Case 13184
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp7)
                Case 13200
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp8)
                Case 13216
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp9)
                Case 13232
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp10)
                Case 13248
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp11)
                Case 13264
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp12)
                Case 13280
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp13)
                Case 13296
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp14)
                Case 13297
                    iOpeHisFile.WriteLine(gOpeHisInfo_InOutExInput.Inp15)
                ' An unknown Kind ends the walk with -1, and Save_InOutTagInfo passes that failure
                ' up to the save.
                Case Else
                    Ret = -1
                    Exit Do
            End Select
            Idx = Idx + 1
        Loop

        Save_InOut_ExInputTagInfo = Ret

    End Function
#End Region
End Class
