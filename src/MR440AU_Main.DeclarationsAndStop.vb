' Writes parts of an operation-history file and handles the stop, upload-prompt and debug-view
' controls of the main form. Each Save_* function walks its tag table from index 0 until an entry
' whose Kind is -1. For each known Kind it writes lines to a StreamWriter the caller owns, and it
' returns 1, or -1 on an unknown Kind. The emergency stop sends stop commands through AllStopMng
' and clears the per-axis drive state. It then resumes cyclic reads through ReStart_ReadReq_Timer
' when the serial port is open. The upload timer and Button1 follow the same pattern: pause
' ReadReq_Timer, send, then restart it.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Threading
Imports System.Math
Imports System.Management

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form
#Region "定数"
    ''' <summary>
    ''' Operation history: the Read_* functions return DEF_SUCCEED, Search_TagPos returns
    ''' DEF_SERACH_TAG_NONE for a missing tag, and every tag table ends with Kind DEF_OPEHIS_TAG_END.
    ''' </summary>
    Private Const DEF_SUCCEED As Integer = 1
    Private Const DEF_SERACH_TAG_NONE As Integer = -1
    Private Const DEF_OPEHIS_TAG_END As Integer = -1
    ' Unit codes of the history's [Scale Unit] line (0 pulse to 3 inch, Slct - 1 as written).
    Private Const DEF_UNIT_KIND_PULSE As Integer = 0
    Private Const DEF_UNIT_KIND_MM As Integer = 1
    Private Const DEF_UNIT_KIND_UM As Integer = 2
    Private Const DEF_UNIT_KIND_INCH As Integer = 3
#End Region

#Region "構造体定義"

#End Region

#Region "列挙定数定義"
    Private Enum JogMode
        SCAN = 1
        CONTINUOUS
        PRESET
    End Enum
    Private Enum PrgMode
        Index = 1
        Program
    End Enum
    ''' <summary>
    ''' X to U are 1 to 4, so loops over X To U cover the four axes. ALL = 0 is a separate slot,
    ''' used as index 0 of ScanDriverState.
    ''' </summary>
    Private Enum AxisPos
        X = 1
        Y
        Z
        U
        ALL = 0
    End Enum
    Private Enum DriveDir
        P = 1
        M
    End Enum
    Private Enum DriveState
        DRIVESTOP = 1
        DRIVERUN
    End Enum
#End Region

#Region "モジュールレベル変数"
#End Region

#Region "デリゲート定義"
    ''' <summary>
    ''' Callers must pass X as a String but Y, Z and U as Integer, whatever the parameter names
    ''' suggest.
    ''' </summary>
    Public Delegate Sub DispSpeedDelegate(ByVal XStr As String, ByVal YStr As Integer, ByVal ZStr As Integer, ByVal UStr As Integer) '速度表示メソッドデリゲート 
    Public Delegate Sub DispPosDelegate(ByVal XStr As Integer, ByVal YStr As Integer, ByVal ZStr As Integer, ByVal UStr As Integer) '位置表示メソッドデリゲート 
    Public Delegate Sub Dbg_ListDelegate(ByVal iStr As String) 'デバック用メソッド　デリゲート 
#End Region

#Region "構造体"

#End Region

#Region "WindowsフォーマDesignerにて使用するフィールド変数"
    'Windowsフォーム デザイナーで必要です。
    Public Structure ScaleInfo_Structure
        Dim Pulse As Double '1[mm]移動に必要なパルス数 
        Dim Scale As Double '最小分解能[mm] 
    End Structure
#End Region

#Region "操作履歴ファイル出力"
    '2018.10.06 start
    Private Function Save_InOut_ExOutputTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        ' The function name serves as the result variable, starting at 1 (success). It becomes -1
        ' only when a Kind has no Case, and the final Return hands back whichever value was last
        ' assigned.
        Save_InOut_ExOutputTagInfo = 1

        Dim k As Integer
        k = 0

        ' The loop has no bound of its own and relies on the table ending with Kind -1. For
        ' example, three output tags followed by -1 write three lines and return 1.
        Do
            With gMR440AU_OpeHis_InputOutput_ExOutputTagInfo(k)
                If .Kind <> -1 Then
                    ' Each Kind selects one field of gOpeHisInfo_InOutExOutput, and only that
                    ' field's value is written, not the tag text. Lines appear in table order, not
                    ' field order.
                    Select Case .Kind
                        Case 13328
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp0)

                        Case 13344
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp1)

                        Case 13360
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp2)

                        Case 13376
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp3)

                        Case 13392
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp4)

                        Case 13408
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp5)

                        Case 13424
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp6)

                        Case 13440
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp7)

                        Case 13456
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp8)

                        Case 13472
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp9)

                        Case 13488
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp10)

                        Case 13504
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp11)

                        Case 13520
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp12)

                        Case 13536
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp13)

                        Case 13552
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp14)

                        Case 13553
                            iOpeHisFile.WriteLine(gOpeHisInfo_InOutExOutput.Outp15)

                        ' An unknown Kind ends the walk at once, and lines already written stay in
                        ' the file.
                        Case Else
                            Save_InOut_ExOutputTagInfo = -1
                            Exit Do
                    End Select
                Else
                    'データは登録されていない
                    Exit Do
                End If
            End With
            k += 1 'idxを更新 

        Loop
        Return Save_InOut_ExOutputTagInfo

    End Function
    ''' <summary>
    ''' Writes the end-of-line setting as two lines, the tag text and then a name or code list. Like
    ''' the function above, it returns 1, or -1 on an unknown Kind.
    ''' </summary>
    Private Function Save_EOLTagInfo(ByVal iOpeHisFile As StreamWriter) As Integer
        Dim i, j As Integer
        Dim strTmp As String = ""
        Dim cTmp As Char
        '   2018.08.27
        '　MR440AU_Message.gMR440AU_TagInfo_EOL(43)はUNIコードになっているため、文字列中の制御コードを取り出すときに問題が生じる
        '　何故、ユニコードになっているのか不明
        '　→ ユニコードの場合（今の所2バイトのキャラクターだけのはず、2バイトの制御文字列は未定義）、プログラム中で処理している

        Save_EOLTagInfo = 1

        i = 0
        Do
            With gMR440AU_OpeHis_TerminationCodeTagInfo(i)
                If .Kind <> -1 Then
                    Select Case .Kind
                        ' Only this Kind is handled; any other non-terminating Kind makes the
                        ' function return -1.
                        Case 20736
                            iOpeHisFile.WriteLine(.Tag)

                            ' String Select Case compares by value, so an EOL that equals one of
                            ' the three standard sequences is written by name.
                            Select Case mMR440AU_EOL
                                Case vbCrLf
                                    iOpeHisFile.WriteLine("vbCrLf")
                                Case vbLf
                                    iOpeHisFile.WriteLine("vbLf")
                                Case vbCr
                                    iOpeHisFile.WriteLine("vbCr")
                                Case Else
                                    ' An empty EOL is recorded as vbCrLf, so reading the history
                                    ' back gives the same setting as the default.
                                    If mMR440AU_EOL.Length = 0 Then
                                        'EOLは初期化されている
                                        iOpeHisFile.WriteLine("vbCrLf") '20180608 変更
                                    Else
                                        '16進数キャラクターが含まれる可能性がある
                                        '今は16進数のキャラクターコードが1バイトだけ、2バイトの場合1つ目のキャラクターが00hであるため、正しくない
                                        For j = 0 To mMR440AU_EOL.Length - 1
                                            ' Each character is written as its decimal code, with
                                            ' commas between codes. For example, characters with
                                            ' codes 4 and 13 give the line "4,13".
                                            cTmp = mMR440AU_EOL(j)
                                            strTmp &= (Convert.ToInt32(cTmp).ToString)
                                            If j <> mMR440AU_EOL.Length - 1 Then
                                                strTmp &= ","
                                            End If
                                        Next
                                        iOpeHisFile.WriteLine(strTmp)
                                    End If
                            End Select

                        Case Else
                            Save_EOLTagInfo = -1
                            Exit Do
                    End Select
                Else
                    'データは登録されていない
                    Exit Do
                End If
            End With
            i += 1 'idxを更新 
        Loop

        Return Save_EOLTagInfo

    End Function
    '2018.10.06  end
#End Region


    ''' <summary>
    ''' Nothing happens while Get_UpLoadFlag is True. Once it is False, the timer turns itself off
    ''' first so later ticks cannot show the dialog again. The default button is No.
    ''' </summary>
    Private Sub PrgUpLoad_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrgUpLoad_Timer.Tick
        If Get_UpLoadFlag() = False Then
            PrgUpLoad_Timer.Enabled = False
            Dim iAnswer As DialogResult = MessageBox.Show(mMain_UpLoad_ConfirmProgramUpLoad_Message, "MR440AU", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            If iAnswer = Windows.Forms.DialogResult.Yes Then
                Call ProgramUpLoad_CommMng(15)
            End If
            ' Whatever the answer, cyclic reads resume with the send counter reset, and
            ' RcvMng_Timer is re-enabled.
            Call ReStart_ReadReq_Timer()
            RcvMng_Timer.Enabled = True
        End If
    End Sub

    Private Sub Stop_EMG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stop_EMG.Click
        '非常停止処理
        '非常停止フラグ操作
        Call AllStopMng()
        ' The per-axis and scan states are cleared after the stop commands have been sent. They
        ' are cleared even when no port is open and nothing was sent.
        gMR440AU_Running_Mng = 0 '動作管理なし 
        Dim iAxis As Integer
        For iAxis = MR440AU_Main.AxisPos.X To MR440AU_Main.AxisPos.U
            gMR440AU_Drive_Axis(iAxis) = 0
            gMR440AU_Prg_Axis(iAxis) = 0
        Next iAxis
        ' Index 0 (ALL) is cleared as well as the four axis slots.
        ScanDriverState(MR440AU_Main.AxisPos.ALL) = 0
        ScanDriverState(MR440AU_Main.AxisPos.X) = 0
        ScanDriverState(MR440AU_Main.AxisPos.Y) = 0
        ScanDriverState(MR440AU_Main.AxisPos.Z) = 0
        ScanDriverState(MR440AU_Main.AxisPos.U) = 0
        ' Without an open port AllStopMng never touched ReadReq_Timer, so it is left as it was.
        If gMR440AU_Select.gSerialPort IsNot Nothing AndAlso _
        gMR440AU_Select.gSerialPort.IsOpen = True Then
            Call ReStart_ReadReq_Timer()
        End If

    End Sub
    ''' <summary>
    ''' All sends are skipped when there is no open port. ReadReq_Timer is disabled before the first
    ''' send and is not re-enabled here; callers such as Stop_EMG_Click restart it.
    ''' </summary>
    Private Sub AllStopMng()
        Dim strTmp As String = ""
        Dim tmpComm As New MR_ComPort()
        '是正コマンド送信
        If gMR440AU_Select.gSerialPort IsNot Nothing AndAlso _
           gMR440AU_Select.gSerialPort.IsOpen = True Then
            ReadReq_Timer.Enabled = False
            ' The first command is sent as a literal string ending in vbCr. The next two are built
            ' by MR440AU_MakeCmdStr, and an empty result means that command is not sent.
            strTmp = "OGE XYZU" & vbCr
            tmpComm.SendCommand(gMR440AU_Select.gSerialPort, strTmp)
            strTmp = MR440AU_MakeCmdStr.Get_EDPCommand_SendStr("XYZU")
            If strTmp <> "" Then
                tmpComm.SendCommand(gMR440AU_Select.gSerialPort, strTmp)
            End If
            'PEG禁止(停止) 
            PegStopState(AxisPos.X) = 0 '0:以降状態でない 
            PegStopState(AxisPos.Y) = 0 '0:以降状態でない 
            PegStopState(AxisPos.Z) = 0 '0:以降状態でない 
            PegStopState(AxisPos.U) = 0 '0:以降状態でない 
            strTmp = MR440AU_MakeCmdStr.Get_EDICommand_SendStr("XYZU")
            If strTmp <> "" Then
                tmpComm.SendCommand(gMR440AU_Select.gSerialPort, strTmp)
            End If
        End If
    End Sub


    ''' <summary>
    ''' With iInit True, the send counter is reset before the timer starts. A scan time under 100
    ''' gives a negative count: 20 gives 100 \ 20 = 5 and so Set_SendCmdMng(-5), while 30 gives -3
    ''' by integer division. A scan time of 100 or more gives 0. gMR440AU_MainScanTime must be
    ''' nonzero here, because \ by zero throws.
    ''' </summary>
    Private Sub ReStart_ReadReq_Timer(Optional ByVal iInit As Boolean = True)
        '20030209 INSERT START
        If iInit = True Then
            If gMR440AU_MainScanTime < 100 Then
                Call Set_SendCmdMng((100 \ gMR440AU_MainScanTime) * -1)
            Else
                Call Set_SendCmdMng(0)
            End If
            '20030209 INSERT END
        End If
        ' The timer is enabled in both cases; iInit = False only skips the counter reset.
        ReadReq_Timer.Enabled = True
    End Sub

    Private Sub Debug_Disp(ByVal iStr As String)
        Disp_DebugError.Text = iStr
    End Sub

    ''' <summary>
    ''' Stops cyclic reads and waits on Wait_CycleRead_Rcv. It then sends "CLL X" through the
    ''' producer and blocks in RcvWait before restarting the timer with a counter reset.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If gMR440AU_Select.gSerialPort IsNot Nothing AndAlso _
           gMR440AU_Select.gSerialPort.IsOpen = True Then
            ReadReq_Timer.Enabled = False

            Wait_CycleRead_Rcv()

            Dim sndStr As String = "CLL X" & vbCr
            Set_Flag(True)
            MR440AU_CommDef.producer.Produce(sndStr, gMR440AU_Select.gSerialPort)
            MR440AU_CommDef.producer.RcvWait()

            Call ReStart_ReadReq_Timer()
        End If

    End Sub

    Private Sub MR440AU_Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Only Ctrl+Shift+F1 (show) and Ctrl+Shift+F3 (hide) act. Width is the same in both, and
        ' only the height changes.
        If e.Control = True AndAlso e.Shift = True Then
            If e.KeyCode = Keys.F1 Then
                'デバック用リストボックス表示        
                Label18.Show()
                Disp_DebugError.Show()
                ' Sizes for the design font cell 6 x 12 (AutoScaleDimensions), scaled to the font in use.
                Me.Width = 895 * CurrentAutoScaleDimensions.Width / 6
                Me.Height = 837 * CurrentAutoScaleDimensions.Height / 12
                ' dbgListMng records whether the debug view is shown.
                dbgListMng = True
            ElseIf e.KeyCode = Keys.F3 Then
                'デバック用リストボックス非表示
                Label18.Hide()
                Disp_DebugError.Hide()
                Me.Width = 895 * CurrentAutoScaleDimensions.Width / 6
                Me.Height = 687 * CurrentAutoScaleDimensions.Height / 12
                dbgListMng = False
            End If
        End If

    End Sub

End Class
