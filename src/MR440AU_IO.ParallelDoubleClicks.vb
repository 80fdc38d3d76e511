' Handles double-clicks on the I/O form's output labels, either renaming a label or toggling one
' of sixteen outputs on the controller over the serial port. In rename mode a fresh title-edit
' dialog is shown, its result is written back to the label, and nothing is sent. Otherwise the
' on-screen ON indicators (StateON_EX_OUTP0 to 15) are read as the current output state, the
' clicked position is inverted, and the whole word goes out as one OTP command. The shared running
' flag and the main and IO timers are held during the send. The parallel-signal labels forward one
' bit constant each to Parallel_DClick_CommMng.
Partial Public Class MR440AU_IO
    Inherits System.Windows.Forms.Form

    '=== Form Variable ===

#Region "Manual Output Process"

    ''' <summary>
    ''' iText is the clicked label and iPos its output position, 0 to 15. Checks run in this order:
    ''' rename mode, then port state, then operation permission. Only after all three pass is the
    ''' running state set and the timers stopped, so an early exit leaves the timers running.
    ''' </summary>
    Private Sub EditOutSig_DblClick_CommMng(ByVal iText As Label, ByVal iPos As Integer)
        Dim oMR440AU_NatvDef As New MR_ComPort

        '--- Edit the Output Name  --
        If Chk_NameChange.Checked Then
            mMR440AU_IOTitleEdit = New MR440AU_IOTitleEdit
            ' NewSignalName starts as the current label text, so the label keeps its text unless
            ' Get_NewSignalName writes a new value back into it.
            Dim NewSignalName As String = iText.Text

            mMR440AU_IOTitleEdit.ShowEditDialog(iText.Text)
            mMR440AU_IOTitleEdit.Get_NewSignalName(NewSignalName)

            iText.Text = NewSignalName

            ' A new dialog is created, stored in the field and disposed on every rename, so the
            ' field must not be used after this handler returns.
            mMR440AU_IOTitleEdit.Close()
            mMR440AU_IOTitleEdit.Dispose()

            ' Rename mode never touches the port, even when it is open.
            Exit Sub
        End If

        ' A missing or closed port ends the handler silently, before any timer or flag is changed.
        If gMR440AU_Select.gSerialPort Is Nothing Then Exit Sub
        '--- Comport check ---
        If gMR440AU_Select.gSerialPort.IsOpen = False Then Exit Sub

        ' Any result other than 1 from Check_OperationExe blocks the output change.
        If Check_OperationExe(RunningReq.Req_InputOutputAccess) <> 1 Then Exit Sub

        ' The running flag holds BIT12 only while the command is built and sent, and it is reset
        ' to 0 after the send.
        gMR440AU_Running_Mng = Constant.BIT12
        'Motion IO Sequence
        MR440AU_Main.MainTimerMng_StopReq()
        ' Both the main timer and the form's IO timer are stopped, so neither runs while the
        ' output word is assembled and sent.
        IO_Timer.Enabled = False

        'Change Out condition
        '-[MR440AU Command]-----------
        'OTP <data> <CR>
        '-[MR440AU Answer ]-----------
        'ACK <CR> : Normal
        'NAK <EC> <CR> : Abnormal
        Dim cmdSend As String
        Dim cmdParam As Integer = 0
        Dim s As String
        Dim OutCom As Integer
        OutCom = iPos

        ' For the clicked position the bit is set only when its ON indicator is hidden, which
        ' requests the opposite of what is shown. An iPos outside 0 to 15 matches no case here.
        Select Case OutCom
            Case 0
                If StateON_EX_OUTP0.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT00
                End If
            Case 1
                If StateON_EX_OUTP1.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT01
                End If
            Case 2
                If StateON_EX_OUTP2.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT02
                End If
            Case 3
                If StateON_EX_OUTP3.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT03
                End If
            Case 4
                If StateON_EX_OUTP4.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT04
                End If
            Case 5
                If StateON_EX_OUTP5.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT05
                End If
            Case 6
                If StateON_EX_OUTP6.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT06
                End If
            Case 7
                If StateON_EX_OUTP7.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT07
                End If
            Case 8
                If StateON_EX_OUTP8.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT08
                End If
            Case 9
                If StateON_EX_OUTP9.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT09

                End If
            Case 10
                If StateON_EX_OUTP10.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT10
                End If
            Case 11
                If StateON_EX_OUTP11.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT11
                End If
            Case 12
                If StateON_EX_OUTP12.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT12
                End If

            Case 13
                If StateON_EX_OUTP13.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT13
                End If

            Case 14
                If StateON_EX_OUTP14.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT14
                End If

            Case 15
                If StateON_EX_OUTP15.Visible = False Then
                    cmdParam = cmdParam Or Constant.BIT15
                End If

        End Select

        ' Every other position copies its displayed state. For example, with outputs 0 and 3 shown
        ' ON, a double-click on position 3 adds nothing in the Select above, because OUTP3 is
        ' visible. This loop then adds BIT00 from OUTP0, so only output 0 is requested on. An
        ' out-of-range iPos resends the displayed state unchanged.
        For i As Integer = 0 To 15
            If i <> iPos Then
                Select Case i
                    Case 0
                        If StateON_EX_OUTP0.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT00
                        End If
                    Case 1
                        If StateON_EX_OUTP1.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT01
                        End If
                    Case 2
                        If StateON_EX_OUTP2.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT02
                        End If
                    Case 3
                        If StateON_EX_OUTP3.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT03
                        End If
                    Case 4
                        If StateON_EX_OUTP4.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT04
                        End If
                    Case 5
                        If StateON_EX_OUTP5.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT05
                        End If
                    Case 6
                        If StateON_EX_OUTP6.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT06
                        End If
                    Case 7
                        If StateON_EX_OUTP7.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT07
                        End If
                    Case 8
                        If StateON_EX_OUTP8.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT08
                        End If
                    Case 9
                        If StateON_EX_OUTP9.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT09

                        End If
                    Case 10
                        If StateON_EX_OUTP10.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT10
                        End If
                    Case 11
                        If StateON_EX_OUTP11.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT11
                        End If
                    Case 12
                        If StateON_EX_OUTP12.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT12
                        End If

                    Case 13
                        If StateON_EX_OUTP13.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT13
                        End If

                    Case 14
                        If StateON_EX_OUTP14.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT14
                        End If

                    Case 15
                        If StateON_EX_OUTP15.Visible = True Then
                            cmdParam = cmdParam Or Constant.BIT15
                        End If

                End Select
            End If
        Next
        ' X4 gives uppercase hexadecimal with at least four digits, so the PadLeft leaves that
        ' result unchanged.
        s = cmdParam.ToString("X4")
        s = s.PadLeft(4, "0"c)


        ' The command is OTP, a space, the four-digit hex word and a carriage return. All sixteen
        ' outputs are written at once, not just the clicked one.
        cmdSend = "OTP" + " " + s + vbCr


        oMR440AU_NatvDef.SendCommand(gMR440AU_Select.gSerialPort, cmdSend)

        ' The flag is cleared and both timers are restarted only after SendCommand returns. An
        ' exception from SendCommand would skip this and leave the timers stopped.
        gMR440AU_Running_Mng = 0

        MR440AU_Main.MainTimerMng_StartReq()
        IO_Timer.Enabled = True

    End Sub

#End Region

    ' Manual Output Double Click
    Private Sub PARALLEL_ACK_DoubleClick(sender As Object, e As EventArgs) Handles PARALLEL_ACK.DoubleClick
        ' Each parallel-signal label passes a single bit constant: ACK uses BIT00, the XRUN, YRUN,
        ' ZRUN and URUN labels use BIT01 to BIT04, and ERR0 to ERR2 use BIT05 to BIT07.
        Parallel_DClick_CommMng(Constant.BIT00)
    End Sub

    Private Sub PARALLEL_XRUN_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PARALLEL_XRUN.DoubleClick
        Parallel_DClick_CommMng(Constant.BIT01)
    End Sub
    Private Sub PARALLEL_YRUN_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PARALLEL_YRUN.DoubleClick
        Parallel_DClick_CommMng(Constant.BIT02)
    End Sub
    Private Sub PARALLEL_ZRUN_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PARALLEL_ZRUN.DoubleClick
        Parallel_DClick_CommMng(Constant.BIT03)
    End Sub

    Private Sub PARALLEL_URUN_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PARALLEL_URUN.DoubleClick
        Parallel_DClick_CommMng(Constant.BIT04)
    End Sub

    Private Sub PARALLEL_ERR0_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PARALLEL_ERR0.DoubleClick
        Parallel_DClick_CommMng(Constant.BIT05)
    End Sub

    Private Sub PARALLEL_ERR1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PARALLEL_ERR1.DoubleClick
        Parallel_DClick_CommMng(Constant.BIT06)
    End Sub

    Private Sub PARALLEL_ERR2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PARALLEL_ERR2.DoubleClick
        Parallel_DClick_CommMng(Constant.BIT07)
    End Sub

    Private Sub Parallel_DClick_CommMng(iCal As Integer)

    End Sub

End Class
