' Builds the text command strings sent to a KR340AU or MR440AU controller, with one shared
' function per command and per read or write form, each returning the finished text with its
' terminator attached. Each builder first sets its result to "", checks its axis or coordinate
' arguments where it takes them, then branches on gMR440AU_Select.Model and appends the terminator
' field for that model. An unknown model or rejected input leaves the result at "", so callers
' must treat an empty string as nothing to send. Register indices pass through the private
' Set_RegIndexNumValue, which reads the same model setting, so that setting must be in place
' before any builder is called. Numeric data goes out as upper-case hexadecimal with a per-command
' minimum width, while register indices and SCI parameters go out in decimal.
Imports MR440AUApp.MR440AU_CommDef

Public Class MR440AU_MakeCmdStr
    ''' <summary>
    ''' Terminator appended to every KR340AU command string. It holds a carriage return, and nothing
    ''' in this class reassigns it, so changing this initializer changes the line ending of every
    ''' KR340AU string built below.
    ''' </summary>
    Private Shared KR340AU_Send_TerminationCode As String = vbCr   'KR340AU通信コマンド終端文字(@20171101 CRに変更)
    ''' <summary>
    ''' Terminator for MR440AU commands, also a carriage return. The two branches of each builder
    ''' differ only in which of these two fields they read, so for commands without a register index
    ''' both models currently get identical strings.
    ''' </summary>
    Private Shared MR440AU_Send_TerminationCode As String = vbCr   'MR440AU通信コマンド終端文字(@20171101 CRに変更)

    '///////////////////////////////////////////////////////////////////////////////
    '//PRGコマンド送信データ作成(PRG X,7 or PRG X 7 or PRG X 0007)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：レジスターインデックス
    '//      ：KR340AUはレジスターインデックス番号を10進数で入力
    '//      ：MR440AUはレジスターインデックス番号を16進数で入力(4桁表示)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_PRGCommand_SendStr(ByVal iAxisStr As String, ByVal iRegIndexNum As Integer) As String
        ' The result starts empty and stays empty unless both the axis test and a known model
        ' succeed. Axis and register index are joined with no separator between them: axis "X" and
        ' index 7 give "PRG X7" plus CR on KR340AU and "PRG X0007" plus CR on MR440AU, the padding
        ' coming from Set_RegIndexNumValue.
        Get_PRGCommand_SendStr = ""

        ' The test passes for any string that contains X, Y, Z or U anywhere, so a combined string
        ' such as "XZ" is accepted and copied into the command unchanged, and other characters
        ' around the letters are not removed. IndexOf is an instance call, so a Nothing axis
        ' raises NullReferenceException here instead of returning "". The non-short-circuit Or
        ' runs all four searches.
        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "PRG "
            Dim wRegIndexStr As String
            ' The model is read from the shared selection on every call, so switching
            ' gMR440AU_Select.Model between calls changes the format of the next string built,
            ' including how the register index is written.
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    ' The index is formatted by the same model setting; for KR340AU this is the
                    ' plain decimal text, so 12 gives "12".
                    wRegIndexStr = Set_RegIndexNumValue(iRegIndexNum)
                    ' An empty index string means Set_RegIndexNumValue failed; leaving here keeps
                    ' this function's result at "" so a command without its index is never
                    ' returned.
                    If wRegIndexStr = "" Then Exit Function
                    ' Example for KR340AU: axis "Y", index 3 gives "PRG Y3" followed by CR.
                    Get_PRGCommand_SendStr = wCmdHead + iAxisStr + wRegIndexStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    ' For MR440AU the index comes back as at least four decimal digits, so 7
                    ' becomes "0007" and 12345 stays "12345".
                    wRegIndexStr = Set_RegIndexNumValue(iRegIndexNum)
                    If wRegIndexStr = "" Then Exit Function
                    Get_PRGCommand_SendStr = wCmdHead + iAxisStr + wRegIndexStr + MR440AU_Send_TerminationCode
                ' Any other model value writes the function name to the console and returns the ""
                ' set at the top; every builder in this class falls back the same way.
                Case Else
                    Console.WriteLine("Get_PRGCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//PSPコマンド送信データ作成(PSP X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_PSPCommand_SendStr(ByVal iAxisStr As String) As String
        ' Builds "PSP " plus the axis text plus the terminator, so axis "X" gives "PSP X" and CR.
        ' With the contains-style test, an input such as "XY" yields "PSP XY", and an empty axis
        ' yields "".
        Get_PSPCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "PSP "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_PSPCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_PSPCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_PSPCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//EDPコマンド送信データ作成(EDP X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_EDPCommand_SendStr(ByVal iAxisStr As String) As String
        ' Same shape as the PSP builder with head "EDP ": axis "U" gives "EDP U" followed by CR,
        ' and an axis string with none of the four letters returns "".
        Get_EDPCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "EDP "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_EDPCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_EDPCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_EDPCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//PSTコマンド送信データ作成(PST X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_PSTCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Z" produces "PST Z" plus CR. The axis text is inserted verbatim after the test, so
        ' any spaces or extra characters in iAxisStr also reach the controller.
        Get_PSTCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "PST "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_PSTCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_PSTCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_PSTCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//PRSコマンド送信データ作成(PRS X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_PRSCommand_SendStr(ByVal iAxisStr As String) As String
        ' Produces "PRS " plus the axis string; like the other contains-style builders it returns
        ' "" for an empty axis and throws for a Nothing axis.
        Get_PRSCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "PRS "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_PRSCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_PRSCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_PRSCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//IDCコマンド送信データ作成(IDC X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_IDCCommand_SendStr(ByVal iAxisStr As String) As String
        ' Unlike the PSP-style builders, IDC needs the axis to be exactly one of the four single
        ' letters, so "XY" returns "" while "Y" gives "IDC Y" plus CR.
        Get_IDCCommand_SendStr = ""

        ' VB string equality treats Nothing like an empty string, so a Nothing axis simply fails
        ' this test and the result stays "" instead of throwing.
        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "IDC "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_IDCCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_IDCCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_IDCCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//PRReadコマンド送信データ作成(PR X,7 or PR X 7)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：レジスターインデックス
    '//      ：KR340AUはレジスターインデックス番号を10進数で入力
    '//      ：MR440AUはレジスターインデックス番号を16進数で入力(4桁表示)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_PRReadCommand_SendStr(ByVal iAxisStr As String, ByVal iRegIndexNum As Integer) As String

        ' Builds the register read. The head "PR" is joined straight to the axis letter and a
        ' single space separates the index: axis "X" with index 7 gives "PRX 7" on KR340AU and
        ' "PRX 0007" on MR440AU, each followed by CR.
        Get_PRReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "PR"
            Dim wRegIndexStr As String
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    wRegIndexStr = Set_RegIndexNumValue(iRegIndexNum)
                    ' As in the PRG builder, a failed index conversion leaves the result at ""
                    ' rather than sending "PR" and the axis alone.
                    If wRegIndexStr = "" Then Exit Function
                    Get_PRReadCommand_SendStr = wCmdHead + iAxisStr + " " + wRegIndexStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    wRegIndexStr = Set_RegIndexNumValue(iRegIndexNum)
                    If wRegIndexStr = "" Then Exit Function
                    Get_PRReadCommand_SendStr = wCmdHead + iAxisStr + " " + wRegIndexStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_PRReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//PRWriteコマンド送信データ作成(PR X,7,N or PR X 7,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：レジスターインデックス
    '//      ：KR340AUはレジスターインデックス番号を10進数で入力
    '//      ：MR440AUはレジスターインデックス番号を16進数で入力(4桁表示)
    '//引数3：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_PRWriteCommand_SendStr(ByVal iAxisStr As String, ByVal iRegIndexNum As Integer, ByVal iData As Integer) As String

        ' Extends the read form with a comma and an eight-digit hexadecimal data field: axis "Y",
        ' index 3 and data 255 give "PRY 3,000000FF" on KR340AU and "PRY 0003,000000FF" on
        ' MR440AU, then CR.
        Get_PRWriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "PR"
            Dim wRegIndexStr As String
            Dim wDataStr As String
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    wRegIndexStr = Set_RegIndexNumValue(iRegIndexNum)
                    If wRegIndexStr = "" Then Exit Function
                    ' X4 gives at least four upper-case hex digits, so 255 gives "00FF" and 74565
                    ' gives "12345"; a negative value comes out as its full 32-bit
                    ' two's-complement form, so -1 gives "FFFFFFFF".
                    wDataStr = iData.ToString("X4")
                    ' Left-padding with zeros to eight characters makes every value exactly eight
                    ' digits, since an Int32 never needs more: "00FF" becomes "000000FF" and
                    ' "12345" becomes "00012345", so the X4 width above never decides the final
                    ' length.
                    wDataStr = wDataStr.PadLeft(8, "0"c)
                    Get_PRWriteCommand_SendStr = wCmdHead + iAxisStr + " " + wRegIndexStr + "," + wDataStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    wRegIndexStr = Set_RegIndexNumValue(iRegIndexNum)
                    If wRegIndexStr = "" Then Exit Function
                    wDataStr = iData.ToString("X4")
                    wDataStr = wDataStr.PadLeft(8, "0"c)
                    Get_PRWriteCommand_SendStr = wCmdHead + iAxisStr + " " + wRegIndexStr + "," + wDataStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_PRWriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//JOGコマンド送信データ作成(JOG+X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数1：Axis(X,Y,Z,U)
    '//引数2：Dir(+,-)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_JOGCommand_SingleAxis_SendStr(ByVal iAxisStr As String, ByVal iDirStr As String) As String

        ' Only the axis is tested; the direction is placed before it as given, so "+" with "X"
        ' gives "JOG +X" plus CR, an empty direction gives "JOG X", and any other direction text
        ' is sent unchanged.
        Get_JOGCommand_SingleAxis_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "JOG "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_JOGCommand_SingleAxis_SendStr = wCmdHead + iDirStr + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_JOGCommand_SingleAxis_SendStr = wCmdHead + iDirStr + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_JOGCommand_SingleAxis_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//JOGコマンド送信データ作成(JOG+X-Y+Z-U)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数1：iAxisStr(0)='',iAxisStr(1~4):Axis(X,Y,Z,U)
    '//引数2：iDirStr(0)='',iDirStr(1~4)=Dir(+,-)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_JOGCommand_MultipleAxis_SendStr(ByVal iAxisStr As String(), ByVal iDirStr As String()) As String

        ' Builds one JOG command for up to four axes. Both arrays are read at indices 1 to 4 and
        ' index 0 is ignored, so each array needs at least five elements unless an empty axis
        ' entry ends the scan earlier; a shorter array with no empty entry throws
        ' IndexOutOfRangeException.
        Get_JOGCommand_MultipleAxis_SendStr = ""

        Dim wCmdHead As String = "JOG "
        Dim wDataStr As String = ""
        ' Example: axes {"", "X", "Y", "", ""} with directions {"", "+", "-", "", ""} collect "+X"
        ' and then "-Y", and the empty third entry stops the loop, giving "JOG +X-Y" plus CR.
        For i As Integer = 1 To 4
            ' The first empty axis marks the end of the list; entries after it are never read even
            ' if they are filled in. An empty first entry leaves the data empty, so the call fails
            ' below.
            If iAxisStr(i) = "" Then
                Exit For
            End If
            ' A bad axis discards everything gathered so far, so one wrong entry fails the whole
            ' command rather than sending the valid part. Repeated axes are not checked, so "X"
            ' given twice appears twice.
            If ((iAxisStr(i) = "X") Or (iAxisStr(i) = "Y") Or (iAxisStr(i) = "Z") Or (iAxisStr(i) = "U")) = False Then
                wDataStr = ""
                Exit For
            End If

            ' The direction must be exactly "+" or "-"; anything else, including an empty string,
            ' fails the whole command in the same way as a bad axis.
            If ((iDirStr(i) = "+") Or (iDirStr(i) = "-")) = False Then
                wDataStr = ""
                Exit For
            End If
            ' Direction comes before the axis letter, the same order as the single-axis form, so
            ' each pair adds two characters such as "-Y".
            wDataStr = wDataStr + iDirStr(i) + iAxisStr(i)
        Next

        ' An empty data string covers three cases, no axis at all, an invalid axis or an invalid
        ' direction, and all of them log the same message and return "".
        If wDataStr = "" Then
            Console.WriteLine("Get_JOGCommand_MultipleAxis_SendStr Axis NG")
        Else
            ' The axis pairs follow the head's space directly, so the head becomes, for example,
            ' "JOG +X-Y" before the terminator is added.
            wCmdHead = wCmdHead + wDataStr
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_JOGCommand_MultipleAxis_SendStr = wCmdHead + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_JOGCommand_MultipleAxis_SendStr = wCmdHead + MR440AU_Send_TerminationCode
                ' No Exit Function is needed here because the result is still the "" assigned at
                ' the top.
                Case Else
                    Console.WriteLine("Get_JOGCommand_MultipleAxis_SendStr KR340AU or MR440AU NG")
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//PICコマンド送信データ作成((PIC X,Y,Z,U)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数1,2,3,4：X,Y,Z,U座標
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_PICCommand_SendStr(ByVal iXValue As String, ByVal iYValue As String, ByVal iZValue As String, ByVal iUValue As String) As String
        ' The four arguments map to X, Y, Z and U by position, and the result is empty only when
        ' all four are empty or the model is unknown.
        Get_PICCommand_SendStr = ""

        ' All four empty counts as nothing to send: the result stays "" and, unlike the other
        ' failure paths, nothing is written to the console.
        If iXValue = "" And iYValue = "" And iZValue = "" And iUValue = "" Then
        Else
            ' Each coordinate keeps its place, one comma apart, and empty coordinates after the
            ' last non-empty one are left out. X "100" and Y "200" give "PIC 100,200". X and Y
            ' empty with Z "150" and U "20" give "PIC ,,150,20". Only U "20" gives "PIC ,,,20".
            ' Coordinate strings are copied as given, with no numeric check.
            Dim wCmdHead As String = "PIC "
            Dim wValueStr As String = ""
            '戻り値
            '[0]⇒','
            '[1],[2],[3]⇒','＋数値
            'Null座標はコマンドはずす
            If iXValue = "" Then
                ' Each leading empty coordinate contributes one comma so the first non-empty value
                ' lands in its own slot; this nested chain handles the leading empties, while
                ' String.Join with TrimEnd handles inner gaps and trailing empties after that
                ' first value.
                wValueStr = wValueStr + ","
                If iYValue = "" Then
                    wValueStr = wValueStr + ","
                    If iZValue = "" Then
                        wValueStr = wValueStr + ","
                        ' Reached only with X, Y and Z empty; U is non-empty here because the
                        ' all-empty case was filtered out above, so the list becomes ",,,"
                        ' followed by U.
                        If Not iUValue = "" Then
                            wValueStr = wValueStr + iUValue
                        End If
                    Else
                        ' Z is set, so Join puts U after a comma and TrimEnd drops that comma when
                        ' U is empty: Z "150" with U empty joins to "150," and trims to "150",
                        ' giving ",,150".
                        wValueStr = wValueStr + String.Join(",", {iZValue, iUValue}).TrimEnd(","c)
                    End If
                Else
                    ' Y is set: Y "200", Z empty, U "20" join to "200,,20" and keep the inner
                    ' empty slot, giving ",200,,20"; Y "200" alone joins to "200,," and trims to
                    ' "200", giving ",200".
                    wValueStr = wValueStr + String.Join(",", {iYValue, iZValue, iUValue}).TrimEnd(","c)
                End If
            Else
                ' X is set, so no leading commas are needed; TrimEnd removes only trailing commas
                ' and keeps inner gaps, so "100", "", "150", "" join to "100,,150," and become
                ' "100,,150".
                wValueStr = wValueStr + String.Join(",", {iXValue, iYValue, iZValue, iUValue}).TrimEnd(","c)
            End If
            ' The coordinate list follows the head's single space directly, for example "PIC
            ' 100,,150" before the terminator.
            wCmdHead = wCmdHead + wValueStr

            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_PICCommand_SendStr = wCmdHead + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_PICCommand_SendStr = wCmdHead + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_PICCommand_SendStr KR340AU or MR440AU NG")
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//STOコマンド送信データ作成(STO X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_STOCommand_SendStr(ByVal iAxisStr As String) As String
        ' Contains-style axis test as in the PSP builder; axis "X" gives "STO X" plus CR, and a
        ' multi-letter string such as "XYZU" is passed through whole.
        Get_STOCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "STO "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_STOCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_STOCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_STOCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//HOMコマンド送信データ作成(HOM X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_HOMCommand_SendStr(ByVal iAxisStr As String) As String
        ' Produces "HOM " plus the axis text; an axis text without X, Y, Z or U, or an unknown
        ' model, returns "".
        Get_HOMCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "HOM "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_HOMCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_HOMCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_HOMCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OGEコマンド送信データ作成(OGE X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OGECommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Y" gives "OGE Y" plus CR; like the other contains-style builders, a Nothing axis
        ' throws rather than returning "".
        Get_OGECommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "OGE "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_OGECommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_OGECommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_OGECommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//IDXコマンド送信データ作成(IDX X,7 or IDX X 7)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：レジスターインデックス
    '//      ：KR340AUはレジスターインデックス番号を10進数で入力
    '//      ：MR440AUはレジスターインデックス番号を16進数で入力(4桁表示)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_IDXCommand_SendStr(ByVal iAxisStr As String, ByVal iRegIndexNum As Integer) As String

        ' Exact single-axis test, then the index is appended with no separator: axis "Z" and index
        ' 2 give "IDX Z2" on KR340AU and "IDX Z0002" on MR440AU, each followed by CR.
        Get_IDXCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "IDX "
            Dim wRegIndexStr As String
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    wRegIndexStr = Set_RegIndexNumValue(iRegIndexNum)
                    ' Leaving on an empty index keeps the result at "" rather than sending the
                    ' head and axis alone.
                    If wRegIndexStr = "" Then Exit Function
                    Get_IDXCommand_SendStr = wCmdHead + iAxisStr + wRegIndexStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    wRegIndexStr = Set_RegIndexNumValue(iRegIndexNum)
                    If wRegIndexStr = "" Then Exit Function
                    Get_IDXCommand_SendStr = wCmdHead + iAxisStr + wRegIndexStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_IDXCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//EDIコマンド送信データ作成(EDI X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_EDICommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "U" gives "EDI U" plus CR; the test only needs one of the four letters somewhere in
        ' the string, so "UX" is accepted as well.
        Get_EDICommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "EDI "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_EDICommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_EDICommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_EDICommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//ISTコマンド送信データ作成(IST X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_ISTCommand_SendStr(ByVal iAxisStr As String) As String
        ' Needs exactly one axis letter; axis "X" gives "IST X" plus CR and "XY" gives "".
        Get_ISTCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "IST "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_ISTCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_ISTCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_ISTCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//IRSコマンド送信データ作成(IRS X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_IRSCommand_SendStr(ByVal iAxisStr As String) As String
        ' Same exact-axis rule as the IST builder; axis "Z" gives "IRS Z" plus CR.
        Get_IRSCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "IRS "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_IRSCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_IRSCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_IRSCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//ACSコマンド送信データ作成(ACS X)
    '//　※ACS X,Nで実値入力は当プログラムでは使えないので注意（使用する場合は、別に作成する）
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_ACSReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Read form only: axis "Y" gives "ACS Y" plus CR. The form carrying a value is built by
        ' Get_ACSWriteCommand_SendStr below.
        Get_ACSReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "ACS "

            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_ACSReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_ACSReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_ACSReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function


    '///////////////////////////////////////////////////////////////////////////////
    '//ACSコマンド送信データ作成(ACS X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：書込みデータ
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_ACSWriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String
        ' The value follows the axis letter directly with no space or comma: axis "X" and data 100
        ' give "ACS X0064" plus CR.
        Get_ACSWriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "ACS "
            ' X4 pads to four hex digits but is not a limit: 70000 gives "11170" with five digits,
            ' and a negative value gives eight digits, so -2 gives "FFFFFFFE".
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_ACSWriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_ACSWriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_ACSWriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//SPDReadコマンド送信データ作成(SPD)
    '//指定データをコマンドに編集して、文字列に格納する
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_SPDReadCommand_SendStr() As String
        ' No arguments and no input test; the result is "SPD" and CR with no trailing space, or ""
        ' for an unknown model.
        Get_SPDReadCommand_SendStr = ""

        Dim wCmdHead As String = "SPD"
        Select Case gMR440AU_Select.Model
            Case Model.KR340AU
                Get_SPDReadCommand_SendStr = wCmdHead + KR340AU_Send_TerminationCode
            Case Model.MR440AU
                Get_SPDReadCommand_SendStr = wCmdHead + MR440AU_Send_TerminationCode
            Case Else
                Console.WriteLine("Get_SPDReadCommand_SendStr KR340AU or MR440AU NG")
                Exit Function
        End Select
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//SPDWriteコマンド送信データ作成(SPD X,Y,Z,U value)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数1,2,3,4：X,Y,Z,U速度
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_SPDWriteCommand_SendStr(ByVal iXValue As String, ByVal iYValue As String, ByVal iZValue As String, ByVal iUValue As String) As String
        ' Builds the same comma layout as the PIC builder with explicit steps instead of Join:
        ' each value keeps its slot, gaps before a later value become empty fields, and empties
        ' after the last value are dropped.
        Get_SPDWriteCommand_SendStr = ""

        ' All four empty returns "" with no console message, the same as the PIC builder.
        If iXValue = "" And iYValue = "" And iZValue = "" And iUValue = "" Then
        Else
            Dim wCmdHead As String = "SPD "
            Dim wValueStr As String = ""

            ' An empty X adds nothing yet; the comma that marks its slot is added by the Y step
            ' when any later value exists.
            If iXValue = "" Then
                wValueStr = ""
            Else
                wValueStr = wValueStr + iXValue
            End If

            ' An empty Y adds a separator only when Z or U follows, so X "10" with all others
            ' empty stays "10".
            If iYValue = "" Then
                If iZValue <> "" OrElse iUValue <> "" Then
                    wValueStr = wValueStr + ","
                End If
            Else
                wValueStr = wValueStr + "," + iYValue
            End If

            ' An empty Z adds a separator only when U follows. Trace: X, Y and Z empty with U "5"
            ' build "", ",", ",," and then ",,,5"; X "10", Y empty, Z "30", U empty build "10",
            ' "10," and "10,,30".
            If iZValue = "" Then
                If iUValue <> "" Then
                    wValueStr = wValueStr + ","
                End If
            Else
                wValueStr = wValueStr + "," + iZValue
            End If

            ' U always goes last behind a comma, which the earlier steps have already placed so
            ' that U lands in slot four.
            If Not iUValue = "" Then
                wValueStr = wValueStr + "," + iUValue
            End If

            ' Example result: "SPD 10,,30" followed by the terminator.
            wCmdHead = wCmdHead + wValueStr
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_SPDWriteCommand_SendStr = wCmdHead + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_SPDWriteCommand_SendStr = wCmdHead + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_SPDWriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//POSコマンド送信データ作成(POS)
    '//指定データをコマンドに編集して、文字列に格納する
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_POSCommand_SendStr() As String
        ' No arguments; the head keeps its trailing space, so the string is "POS " then CR, unlike
        ' the "SPD", "INP", "SCI" and "VER" heads, which have none.
        Get_POSCommand_SendStr = ""

        Dim wCmdHead As String = "POS "
        Select Case gMR440AU_Select.Model
            Case Model.KR340AU
                Get_POSCommand_SendStr = wCmdHead + KR340AU_Send_TerminationCode
            Case Model.MR440AU
                Get_POSCommand_SendStr = wCmdHead + MR440AU_Send_TerminationCode
            Case Else
                Console.WriteLine("Get_POSCommand_SendStr KR340AU or MR440AU NG")
                Exit Function
        End Select
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//CLLコマンド送信データ作成(CLL X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_CLLCommand_SendStr(ByVal iAxisStr As String) As String
        ' Contains-style axis test; axis "X" gives "CLL X" plus CR, and the axis text is copied
        ' unchanged.
        Get_CLLCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "CLL "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_CLLCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_CLLCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_CLLCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//CLRコマンド送信データ作成(CLR X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_CLRCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "U" gives "CLR U" plus CR; a combined axis string such as "XU" is accepted as a
        ' single command.
        Get_CLRCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "CLR "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_CLRCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_CLRCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_CLRCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//INRコマンド送信データ作成(INR X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_INRCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Y" gives "INR Y" plus CR; an empty string contains none of the letters and returns
        ' "".
        Get_INRCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "INR "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_INRCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_INRCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_INRCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OUTWriteコマンド送信データ作成(OUT X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OUTWriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Writes the value as hexadecimal right after the axis letter: axis "X" and data 5 give
        ' "OUT X05", and data 255 gives "OUT XFF", each followed by CR.
        Get_OUTWriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "OUT "
            ' X2 guarantees two digits but grows for larger values, so 256 gives "100" and -1
            ' gives "FFFFFFFF"; the field length is therefore not fixed.
            Dim wData As String = iData.ToString("X2")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_OUTWriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_OUTWriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_OUTWriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OUTReadコマンド送信データ作成(OUT X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OUTReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Read form with the axis alone: axis "Z" gives "OUT Z" plus CR, and the exact-match test
        ' rejects "XZ".
        Get_OUTReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "OUT "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_OUTReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_OUTReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_OUTReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//INPコマンド送信データ作成(INP)
    '//指定データをコマンドに編集して、文字列に格納する
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_INPCommand_SendStr() As String
        ' Takes no axis; the string is "INP" then CR, or "" when the model is neither KR340AU nor
        ' MR440AU.
        Get_INPCommand_SendStr = ""

        Dim wCmdHead As String = "INP"
        Select Case gMR440AU_Select.Model
            Case Model.KR340AU
                Get_INPCommand_SendStr = wCmdHead + KR340AU_Send_TerminationCode
            Case Model.MR440AU
                Get_INPCommand_SendStr = wCmdHead + MR440AU_Send_TerminationCode
            Case Else
                Console.WriteLine("Get_INPCommand_SendStr KR340AU or MR440AU NG")
                Exit Function
        End Select
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OTPコマンド送信データ作成(OTP N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OTPCommand_SendStr(ByVal iData As Integer) As String
        ' Has no axis field, only the value after the head: data 10 gives "OTP 000A" plus CR.
        Get_OTPCommand_SendStr = ""

        Dim wCmdHead As String = "OTP "
        ' At least four hex digits: 65535 gives "FFFF", 65536 gives "10000", and a negative value
        ' gives eight digits.
        Dim wData As String = iData.ToString("X4")
        Select Case gMR440AU_Select.Model
            Case Model.KR340AU
                Get_OTPCommand_SendStr = wCmdHead + wData + KR340AU_Send_TerminationCode
            Case Model.MR440AU
                Get_OTPCommand_SendStr = wCmdHead + wData + MR440AU_Send_TerminationCode
            Case Else
                Console.WriteLine("Get_OTPCommand_SendStr KR340AU or MR440AU NG")
                Exit Function
        End Select
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//SETコマンド送信データ作成(SET X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_SETCommand_SendStr(ByVal iAxisStr As String) As String
        ' Contains-style axis test; axis "X" gives "SET X" plus CR, and "XY" gives "SET XY".
        Get_SETCommand_SendStr = ""

        If (iAxisStr.IndexOf("X") <> -1) Or (iAxisStr.IndexOf("Y") <> -1) Or (iAxisStr.IndexOf("Z") <> -1) Or (iAxisStr.IndexOf("U") <> -1) Then
            Dim wCmdHead As String = "SET "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_SETCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_SETCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_SETCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//HOSWriteコマンド送信データ作成(HOS X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_HOSWriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis and hex value are joined without a separator: axis "Y" and 4096 give "HOS Y1000"
        ' plus CR.
        Get_HOSWriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "HOS "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_HOSWriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_HOSWriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_HOSWriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//HOSReadコマンド送信データ作成(HOS X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_HOSReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Y" gives "HOS Y" plus CR; the only difference from the write form is the missing
        ' value field.
        Get_HOSReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "HOS "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_HOSReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_HOSReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_HOSReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OFSWriteコマンド送信データ作成(OFS X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OFSWriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' This write uses an eight-digit field: axis "X" and 1000 give "OFS X000003E8" plus CR.
        Get_OFSWriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "OFS "
            ' X8 always yields exactly eight digits for an Int32, with negatives in two's
            ' complement, so -1000 gives "FFFFFC18".
            Dim wData As String = iData.ToString("X8")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_OFSWriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_OFSWriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_OFSWriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OFSReadコマンド送信データ作成(OFS X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OFSReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "U" gives "OFS U" plus CR; any axis text other than a single letter returns "".
        Get_OFSReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "OFS "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_OFSReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_OFSReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_OFSReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OG1Writeコマンド送信データ作成(OG1 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OG1WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "X" and 500 give "OG1 X01F4" plus CR; the hex value follows the axis letter
        ' directly.
        Get_OG1WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "OG1 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_OG1WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_OG1WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_OG1WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OG1Readコマンド送信データ作成(OG1 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OG1ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Z" gives "OG1 Z" plus CR.
        Get_OG1ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "OG1 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_OG1ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_OG1ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_OG1ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OG2Writeコマンド送信データ作成(OG2 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OG2WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Same layout as the OG1 write with head "OG2 ": axis "Y" and 16 give "OG2 Y0010" plus CR.
        Get_OG2WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "OG2 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_OG2WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_OG2WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_OG2WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//OG2Readコマンド送信データ作成(OG2 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_OG2ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "X" gives "OG2 X" plus CR; anything but a single axis letter returns "".
        Get_OG2ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "OG2 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_OG2ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_OG2ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_OG2ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//MO1Writeコマンド送信データ作成(MO1 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_MO1WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "U" and 1 give "MO1 U0001" plus CR; values above 65535 widen the hex field past
        ' four digits.
        Get_MO1WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "MO1 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_MO1WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_MO1WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_MO1WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//MO1Readコマンド送信データ作成(MO1 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_MO1ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Y" gives "MO1 Y" plus CR.
        Get_MO1ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "MO1 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_MO1ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_MO1ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_MO1ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//MO2Writeコマンド送信データ作成(MO2 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_MO2WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "Z" and 3000 give "MO2 Z0BB8" plus CR.
        Get_MO2WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "MO2 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_MO2WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_MO2WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_MO2WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//MO2Readコマンド送信データ作成(MO2 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_MO2ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "X" gives "MO2 X" plus CR.
        Get_MO2ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "MO2 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_MO2ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_MO2ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_MO2ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//RATWriteコマンド送信データ作成(RAT X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_RATWriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "X" and 100 give "RAT X0064" plus CR.
        Get_RATWriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "RAT "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_RATWriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_RATWriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_RATWriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//RATReadコマンド送信データ作成(RAT X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_RATReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "U" gives "RAT U" plus CR.
        Get_RATReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "RAT "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_RATReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_RATReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_RATReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DRSWriteコマンド送信データ作成(DRS X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DRSWriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "Y" and 2 give "DRS Y0002" plus CR.
        Get_DRSWriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DRS "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DRSWriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DRSWriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DRSWriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DRSReadコマンド送信データ作成(DRS X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DRSReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Z" gives "DRS Z" plus CR.
        Get_DRSReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DRS "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DRSReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DRSReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DRSReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DR1Writeコマンド送信データ作成(DR1 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DR1WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "X" and 255 give "DR1 X00FF" plus CR.
        Get_DR1WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DR1 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DR1WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DR1WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DR1WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DR1Readコマンド送信データ作成(DR1 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DR1ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Y" gives "DR1 Y" plus CR.
        Get_DR1ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DR1 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DR1ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DR1ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DR1ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DR2Writeコマンド送信データ作成(DR2 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DR2WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "Y" and 4095 give "DR2 Y0FFF" plus CR.
        Get_DR2WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DR2 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DR2WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DR2WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DR2WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DR2Readコマンド送信データ作成(DR2 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DR2ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "U" gives "DR2 U" plus CR.
        Get_DR2ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DR2 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DR2ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DR2ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DR2ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DR3Writeコマンド送信データ作成(DR3 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DR3WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "Z" and 0 give "DR3 Z0000" plus CR, so a zero value still fills all four digits.
        Get_DR3WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DR3 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DR3WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DR3WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DR3WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DR3Readコマンド送信データ作成(DR3 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DR3ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "X" gives "DR3 X" plus CR.
        Get_DR3ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DR3 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DR3ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DR3ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DR3ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DR4Writeコマンド送信データ作成(DR4 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DR4WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "U" and 65535 give "DR4 UFFFF" plus CR, the largest value that stays within four
        ' digits.
        Get_DR4WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DR4 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DR4WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DR4WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DR4WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//DR4Readコマンド送信データ作成(DR4 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_DR4ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Z" gives "DR4 Z" plus CR.
        Get_DR4ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "DR4 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_DR4ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_DR4ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_DR4ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//TM1Writeコマンド送信データ作成(TM1 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_TM1WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "X" and 10 give "TM1 X000A" plus CR.
        Get_TM1WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "TM1 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_TM1WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_TM1WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_TM1WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//TM1Readコマンド送信データ作成(TM1 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_TM1ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Y" gives "TM1 Y" plus CR.
        Get_TM1ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "TM1 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_TM1ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_TM1ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_TM1ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//TM2Writeコマンド送信データ作成(TM2 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_TM2WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "Z" and 20 give "TM2 Z0014" plus CR.
        Get_TM2WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "TM2 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_TM2WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_TM2WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_TM2WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//TM2Readコマンド送信データ作成(TM2 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_TM2ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "U" gives "TM2 U" plus CR.
        Get_TM2ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "TM2 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_TM2ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_TM2ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_TM2ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//TM3Writeコマンド送信データ作成(TM3 X,N)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '//引数２：データ実値
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_TM3WriteCommand_SendStr(ByVal iAxisStr As String, ByVal iData As Integer) As String

        ' Axis "X" and 4660 give "TM3 X1234" plus CR.
        Get_TM3WriteCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "TM3 "
            Dim wData As String = iData.ToString("X4")
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_TM3WriteCommand_SendStr = wCmdHead + iAxisStr + wData + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_TM3WriteCommand_SendStr = wCmdHead + iAxisStr + wData + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_TM3WriteCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//TM3Readコマンド送信データ作成(TM3 X)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数１：Axis(X,Y,Z,U)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_TM3ReadCommand_SendStr(ByVal iAxisStr As String) As String
        ' Axis "Y" gives "TM3 Y" plus CR.
        Get_TM3ReadCommand_SendStr = ""

        If (iAxisStr = "X") Or (iAxisStr = "Y") Or (iAxisStr = "Z") Or (iAxisStr = "U") Then
            Dim wCmdHead As String = "TM3 "
            Select Case gMR440AU_Select.Model
                Case Model.KR340AU
                    Get_TM3ReadCommand_SendStr = wCmdHead + iAxisStr + KR340AU_Send_TerminationCode
                Case Model.MR440AU
                    Get_TM3ReadCommand_SendStr = wCmdHead + iAxisStr + MR440AU_Send_TerminationCode
                Case Else
                    Console.WriteLine("Get_TM3ReadCommand_SendStr KR340AU or MR440AU NG")
                    Exit Function
            End Select
        End If
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//SCIWriteコマンド送信データ作成(SCI BAUDRATE,Data Bits,Stop Bits,Parity)
    '//指定データをコマンドに編集して、文字列に格納する
    '//引数1:BAUDRATE（1200,2400,4800,9600,19200,38400(MR440AU通信用のRS-485ユニットは,115200,153600,230400,307200をサポート)）
    '//引数2:データビット（7=7ビット  8=8ビット）
    '//引数3:ストップビット（0=基本0.5ビット  1=基本1ビット）
    '//引数4:パリティ(0=NONE  1=ODD  2=EVEN)
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_SCIWriteCommand_SendStr(ByVal iBaudRate As Integer, Optional ByVal iDataBits As Integer = 8, Optional ByVal iStopBits As Integer = 1, Optional ByVal iParity As Integer = 0) As String

        ' Parameters are sent in the order baud rate, data bits, stop bits, parity, separated by
        ' commas; with the defaults, a baud rate of 9600 gives "SCI 9600,8,1,0" plus CR. None of
        ' the four values is range-checked, so whatever is passed is sent.
        Get_SCIWriteCommand_SendStr = ""

        Dim wCmdHead As String = "SCI "
        ' The & operator turns each Integer into its decimal text, so no hex formatting applies
        ' here, unlike the other builders that carry a value.
        Dim wData As String = iBaudRate & "," & iDataBits & "," & iStopBits & "," & iParity
        Select Case gMR440AU_Select.Model
            Case Model.KR340AU
                Get_SCIWriteCommand_SendStr = wCmdHead + wData + KR340AU_Send_TerminationCode
            Case Model.MR440AU
                Get_SCIWriteCommand_SendStr = wCmdHead + wData + MR440AU_Send_TerminationCode
            Case Else
                Console.WriteLine("Get_SCIWriteCommand_SendStr KR340AU or MR440AU NG")
                Exit Function
        End Select
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//SCIReadコマンド送信データ作成(SCI)
    '//指定データをコマンドに編集して、文字列に格納する
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_SCIReadCommand_SendStr() As String
        ' Head only: "SCI" and CR with no trailing space.
        Get_SCIReadCommand_SendStr = ""

        Dim wCmdHead As String = "SCI"
        Select Case gMR440AU_Select.Model
            Case Model.KR340AU
                Get_SCIReadCommand_SendStr = wCmdHead + KR340AU_Send_TerminationCode
            Case Model.MR440AU
                Get_SCIReadCommand_SendStr = wCmdHead + MR440AU_Send_TerminationCode
            Case Else
                Console.WriteLine("Get_SCIReadCommand_SendStr KR340AU or MR440AU NG")
                Exit Function
        End Select
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//VERコマンド送信データ作成(VER)
    '//指定データをコマンドに編集して、文字列に格納する
    '///////////////////////////////////////////////////////////////////////////////
    Public Shared Function Get_VERCommand_SendStr() As String
        ' Head only: "VER" and CR, or "" for an unknown model.
        Get_VERCommand_SendStr = ""

        Dim wCmdHead As String = "VER"
        Select Case gMR440AU_Select.Model
            Case Model.KR340AU
                Get_VERCommand_SendStr = wCmdHead + KR340AU_Send_TerminationCode
            Case Model.MR440AU
                Get_VERCommand_SendStr = wCmdHead + MR440AU_Send_TerminationCode
            Case Else
                Console.WriteLine("Get_VERCommand_SendStr KR340AU or MR440AU NG")
                Exit Function
        End Select
    End Function

    '///////////////////////////////////////////////////////////////////////////////
    '//レジスタインデックスGet関数（Int → String）
    '//MR440AU：10進数で変換（4桁未満は前方に0パディング）
    '//KR340AU：10進数で変換
    '///////////////////////////////////////////////////////////////////////////////
    Private Shared Function Set_RegIndexNumValue(ByVal iNum As Integer) As String
        ' Turns a register index into text for the PRG, PR and IDX builders. The result stays ""
        ' on any failure, which is the signal those builders test before assembling their command.
        Set_RegIndexNumValue = ""

        ' Any exception is caught and logged, and the function then returns the "" assigned above,
        ' so a caller sees an empty string and never an exception.
        Try
            ' MR440AU gets decimal padded with zeros to four digits by the D4 format: 7 gives
            ' "0007", 123 gives "0123", 12345 gives "12345", and -7 gives "-0007".
            If gMR440AU_Select.Model = Model.MR440AU Then
                '4桁未満は前方に0パディングする
                Set_RegIndexNumValue = String.Format("{0:D4}", iNum)
            ElseIf gMR440AU_Select.Model = Model.KR340AU Then
                ' KR340AU gets the plain decimal form with no padding, so 7 gives "7" and 12345
                ' gives "12345".
                Set_RegIndexNumValue = iNum.ToString
            Else
                ' Any other model logs and leaves the result at ""; the builders in this class
                ' call this function only from their KR340AU and MR440AU branches.
                Console.WriteLine("Set_RegIndexNumValue KR340AU or MR440AU NG")
                Exit Function
            End If
        Catch
            Console.WriteLine("Set_RegIndexNumValue Exception")
        End Try
    End Function

End Class
