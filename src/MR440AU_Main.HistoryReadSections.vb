' Loads a saved operation-history text file back into the global gOpeHisInfo_* structures and into
' the program-edit form's grid. Each leaf Read_*TagInfo reader walks a global table of Kind
' entries ended by Kind = -1. For every entry, in table order, it consumes one line from the
' shared StreamReader, so the file's lines must follow that order exactly. Read_ScaleTagInfo and
' Read_InOutTagInfo first move the reader with Search_TagPos to each entry's Tag, then pass it to
' a leaf reader. The two ReadHisOpeFile_Program functions scan for a marker line and split each
' record with replaceColon before filling cells.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

#Region "操作履歴"

    ''' <summary>
    ''' Reads the home-search settings from the reader's current position, one line per
    ''' gMR440AU_OpeHis_Main_HomeSearchTagInfo entry, without searching for a tag first. It returns
    ''' 1 when the Kind = -1 terminator is reached and -1 at the first Kind it does not handle.
    ''' Lines read for earlier entries stay consumed and their values stay stored.
    ''' </summary>
    Private Function Read_Main_HomeSearchTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer
        Dim strRead As String
        Dim str() As String

        ' This is the default result, and only the Case Else branch changes it, so a conversion
        ' error throws out of the function rather than producing -1.
        Read_Main_HomeSearchTagInfo = 1

        intRtn = TRUE
        intWk_Ptr = 0
        Do
            ' The table must end with a Kind = -1 entry; without one the pointer walks past the
            ' end of the array.
            If gMR440AU_OpeHis_Main_HomeSearchTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            Imr = gMR440AU_OpeHis_Main_HomeSearchTagInfo(intWk_Ptr).Kind
            Select Case Imr
                Case &H1310 'EA14H
                    ' The line needs at least four comma-separated integers: "1,0,1,0" sets
                    ' HAxisSlct(1..4) to 1, 0, 1, 0, and extra fields are ignored. Fewer fields
                    ' raise an index exception, and at end of stream ReadLine returns Nothing, so
                    ' ToString throws.
                    strRead = iOpeHisFile.ReadLine.ToString()
                    str = strRead.Split(",")
                    ' Field k of the line goes to element k+1, because the per-axis arrays are
                    ' used from index 1 to 4.
                    gOpeHisInfo_MainHomeSearch.HAxisSlct(1) = CInt(str(0))
                    gOpeHisInfo_MainHomeSearch.HAxisSlct(2) = CInt(str(1))
                    gOpeHisInfo_MainHomeSearch.HAxisSlct(3) = CInt(str(2))
                    gOpeHisInfo_MainHomeSearch.HAxisSlct(4) = CInt(str(3))
                Case Else 'デバックモード用　エラーメッセージ省略
                    Read_Main_HomeSearchTagInfo = -1
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
        Loop
    End Function

    ''' <summary>
    ''' Reads the jog settings from the current reader position in the order of
    ''' gMR440AU_OpeHis_Main_JogTagInfo, one line per entry, with the same 1 / -1 return rule as the
    ''' home-search reader.
    ''' </summary>
    Private Function Read_Main_JogTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer
        Dim strRead As String = "" 'ファイルデータ
        Dim str() As String

        Read_Main_JogTagInfo = 1

        intRtn = TRUE
        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_Main_JogTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            Imr = gMR440AU_OpeHis_Main_JogTagInfo(intWk_Ptr).Kind
            Select Case Imr
                ' The mode is a single integer on its own line, not a comma list.
                Case &H1410 'Mode EA20H
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_MainJog.JogMode = CInt(strRead)
                ' Preset values go through CDbl, so they may carry decimals: "0.5,1,10,100" gives
                ' JogPreset(1..4) = 0.5, 1, 10, 100. The speed line below uses CInt instead.
                Case &H1420 'JogPreset EA30H
                    strRead = iOpeHisFile.ReadLine()
                    str = strRead.Split(",")
                    gOpeHisInfo_MainJog.JogPreset(1) = CDbl(str(0))
                    gOpeHisInfo_MainJog.JogPreset(2) = CDbl(str(1))
                    gOpeHisInfo_MainJog.JogPreset(3) = CDbl(str(2))
                    gOpeHisInfo_MainJog.JogPreset(4) = CDbl(str(3))
                Case &H1430 'JogSpeed EA40H
                    strRead = iOpeHisFile.ReadLine()
                    str = strRead.Split(",")
                    gOpeHisInfo_MainJog.JogSpeed(1) = CInt(str(0))
                    gOpeHisInfo_MainJog.JogSpeed(2) = CInt(str(1))
                    gOpeHisInfo_MainJog.JogSpeed(3) = CInt(str(2))
                    gOpeHisInfo_MainJog.JogSpeed(4) = CInt(str(3))
                Case Else 'デバックモード用　エラーメッセージ省略
                    Read_Main_JogTagInfo = -1
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
        Loop
    End Function

    ''' <summary>
    ''' Reads the index-program settings in the order of gMR440AU_OpeHis_Main_IndexProgramTagInfo.
    ''' Mode and register are single-integer lines, while axis selection and stop axes are
    ''' four-field integer lists; each entry consumes exactly one line.
    ''' </summary>
    Private Function Read_Main_IndexProgramTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer
        Dim strRead As String = "" 'ファイルデータ
        Dim str() As String

        Read_Main_IndexProgramTagInfo = 1

        intRtn = TRUE
        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_Main_IndexProgramTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            Imr = gMR440AU_OpeHis_Main_IndexProgramTagInfo(intWk_Ptr).Kind
            Select Case Imr
                Case &H1510 'Mode EA50H
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_MainIndexProgram.IdxPrgMode = CInt(strRead)
                Case &H1520 'Program.PG　EA60H
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_MainIndexProgram.IdxPrgReg = CInt(strRead)
                Case &H1530 '軸選択　EA70H
                    strRead = iOpeHisFile.ReadLine()
                    str = strRead.Split(",")
                    gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(1) = CInt(str(0))
                    gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(2) = CInt(str(1))
                    gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(3) = CInt(str(2))
                    gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(4) = CInt(str(3))
                Case &H1540 '停止軸　EA80H
                    strRead = iOpeHisFile.ReadLine()
                    str = strRead.Split(",")
                    gOpeHisInfo_MainIndexProgram.IdxPrgStop(1) = CInt(str(0))
                    gOpeHisInfo_MainIndexProgram.IdxPrgStop(2) = CInt(str(1))
                    gOpeHisInfo_MainIndexProgram.IdxPrgStop(3) = CInt(str(2))
                    gOpeHisInfo_MainIndexProgram.IdxPrgStop(4) = CInt(str(3))
                Case Else 'デバックモード用　エラーメッセージ省略
                    Read_Main_IndexProgramTagInfo = -1
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
        Loop
    End Function

    ''' <summary>
    ''' Reads the scale section. For each gMR440AU_OpeHis_ScaleTagInfo entry it first calls
    ''' Search_TagPos with the entry's Tag to move the shared reader, then lets the matching leaf
    ''' reader consume the lines that follow.
    ''' </summary>
    Private Function Read_ScaleTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer

        Read_ScaleTagInfo = 1

        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_ScaleTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            ' A -1 from Search_TagPos ends the walk and becomes the return value, so later entries
            ' are not searched.
            intRtn = Search_TagPos(iOpeHisFile, gMR440AU_OpeHis_ScaleTagInfo(intWk_Ptr).Tag)
            If intRtn = -1 Then
                Exit Do
            End If
            Imr = gMR440AU_OpeHis_ScaleTagInfo(intWk_Ptr).Kind
            Select Case Imr
                ' If the leaf reader returns -1, the walk stops here and that -1 is what the
                ' function returns.
                Case &H2100
                    intRtn = Read_Scale_UnitKindTagInfo(iOpeHisFile)
                    If intRtn = -1 Then Exit Do
                Case &H2200
                    intRtn = Read_Scale_UnitValueTagInfo(iOpeHisFile)
                    If intRtn = -1 Then Exit Do
                ' Unlike in the leaf readers, an unknown Kind here leaves intRtn holding the
                ' result of Search_TagPos, so the function does not report -1 for it.
                Case Else 'デバックモード用　エラーメッセージ省略
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
        Loop
        ' Returns the last status: -1 from a search or leaf reader, otherwise the last leaf
        ' reader's 1. If the first table entry is already the terminator, intRtn was never
        ' assigned and 0 is returned.
        Read_ScaleTagInfo = intRtn
    End Function

    ''' <summary>
    ''' Reads one four-field integer line per gMR440AU_OpeHis_Scale_UnitKindTagInfo entry into
    ''' gOpeHisInfo_ScaleUnitKind.Slct(1..4). It returns 1 at the terminator and -1 on an unknown
    ''' Kind.
    ''' </summary>
    Private Function Read_Scale_UnitKindTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer
        Dim strRead As String = "" 'ファイルデータ
        Dim str() As String

        Read_Scale_UnitKindTagInfo = 1

        intRtn = TRUE
        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_Scale_UnitKindTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            Imr = gMR440AU_OpeHis_Scale_UnitKindTagInfo(intWk_Ptr).Kind
            Select Case Imr
                Case &H2110      '定格値　21?
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    gOpeHisInfo_ScaleUnitKind.Slct(1) = CInt(str(0))
                    gOpeHisInfo_ScaleUnitKind.Slct(2) = CInt(str(1))
                    gOpeHisInfo_ScaleUnitKind.Slct(3) = CInt(str(2))
                    gOpeHisInfo_ScaleUnitKind.Slct(4) = CInt(str(3))
                Case Else 'デバックモード用　エラーメッセージ省略
                    Read_Scale_UnitKindTagInfo = -1
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
        Loop
    End Function

    ''' <summary>
    ''' Reads the scale unit values, one comma-separated line per table entry. Kind &amp;H2210 is
    ''' parsed with CInt into pulse, while &amp;H2220, &amp;H2230 and &amp;H2240 are parsed with
    ''' CDbl into mm, um and inch.
    ''' </summary>
    Private Function Read_Scale_UnitValueTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer
        Dim strRead As String 'ファイルデータ
        Dim str() As String

        Read_Scale_UnitValueTagInfo = 1

        intRtn = TRUE
        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_Scale_UnitValueTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            Imr = gMR440AU_OpeHis_Scale_UnitValueTagInfo(intWk_Ptr).Kind
            Select Case Imr
                Case &H2210      '定格値　22?
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    gOpeHisInfo_ScaleUnitValue.pulse(1) = CInt(str(0))
                    gOpeHisInfo_ScaleUnitValue.pulse(2) = CInt(str(1))
                    gOpeHisInfo_ScaleUnitValue.pulse(3) = CInt(str(2))
                    gOpeHisInfo_ScaleUnitValue.pulse(4) = CInt(str(3))
                Case &H2220      '使用値mm　222?
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    gOpeHisInfo_ScaleUnitValue.mm(1) = CDbl(str(0))
                    gOpeHisInfo_ScaleUnitValue.mm(2) = CDbl(str(1))
                    gOpeHisInfo_ScaleUnitValue.mm(3) = CDbl(str(2))
                    gOpeHisInfo_ScaleUnitValue.mm(4) = CDbl(str(3))
                Case &H2230      '使用値um　223?
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    gOpeHisInfo_ScaleUnitValue.um(1) = CDbl(str(0))
                    gOpeHisInfo_ScaleUnitValue.um(2) = CDbl(str(1))
                    gOpeHisInfo_ScaleUnitValue.um(3) = CDbl(str(2))
                    gOpeHisInfo_ScaleUnitValue.um(4) = CDbl(str(3))
                Case &H2240      '使用値inch　224?
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    gOpeHisInfo_ScaleUnitValue.inch(1) = CDbl(str(0))
                    gOpeHisInfo_ScaleUnitValue.inch(2) = CDbl(str(1))
                    gOpeHisInfo_ScaleUnitValue.inch(3) = CDbl(str(2))
                    gOpeHisInfo_ScaleUnitValue.inch(4) = CDbl(str(3))
                Case Else 'デバックモード用　エラーメッセージ省略
                    Read_Scale_UnitValueTagInfo = -1
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
        Loop
    End Function

    ''' <summary>
    ''' Reads the input/output section the same way as Read_ScaleTagInfo: it positions the reader
    ''' with Search_TagPos on each entry's Tag, then dispatches on Kind to the input-axis,
    ''' output-axis, external-input or external-output reader. The return rules match, including 0
    ''' when the table starts with the terminator.
    ''' </summary>
    Private Function Read_InOutTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer

        Read_InOutTagInfo = 1

        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_InputOutputTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            intRtn = Search_TagPos(iOpeHisFile, gMR440AU_OpeHis_InputOutputTagInfo(intWk_Ptr).Tag)
            If intRtn = -1 Then
                Exit Do
            End If
            Imr = gMR440AU_OpeHis_InputOutputTagInfo(intWk_Ptr).Kind
            Select Case Imr
                Case &H3100      '入力軸
                    intRtn = Read_InOut_InputAxisTagInfo(iOpeHisFile)
                    If intRtn = -1 Then Exit Do
                Case &H3200
                    intRtn = Read_InOut_OutputAxisTagInfo(iOpeHisFile)
                    If intRtn = -1 Then Exit Do
                Case &H3300      '外部入力
                    intRtn = Read_InOut_ExInputTagInfo(iOpeHisFile)
                    If intRtn = -1 Then Exit Do
                Case &H3400      '外部出力
                    intRtn = Read_InOut_ExOutputTagInfo(iOpeHisFile)
                    If intRtn = -1 Then Exit Do
                ' As in the scale reader, an unknown Kind exits with the last Search_TagPos result
                ' rather than -1.
                Case Else 'デバックモード用　エラーメッセージ省略
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
        Loop
        Read_InOutTagInfo = intRtn
    End Function

    ''' <summary>
    ''' Handles seven Kinds, from &amp;H3110 to &amp;H3170, reading one four-field line per table
    ''' entry. The split strings are stored without any CInt or CDbl call.
    ''' </summary>
    Private Function Read_InOut_InputAxisTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer
        Dim strRead As String 'ファイルデータ
        Dim str() As String
        Dim Axis As Integer

        Read_InOut_InputAxisTagInfo = 1

        intRtn = TRUE
        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_InputOutput_InputAxisTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            Imr = gMR440AU_OpeHis_InputOutput_InputAxisTagInfo(intWk_Ptr).Kind
            Select Case Imr
                Case &H3110      '+側ソフトリミット　31?0H
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    ' Fields 0..3 go to elements 1..4. Because the assignment has no explicit
                    ' conversion and Option Strict is Off, any conversion to the element type
                    ' happens implicitly at run time. Each line needs at least four fields.
                    For Axis = 0 To 3
                        gOpeHisInfo_InOutInputAxis.Lmtp(Axis + 1) = str(Axis)
                    Next Axis
                Case &H3120      '-側ソフトリミット　31?1H
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    For Axis = 0 To 3
                        gOpeHisInfo_InOutInputAxis.Lmtm(Axis + 1) = str(Axis)
                    Next Axis
                Case &H3130      '原点用近接　31?2H
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    For Axis = 0 To 3
                        gOpeHisInfo_InOutInputAxis.Nhome(Axis + 1) = str(Axis)
                    Next Axis
                Case &H3140      '原点センサ　31?3H
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    For Axis = 0 To 3
                        gOpeHisInfo_InOutInputAxis.Home(Axis + 1) = str(Axis)
                    Next Axis
                Case &H3150      '-ECZ　31?4H
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    For Axis = 0 To 3
                        gOpeHisInfo_InOutInputAxis.Ecz(Axis + 1) = str(Axis)
                    Next Axis
                Case &H3160      'INPOS　31?5H
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    For Axis = 0 To 3
                        gOpeHisInfo_InOutInputAxis.Inpos(Axis + 1) = str(Axis)
                    Next Axis
                Case &H3170      'ALARM　31?6H
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    For Axis = 0 To 3
                        gOpeHisInfo_InOutInputAxis.Alarm(Axis + 1) = str(Axis)
                    Next Axis
                Case Else 'デバックモード用　エラーメッセージ省略
                    Read_InOut_InputAxisTagInfo = -1
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
        Loop
    End Function

    ''' <summary>
    ''' Handles Kinds &amp;H3210 and &amp;H3220, filling Out0 and Out1 from one four-field line
    ''' each; an unknown Kind returns -1.
    ''' </summary>
    Private Function Read_InOut_OutputAxisTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer
        Dim strRead As String 'ファイルデータ
        Dim str() As String
        Dim Axis As Integer

        Read_InOut_OutputAxisTagInfo = 1

        intRtn = TRUE
        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_InputOutput_OutputAxisTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            Imr = gMR440AU_OpeHis_InputOutput_OutputAxisTagInfo(intWk_Ptr).Kind
            Select Case Imr
                Case &H3210      'OUT0
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    For Axis = 0 To 3
                        gOpeHisInfo_InOutOutputAxis.Out0(Axis + 1) = str(Axis)
                    Next Axis
                Case &H3220      'OUT1
                    strRead = iOpeHisFile.ReadLine().ToString()
                    str = strRead.Split(",")
                    For Axis = 0 To 3
                        gOpeHisInfo_InOutOutputAxis.Out1(Axis + 1) = str(Axis)
                    Next Axis
                Case Else 'デバックモード用　エラーメッセージ省略
                    Read_InOut_OutputAxisTagInfo = -1
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
        Loop
    End Function

    ''' <summary>
    ''' Kinds &amp;H3310 to &amp;H33F0, in steps of &amp;H10, map to Inp0 to Inp14, and &amp;H33F1
    ''' maps to Inp15. Each whole line is stored unparsed, so any commas in it are kept.
    ''' </summary>
    Private Function Read_InOut_ExInputTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer
        Dim strRead As String = "" 'ファイルデータ

        Read_InOut_ExInputTagInfo = 1

        intRtn = TRUE
        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_InputOutput_ExInputTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            Imr = gMR440AU_OpeHis_InputOutput_ExInputTagInfo(intWk_Ptr).Kind
            Select Case Imr
                Case &H3310      '外部入力 1
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp0 = strRead
                Case &H3320      '外部入力 2
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp1 = strRead
                Case &H3330      '外部入力 3
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp2 = strRead
                Case &H3340      '外部入力 4
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp3 = strRead
                Case &H3350      '外部入力 5
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp4 = strRead
                Case &H3360      '外部入力 6
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp5 = strRead
                Case &H3370      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp6 = strRead
                Case &H3380      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp7 = strRead
                Case &H3390      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp8 = strRead
                Case &H33A0      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp9 = strRead
                Case &H33B0      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp10 = strRead
                Case &H33C0      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp11 = strRead
                Case &H33D0      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp12 = strRead
                Case &H33E0      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp13 = strRead
                Case &H33F0      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp14 = strRead
                ' Inp15 uses &H33F1 because the next &H10 step, &H3400, is already the
                ' external-output group Kind in Read_InOutTagInfo.
                Case &H33F1      '外部入力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExInput.Inp15 = strRead
                Case Else 'デバックモード用　エラーメッセージ省略
                    Read_InOut_ExInputTagInfo = -1
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
            ' The buffer is reset on every pass, but each case overwrites it with ReadLine first,
            ' so a field still receives Nothing when the stream is at its end.
            strRead = ""
        Loop
    End Function

    ''' <summary>
    ''' Mirrors the external-input reader: &amp;H3410 to &amp;H34F0 map to Outp0 to Outp14, and
    ''' &amp;H34F1 maps to Outp15, each storing the raw line.
    ''' </summary>
    Private Function Read_InOut_ExOutputTagInfo(ByVal iOpeHisFile As StreamReader) As Integer
        '////////////////////////////////////////////////////////////////////////////////
        '初期設定処理　設定データ部読込
        '////////////////////////////////////////////////////////////////////////////////
        Dim Imr As Integer
        Dim intRtn As Integer
        Dim intWk_Ptr As Integer
        Dim strRead As String = "" 'ファイルデータ

        Read_InOut_ExOutputTagInfo = 1

        intRtn = TRUE
        intWk_Ptr = 0
        Do
            If gMR440AU_OpeHis_InputOutput_ExOutputTagInfo(intWk_Ptr).Kind = -1 Then Exit Do
            Imr = gMR440AU_OpeHis_InputOutput_ExOutputTagInfo(intWk_Ptr).Kind
            Select Case Imr
                Case &H3410      '外部出力 1
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp0 = strRead
                Case &H3420      '外部出力 2
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp1 = strRead
                Case &H3430      '外部出力 3
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp2 = strRead
                Case &H3440      '外部出力 4
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp3 = strRead
                Case &H3450      '外部出力 5
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp4 = strRead
                Case &H3460      '外部出力 6
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp5 = strRead
                Case &H3470      '外部出力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp6 = strRead
                Case &H3480      '外部出力 8
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp7 = strRead
                Case &H3490      '外部出力 9
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp8 = strRead
                Case &H34A0      '外部出力 1
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp9 = strRead
                Case &H34B0      '外部出力 2
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp10 = strRead
                Case &H34C0      '外部出力 3
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp11 = strRead
                Case &H34D0      '外部出力 4
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp12 = strRead
                Case &H34E0      '外部出力 5
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp13 = strRead
                Case &H34F0      '外部出力 6
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp14 = strRead
                Case &H34F1      '外部出力 7
                    strRead = iOpeHisFile.ReadLine()
                    gOpeHisInfo_InOutExOutput.Outp15 = strRead
                Case Else 'デバックモード用　エラーメッセージ省略
                    Read_InOut_ExOutputTagInfo = -1
                    Exit Do
            End Select
            intWk_Ptr = intWk_Ptr + 1
            strRead = ""
        Loop
    End Function

    ''' <summary>
    ''' Skips lines until one equals gOpeHisInfo_ProgramTag, then writes each following line into
    ''' one row of DGV_Program, starting at row 0. It returns 1 when the stream ends or gProgramMax
    ''' rows are filled, and -1 at the first line that does not yield 20 fields. Rows written before
    ''' that line stay in the grid.
    ''' </summary>
    Public Function ReadHisOpeFile_Program(ByVal iFile As StreamReader) As Integer
        '*******************************************************************************
        'Program設定操作履歴　データ読込み
        'ARGS   :In     iFile   ...ファイル情報
        '*******************************************************************************
        Dim strRead As String = ""
        Dim str() As String

        Dim fOK As Integer = 0      'チェックOK
        Dim intData() As Integer

        Dim intCount As Integer
        Dim intDot As Integer


        ReadHisOpeFile_Program = 1

        '設定画面を見えなくする
        If mMR440AU_ProgramEdit.Visible = True Then
            ' Activate brings an already visible form forward; a hidden form is filled unshown.
            mMR440AU_ProgramEdit.Activate()
        End If
        ' intCount is the target row index. It restarts at 0 on every call, so a second read
        ' overwrites rows from the top instead of appending.
        intCount = 0
        strRead = iFile.ReadLine()

        Do While Not strRead Is Nothing
            ' The marker line itself is never written as a row; seeing it again later just leaves
            ' fOK set.
            If strRead = gOpeHisInfo_ProgramTag Then fOK = 1 : GoTo NEXT_FOR
            If fOK = 1 Then
                '行内データの":"を削除
                str = replaceColon(strRead).ToString.Split(":")
                ' replaceColon turns only commas outside double quotes into colons, then Split
                ' cuts at every colon. A quoted field therefore keeps its commas, but any colon
                ' already in the line adds a field. A record needs exactly 20 fields, four groups
                ' of five.
                If 20 = str.Length Then
                    '行内データの"を削除
                    For i = 0 To 19
                        ' Quotes are removed only after splitting, because replaceColon needs them
                        ' to tell separators from commas inside a field.
                        str(i) = str(i).Replace("""", "")
                    Next
                    '1行分のデータセット
                    For intDot = 0 To 4
                        ' Field groups map to cell runs separated by one-column gaps: fields 0-4
                        ' to cells 1-5, 5-9 to 7-11, 10-14 to 14-18 and 15-19 to 20-24. For intDot
                        ' = 2 that is field 2 to cell 3, field 7 to cell 9, field 12 to cell 16
                        ' and field 17 to cell 22.
                        mMR440AU_ProgramEdit.DGV_Program.Rows(intCount).Cells(1 + intDot).Value = str(intDot) '順序
                        mMR440AU_ProgramEdit.DGV_Program.Rows(intCount).Cells(7 + intDot).Value = str(5 + intDot) '座標値
                        mMR440AU_ProgramEdit.DGV_Program.Rows(intCount).Cells(14 + intDot).Value = str(10 + intDot) '指令速度
                        mMR440AU_ProgramEdit.DGV_Program.Rows(intCount).Cells(20 + intDot).Value = str(15 + intDot) '加速度/トルク
                    Next
                    intCount += 1

                    ' Reading stops once row gProgramMax-1 is written. With gProgramMax = 3, rows
                    ' 0, 1 and 2 are filled and a fourth data line is never read.
                    If intCount > mMR440AU_ProgramEdit.gProgramMax - 1 Then
                        GoTo END_FOR
                    End If
                Else
                    ReadHisOpeFile_Program = -1
                    GoTo END_FOR
                End If

            End If
NEXT_FOR:
            strRead = iFile.ReadLine()
        Loop
END_FOR:
        ' The edit form is hidden here on both the normal path and the -1 path. An exception while
        ' parsing skips this step and leaves a visible form shown.
        mMR440AU_ProgramEdit.Hide()
        ' Focus returns to the main form after the edit form has been hidden.
        Me.Activate()
    End Function

    ''' <summary>
    ''' Does the same scan as ReadHisOpeFile_Program but starts after gOpeHisInfo_ProgramPulseTag
    ''' and expects four fields per line. Rows are again counted from 0, so line n of this section
    ''' lands in the same grid row as line n of the program section.
    ''' </summary>
    Public Function ReadHisOpeFile_Program_Pulse(ByVal iFile As StreamReader) As Integer
        '*******************************************************************************
        'Program設定操作履歴　データ読込み
        'ARGS   :In     iFile   ...ファイル情報
        '*******************************************************************************
        Dim strRead As String = ""
        Dim str() As String

        Dim fOK As Integer = 0  'チェックOK
        Dim intData() As Integer

        Dim intCount As Integer
        Dim intDot As Integer


        ReadHisOpeFile_Program_Pulse = 1

        '設定画面を見えなくする
        If mMR440AU_ProgramEdit.Visible = True Then
            mMR440AU_ProgramEdit.Activate()
        End If
        intCount = 0
        strRead = iFile.ReadLine()

        Do While Not strRead Is Nothing
            If strRead = gOpeHisInfo_ProgramPulseTag Then fOK = 1 : GoTo NEXT_FOR
            If fOK = 1 Then
                '行内データの":"を削除
                str = replaceColon(strRead).ToString.Split(":")
                ' A pulse record needs exactly 4 fields, written to cells 6, 12, 19 and 25. Each
                ' of those is the column right after one of the four cell runs that
                ' ReadHisOpeFile_Program fills.
                If 4 = str.Length Then
                    '行内データの"を削除
                    For i = 0 To 3
                        str(i) = str(i).Replace("""", "")
                    Next
                    '1行分のデータセット
                    mMR440AU_ProgramEdit.DGV_Program.Rows(intCount).Cells(6).Value = str(0)
                    mMR440AU_ProgramEdit.DGV_Program.Rows(intCount).Cells(12).Value = str(1)
                    mMR440AU_ProgramEdit.DGV_Program.Rows(intCount).Cells(19).Value = str(2)
                    mMR440AU_ProgramEdit.DGV_Program.Rows(intCount).Cells(25).Value = str(3)

                    intCount += 1

                    If intCount > mMR440AU_ProgramEdit.gProgramMax - 1 Then
                        GoTo END_FOR
                    End If
                Else
                    ReadHisOpeFile_Program_Pulse = -1
                    GoTo END_FOR
                End If

            End If
NEXT_FOR:
            strRead = iFile.ReadLine()
        Loop
END_FOR:
        mMR440AU_ProgramEdit.Hide()
        Me.Activate()
    End Function

    ''' <summary>
    ''' Returns the text with every comma outside a double-quoted span replaced by a colon, tracking
    ''' quote parity while scanning. Commas inside quotes and the quotes themselves are kept.
    ''' Nothing or "" come back unchanged, since Len gives 0 and the loop does not run.
    ''' </summary>
    Public Function replaceColon(ByVal str As String) As String
        '**************************************************************************************************
        '機能：引数文字列の","をキャンセルする
        'ARGS   :Out    str         ...文字列
        '戻値:文字列 
        '**************************************************************************************************
        Dim strChr As String
        Dim lngLen As Long
        Dim nowChr As Long
        Dim lngIn As Long
        Dim lngOut As Long

        lngIn = 0
        lngOut = 0

        ' The loop bound is fixed on entry. It stays correct only because each replacement swaps
        ' one character for one, keeping the length and every position unchanged.
        For lngLen = 1 To Len(str)
            strChr = MR_VbStrings.Mid(str, lngLen, 1)
            ' lngIn counts the quotes seen so far, and an odd count means the scan is inside a
            ' quoted span. A doubled quote within a field adds two and keeps the parity.
            If """" = strChr Then
                lngIn += 1
            ElseIf "," = strChr AndAlso lngIn Mod 2 = 0 Then
                ' Rebuilds the string around position lngLen: the lngLen-1 characters before it, a
                ' colon, then the rest. For 1,"x,y",2 the commas at positions 2 and 8 have even
                ' counts (0 and 2) and are replaced, while the one at 5 has count 1 and is kept,
                ' giving 1:"x,y":2.
                str = Strings.Left(str, lngLen - 1) & ":" & Strings.Right(str, Len(str) - lngLen)
            End If

        Next

        replaceColon = str

    End Function
#End Region
End Class
