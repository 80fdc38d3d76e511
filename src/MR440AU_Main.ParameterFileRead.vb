' Loads per-axis motion settings from a text parameter section into
' mMR440AU_ParameterMode.gAp_ParameterMode and copies each accepted value into the DGV_Mode,
' DGV_Hsearch and DGV_Parameter grids. ReadFile_Parameter reads the stream line by line and drives
' an integer Status through a fixed order. First come a mode header and an integer line. Then, for
' the X, Y, Z and U axes in turn, come an axis header and the MODE, HOME SEARCH and PARAMETER
' header/row pairs. Each comma-split row goes to Set_FileParameterMode_Mode, _HomeSearch or
' _Parameter with the axis number 1 to 4, and each setter validates and writes field by field. The
' offset field is converted through gMR440AU_ScaleInfo for that axis, so the unit selection in
' effect when this runs decides how that field is read.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form
#Region "Parameter File Read"
    ''' <summary>
    ''' Reads from the reader's current position and neither rewinds nor closes it. It stops at the
    ''' first of these: the U-axis parameter row being accepted, a "# SCALE" line, an error, or the
    ''' end of the stream. Any lines after the stopping point stay unread in the reader. It returns
    ''' 1 for success and -1 for failure.
    ''' </summary>
    Public Function ReadFile_Parameter(ByVal iFile As StreamReader) As Long    'ver8.2.0.0

        ' Ret starts at 1 and changes only if the loop ends with Status -1, so it can only ever be
        ' 1 or -1.
        Dim Ret As Long
        Dim lReadBuf As String = ""
        ' Buf holds the comma-split fields of the current data row; it is replaced for every row
        ' and handed to one setter.
        Dim Buf() As String
        ' iX only receives the number parsed from the line after the mode header; its value is
        ' never used, only whether the parse succeeds.
        Dim iX As Integer
        ' Status is 0 before the mode header, 5 while waiting for its integer line and 6 while
        ' waiting for "# X axis". X uses 11 to 16, Y 21 to 26, Z 31 to 36 and U 41 to 46: the ones
        ' digit 1 means after the axis header, 2 after "# MODE", 3 after the mode row, 4 after "#
        ' HOME SEARCH", 5 after the home-search row and 6 after "# PARAMETER". The values 20, 30
        ' and 40 wait for the next axis header, and -1 marks failure.
        Dim Status As Integer = 0
        Ret = 1

        ' ReadLine returns Nothing at the end of the stream, which ends the loop when no other
        ' exit was reached first.
        lReadBuf = iFile.ReadLine
        Do Until lReadBuf Is Nothing

            '-----------------------------------------
            'ヘッダー部分検索
            '-----------------------------------------
            If lReadBuf.IndexOf("# SCALE") <> -1 Then
                ' Leaving here keeps whatever Status holds. A section that reaches "# SCALE"
                ' before all four axes are read still returns 1, unless an error had already set
                ' -1.
                Exit Do
            ElseIf lReadBuf.IndexOf("# MR440AU Mode(Option) ") <> -1 Then
                ' The mode header is accepted only as the first recognised header; a second one,
                ' or one after any axis data, ends the read as an error.
                If Status = 0 Then    'Ver8.8.0.0
                    Status = 5
                Else
                    Status = -1
                    Exit Do
                End If
            Else
                '--------------------------------------------------------------------------
                'Ver8.1.0.0
                If lReadBuf.IndexOf("# X axis") <> -1 Then
                    ' Each axis header is accepted only when the previous stage is complete: X
                    ' needs 6 (integer line read), Y needs 20, Z 30 and U 40 (the previous axis's
                    ' parameter row accepted). Axes must therefore appear as X, Y, Z, U, none may
                    ' be skipped or repeated, and the same rule is enforced at each of the four
                    ' headers.
                    If Status = 6 Then
                        Status = 11
                    Else
                        Status = -1
                        Exit Do
                    End If
                ElseIf lReadBuf.IndexOf("# Y axis") <> -1 Then
                    If Status = 20 Then    'Ver8.8.0.0
                        Status = 21
                    Else
                        Status = -1
                        Exit Do
                    End If
                ElseIf lReadBuf.IndexOf("# Z axis") <> -1 Then
                    If Status = 30 Then    'Ver8.8.0.0
                        Status = 31
                    Else
                        Status = -1
                        Exit Do
                    End If
                ElseIf lReadBuf.IndexOf("# U axis") <> -1 Then
                    If Status = 40 Then  'Ver8.8.0.0
                        Status = 41
                    Else
                        Status = -1
                        Exit Do
                    End If
                ElseIf lReadBuf.IndexOf("# MODE") <> -1 Then
                    ' "# MODE" is valid only directly after an axis header (a state ending in 1).
                    ' For example, inside the Y section Status 21 becomes 22, and the next data
                    ' line is taken as Y's mode row.
                    Select Case Status
                        Case 11
                            Status = 12
                        Case 21
                            Status = 22
                        Case 31
                            Status = 32
                        Case 41
                            Status = 42
                        Case Else
                            Status = -1
                            Exit Do
                    End Select
                ElseIf lReadBuf.IndexOf("# HOME SEARCH") <> -1 Then
                    ' "# HOME SEARCH" is valid only after the axis's mode row has been accepted (a
                    ' state ending in 3); anywhere else it is an error.
                    Select Case Status
                        Case 13
                            Status = 14
                        Case 23
                            Status = 24
                        Case 33
                            Status = 34
                        Case 43
                            Status = 44
                        Case Else
                            Status = -1
                            Exit Do
                    End Select
                ElseIf lReadBuf.IndexOf("# PARAMETER") <> -1 Then
                    ' "# PARAMETER" is valid only after the home-search row has been accepted (a
                    ' state ending in 5); the next data line is then read as the parameter row.
                    Select Case Status
                        Case 15
                            Status = 16
                        Case 25
                            Status = 26
                        Case 35
                            Status = 36
                        Case 45
                            Status = 46
                        Case Else
                            Status = -1
                            Exit Do
                    End Select

                Else
                    ' A line that is no header and is not expected by the current Status matches
                    ' no case and is skipped, not rejected. Examples are lines before the mode
                    ' header, or extra lines while waiting for a header. Headers are matched by
                    ' substring and tested first, so a data line containing header text is treated
                    ' as that header.
                    Select Case Status
                        Case 5
                            ' Commas are removed before parsing, so "1,000" or "5," passes; any
                            ' other non-numeric text ends the read as an error.
                            If Integer.TryParse(lReadBuf.Replace(",", ""), iX) = False Then
                                Status = -1
                                Exit Do
                            End If
                            ' From 6 on, only "# X axis" moves the state forward; data lines seen
                            ' at 6 are skipped.
                            Status = 6

                        Case 12
                            ' The split does no trimming, so fields keep any spaces. A setter that
                            ' compares a field to "0" or "1" rejects " 1", while the numeric
                            ' fields of the parameter row accept it because Integer.TryParse and
                            ' Double.TryParse allow leading and trailing white space by default.
                            Buf = lReadBuf.ToString.Split(","c)
                            ' A setter returns 1 on success, 0 on a bad field count and -1 on a
                            ' bad value, and any result other than 1 ends the read. Setters write
                            ' each field as they check it, so a row rejected partway leaves its
                            ' earlier fields already changed in both the data and the grid.
                            If Set_FileParameterMode_Mode(1, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 13

                        Case 14
                            Buf = lReadBuf.ToString.Split(","c)
                            ' An accepted home-search row moves the axis state from 4 to 5, where
                            ' "# PARAMETER" is awaited.
                            If Set_FileParameterMode_HomeSearch(1, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 15

                        Case 16
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_Parameter(1, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            ' X's accepted parameter row jumps to 20, not 17, so the next expected
                            ' line is "# Y axis". The same jump to 30 and 40 happens after the Y
                            ' and Z parameter rows.
                            Status = 20

                        Case 22
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_Mode(2, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 23

                        Case 24
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_HomeSearch(2, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 25

                        Case 26
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_Parameter(2, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 30

                        Case 32
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_Mode(3, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 33

                        Case 34
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_HomeSearch(3, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 35

                        Case 36
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_Parameter(3, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 40

                        Case 42
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_Mode(4, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 43

                        Case 44
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_HomeSearch(4, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            Status = 45

                        Case 46
                            Buf = lReadBuf.ToString.Split(","c)
                            If Set_FileParameterMode_Parameter(4, Buf) <> 1 Then
                                Status = -1
                                Exit Do
                            End If
                            ' The U-axis parameter row is the last item of the section, so the
                            ' loop ends here without reading another line, and Status stays 46.
                            Exit Do
                    End Select
                End If
                '--------------------------------------------------------------------------
            End If
            '
            lReadBuf = iFile.ReadLine
        Loop
        'ver8.4.0.0
        If Status = -1 Then
            Ret = -1
        End If
        ReadFile_Parameter = Ret
    End Function
    ''' <summary>
    ''' Applies one mode row to axis iAxisPos, which is both the index into gAp_ParameterMode.Mode
    ''' and the column in DGV_Mode. Fields 0 to 5 go to grid rows 0 to 5, fields 6 to 8 are not
    ''' read, and field 9 goes to grid row 6. Each read field must be exactly "0" or "1"; the first
    ''' other value returns -1.
    ''' </summary>
    Private Function Set_FileParameterMode_Mode(ByVal iAxisPos As Integer, ByVal iStr() As String) As Long 'Ver8.1.0.0  mode/home/parameter
        ' A row is rejected when it has fewer than 10 fields, or when its field count both differs
        ' from 11 and exceeds mCSVCommaMaxNum.
        If iStr.Length < 10 OrElse (iStr.Length <> 11 AndAlso iStr.Length > mCSVCommaMaxNum) Then Return 0
        ' The length check guarantees at least 10 fields, so indexes 0 to 9 exist. Example:
        ' "1,0,1,1,0,0,,,,1" splits into 10 fields and sets Limit_Stop_Mode 1, Limit_Active_Level
        ' 0 and so on, up to End_Pulse 1.
        If iStr(0) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Limit_Stop_Mode = 0
        ElseIf iStr(0) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Limit_Stop_Mode = 1
        Else
            Return -1
        End If
        ' Each cell is filled from the stored field rather than from the text, so the grid shows
        ' the same integer that was saved.
        mMR440AU_ParameterMode.DGV_Mode.Rows(0).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Limit_Stop_Mode

        If iStr(1) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Limit_Active_Level = 0
            mMR440AU_ParameterMode.DGV_Mode.Rows(1).Cells(iAxisPos).Value = 0
        ElseIf iStr(1) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Limit_Active_Level = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Mode.Rows(1).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Limit_Active_Level

        If iStr(2) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Inposition_Enable = 0
        ElseIf iStr(2) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Inposition_Enable = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Mode.Rows(2).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Inposition_Enable

        If iStr(3) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Inposition_Level = 0
        ElseIf iStr(3) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Inposition_Level = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Mode.Rows(3).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Inposition_Level

        If iStr(4) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Alarm_Enable = 0
        ElseIf iStr(4) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Alarm_Enable = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Mode.Rows(4).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Alarm_Enable

        If iStr(5) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Alarm_Level = 0
        ElseIf iStr(5) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Alarm_Level = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Mode.Rows(5).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).Servo_Alarm_Level

        ' Field 9 is written to grid row 6, not row 9, because the grid rows here run on from the
        ' six fields read before it.
        If iStr(9) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).End_Pulse = 0
        ElseIf iStr(9) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).End_Pulse = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Mode.Rows(6).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Mode(iAxisPos).End_Pulse

        ' 1 is returned only after all seven read fields have passed and been stored.
        Return 1
    End Function
    '-------------------------------------------------------
    'ホームサーチタブ
    '-------------------------------------------------------
    Private Function Set_FileParameterMode_HomeSearch(ByVal iAxisPos As Integer, ByVal iStr() As String) As Long 'Ver8.1.0.0  mode/home/parameter
        ' A row is rejected when it has fewer than 12 fields, or when its field count both differs
        ' from 16 and exceeds mCSVCommaMaxNum. Fields 12 to 15 are not read.
        If iStr.Length < 12 OrElse (iStr.Length <> 16 AndAlso iStr.Length > mCSVCommaMaxNum) Then Return 0
        ' Fields 0 to 11 map one-to-one to DGV_Hsearch rows 0 to 11 in column iAxisPos.
        ' HomeSearch_Mode and the three step-enable fields (4, 6 and 8) accept "0", "1" or "2",
        ' and every other field accepts only "0" or "1". A bad value returns -1 after the row's
        ' earlier fields have already been written.
        If iStr(0) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).HomeSearch_Mode = 0
        ElseIf iStr(0) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).HomeSearch_Mode = 1
        ElseIf iStr(0) = "2" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).HomeSearch_Mode = 2
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(0).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).HomeSearch_Mode

        If iStr(1) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Near_Home_Signal_Level = 0
        ElseIf iStr(1) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Near_Home_Signal_Level = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(1).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Near_Home_Signal_Level

        If iStr(2) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Home_Signal_Level = 0
        ElseIf iStr(2) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Home_Signal_Level = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(2).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Home_Signal_Level

        If iStr(3) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Z_Signal_Level = 0
        ElseIf iStr(3) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Z_Signal_Level = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(3).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Z_Signal_Level

        If iStr(4) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step1_Enable = 0
        ElseIf iStr(4) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step1_Enable = 1
        ElseIf iStr(4) = "2" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step1_Enable = 2
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(4).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step1_Enable

        If iStr(5) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step1_Speed = 0
        ElseIf iStr(5) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step1_Speed = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(5).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step1_Speed

        If iStr(6) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step2_Enable = 0
        ElseIf iStr(6) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step2_Enable = 1
        ElseIf iStr(6) = "2" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step2_Enable = 2
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(6).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step2_Enable

        If iStr(7) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step2_Speed = 0
        ElseIf iStr(7) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step2_Speed = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(7).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step2_Speed

        If iStr(8) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step3_Enable = 0
        ElseIf iStr(8) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step3_Enable = 1
        ElseIf iStr(8) = "2" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step3_Enable = 2
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(8).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step3_Enable

        If iStr(9) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step3_Speed = 0
        ElseIf iStr(9) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step3_Speed = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(9).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Step3_Speed

        If iStr(10) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Offset_Speed = 0
        ElseIf iStr(10) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Offset_Speed = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(10).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).Offset_Speed

        If iStr(11) = "0" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).DevCounter_Clear = 0
        ElseIf iStr(11) = "1" Then
            mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).DevCounter_Clear = 1
        Else
            Return -1
        End If
        mMR440AU_ParameterMode.DGV_Hsearch.Rows(11).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.HomeSearch(iAxisPos).DevCounter_Clear
        ' 1 is returned only once all twelve fields are stored.
        Return 1
    End Function
    '-------------------------------------------------------
    'パラメータタブ
    '-------------------------------------------------------
    Private Function Set_FileParameterMode_Parameter(ByVal iAxisPos As Integer, ByVal iStr() As String) As Long 'Ver8.1.0.0   'Ver8.2.0.0
        ' A row is rejected when it has fewer than 13 fields, or when its field count both differs
        ' from 13 and exceeds mCSVCommaMaxNum.
        If iStr.Length < 13 OrElse (iStr.Length <> 13 AndAlso iStr.Length > mCSVCommaMaxNum) Then Return 0
        ' lValue is reused for fields 0 to 11, and each field must parse as an integer and lie
        ' within its range or -1 is returned. The ranges are 1 to 500 for field 0, 1 to 8000 for
        ' fields 1 to 6, 10 and 11, and 1 to 65535 for fields 7 to 9, so zero and negative values
        ' are rejected everywhere.
        Dim lValue As Integer
        If Integer.TryParse(iStr(0), lValue) = True Then
            ' Example: "0" or "501" returns -1 here, while "250" is stored as Speed_Multiplier and
            ' shown in grid row 0.
            If lValue < 1 OrElse lValue > 500 Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Speed_Multiplier = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(0).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Speed_Multiplier
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(1), lValue) = True Then
            If lValue < 1 OrElse lValue > 8000 Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Acceleration_Rate = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(1).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Acceleration_Rate
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(2), lValue) = True Then
            If lValue < 1 OrElse lValue > 8000 Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Start_Speed = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(2).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Start_Speed
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(3), lValue) = True Then
            If lValue < 1 OrElse lValue > 8000 Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Drive_Speed1 = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(3).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Drive_Speed1
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(4), lValue) = True Then
            If lValue < 1 OrElse lValue > 8000 Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Drive_Speed2 = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(4).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Drive_Speed2
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(5), lValue) = True Then
            If lValue < 1 OrElse lValue > 8000 Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Drive_Speed3 = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(5).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Drive_Speed3
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(6), lValue) = True Then
            If lValue < 1 OrElse lValue > 8000 Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Drive_Speed4 = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(6).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Drive_Speed4
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(7), lValue) = True Then
            ' &HFFFF is 65535, the largest unsigned 16-bit value, so the three timer fields take 1
            ' to 65535.
            If lValue < 1 OrElse lValue > &HFFFF Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Post_Timer1 = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(7).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Post_Timer1
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(8), lValue) = True Then
            If lValue < 1 OrElse lValue > &HFFFF Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Post_Timer2 = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(8).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Post_Timer2
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(9), lValue) = True Then
            If lValue < 1 OrElse lValue > &HFFFF Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Post_Timer3 = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(9).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).Post_Timer3
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(10), lValue) = True Then
            If lValue < 1 OrElse lValue > 8000 Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).HomeSearch_LowSpeed = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(10).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).HomeSearch_LowSpeed
        Else
            Return -1
        End If

        If Integer.TryParse(iStr(11), lValue) = True Then
            If lValue < 1 OrElse lValue > 8000 Then
                Return -1
            End If
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).HomeSearch_HighSpeed = lValue
            mMR440AU_ParameterMode.DGV_Parameter.Rows(11).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).HomeSearch_HighSpeed
        Else
            Return -1
        End If

        ' Field 12 is the home-search offset in the axis's selected unit, parsed as a Double. It
        ' is converted to a whole pulse count, range-checked and stored as
        ' HomeSearch_Offset_Pulse, then converted back and stored as HomeSearch_Offset. The
        ' displayed offset is therefore snapped to whole pulses.
        Dim lValue2 As Double
        If Double.TryParse(iStr(12), lValue2) = True Then
            Dim lPulseValue As Double
            Dim lValue3 As Integer
            ' A Slct of 2, 3 or 4 divides by the matching ValueOf1Pulse entry, while 1 and any
            ' other value treat the number as pulses already. Example: Slct 2 with
            ' ValueOf1Pulse(2) = 0.5 and field "10.3" gives 20.6 pulses.
            Select Case gMR440AU_ScaleInfo(iAxisPos).Slct
                Case 1
                    lPulseValue = lValue2
                Case 2
                    lPulseValue = lValue2 / gMR440AU_ScaleInfo(iAxisPos).ValueOf1Pulse(2)
                Case 3
                    lPulseValue = lValue2 / gMR440AU_ScaleInfo(iAxisPos).ValueOf1Pulse(3)
                Case 4
                    lPulseValue = lValue2 / gMR440AU_ScaleInfo(iAxisPos).ValueOf1Pulse(4)
                Case Else
                    lPulseValue = lValue2
            End Select
            ' AwayFromZero rounds halves outward: 20.5 becomes 21 and -20.5 becomes -21, where the
            ' default banker's rounding would give 20 and -20. Continuing the example, 20.6
            ' becomes 21.
            lPulseValue = Math.Round(lPulseValue, MidpointRounding.AwayFromZero)
            ' -8388608 to 8388607 is the signed 24-bit range, and the check applies to the pulse
            ' count, not to the unit value. It comes before the conversion, which would overflow.
            If lPulseValue < -8388608 OrElse lPulseValue > 8388607 Then
                Return -1
            End If
            ' The value is already whole and inside the 24-bit range, so CInt does not round it
            ' again.
            lValue3 = CInt(lPulseValue)
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).HomeSearch_Offset_Pulse = lValue3
            ' The back conversion uses the same Slct choice as the first one. Continuing the
            ' example, 21 × 0.5 = 10.5 is stored as HomeSearch_Offset and shown in grid row 12 in
            ' place of the 10.3 from the file.
            Select Case gMR440AU_ScaleInfo(iAxisPos).Slct
                Case 1
                    lValue2 = lValue3
                Case 2
                    lValue2 = lValue3 * gMR440AU_ScaleInfo(iAxisPos).ValueOf1Pulse(2)
                Case 3
                    lValue2 = lValue3 * gMR440AU_ScaleInfo(iAxisPos).ValueOf1Pulse(3)
                Case 4
                    lValue2 = lValue3 * gMR440AU_ScaleInfo(iAxisPos).ValueOf1Pulse(4)
                Case Else
                    lValue2 = lValue3
            End Select	'Ver8.8.0.0
            mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).HomeSearch_Offset = lValue2	'Ver8.8.0.0
            mMR440AU_ParameterMode.DGV_Parameter.Rows(12).Cells(iAxisPos).Value = mMR440AU_ParameterMode.gAp_ParameterMode.Parameter(iAxisPos).HomeSearch_Offset
        Else
            Return -1
        End If
        ' 1 is returned only after all 13 fields, including the offset, have been stored.
        Return 1
    End Function
#End Region

End Class
