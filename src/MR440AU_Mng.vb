''' <summary>
''' Builds one-line ASCII commands for a single axis of an MR440AU and sends them over the shared
''' port gMR440AU_Select.gSerialPort, using a new MR_ComPort on each call. Every public function
''' first requires that the port exists and is open. It then maps the axis code 1, 2, 4 or 8 (X, Y,
''' Z, U) and, where taken, a direction 1 (plus) or 2 (minus) to a command ending in a carriage
''' return. The results are: 1 when the command was built; -1 when the port is missing or closed; -2
''' for an unknown axis in the clear and stop calls, or an unknown direction in the JOG and preset
''' calls; and -3 for an unknown axis in the JOG and preset calls. Nothing is read back in this
''' class.
''' </summary>
Public Class MR440AU_Mng

    ''' <summary>
    ''' Names the direction codes 1 (P) and 2 (M); the drive methods take iDir as a plain Integer
    ''' and compare it with these literal values, so editing the enum does not change them.
    ''' </summary>
    Private Enum DriveDir As Integer
        P = 1
        M = 2
    End Enum

    ' Clear_LP
    Public Function MR440AU_Clear_LP(iAxis As Integer) As Integer
        ' Clears the axis with CLL plus the axis letter; for iAxis = 4 the text is "CLL Z"
        ' followed by vbCr.
        Dim work_command As String = ""
        Dim iRet As Integer = 1
        Dim cCom As New MR_ComPort
        ' The port is checked before the axis, so a closed port gives -1 even when iAxis is also
        ' invalid.
        If (gMR440AU_Select.gSerialPort Is Nothing _
            OrElse Not gMR440AU_Select.gSerialPort.IsOpen) Then
            iRet = -1
            Return iRet
        End If

        ' Axis codes are single bits: a combined mask such as 3 (X and Y) matches no Case and
        ' returns -2, so only one axis is cleared per call.
        Select Case iAxis
            Case 1 'X軸
                work_command = "CLL X" & vbCr
            Case 2 'Y軸
                work_command = "CLL Y" & vbCr
            Case 4 'Z軸
                work_command = "CLL Z" & vbCr
            Case 8 'U軸
                work_command = "CLL U" & vbCr
            Case Else
                iRet = -2
                Return iRet
        End Select
        If work_command = "" Then
            iRet = -2
            Return iRet
        End If

        ' If the port closed after the check above, nothing is sent, yet the function still
        ' returns 1.
        If gMR440AU_Select.gSerialPort.IsOpen Then
            cCom.SendCommand(gMR440AU_Select.gSerialPort, work_command)
        End If

        Return iRet
    End Function

    ''' <summary>
    ''' Sends STO for one axis; MR440AU_Stop_ScanDrive builds the identical text for the same axis
    ''' code.
    ''' </summary>
    Public Function MR440AU_DriveSStop(iAxis As Integer) As Integer
        Dim work_command As String = ""
        Dim iRet As Integer = 1
        Dim cCom As New MR_ComPort
        If (gMR440AU_Select.gSerialPort Is Nothing _
            OrElse Not gMR440AU_Select.gSerialPort.IsOpen) Then
            iRet = -1
            Return iRet
        End If

        Select Case iAxis
            Case 1 'X軸
                work_command = "STO X" & vbCr
            Case 2 'Y軸
                work_command = "STO Y" & vbCr
            Case 4 'Z軸
                work_command = "STO Z" & vbCr
            Case 8 'U軸
                work_command = "STO U" & vbCr
            Case Else
                iRet = -2
                Return iRet
        End Select
        If work_command = "" Then
            iRet = -2
            Return iRet
        End If
        If gMR440AU_Select.gSerialPort.IsOpen Then
            cCom.SendCommand(gMR440AU_Select.gSerialPort, work_command)
        End If
        Return iRet
    End Function

    ' JOG
    Public Function MR440AU_Start_ScanDrive(iAxis As Integer,
                                            iDir As Integer) As Integer
        ' Starts a JOG move with the sign taken from iDir and the letter from iAxis, so iAxis = 2
        ' with iDir = 2 gives "JOG -Y" followed by vbCr.
        Dim work_command As String
        Dim iRet As Integer = 1
        Dim cCom As New MR_ComPort
        work_command = ""
        If (gMR440AU_Select.gSerialPort Is Nothing _
            OrElse Not gMR440AU_Select.gSerialPort.IsOpen) Then
            iRet = -1
            Return iRet
        End If

        ' There is no Case Else here: an axis outside 1, 2, 4 and 8 leaves work_command empty and
        ' is reported below as -3, while a bad iDir on a known axis returns -2 at once.
        Select Case iAxis
            Case 1
                If iDir = 1 Then
                    work_command = "JOG +X" & vbCr
                ElseIf iDir = 2 Then
                    work_command = "JOG -X" & vbCr
                Else
                    iRet = -2
                    Return iRet
                End If
            Case 2
                If iDir = 1 Then
                    work_command = "JOG +Y" & vbCr
                ElseIf iDir = 2 Then
                    work_command = "JOG -Y" & vbCr
                Else
                    iRet = -2
                    Return iRet
                End If
            Case 4
                If iDir = 1 Then
                    work_command = "JOG +Z" & vbCr
                ElseIf iDir = 2 Then
                    work_command = "JOG -Z" & vbCr
                Else
                    iRet = -2
                    Return iRet
                End If
            Case 8
                If iDir = 1 Then
                    work_command = "JOG +U" & vbCr
                ElseIf iDir = 2 Then
                    work_command = "JOG -U" & vbCr
                Else
                    iRet = -2
                    Return iRet
                End If
        End Select
        If work_command = "" Then
            iRet = -3
        Else
            If gMR440AU_Select.gSerialPort.IsOpen Then
                cCom.SendCommand(gMR440AU_Select.gSerialPort, work_command)
            End If
        End If
        Return iRet
    End Function

    ' SCAN
    Public Function MR440AU_Stop_ScanDrive(iAxis As Integer) As Integer
        ' Ends a JOG started by MR440AU_Start_ScanDrive by sending STO for the same axis code; an
        ' unknown axis returns -2.
        Dim work_command As String = ""
        Dim iRet As Integer = 1
        Dim cCom As New MR_ComPort
        If (gMR440AU_Select.gSerialPort Is Nothing _
            OrElse Not gMR440AU_Select.gSerialPort.IsOpen) Then
            iRet = -1
            Return iRet
        End If

        Select Case iAxis
            Case 1 'X軸
                work_command = "STO X" & vbCr
            Case 2 'Y軸
                work_command = "STO Y" & vbCr
            Case 4 'Z軸
                work_command = "STO Z" & vbCr
            Case 8 'U軸
                work_command = "STO U" & vbCr
            Case Else
                iRet = -2
                Return iRet
        End Select
        If work_command = "" Then
            iRet = -2
            Return iRet
        End If

        If gMR440AU_Select.gSerialPort.IsOpen Then
            cCom.SendCommand(gMR440AU_Select.gSerialPort, work_command)
        End If
        Return iRet
    End Function

    ''' <summary>
    ''' Sends a PIC move of iPulse pulses. The axis is chosen by field position: X is the first
    ''' comma-separated field, Y the second, Z the third and U the fourth, and the fields before it
    ''' are left empty.
    ''' </summary>
    Public Function MR440AU_Start_PresetDrive(iAxis As Integer,
                                              iDir As Integer,
                                              iPulse As Integer) As Integer
        Dim work_command As String
        Dim iRet As Integer = 1
        Dim cCom As New MR_ComPort
        work_command = ""

        If (gMR440AU_Select.gSerialPort Is Nothing _
            OrElse Not gMR440AU_Select.gSerialPort.IsOpen) Then
            iRet = -1
            Return iRet
        End If

        ' Example: iAxis = 4, iDir = 2 and iPulse = 500 give "PIC ,,-500" followed by vbCr; iPulse
        ' is written by ToString exactly as given.
        Select Case iAxis
            Case 1
                If iDir = 1 Then
                    work_command = "PIC " & iPulse.ToString & vbCr
                ElseIf iDir = 2 Then
                    work_command = "PIC -" & iPulse.ToString & vbCr
                Else
                    iRet = -2
                    Return iRet
                End If
            Case 2
                If iDir = 1 Then
                    work_command = "PIC ," & iPulse.ToString & vbCr
                ElseIf iDir = 2 Then
                    work_command = "PIC ,-" & iPulse.ToString & vbCr
                Else
                    iRet = -2
                    Return iRet
                End If
            Case 4
                If iDir = 1 Then
                    work_command = "PIC ,," & iPulse.ToString & vbCr
                ElseIf iDir = 2 Then
                    work_command = "PIC ,,-" & iPulse.ToString & vbCr
                Else
                    iRet = -2
                    Return iRet
                End If
            Case 8
                If iDir = 1 Then
                    work_command = "PIC ,,," & iPulse.ToString & vbCr
                ElseIf iDir = 2 Then
                    work_command = "PIC ,,,-" & iPulse.ToString & vbCr
                Else
                    iRet = -2
                    Return iRet
                End If
        End Select

        ' As in the JOG method, an unknown axis falls through the Select with an empty command and
        ' yields -3.
        If work_command = "" Then
            iRet = -3
        Else
            If gMR440AU_Select.gSerialPort.IsOpen Then
                cCom.SendCommand(gMR440AU_Select.gSerialPort, work_command)
            End If
        End If
        Return iRet
    End Function
End Class
