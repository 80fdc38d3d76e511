' Dialog that finds motion controllers on USB serial ports and lets the user pick one of them and
' a communication speed. Load and Reload take a snapshot of the current selection into
' BefMR440AU_Select, clear gMR440AU_SlctList, build ProvUnit from the WMI port names, and start
' the background scan CheckConnect_MngFunc_SC0_2. That scan probes each port at the first three
' BRate_List rates with VER and SC0 queries, records each answering unit in the next
' gMR440AU_SlctList slot, and posts list changes to the UI thread through BeginInvoke.
' DataReceived readers detach themselves, then loop on the event thread and hand each line to the
' shared consumer while Get_Flag is set. OK copies the chosen slot into gMR440AU_Select, first
' sending SC0 and checking VER at the new rate if the speed changed. Cancel restores the snapshot
' when Initial_Flag is False; both paths stop the scan thread before closing every port.
Option Explicit On
Imports System.Management
Imports System.IO.Ports
Imports System.Threading
Imports System.Text
Public Class MR440AU_Select
    ''' <summary>
    ''' Label texts assigned in MR440AU_Select_Language when the form is shown, so a caller can
    ''' replace these public strings before showing the dialog to change what the two labels say.
    ''' </summary>
    Public mSelect_MR440AUSelect_Disp As String = "Select the MR440AU to operate from the list."
    Public mSelect_SpeedSelect_Disp As String = "Select the Speed from the list."
    ''' <summary>
    ''' Comes from the constructor; when True the Cancel button reads "End" and its handler only
    ''' sets DialogResult, without restoring the snapshot, stopping the scan or closing ports.
    ''' </summary>
    Dim Initial_Flag As Boolean
    ''' <summary>
    ''' Highest slot index, so ProvUnit and every slot loop cover 21 entries, 0 to 20. The scan also
    ''' uses the value as a 20 ms sleep and as the "rate finished" marker stored in cmd_send_num.
    ''' </summary>
    Const UnitMax As Integer = 20
    ''' <summary>
    ''' Number of ConnectOpen attempts per rate: the scan Do loops repeat while cmd_send_num is
    ''' below this, so a port that will not open is tried twice at each rate, mComReOpenTime apart.
    ''' </summary>
    Dim mComOpenRepNum As Integer = 2
    ''' <summary>
    ''' Milliseconds waited after a failed open and again after each port has been probed.
    ''' </summary>
    Dim mComReOpenTime As Integer = 300
    ''' <summary>
    ''' Milliseconds waited before each SC0 query in CheckConnect_MngFunc_SC0_2 and after a failed
    ''' VER or SC0 stage.
    ''' </summary>
    Dim mComReSndTime As Integer = 45
    ''' <summary>
    ''' Only the value 1 enables the debug log writes in CheckConnect_MngFunc_SC0_2; with 0 every
    ''' one of those blocks is skipped.
    ''' </summary>
    Dim mLogOut As Integer = 0
    Const RcvSC0Split As Integer = 4
    ''' <summary>
    ''' Stop request polled by every reader loop. The reader that sees it True sets it back to False
    ''' before leaving, so one True ends one loop; the scan raises it just before closing a port,
    ''' and Make_ProvList and each probe rate clear it.
    ''' </summary>
    Public Property ThreadEnd_Slct As Boolean = False

    ''' <summary>
    ''' Delegate types for Me.BeginInvoke: the scan thread builds each one around the SetFocus
    ''' method of matching signature so that list and button changes run on the UI thread.
    ''' </summary>
    Public Delegate Sub SetFocusDelegate()
    Public Delegate Sub SetFocusDelegate_ListInitCntorlNOP()
    Public Delegate Sub SetFocusDelegate_ListSpaceAndSlct()
    ''' <summary>
    ''' Three-argument form wrapping SetFocus2_MR440AU; the arguments passed to BeginInvoke must
    ''' line up with iComStr, iSWNo and iMode.
    ''' </summary>
    Public Delegate Sub SetFocusDelegate2(iComStr As String, iSWNo As String, iMode As Integer)
    Public Delegate Sub SetFocusDelegate2_340(iComStr As String, iSWNo As String)
    Public Delegate Sub SetFocusDelegate2_MR440AU(iComStr As String, iSWNo As String)
    Public Delegate Sub SetFocusDelegate3()
    Public Delegate Sub SetFocusDelegate4(iEnable As Boolean)
    Public Delegate Sub SetFocusDelegate5()

    ''' <summary>
    ''' Collection returned by mCom.GetComNames; Make_ProvList reads the "Name" property of each
    ''' object in it.
    ''' </summary>
    Dim gPrcSrc As ManagementObjectCollection

    ''' <summary>
    ''' Parameterless form: Initial_Flag is False, so Cancel restores the previous selection and
    ''' closes the dialog.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        Initial_Flag = False
        Ret_Slct_Cancel.Text = "Cancel"
    End Sub
    ''' <summary>
    ''' iAppInit decides both the Cancel button caption and whether the Cancel handler does more
    ''' than set DialogResult.
    ''' </summary>
    Public Sub New(iAppInit As Boolean)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        Initial_Flag = iAppInit
        If Initial_Flag Then
            Ret_Slct_Cancel.Text = "End"
        Else
            Ret_Slct_Cancel.Text = "Cancel"
        End If
    End Sub
    'Windows フォームのロードで接続確認して接続しているものはリストに追加
    Private Sub MR440AU_Select_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim mBps_Disp As String
        Dim i As Integer

        ' Flat style on both combo boxes is set before anything else touches them.
        Slct_MR440AU_List.FlatStyle = FlatStyle.Flat
        Slct_ComSpeed_List.FlatStyle = FlatStyle.Flat

        Me.ActiveControl = Ret_Slct_OK
        ' The speed list is rebuilt on every load, so items never accumulate across loads.
        Slct_ComSpeed_List.Items.Clear()

        ' BRate_List is read until its -1 sentinel; each rate becomes its number plus "bps", so
        ' 19200 shows as "19200bps". Set_SpeedList, Check_Speed and both OK handlers compare Speed
        ' strings with these items literally, so the format must stay the same in all of them.
        i = 0
        While (BRate_List(i) <> -1)
            mBps_Disp = BRate_List(i).ToString()
            mBps_Disp = mBps_Disp & "bps"
            Slct_ComSpeed_List.Items.Add(mBps_Disp)
            i = i + 1
        End While

        ' Clearing the start flag lets CheckConnect_MngStart create a new scan thread below.
        CheckConnect_StartFlag = False

        ' Snapshot taken before DisConnect_COM blanks the list; Cancel copies these fields back
        ' and the reselect helpers look for its ComNo. BaudRate is not part of the snapshot.
        BefMR440AU_Select.Model = gMR440AU_Select.Model
        BefMR440AU_Select.Mode = gMR440AU_Select.Mode
        BefMR440AU_Select.Ver = gMR440AU_Select.Ver
        BefMR440AU_Select.Rel = gMR440AU_Select.Rel
        BefMR440AU_Select.SWNo = gMR440AU_Select.SWNo
        BefMR440AU_Select.ComNo = gMR440AU_Select.ComNo
        BefMR440AU_Select.Speed = gMR440AU_Select.Speed


        ' Closes any ports held by the previous list and blanks all 21 slots, so the scan fills
        ' slots from 0 and every unfilled slot reads empty.
        DisConnect_COM()

        ' Make_ProvList returns -1 after an exception; every ProvUnit ComNo is then blanked so the
        ' scan skips all ports and the list ends up holding only the blank entry.
        If Make_ProvList() = 1 Then
        Else
            For i = 0 To UnitMax
                ProvUnit(i).ComNo = ""
            Next
        End If

        ' The scan thread disables the controls first through SetFocus_ListInitCntorlNOP and
        ' enables them again when it ends.
        CheckConnect_MngStart()

    End Sub
    Private Sub MR440AU_Select_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Label fonts and texts are applied here, on Shown, from the public display strings.
        MR440AU_Select_Language()
        ' Both branches are empty, so nothing in Shown depends on Initial_Flag.
        If Initial_Flag Then
        Else
        End If
    End Sub
    ''' <summary>
    ''' Nothing runs on closing; ports and the scan thread are dealt with in the OK and Cancel paths
    ''' before Close is called.
    ''' </summary>
    Private Sub MR440AU_Select_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    ''' <summary>
    ''' Adds the CS_NOCLOSE class style to the window class, which disables the title-bar close
    ''' command, so the dialog is left through OK or Cancel, the paths that stop the scan and close
    ''' ports.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get

            Dim createParam As CreateParams = MyBase.CreateParams
            Const CS_NOCLOSE As Integer = &H200

            ' Or keeps the class style bits already chosen by the base class.
            createParam.ClassStyle = createParam.ClassStyle Or CS_NOCLOSE

            Return createParam
        End Get
    End Property
    ''' <summary>
    ''' Repeats the load sequence without rebuilding the speed list or retaking the snapshot, so
    ''' Cancel still restores the selection from when the form was loaded.
    ''' </summary>
    Private Sub ReLoad_Connect_Click(sender As Object, e As EventArgs) Handles ReLoad_Connect.Click
        Dim i As Integer

        ' Controls are disabled before old ports are closed; the scan's final call
        ' SetFocus_ListSpaceAndSlct enables them again.
        Ret_Slct_OK.Enabled = False
        Ret_Slct_Cancel.Enabled = False
        ReLoad_Connect.Enabled = False
        Slct_MR440AU_List.Enabled = False

        CheckConnect_StartFlag = False
        DisConnect_COM()

        If Make_ProvList() = 1 Then
        Else
            For i = 0 To UnitMax
                ProvUnit(i).ComNo = ""
            Next
        End If

        CheckConnect_MngStart()

    End Sub

    ''' <summary>
    ''' DialogResult is set to OK by OK_Click_SC0 only when it completes. When that method leaves
    ''' early on an error, the controls are enabled again and the dialog stays open.
    ''' </summary>
    Private Sub Ret_Slct_OK_Click(sender As Object, e As EventArgs) Handles Ret_Slct_OK.Click
        OK_Click_SC0()
        If Me.DialogResult <> DialogResult.OK Then
            SetFocus4(True)
        End If
    End Sub
    ''' <summary>
    ''' SCI form of the OK action: it asks for confirmation before a speed change, sends SCI at the
    ''' old rate, shows a message, then reopens at the stored BaudRate to send VER. It does not set
    ''' DialogResult and ends with Hide rather than Close.
    ''' </summary>
    Private Sub OK_Click_SCI()
        Dim mCom As MR_ComPort = New MR_ComPort
        Dim i As Integer
        Dim IntRetParam As Integer
        Dim mBps_Disp As String = ""
        Dim mBrate_Pos As Integer

        ' Clears any armed request so a line still arriving is not handed to the consumer as if it
        ' were a reply to a new command.
        Set_Flag(False)

        'MR440AU依存を選択している場合はスピードを変更する
        IntRetParam = Check_Speed()
        ' Only 2, a real entry whose chosen speed differs from its stored Speed, changes the
        ' device; 0 (blank entry) and 1 (same speed) go to the Else branch and copy the entry as
        ' found.
        If IntRetParam = 2 Then
            ' Button2, No, is the default; any answer but Yes leaves before the controls are
            ' disabled.
            If MessageBox.Show(mSelect_OK_ChangeSpeedSelect_Confirm_Message, "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
            Ret_Slct_OK.Enabled = False
            Ret_Slct_Cancel.Enabled = False
            ReLoad_Connect.Enabled = False
            Slct_MR440AU_List.Enabled = False

            ' Finds the chosen speed by rebuilding the same "bps" strings as the load; mBrate_Pos
            ' stays -1 if no rate matches the selected item, for example when nothing is selected.
            i = 0
            mBrate_Pos = -1
            While (BRate_List(i) <> -1)
                mBps_Disp = BRate_List(i).ToString()
                mBps_Disp = mBps_Disp & "bps"

                If Slct_ComSpeed_List.SelectedItem = mBps_Disp Then
                    mBrate_Pos = i
                    Exit While
                End If
                i = i + 1
            End While
            If mBrate_Pos = -1 Then
                MessageBox.Show(mSelect_OK_Error_SpeedSelect_Message, mComm_Info_Error)
                Exit Sub
            End If

            ' Attached before the open so the first data after opening starts the reader loop;
            ' that reader removes itself on its first event.
            AddHandler gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_SCIVER

            ' Opened at the rate the scan found the device at, because the device is still using
            ' it until the SCI command takes effect.
            If mCom.ConnectOpen(gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort, gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).ComNo, gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).BaudRate) = True Then
                ' Send_SCICommand always returns 1, so this message is not shown for any result it
                ' gives.
                IntRetParam = Send_SCICommand(Slct_MR440AU_List.SelectedIndex, mBrate_Pos)
                If IntRetParam = 10 Then
                    MessageBox.Show(mSelect_OK_Error_SCICommand_Message, mComm_Info_Error)
                End If

                ' Drains the receive buffer eleven times and then closes, so any reply to SCI is
                ' read and dropped.
                For i = 0 To 10
                    mCom.ReadExisting(gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort)
                Next
                gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort.Close()
            Else
                MessageBox.Show(mSelect_OK_Error_Connect_Message, mComm_Info_Error)
                Exit Sub
            End If
            ' The dialog waits for the user to acknowledge this message before reopening the port.
            MessageBox.Show(mSelect_OK_PowerMng_Message, mComm_Info_Info)

            ' Attached again because the reader that ran for the first open removed itself.
            AddHandler gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_SCIVER

            If mCom.ConnectOpen(gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort, gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).ComNo, gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).BaudRate) = True Then
                IntRetParam = Send_VERCommand(Slct_MR440AU_List.SelectedIndex)
                If IntRetParam = 10 Then
                    MessageBox.Show(mSelect_OK_Error_VERCommand_Message, mComm_Info_Error)
                End If
            Else
                MessageBox.Show(mSelect_OK_Error_Connect_Message, mComm_Info_Error)
                Exit Sub
            End If


            gMR440AU_Select.Model = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Model
            gMR440AU_Select.Mode = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Mode
            gMR440AU_Select.Ver = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Ver
            gMR440AU_Select.Rel = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Rel
            gMR440AU_Select.SWNo = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).SWNo
            gMR440AU_Select.ComNo = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).ComNo
            ' Speed takes the newly chosen text while BaudRate keeps the rate the scan opened the
            ' port at.
            gMR440AU_Select.Speed = mBps_Disp
            gMR440AU_Select.BaudRate = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).BaudRate
        Else
            gMR440AU_Select.Model = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Model
            gMR440AU_Select.Mode = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Mode
            gMR440AU_Select.Ver = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Ver
            gMR440AU_Select.Rel = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Rel
            gMR440AU_Select.SWNo = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).SWNo
            gMR440AU_Select.ComNo = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).ComNo
            gMR440AU_Select.Speed = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Speed
            gMR440AU_Select.BaudRate = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).BaudRate
        End If

        ' The scan thread is stopped before DisConnect_COM closes and disposes ports, so the scan
        ' cannot use a port being disposed.
        Finish_CheckConnectThread()
        DisConnect_COM()

        Me.Hide()
    End Sub
    ''' <summary>
    ''' Called by the OK button. On a speed change it disables the controls, sends SC0 with the new
    ''' rate at the old rate, reopens at the new rate and checks VER, then stores the new Speed and
    ''' BaudRate. Every path that reaches the end sets DialogResult to OK and closes the form.
    ''' </summary>
    Private Sub OK_Click_SC0()
        Dim mCom As MR_ComPort = New MR_ComPort
        Dim i As Integer
        Dim IntRetParam As Integer
        Dim mBps_Disp As String = ""
        Dim mBrate_Pos As Integer
        Dim mBrate_Val As Integer

        Set_Flag(False)

        'MR440AU依存を選択している場合はスピードを変更する
        IntRetParam = Check_Speed()
        If IntRetParam = 2 Then
            ' No confirmation is asked here, unlike the SCI form; the controls are disabled as
            ' soon as a change is detected.
            Ret_Slct_OK.Enabled = False
            Ret_Slct_Cancel.Enabled = False
            ReLoad_Connect.Enabled = False
            Slct_MR440AU_List.Enabled = False

            i = 0
            mBrate_Pos = -1
            ' Besides the index, the search keeps the numeric rate: choosing "38400bps" gives
            ' mBrate_Val 38400, which is used for the second open and stored as BaudRate.
            While (BRate_List(i) <> -1)
                mBps_Disp = BRate_List(i).ToString()
                mBps_Disp = mBps_Disp & "bps"

                If Slct_ComSpeed_List.SelectedItem = mBps_Disp Then
                    mBrate_Pos = i
                    mBrate_Val = BRate_List(i)
                    Exit While
                End If
                i = i + 1
            End While
            If mBrate_Pos = -1 Then
                MessageBox.Show(mSelect_OK_Error_SpeedSelect_Message, mComm_Info_Error)
                Exit Sub
            End If

            ' The SC0VER reader is attached before opening; it removes itself after its first
            ' DataReceived event.
            AddHandler gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_SC0VER

            ' First open uses the BaudRate the scan found, the rate the device answers at before
            ' SC0 is applied.
            If mCom.ConnectOpen(gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort, gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).ComNo, gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).BaudRate) = True Then
                IntRetParam = Send_SC0Command(Slct_MR440AU_List.SelectedIndex, mBrate_Pos)
                If IntRetParam = 10 Then
                    MessageBox.Show(mSelect_OK_Error_SC0Command_Message, mComm_Info_Error)
                End If

                ' Eleven drains before closing discard whatever arrived after SC0 at the old rate.
                For i = 0 To 10
                    mCom.ReadExisting(gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort)
                Next
                gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort.Close()
            Else
                MessageBox.Show(mSelect_OK_Error_Connect_Message, mComm_Info_Error)
                Exit Sub
            End If

            ' Attached again because the first reader detached itself.
            AddHandler gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_SC0VER

            ' Reopened at the new rate; a VER reply at this rate shows that the device accepted
            ' the change.
            If mCom.ConnectOpen(gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).gSerialPort, gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).ComNo, mBrate_Val) = True Then
                ' A result of 10 means the first three characters of the reply were not "VER"; the
                ' message is shown and the selection is still saved.
                IntRetParam = Send_VERCommand(Slct_MR440AU_List.SelectedIndex)
                If IntRetParam = 10 Then
                    MessageBox.Show(mSelect_OK_Error_VERCommand_Message, mComm_Info_Error)
                End If
            Else
                ' An open failure at the new rate returns before any selection field is written,
                ' leaving the dialog open.
                MessageBox.Show(mSelect_OK_Error_VERCommand_Message, mComm_Info_Error)
                Exit Sub
            End If


            gMR440AU_Select.Model = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Model
            gMR440AU_Select.Mode = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Mode
            gMR440AU_Select.Ver = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Ver
            gMR440AU_Select.Rel = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Rel
            gMR440AU_Select.SWNo = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).SWNo
            gMR440AU_Select.ComNo = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).ComNo
            ' Speed and BaudRate both come from the new choice, so later opens use the new rate.
            gMR440AU_Select.Speed = mBps_Disp
            gMR440AU_Select.BaudRate = mBrate_Val
        Else
            ' Entry copied as the scan recorded it; the blank entry maps to a cleared slot, so
            ' choosing it empties gMR440AU_Select.
            gMR440AU_Select.Model = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Model
            gMR440AU_Select.Mode = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Mode
            gMR440AU_Select.Ver = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Ver
            gMR440AU_Select.Rel = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Rel
            gMR440AU_Select.SWNo = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).SWNo
            gMR440AU_Select.ComNo = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).ComNo
            gMR440AU_Select.Speed = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Speed
            gMR440AU_Select.BaudRate = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).BaudRate
        End If

        ' Abort first, then DisConnect_COM closes and disposes every open port, including the one
        ' left open after VER.
        Finish_CheckConnectThread()
        DisConnect_COM()

        ' Ret_Slct_OK_Click tests this value after the call; any earlier Exit Sub leaves it unset.
        Me.DialogResult = DialogResult.OK
        Me.Hide()
        Me.Close()
    End Sub

    'SCIコマンドを実行
    Private Function Send_SCICommand(iSlctIndex As Integer, iBratePos As Integer) As Integer
        Dim i As Integer
        Dim RetParam As Integer
        Dim SndCmd As String
        Dim mCom As MR_ComPort = New MR_ComPort

        RetParam = 1

        SndCmd = "SCI "
        SndCmd = SndCmd & BRate_List(iBratePos).ToString()
        SndCmd = SndCmd & ",8,1,0" + ControlChars.Cr 'パリティは無し,1bit stop bitなのでSCI 19200,8,1,0<CR>

        mCom.SendCommand(gMR440AU_SlctList(iSlctIndex).gSerialPort, SndCmd)

        Return (RetParam)
    End Function

    'VERコマンドを実行
    Private Function Send_VERCommand(iSlctIndex As Integer) As Integer
        Dim i As Integer
        Dim RetParam As Integer
        Dim SndCmd As String

        RetParam = 1

        ' Set_Flag(True) arms the reader: the next complete line it reads while Get_Flag() is True
        ' goes to consumer.Consume and clears the flag, and RcvWait returns that reply here.
        Wait_FlagToFalse()

        Set_Flag(True)

        SndCmd = "VER" + ControlChars.Cr 'VERコマンド
        MR440AU_CommDef.producer.Produce(SndCmd, gMR440AU_SlctList(iSlctIndex).gSerialPort)
        Dim getstr As String = MR_VbStrings.Mid(MR440AU_CommDef.producer.RcvWait(), 1, 3)
        If getstr = "VER" Then
        ElseIf getstr = "TOE" Then
            Console.WriteLine("VER NG")
            RetParam = 10
        Else
            Console.WriteLine("VER Other NG")
            RetParam = 10
        End If

        Return (RetParam)

    End Function
    ''' <summary>
    ''' DataReceived handler used by OK_Click_SC0. On the first event it finds the port's slot,
    ''' detaches itself and stays in a read loop on the event thread, joining bytes into lines until
    ''' the port closes or ThreadEnd_Slct is raised.
    ''' </summary>
    Private Sub StartOnDataReceivedDev_SC0VER(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        Dim port1 As System.IO.Ports.SerialPort
        Dim DataLen As Integer
        Dim i As Integer
        Dim str1 As String = ""
        Dim ByteData As Byte() = Nothing
        Dim ReadIdx As Integer
        Dim tmpVal As Byte
        ReadIdx = 0

        Dim RcvStr As String
        Dim byteBuffer() As Byte

        Try
            port1 = CType(sender, SerialPort)


            ' Slot found by port name in gMR440AU_SlctList; the match test runs before the
            ' last-slot test, so a match in slot UnitMax is still found, and no match at all exits
            ' without reading.
            For i = 0 To UnitMax
                If gMR440AU_SlctList(i).ComNo = port1.PortName Then
                    Console.WriteLine("Dev1_SC0VER DataReceived " + i.ToString + ":" + gMR440AU_SlctList(i).ComNo)
                    Exit For
                End If
                If (i = UnitMax) Then
                    Console.WriteLine(" Dev1_SC0VER Port COM該当無しエラー")
                    Exit Sub
                End If
            Next

            ' Detaching stops later DataReceived events from starting a second loop on the same
            ' port; callers attach it again before each new open.
            RemoveHandler gMR440AU_SlctList(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_SC0VER

            ' The loop ends when the port is closed or ThreadEnd_Slct is True, and clears
            ' ThreadEnd_Slct either way so the next reader is not stopped by it.
            While True
                If Not gMR440AU_SlctList(i).gSerialPort.IsOpen Then
                    ThreadEnd_Slct = False 'Thread End
                    Exit Sub
                End If
                If ThreadEnd_Slct Then
                    ThreadEnd_Slct = False 'Thread End
                    Exit Sub
                End If

                DataLen = port1.BytesToRead '受信バッファのデータ長を取得
                ' With nothing waiting it sleeps 1 ms and pumps messages rather than spinning.
                If (DataLen = 0) Then
                    Thread.Sleep(1)
                    Application.DoEvents()
                Else
                    ' The buffer is sized to the bytes waiting, and Read fills all DataLen of
                    ' them.
                    ReDim Preserve ByteData(DataLen - 1)
                    Call Array.Clear(ByteData, 0, DataLen - 1)
                    'Bufferから読込む
                    port1.Read(ByteData, 0, DataLen)

                    ' Bytes are decoded with code page 932 and appended, so a line that arrives
                    ' over several reads is joined here.
                    str1 = str1 + Encoding.GetEncoding(932).GetString(ByteData)

                    If str1.IndexOf(mMR440AU_EOL) = -1 Then

                        ReadIdx = ReadIdx + (DataLen + 1)

                    Else
                        ' Only the text before the first EOL is kept; anything after it in the
                        ' same chunk is dropped when str1 is reset below.
                        str1 = str1.Substring(0, str1.IndexOf(mMR440AU_EOL))
                        Console.WriteLine("Data = " + str1)

                        REM analyze receive date
                        Dev1_AnalyzeReceivedCommand_SC0VER(str1)

                        ' A line goes to the consumer only while a request is armed; lines
                        ' arriving with the flag False are logged and dropped.
                        If Get_Flag() = True Then
                            MR440AU_CommDef.consumer.Consume(str1)
                            Set_Flag(False)
                        End If

                        str1 = ""
                        ReadIdx = 0
                    End If
                End If
            End While


            Exit Sub
        Catch ex As UnauthorizedAccessException
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Slct = False
            Exit Sub
        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Slct = False
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Empty: lines seen by the SC0VER reader change no state, unlike Dev1_AnalyzeReceivedCommand,
    ''' which sets CheckConnect_RevFlag.
    ''' </summary>
    Private Sub Dev1_AnalyzeReceivedCommand_SC0VER(ByVal Command As String)

    End Sub

    'SC0コマンドを実行
    Private Function Send_SC0Command(iSlctIndex As Integer, iBratePos As Integer) As Integer
        Dim i As Integer
        Dim RetParam As Integer
        Dim SndCmd As String
        Dim mCom As MR_ComPort = New MR_ComPort

        RetParam = 1

        SndCmd = "SC0 "
        SndCmd = SndCmd & BRate_List(iBratePos).ToString()
        SndCmd = SndCmd & ",8,1,0,1" + ControlChars.Cr 'パリティは無し,1bit stop bitなのでSCI 19200,8,1,0<CR>

        mCom.SendCommand(gMR440AU_SlctList(iSlctIndex).gSerialPort, SndCmd)

        Return (RetParam)
    End Function

    'キャンセルボタンクリック
    Private Sub Ret_Slct_Cancel_Click(sender As Object, e As EventArgs) Handles Ret_Slct_Cancel.Click
        Dim RetParam As Integer
        Dim i As Integer = 0

        Me.DialogResult = DialogResult.Cancel

        If Initial_Flag Then
        Else
            Ret_Slct_OK.Enabled = False
            Ret_Slct_Cancel.Enabled = False
            ReLoad_Connect.Enabled = False
            Slct_MR440AU_List.Enabled = False

            ' Restores the snapshot fields; BaudRate is not in the snapshot, so it keeps whatever
            ' value gMR440AU_Select holds now.
            gMR440AU_Select.Model = BefMR440AU_Select.Model
            gMR440AU_Select.Mode = BefMR440AU_Select.Mode
            gMR440AU_Select.Ver = BefMR440AU_Select.Ver
            gMR440AU_Select.Rel = BefMR440AU_Select.Rel
            gMR440AU_Select.SWNo = BefMR440AU_Select.SWNo
            gMR440AU_Select.ComNo = BefMR440AU_Select.ComNo
            gMR440AU_Select.Speed = BefMR440AU_Select.Speed

            ' Same order as OK: stop the scan, then close and clear ports, then close the form.
            Finish_CheckConnectThread()
            DisConnect_COM()

            Me.Close()
        End If

    End Sub

    'スピードリストの選択
    Private Sub Slct_MR440AU_List_TextChanged(sender As Object, e As EventArgs) Handles Slct_MR440AU_List.TextChanged, Slct_MR440AU_List.SelectedIndexChanged
        Dim IntRetParam As Integer

        IntRetParam = Set_SpeedList(Slct_MR440AU_List.SelectedIndex)

        ' 0 means no speed item matched the entry's Speed, as for the blank entry whose Speed is
        ' "", and disables the list; -1, no selection, leaves it enabled.
        If IntRetParam = 0 Then
            Slct_ComSpeed_List.Enabled = False
        Else
            Slct_ComSpeed_List.Enabled = True
        End If

    End Sub
    'スピードリスト表示
    Private Function Set_SpeedList(i_mr440au_slct As Integer) As Integer
        Dim RetParam As Integer
        Dim i As Integer
        Dim str1 As String

        If i_mr440au_slct < 0 OrElse i_mr440au_slct > UnitMax Then
            RetParam = -1
        Else
            RetParam = 0

            i = 0
            For Each str1 In Slct_ComSpeed_List.Items
                If gMR440AU_SlctList(i_mr440au_slct).Speed = str1 Then
                    Slct_ComSpeed_List.SelectedIndex = i
                    RetParam = 1
                    Exit For
                End If
                i = i + 1
            Next
        End If

        Return (RetParam)

    End Function
    'モード（SCI/SC0の表示）
    Private Function Set_ModeList(i_mr440au_slct As Integer) As Integer
        Dim RetParam As Integer
        Dim mode_sel As Integer

        RetParam = 2

        If i_mr440au_slct > UnitMax Then
            RetParam = -1
        Else
            mode_sel = gMR440AU_SlctList(i_mr440au_slct).Mode

            If mode_sel = 1 Then
                RetParam = 0 'SCI
            ElseIf (mode_sel = 2) Then
                RetParam = 1 'SC0
            End If
        End If

        Return (RetParam)

    End Function
    'MR440AU依存を選択していればスキップする
    Private Function Check_Speed() As Integer
        Dim RetParam As Integer

        ' An empty SWNo marks a slot cleared by DisConnect_COM, such as the one behind the blank
        ' list entry.
        If gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).SWNo = "" Then
            RetParam = 0
        Else
            If Slct_ComSpeed_List.SelectedItem = gMR440AU_SlctList(Slct_MR440AU_List.SelectedIndex).Speed Then
                RetParam = 1
            Else
                RetParam = 2
            End If
        End If

        Return (RetParam)
    End Function
    ''' <summary>
    ''' Fills ProvUnit with one SerialPort per matching port; the scan attaches the reader to each.
    ''' Returns 1 on success and -1 on an exception.
    ''' </summary>
    Private Function Make_ProvList() As Integer
        Dim Com_List() As String
        Dim mCom As MR_ComPort = New MR_ComPort
        Dim RetParam As Integer
        Dim RetStr() As String
        Dim i, j As Integer
        Dim str1 As String

        ' Port names are cut out after "(COM", so only names that contain that text give a ComNo.
        Const mCOMStr As String = "(COM"
        Dim strList As String

        RetParam = 1
        str1 = ""

        Try

            ' All ComNo values are blanked first so slots beyond the ports found stay empty and
            ' the scan skips them; ThreadEnd_Slct is cleared so the first reader is not stopped by
            ' an old request.
            For i = 0 To UnitMax
                ProvUnit(i).ComNo = ""
            Next
            ThreadEnd_Slct = False

            gPrcSrc = mCom.GetComNames()
            i = 0

            For Each proc As ManagementObject In gPrcSrc
                strList = proc("Name").ToString()


                ' Only names containing both "USB Serial Port" and "(COM" are kept; any other port
                ' takes no slot.
                If strList.IndexOf("USB Serial Port") > -1 Then
                    If strList.IndexOf(mCOMStr) > -1 Then
                        ' j is the 0-based position of "(COM"; the last character ")" is dropped,
                        ' then taking from 1-based position j+2 skips "(". "USB Serial Port
                        ' (COM5)" has j = 16, giving "USB Serial Port (COM5" and then "COM5".
                        j = strList.IndexOf("(COM")
                        str1 = MR_VbStrings.Mid(strList, 1, strList.Length - 1)
                        str1 = MR_VbStrings.Mid(str1, j + 2)

                        ProvUnit(i).ComNo = str1

                        ' A new SerialPort object is made for each port every time the list is
                        ' built.
                        ProvUnit(i).gSerialPort = New SerialPort(str1)

                        ' A 22nd matching port would index past ProvUnit; the exception is caught,
                        ' -1 is returned and the slots already filled stay.
                        i = i + 1
                    End If
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            RetParam = -1
        End Try

        Return (RetParam)
    End Function
    ''' <summary>
    ''' Handle of the scan thread, aborted by Finish_CheckConnectThread.
    ''' </summary>
    Dim CheckConnect_Thread As Thread
    ''' <summary>
    ''' True from the start of a scan thread until Finish_CheckConnectThread aborts it; Load and
    ''' Reload clear it before asking for a new scan.
    ''' </summary>
    Dim CheckConnect_StartFlag As Boolean
    ''' <summary>
    ''' Shared stopwatch that the scan methods use to time each wait for a VER reply.
    ''' </summary>
    Dim CheckConnect_SWTimer As Stopwatch = New Stopwatch
    ''' <summary>
    ''' Set to 1 by Dev1_AnalyzeReceivedCommand on the reader thread when any line arrives; the scan
    ''' clears it before waiting and on every failed stage, so 1 at the end of a rate means the port
    ''' was recorded.
    ''' </summary>
    Dim CheckConnect_RevFlag As Integer
    ''' <summary>
    ''' RcvSWNo, RcvModel, RcvMode, RcvVer and RcvRel are written by AnalyzeVERCommand and copied
    ''' into the list slot when a unit is recorded.
    ''' </summary>
    Dim RcvSWNo As String
    Dim RcvModel As Integer
    Dim RcvMode As Integer
    ''' <summary>
    ''' A VER reply must split into exactly three dash-separated fields.
    ''' </summary>
    Const RcvVerSplit As Integer = 3
    Dim RcvVer As String
    Dim RcvRel As String
    ''' <summary>
    ''' Sizes the RcvSplit arrays to five elements; each Split call replaces the array, and the SC0
    ''' and SCI checks then require exactly four fields.
    ''' </summary>
    Const RcvSCISplit As Integer = 4
    ''' <summary>
    ''' Attempts allowed per query; the reply waits also use it, ending once the count passes it,
    ''' after three timed periods.
    ''' </summary>
    Dim CmdRepNum As Integer = 2

    ''' <summary>
    ''' Starts CheckConnect_MngFunc_SC0_2 only when no scan is marked as running; the result is
    ''' always 1.
    ''' </summary>
    Private Function CheckConnect_MngStart() As Integer
        Dim RetParam As Integer

        RetParam = 1

        If CheckConnect_StartFlag Then
        Else
            CheckConnect_StartFlag = True
            CheckConnect_Thread = New Thread(AddressOf CheckConnect_MngFunc_SC0_2)
            ' As a background thread the scan does not keep the process alive after the forms
            ' close.
            CheckConnect_Thread.IsBackground = True
            CheckConnect_Thread.Start()
        End If
        Return RetParam
    End Function
    ''' <summary>
    ''' Clears the device list; the other scan methods post it before probing.
    ''' </summary>
    Public Sub SetFocus()
        Slct_MR440AU_List.Items.Clear()
    End Sub
    ''' <summary>
    ''' Adds "(COMx)" followed by a fixed description and no SW number; an empty iComStr adds a
    ''' blank item instead.
    ''' </summary>
    Public Sub SetFocus2(iComStr As String, iSWNo As String)
        Dim comstr_disp As String

        If iComStr = "" Then
            Slct_MR440AU_List.Items.Add("")
        Else
            comstr_disp = "("
            comstr_disp = comstr_disp & iComStr
            comstr_disp = comstr_disp & ")"

            comstr_disp = comstr_disp + " : KR340AU 4axis Motion Controller"

            Slct_MR440AU_List.Items.Add(comstr_disp)
        End If
    End Sub
    ''' <summary>
    ''' Adds "SWNo(COMx)" plus a description chosen by iMode, so SWNo "01" on COM5 with mode 2 shows
    ''' "01(COM5) : MR440AU-D 4axis Motion Controller"; any other mode gets the plain description.
    ''' </summary>
    Public Sub SetFocus2_MR440AU(iComStr As String, iSWNo As String, iMode As Integer)
        Dim comstr_disp As String

        ' The blank item is added at the end of a scan; its list index equals the number of units
        ' found, which is the first cleared slot.
        If iComStr = "" Then
            Slct_MR440AU_List.Items.Add("")
        Else
            comstr_disp = iSWNo
            comstr_disp = comstr_disp & "("
            comstr_disp = comstr_disp & iComStr
            comstr_disp = comstr_disp & ")"

            If iMode = 2 Then
                comstr_disp = comstr_disp + " : MR440AU-D 4axis Motion Controller"
            Else
                comstr_disp = comstr_disp + " : MR440AU 4axis Motion Controller"
            End If

            Slct_MR440AU_List.Items.Add(comstr_disp)
        End If
    End Sub
    ''' <summary>
    ''' Makes the form visible and restores it from minimised or maximised.
    ''' </summary>
    Public Sub SetFocus3()
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Enables or disables OK, Cancel, Reload and the device list together; the speed list is left
    ''' to Set_SpeedList.
    ''' </summary>
    Public Sub SetFocus4(iEnable As Boolean)
        If iEnable = True Then
            Ret_Slct_OK.Enabled = True
            ReLoad_Connect.Enabled = True
            Slct_MR440AU_List.Enabled = True
            Ret_Slct_Cancel.Enabled = True
        Else
            Ret_Slct_OK.Enabled = False
            Ret_Slct_Cancel.Enabled = False
            ReLoad_Connect.Enabled = False
            Slct_MR440AU_List.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reselects the previously chosen port, falling back to index 0.
    ''' </summary>
    Public Sub SetFocus5()
        Dim Idx As Integer

        Idx = 0

        If BefMR440AU_Select.ComNo = "" Then
            Slct_MR440AU_List.SelectedIndex = Idx
        Else
            Slct_MR440AU_List.SelectedIndex = Idx
            ' List index and slot index agree because items are added in slot order; if no slot
            ' holds the old ComNo, index 0 stays selected.
            For Idx = 0 To UnitMax
                If gMR440AU_SlctList(Idx).ComNo = BefMR440AU_Select.ComNo Then
                    Slct_MR440AU_List.SelectedIndex = Idx
                    Exit For
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' First call the SC0_2 scan posts: controls disabled and the list emptied before any port is
    ''' probed.
    ''' </summary>
    Public Sub SetFocus_ListInitCntorlNOP()
        SetFocus4(False)

        Slct_MR440AU_List.Items.Clear()

    End Sub
    ''' <summary>
    ''' Last call the SC0_2 scan posts: add the blank entry, reselect the previous port or index 0,
    ''' then enable the controls.
    ''' </summary>
    Public Sub SetFocus_ListSpaceAndSlct()
        SetFocus2_MR440AU("", "", 0)
        If BefMR440AU_Select.ComNo = "" Then
            ' Setting SelectedIndex fires the selection handler, which sets the speed list from
            ' the selected slot.
            Slct_MR440AU_List.SelectedIndex = 0
        Else
            Dim Idx = 0

            Slct_MR440AU_List.SelectedIndex = Idx
            For Idx = 0 To UnitMax
                If gMR440AU_SlctList(Idx).ComNo = BefMR440AU_Select.ComNo Then
                    Slct_MR440AU_List.SelectedIndex = Idx
                    Exit For
                End If
            Next
        End If

        SetFocus4(True)
    End Sub
    ''' <summary>
    ''' One slot per USB serial port found by Make_ProvList; an empty ComNo means no port. The scan
    ''' copies gSerialPort into gMR440AU_SlctList, so both arrays then refer to the same SerialPort.
    ''' </summary>
    Dim ProvUnit(UnitMax) As MR440AU_SlctlistStructure
    ''' <summary>
    ''' Selection saved at load time; Cancel restores it and the reselect helpers use its ComNo.
    ''' </summary>
    Dim BefMR440AU_Select As MR440AU_SlctlistStructure
    ''' <summary>
    ''' Scan that only checks whether anything answers VER on each port; it records the current Rcv
    ''' fields without parsing the reply and takes Speed from the probe rate.
    ''' </summary>
    Private Sub CheckConnect_MngFunc()
        Dim mCom As MR_ComPort = New MR_ComPort
        Dim str1 As String
        Dim i, j As Integer
        Dim SlctListIdx As Integer
        Dim StartListIdx As Integer

        SlctListIdx = 0
        StartListIdx = 0

        Me.BeginInvoke(New SetFocusDelegate4(AddressOf SetFocus4), False)
        Me.BeginInvoke(New SetFocusDelegate(AddressOf SetFocus))
        For i = 0 To UnitMax
            If ProvUnit(i).ComNo = "" Then
            Else
                ' Tries the first three BRate_List rates; a failed open ends the rate loop for
                ' that port.
                For j = 0 To 2
                    If mCom.ConnectOpen(ProvUnit(i).gSerialPort, ProvUnit(i).ComNo, BRate_List(j)) Then

                        Dim k As Integer

                        REM sleep中に来ているのかも？
                        For k = 0 To 10
                            ' Eleven reads drain anything received before the VER command is sent.
                            mCom.ReadExisting(ProvUnit(i).gSerialPort)
                        Next

                        mCom.SendCommand(ProvUnit(i).gSerialPort, "VER" + ControlChars.Cr)
                        CheckConnect_RevFlag = 0
                        Dim cnt As Integer = 0
                        CheckConnect_SWTimer.Reset()
                        CheckConnect_SWTimer.Start()
                        ' Each 100 ms without a reply drains and resends VER; after the third
                        ' period it jumps to CHECK_END with the flag still 0, so a rate gets at
                        ' most three sends.
                        While (1)
                            If CheckConnect_SWTimer.ElapsedMilliseconds >= 100 Then
                                CheckConnect_SWTimer.Stop()
                                cnt = cnt + 1
                                If cnt > 2 Then
                                    GoTo CHECK_END
                                Else
                                    mCom.ReadExisting(ProvUnit(i).gSerialPort)
                                    mCom.SendCommand(ProvUnit(i).gSerialPort, "VER" + ControlChars.Cr)
                                    CheckConnect_SWTimer.Reset()
                                    CheckConnect_SWTimer.Start()
                                End If
                            ElseIf CheckConnect_RevFlag = 1 Then
                                Exit While
                            End If
                        End While
                        CheckConnect_SWTimer.Stop()

                        gMR440AU_SlctList(SlctListIdx).Model = RcvModel
                        gMR440AU_SlctList(SlctListIdx).Mode = RcvMode
                        gMR440AU_SlctList(SlctListIdx).Ver = RcvVer
                        gMR440AU_SlctList(SlctListIdx).Rel = RcvRel
                        gMR440AU_SlctList(SlctListIdx).SWNo = RcvSWNo
                        gMR440AU_SlctList(SlctListIdx).ComNo = ProvUnit(i).ComNo
                        gMR440AU_SlctList(SlctListIdx).Speed = BRate_List(j).ToString() + "bps"
                        gMR440AU_SlctList(SlctListIdx).gSerialPort = ProvUnit(i).gSerialPort

                        SlctListIdx = SlctListIdx + 1

                        Me.BeginInvoke(New SetFocusDelegate2_340(AddressOf SetFocus2), ProvUnit(i).ComNo, RcvSWNo)
                    Else
                        Exit For
                    End If
CHECK_END:
                    ' A port that answered is closed and its remaining rates skipped; otherwise it
                    ' is closed and the next rate tried.
                    If CheckConnect_RevFlag = 1 Then
                        mCom.ReadExisting(ProvUnit(i).gSerialPort)
                        ProvUnit(i).gSerialPort.Close()
                        Exit For
                    End If
                    mCom.ReadExisting(ProvUnit(i).gSerialPort)
                    ProvUnit(i).gSerialPort.Close()

                Next
                ' The reader is removed only when no rate answered.
                If (CheckConnect_RevFlag <> 1) Then
                    RemoveHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev
                End If
            End If
        Next

        ' End of scan: blank entry, reselect the old port, enable the controls.
        Me.BeginInvoke(New SetFocusDelegate2_340(AddressOf SetFocus2), "", "")
        Me.BeginInvoke(New SetFocusDelegate(AddressOf SetFocus5))
        Me.BeginInvoke(New SetFocusDelegate4(AddressOf SetFocus4), True)
    End Sub
    ''' <summary>
    ''' Probes each port at three rates: waits for any line, then checks VER and SCI through the
    ''' producer and records the SCI-reported rate. cmd_send_num counts failed opens, 10 marks a
    ''' port found and UnitMax a rate finished; both end the Do.
    ''' </summary>
    Private Sub CheckConnect_MngFunc_SCI()
        Dim mCom As MR_ComPort = New MR_ComPort
        Dim sndCmd As String = "VER" + ControlChars.Cr
        Dim str1 As String
        Dim i, j As Integer
        Dim SlctListIdx As Integer
        Dim StartListIdx As Integer
        Dim lRetParam As Integer
        Dim RcvSplit(RcvSCISplit) As String
        Dim RcvBaudRate As Integer
        Dim RcvDat As String
        Dim RetParam As Integer
        Dim cmd_send_num As Integer
        Dim mDbgListBox As Boolean

        SlctListIdx = 0
        StartListIdx = 0
        ' Kept False here, so none of the Dbg_ListBox branches below run.
        mDbgListBox = False

        Set_Flag(False)

        Me.BeginInvoke(New SetFocusDelegate4(AddressOf SetFocus4), False)
        Me.BeginInvoke(New SetFocusDelegate(AddressOf SetFocus))
        For i = 0 To UnitMax
            If ProvUnit(i).ComNo = "" Then
            Else
                Console.WriteLine(" AddHandler " + i.ToString())
                ' The reader is attached once per port; it detaches itself on its first data and
                ' is removed below if no rate succeeds.
                AddHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev

                For j = 0 To 2 'BRateの回数に変更
                    cmd_send_num = 0
                    Do
                        Console.WriteLine("brate_pos = " + BRate_List(j).ToString())

                        If mCom.ConnectOpen(ProvUnit(i).gSerialPort, ProvUnit(i).ComNo, BRate_List(j)) Then

                            Console.WriteLine("ConnectOpen OK")

                            Dim k As Integer

                            REM sleep中に来ているのかも？
                            For k = 0 To 10
                                mCom.ReadExisting(ProvUnit(i).gSerialPort)
                            Next

                            mCom.SendCommand(ProvUnit(i).gSerialPort, sndCmd)
                            Dim cnt As Integer
                            CheckConnect_RevFlag = 0
                            cnt = 0
                            CheckConnect_SWTimer.Reset()
                            CheckConnect_SWTimer.Start()
                            While (1)
                                If CheckConnect_SWTimer.ElapsedMilliseconds >= 100 Then
                                    CheckConnect_SWTimer.Stop()
                                    cnt = cnt + 1
                                    ' cnt is counted after each 100 ms period, so the jump happens
                                    ' after the third unanswered period.
                                    If cnt > CmdRepNum Then
                                        If mDbgListBox = True Then
                                            REM ListBoxに表示
                                            Dbg_ListBox.Items.Add(" No Rcv " + ProvUnit(i).ComNo + " " + BRate_List(j).ToString() + "bps")
                                            Dbg_ListBox.Refresh()
                                            If Dbg_ListBox.Items.Count > 3 Then
                                                Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                            End If
                                        End If
                                        GoTo COM_CHECK_END
                                    Else
                                        mCom.ReadExisting(ProvUnit(i).gSerialPort)
                                        mCom.SendCommand(ProvUnit(i).gSerialPort, sndCmd)
                                        CheckConnect_SWTimer.Reset()
                                        CheckConnect_SWTimer.Start()
                                    End If
                                ElseIf CheckConnect_RevFlag = 1 Then
                                    Exit While
                                End If
                            End While
                            CheckConnect_SWTimer.Stop()

                            ' lRetParam becomes 10 on a parsed VER reply, which ends the loop;
                            ' each failure adds 1 until CmdRepNum.
                            lRetParam = 0
                            Do
                                Wait_FlagToFalse()

                                Set_Flag(True)

                                sndCmd = "VER" + ControlChars.Cr 'VERコマンド
                                MR440AU_CommDef.producer.Produce(sndCmd, ProvUnit(i).gSerialPort)
                                RcvDat = MR440AU_CommDef.producer.RcvWait()

                                RetParam = AnalyzeVERCommand(RcvDat)

                                If RetParam = 1 Then
                                    lRetParam = 10
                                Else
                                    Console.WriteLine("VER NG")
                                    lRetParam = lRetParam + 1
                                End If
                            Loop While lRetParam < CmdRepNum
                            ' Exactly CmdRepNum means every attempt failed; the flag is cleared so
                            ' COM_CHECK_END treats the rate as failed.
                            If lRetParam = CmdRepNum Then
                                Console.WriteLine("VER CmdMng Error")
                                If mDbgListBox = True Then
                                    REM ListBoxに表示
                                    Dbg_ListBox.Items.Add(" VER Error " + ProvUnit(i).ComNo + " " + BRate_List(j).ToString() + "bps")
                                    Dbg_ListBox.Refresh()
                                    If Dbg_ListBox.Items.Count > 3 Then
                                        Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                    End If
                                End If
                                CheckConnect_RevFlag = 0
                                Thread.Sleep(mComReSndTime)
                            Else
                                Thread.Sleep(mComReSndTime)
                                REM SCI読み込み
                                lRetParam = 0
                                Do

                                    Wait_FlagToFalse()

                                    Set_Flag(True)

                                    sndCmd = "SCI" + ControlChars.Cr 'SCI読み込みコマンド
                                    MR440AU_CommDef.producer.Produce(sndCmd, ProvUnit(i).gSerialPort)
                                    RcvDat = MR440AU_CommDef.producer.RcvWait()

                                    Dim rcvcmd As String

                                    rcvcmd = MR_VbStrings.Mid(RcvDat, 1, 3)
                                    If rcvcmd = "SCI" Then
                                        ' A valid reply has four comma fields: "SCI 19200,8,1,0"
                                        ' gives "SCI 19200" first, and Substring(4) of it,
                                        ' "19200", is parsed into RcvBaudRate.
                                        RcvSplit = RcvDat.Split(",")

                                        If RcvSplit.Length <> 4 Then
                                            Console.WriteLine("SCI RcvData NG")
                                            If mDbgListBox = True Then
                                                REM ListBoxに表示
                                                Dbg_ListBox.Items.Add(" SCI RcvData NG " + RcvDat)
                                                Dbg_ListBox.Refresh()
                                                If Dbg_ListBox.Items.Count > 3 Then
                                                    Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                                End If
                                            End If
                                            lRetParam = lRetParam + 1
                                        Else
                                            Console.WriteLine("SCI = " + RcvDat)
                                            If Int32.TryParse(RcvSplit(0).Substring(4), RcvBaudRate) = True Then
                                                lRetParam = 10
                                            Else
                                                Console.WriteLine("SCI RcvData BaudRate NG")
                                                If mDbgListBox = True Then
                                                    REM ListBoxに表示
                                                    Dbg_ListBox.Items.Add(" SCI RcvData BaudRate NG " + RcvDat)
                                                    Dbg_ListBox.Refresh()
                                                    If Dbg_ListBox.Items.Count > 3 Then
                                                        Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                                    End If
                                                End If
                                                lRetParam = lRetParam + 1
                                            End If
                                            ' A reported rate that differs from the probe rate is
                                            ' only logged here.
                                            If RcvSplit(0).Substring(4) <> BRate_List(j).ToString() Then
                                                Console.WriteLine("SCI RcvData Rate NG")
                                            End If
                                        End If
                                    ElseIf rcvcmd = "TOE" Then

                                        Console.WriteLine("SCI NG")
                                        If mDbgListBox = True Then
                                            REM ListBoxに表示
                                            Dbg_ListBox.Items.Add(" SCI NG " + RcvDat)
                                            Dbg_ListBox.Refresh()
                                            If Dbg_ListBox.Items.Count > 3 Then
                                                Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                            End If
                                        End If
                                        lRetParam = lRetParam + 1
                                    Else
                                        Console.WriteLine("SCI Other NG")
                                        If mDbgListBox = True Then
                                            REM ListBoxに表示
                                            Dbg_ListBox.Items.Add(" SCI Other NG " + RcvDat)
                                            Dbg_ListBox.Refresh()
                                            If Dbg_ListBox.Items.Count > 3 Then
                                                Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                            End If
                                        End If
                                        lRetParam = lRetParam + 1
                                    End If
                                Loop While lRetParam < CmdRepNum

                                If lRetParam = CmdRepNum Then
                                    If mDbgListBox = True Then
                                        REM ListBoxに表示
                                        Dbg_ListBox.Items.Add(" SCI Error " + ProvUnit(i).ComNo + " " + BRate_List(j).ToString() + "bps")
                                        Dbg_ListBox.Refresh()
                                        If Dbg_ListBox.Items.Count > 3 Then
                                            Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                        End If
                                    End If

                                    Console.WriteLine("SCI CmdMng Error")
                                    CheckConnect_RevFlag = 0
                                    Thread.Sleep(mComReSndTime)
                                Else
                                    ' Speed takes the rate the device reported, BaudRate the rate
                                    ' the port was opened at.
                                    gMR440AU_SlctList(SlctListIdx).Model = RcvModel
                                    gMR440AU_SlctList(SlctListIdx).Mode = RcvMode
                                    gMR440AU_SlctList(SlctListIdx).Ver = RcvVer
                                    gMR440AU_SlctList(SlctListIdx).Rel = RcvRel
                                    gMR440AU_SlctList(SlctListIdx).SWNo = RcvSWNo
                                    gMR440AU_SlctList(SlctListIdx).ComNo = ProvUnit(i).ComNo
                                    gMR440AU_SlctList(SlctListIdx).Speed = RcvBaudRate.ToString() + "bps"
                                    gMR440AU_SlctList(SlctListIdx).BaudRate = BRate_List(j)
                                    gMR440AU_SlctList(SlctListIdx).gSerialPort = ProvUnit(i).gSerialPort

                                    SlctListIdx = SlctListIdx + 1

                                    Me.BeginInvoke(New SetFocusDelegate2(AddressOf SetFocus2_MR440AU), ProvUnit(i).ComNo, RcvSWNo)

                                    Dim buf As String = "Success COM = " + ProvUnit(i).ComNo + " Speed = " + RcvBaudRate.ToString() + "bps BaudRate = " & BRate_List(j)
                                    Console.WriteLine(buf)

                                End If
                            End If
COM_CHECK_END:
                            ' The flag is still 1 only when VER and SCI both succeeded; 10 ends
                            ' the Do and then the rate loop.
                            If CheckConnect_RevFlag = 1 Then
                                mCom.ReadExisting(ProvUnit(i).gSerialPort)
                                ProvUnit(i).gSerialPort.Close()
                                cmd_send_num = 10
                            Else
                                mCom.ReadExisting(ProvUnit(i).gSerialPort)
                                ProvUnit(i).gSerialPort.Close()
                                ' UnitMax, 20, is not below mComOpenRepNum, so the Do ends and the
                                ' next rate is tried.
                                cmd_send_num = UnitMax
                            End If
                        Else
                            Console.WriteLine("ConnectOpen NG")
                            Thread.Sleep(mComReOpenTime)
                            cmd_send_num = cmd_send_num + 1
                        End If
                    Loop While cmd_send_num < mComOpenRepNum
                    If cmd_send_num = 10 Then
                        Exit For
                    End If

                Next
                If (CheckConnect_RevFlag <> 1) Then
                    Console.WriteLine(" CheckConnect_RevFlag <> " + i.ToString())
                    RemoveHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev
                End If
                ' Pause between ports.
                Thread.Sleep(mComReOpenTime)
            End If
        Next

        Me.BeginInvoke(New SetFocusDelegate2(AddressOf SetFocus2_MR440AU), "", "")
        Me.BeginInvoke(New SetFocusDelegate(AddressOf SetFocus5))
        Me.BeginInvoke(New SetFocusDelegate4(AddressOf SetFocus4), True)
    End Sub
    ''' <summary>
    ''' Probes like the SCI scan but skips the wait for a first line and goes straight to VER and
    ''' SCI through the producer; mRetryCntor records success and ends the rate loop.
    ''' </summary>
    Private Sub CheckConnect_MngFunc_SCI2()
        Dim mCom As MR_ComPort = New MR_ComPort
        Dim sndCmd As String = "VER" + ControlChars.Cr
        Dim str1 As String
        Dim i, j As Integer
        Dim SlctListIdx As Integer
        Dim StartListIdx As Integer
        Dim lRetParam As Integer
        Dim RcvSplit(RcvSCISplit) As String
        Dim RcvBaudRate As Integer
        Dim RcvDat As String
        Dim RetParam As Integer

        SlctListIdx = 0
        StartListIdx = 0

        Set_Flag(False)

        Me.BeginInvoke(New SetFocusDelegate4(AddressOf SetFocus4), False)
        Me.BeginInvoke(New SetFocusDelegate(AddressOf SetFocus))
        For i = 0 To UnitMax
            If ProvUnit(i).ComNo = "" Then
            Else
                Console.WriteLine(" AddHandler " + i.ToString())
                AddHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev

                Dim k As Integer
                ' The initialiser runs each time this block is entered, so mRetryCntor starts
                ' False for every port.
                Dim mRetryCntor As Boolean = False
                For j = 0 To 2 'BRateの回数に変更
                    k = 0
                    Do
                        Console.WriteLine("brate_pos = " + BRate_List(j).ToString())

                        Console.WriteLine("COM = " + ProvUnit(i).ComNo)
                        If mCom.ConnectOpen(ProvUnit(i).gSerialPort, ProvUnit(i).ComNo, BRate_List(j)) Then
                            Console.WriteLine("ConnectOpen OK")
                            ' k = 10 makes the Do run only once after an open succeeds.
                            k = 10

                            Dim n As Integer

                            REM sleep中に来ているのかも？
                            For n = 0 To 10
                                mCom.ReadExisting(ProvUnit(i).gSerialPort)
                            Next

                            lRetParam = 0
                            Do
                                Wait_FlagToFalse()

                                Set_Flag(True)

                                sndCmd = "VER" + ControlChars.Cr 'VERコマンド
                                MR440AU_CommDef.producer.Produce(sndCmd, ProvUnit(i).gSerialPort)
                                RcvDat = MR440AU_CommDef.producer.RcvWait()
                                Console.WriteLine("VER getstr = " + RcvDat)

                                RetParam = AnalyzeVERCommand(RcvDat)
                                If RetParam = 1 Then
                                    lRetParam = 10
                                Else
                                    Console.WriteLine("VER NG")
                                    lRetParam = lRetParam + 1
                                End If
                                ' A reply of exactly "TOE" sets the count to CmdRepNum and ends
                                ' the retries as a failure.
                                If RcvDat = "TOE" Then
                                    lRetParam = CmdRepNum
                                End If

                            Loop While lRetParam < CmdRepNum
                            If lRetParam = CmdRepNum Then
                                Console.WriteLine("VER CmdMng Error")

                                mCom.ReadExisting(ProvUnit(i).gSerialPort)
                                ProvUnit(i).gSerialPort.Close()
                            Else

                                REM SCI読み込み
                                lRetParam = 0
                                Do

                                    Wait_FlagToFalse()

                                    Set_Flag(True)

                                    sndCmd = "SCI" + ControlChars.Cr 'SCI読み込みコマンド
                                    MR440AU_CommDef.producer.Produce(sndCmd, ProvUnit(i).gSerialPort)
                                    RcvDat = MR440AU_CommDef.producer.RcvWait()
                                    Console.WriteLine("SCI getstr = " + RcvDat)

                                    Dim rcvcmd As String

                                    rcvcmd = MR_VbStrings.Mid(RcvDat, 1, 3)
                                    If rcvcmd = "SCI" Then
                                        RcvSplit = RcvDat.Split(",")

                                        If RcvSplit.Length <> 4 Then
                                            Console.WriteLine("SCI RcvData NG")
                                            lRetParam = lRetParam + 1
                                        Else
                                            Console.WriteLine("SCI = " + RcvDat)
                                            If Int32.TryParse(RcvSplit(0).Substring(4), RcvBaudRate) = True Then
                                                lRetParam = 10
                                                mRetryCntor = True
                                            Else
                                                Console.WriteLine("SCI RcvData BaudRate NG")
                                                lRetParam = lRetParam + 1
                                            End If
                                        End If
                                    ElseIf rcvcmd = "TOE" Then

                                        Console.WriteLine("SCI NG")
                                        lRetParam = lRetParam + 1
                                    Else
                                        Console.WriteLine("SCI Other NG")
                                        lRetParam = lRetParam + 1
                                    End If
                                Loop While lRetParam < CmdRepNum

                                If lRetParam = CmdRepNum Then
                                    Console.WriteLine("SCI CmdMng Error")
                                Else
                                    gMR440AU_SlctList(SlctListIdx).Model = RcvModel
                                    gMR440AU_SlctList(SlctListIdx).Mode = RcvMode
                                    gMR440AU_SlctList(SlctListIdx).Ver = RcvVer
                                    gMR440AU_SlctList(SlctListIdx).Rel = RcvRel
                                    gMR440AU_SlctList(SlctListIdx).SWNo = RcvSWNo
                                    gMR440AU_SlctList(SlctListIdx).ComNo = ProvUnit(i).ComNo
                                    gMR440AU_SlctList(SlctListIdx).Speed = RcvBaudRate.ToString() + "bps"
                                    gMR440AU_SlctList(SlctListIdx).BaudRate = BRate_List(j)
                                    gMR440AU_SlctList(SlctListIdx).gSerialPort = ProvUnit(i).gSerialPort

                                    SlctListIdx = SlctListIdx + 1

                                    Me.BeginInvoke(New SetFocusDelegate2(AddressOf SetFocus2_MR440AU), ProvUnit(i).ComNo, RcvSWNo, RcvMode)
                                End If
                                mCom.ReadExisting(ProvUnit(i).gSerialPort)
                                ProvUnit(i).gSerialPort.Close()
                            End If
                        Else
                            Console.WriteLine("ConnectOpen NG")
                            Thread.Sleep(mComReOpenTime)
                            k = k + 1
                        End If
                    Loop While k < mComOpenRepNum
                    If mRetryCntor Then
                        Exit For
                    End If

                Next
                ' The reader is removed when no SCI reply was parsed for this port.
                If mRetryCntor = False Then
                    Console.WriteLine(" CheckConnect_RevFlag <> " + i.ToString())
                    RemoveHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev
                End If
            End If
        Next

        Me.BeginInvoke(New SetFocusDelegate2(AddressOf SetFocus2_MR440AU), "", "", 0)
        Me.BeginInvoke(New SetFocusDelegate(AddressOf SetFocus5))
        Me.BeginInvoke(New SetFocusDelegate4(AddressOf SetFocus4), True)
    End Sub
    ''' <summary>
    ''' Same flow as the SCI scan but queries SC0; a reported rate that differs from the probe rate
    ''' sends the port to COM_CHECK_END as failed.
    ''' </summary>
    Private Sub CheckConnect_MngFunc_SC0()
        Dim mCom As MR_ComPort = New MR_ComPort
        Dim sndCmd As String = "VER" + ControlChars.Cr
        Dim str1 As String
        Dim i, j As Integer
        Dim SlctListIdx As Integer
        Dim StartListIdx As Integer
        Dim lRetParam As Integer
        Dim RcvSplit(RcvSCISplit) As String
        Dim RcvBaudRate As Integer
        Dim RcvDat As String
        Dim RetParam As Integer
        Dim cmd_send_num As Integer
        Dim mDbgListBox As Boolean

        SlctListIdx = 0
        StartListIdx = 0
        mDbgListBox = False

        Set_Flag(False)

        Me.BeginInvoke(New SetFocusDelegate4(AddressOf SetFocus4), False)
        Me.BeginInvoke(New SetFocusDelegate(AddressOf SetFocus))
        For i = 0 To UnitMax
            If ProvUnit(i).ComNo = "" Then
            Else
                Console.WriteLine(" AddHandler " + i.ToString())
                AddHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev

                For j = 0 To 2 'BRateの回数に変更
                    cmd_send_num = 0
                    Do
                        Console.WriteLine("brate_pos = " + BRate_List(j).ToString())

                        If mCom.ConnectOpen(ProvUnit(i).gSerialPort, ProvUnit(i).ComNo, BRate_List(j)) Then

                            Console.WriteLine("ConnectOpen OK")

                            Dim k As Integer

                            REM sleep中に来ているのかも？
                            For k = 0 To 10
                                mCom.ReadExisting(ProvUnit(i).gSerialPort)
                            Next

                            mCom.SendCommand(ProvUnit(i).gSerialPort, sndCmd)
                            Dim cnt As Integer
                            CheckConnect_RevFlag = 0
                            cnt = 0
                            CheckConnect_SWTimer.Reset()
                            CheckConnect_SWTimer.Start()
                            While (1)
                                If CheckConnect_SWTimer.ElapsedMilliseconds >= 100 Then
                                    CheckConnect_SWTimer.Stop()
                                    cnt = cnt + 1
                                    If cnt > CmdRepNum Then
                                        If mDbgListBox = True Then
                                            REM ListBoxに表示
                                            Dbg_ListBox.Items.Add(" No Rcv " + ProvUnit(i).ComNo + " " + BRate_List(j).ToString() + "bps")
                                            Dbg_ListBox.Refresh()
                                            If Dbg_ListBox.Items.Count > 3 Then
                                                Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                            End If
                                        End If
                                        GoTo COM_CHECK_END
                                    Else
                                        mCom.ReadExisting(ProvUnit(i).gSerialPort)
                                        mCom.SendCommand(ProvUnit(i).gSerialPort, sndCmd)
                                        CheckConnect_SWTimer.Reset()
                                        CheckConnect_SWTimer.Start()
                                    End If
                                ElseIf CheckConnect_RevFlag = 1 Then
                                    Exit While
                                End If
                            End While
                            CheckConnect_SWTimer.Stop()

                            lRetParam = 0
                            Do
                                Wait_FlagToFalse()

                                Set_Flag(True)

                                sndCmd = "VER" + ControlChars.Cr 'VERコマンド
                                MR440AU_CommDef.producer.Produce(sndCmd, ProvUnit(i).gSerialPort)
                                RcvDat = MR440AU_CommDef.producer.RcvWait()

                                RetParam = AnalyzeVERCommand(RcvDat)

                                If RetParam = 1 Then
                                    lRetParam = 10
                                Else
                                    Console.WriteLine("VER NG")
                                    lRetParam = lRetParam + 1
                                End If
                            Loop While lRetParam < CmdRepNum
                            If lRetParam = CmdRepNum Then
                                Console.WriteLine("VER CmdMng Error")
                                If mDbgListBox = True Then
                                    REM ListBoxに表示
                                    Dbg_ListBox.Items.Add(" VER Error " + ProvUnit(i).ComNo + " " + BRate_List(j).ToString() + "bps")
                                    Dbg_ListBox.Refresh()
                                    If Dbg_ListBox.Items.Count > 3 Then
                                        Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                    End If
                                End If
                                CheckConnect_RevFlag = 0
                                Thread.Sleep(mComReSndTime)
                            Else
                                Thread.Sleep(mComReSndTime)
                                REM SC0読み込み
                                lRetParam = 0
                                Do

                                    Wait_FlagToFalse()

                                    Set_Flag(True)

                                    sndCmd = "SC0" + ControlChars.Cr 'SC0読み込みコマンド
                                    MR440AU_CommDef.producer.Produce(sndCmd, ProvUnit(i).gSerialPort)
                                    RcvDat = MR440AU_CommDef.producer.RcvWait()

                                    Dim rcvcmd As String

                                    rcvcmd = MR_VbStrings.Mid(RcvDat, 1, 3)
                                    If rcvcmd = "SC0" Then
                                        RcvSplit = RcvDat.Split(",")

                                        If RcvSplit.Length <> 4 Then
                                            Console.WriteLine("SC0 RcvData NG")
                                            If mDbgListBox = True Then
                                                REM ListBoxに表示
                                                Dbg_ListBox.Items.Add(" SC0 RcvData NG " + RcvDat)
                                                Dbg_ListBox.Refresh()
                                                If Dbg_ListBox.Items.Count > 3 Then
                                                    Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                                End If
                                            End If
                                            lRetParam = lRetParam + 1
                                        Else
                                            Console.WriteLine("SC0 = " + RcvDat)
                                            If Int32.TryParse(RcvSplit(0).Substring(4), RcvBaudRate) = True Then
                                                lRetParam = 10
                                            Else
                                                Console.WriteLine("SC0 RcvData BaudRate NG")
                                                If mDbgListBox = True Then
                                                    REM ListBoxに表示
                                                    Dbg_ListBox.Items.Add(" SC0 RcvData BaudRate NG " + RcvDat)
                                                    Dbg_ListBox.Refresh()
                                                    If Dbg_ListBox.Items.Count > 3 Then
                                                        Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                                    End If
                                                End If
                                                lRetParam = lRetParam + 1
                                            End If
                                            ' Even after a parse that set lRetParam to 10, a rate
                                            ' mismatch clears the flag and jumps, so the port is
                                            ' closed and the next rate tried.
                                            If RcvSplit(0).Substring(4) <> BRate_List(j).ToString() Then
                                                Console.WriteLine("SC0 RcvData Rate NG")

                                                CheckConnect_RevFlag = 0
                                                GoTo COM_CHECK_END
                                            End If
                                        End If
                                    ElseIf rcvcmd = "TOE" Then

                                        Console.WriteLine("SC0 NG")
                                        If mDbgListBox = True Then
                                            REM ListBoxに表示
                                            Dbg_ListBox.Items.Add(" SC0 NG " + RcvDat)
                                            Dbg_ListBox.Refresh()
                                            If Dbg_ListBox.Items.Count > 3 Then
                                                Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                            End If
                                        End If
                                        lRetParam = lRetParam + 1
                                    Else
                                        Console.WriteLine("SC0 Other NG")
                                        If mDbgListBox = True Then
                                            REM ListBoxに表示
                                            Dbg_ListBox.Items.Add(" SC0 Other NG " + RcvDat)
                                            Dbg_ListBox.Refresh()
                                            If Dbg_ListBox.Items.Count > 3 Then
                                                Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                            End If
                                        End If
                                        lRetParam = lRetParam + 1
                                    End If
                                Loop While lRetParam < CmdRepNum

                                If lRetParam = CmdRepNum Then
                                    If mDbgListBox = True Then
                                        REM ListBoxに表示
                                        Dbg_ListBox.Items.Add(" SC0 Error " + ProvUnit(i).ComNo + " " + BRate_List(j).ToString() + "bps")
                                        Dbg_ListBox.Refresh()
                                        If Dbg_ListBox.Items.Count > 3 Then
                                            Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                        End If
                                    End If

                                    Console.WriteLine("SC0 CmdMng Error")
                                    CheckConnect_RevFlag = 0
                                    Thread.Sleep(mComReSndTime)
                                Else
                                    gMR440AU_SlctList(SlctListIdx).Model = RcvModel
                                    gMR440AU_SlctList(SlctListIdx).Mode = RcvMode
                                    gMR440AU_SlctList(SlctListIdx).Ver = RcvVer
                                    gMR440AU_SlctList(SlctListIdx).Rel = RcvRel
                                    gMR440AU_SlctList(SlctListIdx).SWNo = RcvSWNo
                                    gMR440AU_SlctList(SlctListIdx).ComNo = ProvUnit(i).ComNo
                                    gMR440AU_SlctList(SlctListIdx).Speed = RcvBaudRate.ToString() + "bps"
                                    gMR440AU_SlctList(SlctListIdx).BaudRate = BRate_List(j)
                                    gMR440AU_SlctList(SlctListIdx).gSerialPort = ProvUnit(i).gSerialPort

                                    SlctListIdx = SlctListIdx + 1

                                    Me.BeginInvoke(New SetFocusDelegate2(AddressOf SetFocus2_MR440AU), ProvUnit(i).ComNo, RcvSWNo, RcvMode)

                                    Dim buf As String = "Success COM = " + ProvUnit(i).ComNo + " Speed = " + RcvBaudRate.ToString() + "bps BaudRate = " & BRate_List(j)
                                    Console.WriteLine(buf)

                                End If
                            End If
COM_CHECK_END:
                            If CheckConnect_RevFlag = 1 Then
                                mCom.ReadExisting(ProvUnit(i).gSerialPort)
                                ProvUnit(i).gSerialPort.Close()
                                cmd_send_num = 10
                            Else
                                mCom.ReadExisting(ProvUnit(i).gSerialPort)
                                ProvUnit(i).gSerialPort.Close()
                                cmd_send_num = UnitMax
                            End If
                        Else
                            Console.WriteLine("ConnectOpen NG")
                            Thread.Sleep(mComReOpenTime)
                            cmd_send_num = cmd_send_num + 1
                        End If
                    Loop While cmd_send_num < mComOpenRepNum
                    If cmd_send_num = 10 Then
                        Exit For
                    End If

                Next
                If (CheckConnect_RevFlag <> 1) Then
                    Console.WriteLine(" CheckConnect_RevFlag <> " + i.ToString())
                    RemoveHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev
                End If
                Thread.Sleep(mComReOpenTime)
            End If
        Next

        Me.BeginInvoke(New SetFocusDelegate2(AddressOf SetFocus2_MR440AU), "", "", 0)
        Me.BeginInvoke(New SetFocusDelegate(AddressOf SetFocus5))
        Me.BeginInvoke(New SetFocusDelegate4(AddressOf SetFocus4), True)
    End Sub

    'SC0の読み込み
    Private Sub CheckConnect_MngFunc_SC0_2()
        Dim mCom As MR_ComPort = New MR_ComPort
        Dim sndCmd As String = "VER" + ControlChars.Cr
        Dim str1 As String
        Dim i, j As Integer
        Dim SlctListIdx As Integer
        Dim StartListIdx As Integer
        Dim lRetParam As Integer
        Dim RcvSplit(RcvSCISplit) As String
        Dim RcvBaudRate As Integer
        Dim RcvDat As String
        Dim RetParam As Integer
        Dim cmd_send_num As Integer
        Dim mDbgListBox As Boolean
        Dim mComPortCntor As Integer
        Dim mLogFilePath As String

        SlctListIdx = 0
        StartListIdx = 0
        mDbgListBox = False
        ' Holds the last SendCommand_Slct result; only 1 counts as success, and any other value
        ' stops the probe of the current port at its next rate.
        mComPortCntor = 1

        '######################## For Debug #######################################
        If mLogOut = 1 Then
            mLogFilePath = My.Application.Log.DefaultFileLogWriter.FullLogFileName
        End If
        '##########################################################################

        Set_Flag(False)

        ' The list is cleared and the controls disabled on the UI thread before probing starts.
        Me.BeginInvoke(New SetFocusDelegate_ListInitCntorlNOP(AddressOf SetFocus_ListInitCntorlNOP))
        For i = 0 To UnitMax
            If ProvUnit(i).ComNo = "" Then
            Else
                Console.WriteLine(" COM =  " + ProvUnit(i).ComNo)
                '######################## For Debug #######################################
                If mLogOut = 1 Then
                    My.Application.Log.WriteEntry(vbCrLf + " COM =  " + ProvUnit(i).ComNo)
                    My.Application.Log.DefaultFileLogWriter.Flush()
                End If
                '##########################################################################

                Try
                    ' If attaching the reader throws, the port is skipped through COM_CONTINUE.
                    AddHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_2

                Catch ex As Exception

                    REM ComPort open check
                    GoTo COM_CONTINUE
                End Try


                For j = 0 To 2 'BRateの回数に変更
                    ' A send failure at rate j jumps to BRATE_CONTINUE; at rate j+1 this test
                    ' resets the counter and leaves the rate loop, so the remaining rates of that
                    ' port are not tried.
                    If mComPortCntor <> 1 Then
                        mComPortCntor = 1
                        CheckConnect_RevFlag = 0
                        Exit For
                    End If

                    ' A stop request left by a rate with no running reader is cleared.
                    ThreadEnd_Slct = False

                    cmd_send_num = 0
                    Do

                        Console.WriteLine("brate_pos = " + BRate_List(j).ToString())

                        '######################## For Debug #######################################
                        If mLogOut = 1 Then
                            My.Application.Log.WriteEntry("brate_pos = " + BRate_List(j).ToString())
                            My.Application.Log.DefaultFileLogWriter.Flush()
                        End If
                        '##########################################################################

                        ' A reader detaches itself when it starts, so each open at a further rate needs it again.
                        RemoveHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_2
                        AddHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_2
                        ' ConnectOpen_Slct uses BRate_List(j), and only indices 0 to 2 are probed.
                        If mCom.ConnectOpen_Slct(ProvUnit(i).gSerialPort, ProvUnit(i).ComNo, BRate_List(j)) Then

                            Console.WriteLine("ConnectOpen OK")

                            '######################## For Debug #######################################
                            If mLogOut = 1 Then
                                My.Application.Log.WriteEntry("ConnectOpen OK")
                                My.Application.Log.DefaultFileLogWriter.Flush()
                            End If
                            '##########################################################################

                            mComPortCntor = mCom.SendCommand_Slct(ProvUnit(i).gSerialPort, sndCmd)

                            If mComPortCntor <> 1 Then
                                Console.WriteLine("VER SendCommand_Slct Error")
                                '######################## For Debug #######################################
                                If mLogOut = 1 Then
                                    My.Application.Log.WriteEntry("SendCommand_Slct Error")
                                    My.Application.Log.DefaultFileLogWriter.Flush()
                                End If
                                '##########################################################################
                                CheckConnect_RevFlag = 0
                                ' On a send failure the port is drained and discarded, the reader
                                ' told to stop, the port closed, and 100 ms allowed before the
                                ' jump.
                                mCom.ReadExisting_Slct(ProvUnit(i).gSerialPort)
                                mCom.DiscardInBuffer_Slct(ProvUnit(i).gSerialPort)
                                ThreadEnd_Slct = True
                                mCom.Close_Slct(ProvUnit(i).gSerialPort)
                                Thread.Sleep(100)
                                GoTo BRATE_CONTINUE
                            End If

                            CheckConnect_RevFlag = 0

                            Dim cnt As Integer

                            cnt = 0
                            CheckConnect_SWTimer.Reset()
                            CheckConnect_SWTimer.Start()
                            ' Each 80 ms without a line drains and resends VER; after the third
                            ' period it jumps to COM_CHECK_END with the flag 0, about 240 ms in
                            ' all.
                            While (1)
                                ' The wait ends as soon as the stopwatch is found not running.
                                If False = CheckConnect_SWTimer.IsRunning Then
                                    GoTo COM_CHECK_END
                                End If
                                If CheckConnect_SWTimer.ElapsedMilliseconds >= 80 Then
                                    CheckConnect_SWTimer.Stop()
                                    cnt = cnt + 1
                                    If cnt > CmdRepNum Then

                                        Console.WriteLine("VER SendCommand_Slct TimeUp Error")

                                        '######################## For Debug #######################################
                                        If mLogOut = 1 Then
                                            My.Application.Log.WriteEntry("SendCommand_Slct TimeUp Error")
                                            My.Application.Log.DefaultFileLogWriter.Flush()
                                        End If
                                        '##########################################################################

                                        If mDbgListBox = True Then
                                            REM ListBoxに表示
                                            Dbg_ListBox.Items.Add(" No Rcv " + ProvUnit(i).ComNo + " " + BRate_List(j).ToString() + "bps")
                                            Dbg_ListBox.Refresh()
                                            If Dbg_ListBox.Items.Count > 3 Then
                                                Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                            End If
                                        End If
                                        GoTo COM_CHECK_END
                                    Else
                                        Console.WriteLine("VER SendCommand_Slct TimeUp Next")

                                        '######################## For Debug #######################################
                                        If mLogOut = 1 Then
                                            My.Application.Log.WriteEntry("SendCommand_Slct TimeUp Next")
                                            My.Application.Log.DefaultFileLogWriter.Flush()
                                        End If
                                        '##########################################################################

                                        mCom.ReadExisting_Slct(ProvUnit(i).gSerialPort)

                                        mComPortCntor = mCom.SendCommand_Slct(ProvUnit(i).gSerialPort, sndCmd)
                                        ' A failed resend jumps with the flag still 0, and the
                                        ' non-1 counter then ends this port's rates.
                                        If mComPortCntor <> 1 Then
                                            Console.WriteLine("VER 2 SendCommand_Slct Error2")
                                            '######################## For Debug #######################################
                                            If mLogOut = 1 Then
                                                My.Application.Log.WriteEntry("SendCommand_Slct Error2")
                                                My.Application.Log.DefaultFileLogWriter.Flush()
                                            End If
                                            '##########################################################################
                                            GoTo COM_CHECK_END
                                        End If

                                        CheckConnect_SWTimer.Reset()
                                        CheckConnect_SWTimer.Start()
                                    End If
                                ElseIf CheckConnect_RevFlag = 1 Then
                                    Exit While
                                End If
                            End While

                            Console.WriteLine("VER 2 CheckConnect_SWTimer.ElapsedMilliseconds = " + CheckConnect_SWTimer.ElapsedMilliseconds.ToString())
                            '######################## For Debug #######################################
                            If mLogOut = 1 Then
                                My.Application.Log.WriteEntry("CheckConnect_SWTimer.ElapsedMilliseconds = " + CheckConnect_SWTimer.ElapsedMilliseconds.ToString())
                                My.Application.Log.DefaultFileLogWriter.Flush()
                            End If
                            '##########################################################################
                            CheckConnect_SWTimer.Stop()

                            ' Input is discarded after each VER attempt so a leftover line is not
                            ' taken as the next reply; a parse result of 1 sets 10 and ends the
                            ' loop.
                            lRetParam = 0
                            Do

                                Wait_FlagToFalse()

                                Set_Flag(True)

                                sndCmd = "VER" + ControlChars.Cr 'VERコマンド
                                MR440AU_CommDef.producer.Produce(sndCmd, ProvUnit(i).gSerialPort)
                                RcvDat = MR440AU_CommDef.producer.RcvWait_Slct()

                                RetParam = AnalyzeVERCommand(RcvDat)

                                If RetParam = 1 Then
                                    lRetParam = 10
                                Else
                                    Console.WriteLine("VER NG")
                                    '######################## For Debug #######################################
                                    If mLogOut = 1 Then
                                        My.Application.Log.WriteEntry(" VER NG = " + RcvDat)
                                        My.Application.Log.DefaultFileLogWriter.Flush()
                                    End If
                                    '##########################################################################
                                    lRetParam = lRetParam + 1

                                End If

                                mCom.DiscardInBuffer_Slct(ProvUnit(i).gSerialPort)
                            Loop While lRetParam < CmdRepNum
                            ' Both tests are needed because success stores 10, which is also at
                            ' least CmdRepNum; two failures leave 2 and take this branch.
                            If lRetParam >= CmdRepNum AndAlso lRetParam <> 10 Then
                                If mDbgListBox = True Then
                                    REM ListBoxに表示
                                    Dbg_ListBox.Items.Add(" VER Error " + ProvUnit(i).ComNo + " " + BRate_List(j).ToString() + "bps")
                                    Dbg_ListBox.Refresh()
                                    If Dbg_ListBox.Items.Count > 3 Then
                                        Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                    End If
                                End If
                                Console.WriteLine("VER CmdMng Error")
                                '######################## For Debug #######################################
                                If mLogOut = 1 Then
                                    My.Application.Log.WriteEntry(" VER CmdMng Error")
                                    My.Application.Log.DefaultFileLogWriter.Flush()
                                End If
                                '##########################################################################
                                CheckConnect_RevFlag = 0
                                Thread.Sleep(mComReSndTime)

                                mCom.DiscardInBuffer_Slct(ProvUnit(i).gSerialPort)
                            Else
                                '######################## For Debug #######################################
                                If mLogOut = 1 Then
                                    My.Application.Log.WriteEntry(" VER OK")
                                    My.Application.Log.DefaultFileLogWriter.Flush()
                                End If
                                '##########################################################################

                                REM SC0読み込み
                                lRetParam = 0
                                ' Each SC0 attempt waits mComReSndTime first; every failure adds
                                ' 1, and Continue While rechecks the limit.
                                While lRetParam < CmdRepNum
                                    Thread.Sleep(mComReSndTime)

                                    Wait_FlagToFalse()

                                    Set_Flag(True)

                                    sndCmd = "SC0" + ControlChars.Cr 'SC0読み込みコマンド
                                    MR440AU_CommDef.producer.Produce(sndCmd, ProvUnit(i).gSerialPort)
                                    RcvDat = MR440AU_CommDef.producer.RcvWait_Slct()
                                    ' A reply shorter than three characters cannot carry a command
                                    ' name and counts as a failed attempt.
                                    If RcvDat.Length < 3 Then
                                        '######################## For Debug #######################################
                                        If mLogOut = 1 Then
                                            My.Application.Log.WriteEntry(" SC0 Rcv Length NG = " + RcvDat)
                                            My.Application.Log.DefaultFileLogWriter.Flush()
                                        End If
                                        '##########################################################################
                                        lRetParam = lRetParam + 1
                                        Continue While
                                    End If

                                    Dim rcvcmd As String

                                    rcvcmd = MR_VbStrings.Mid(RcvDat, 1, 3)
                                    If rcvcmd = "SC0" Then
                                        RcvSplit = RcvDat.Split(",")

                                        If RcvSplit.Length <> 4 Then
                                            Console.WriteLine("SC0 RcvData NG")
                                            '######################## For Debug #######################################
                                            If mLogOut = 1 Then
                                                My.Application.Log.WriteEntry(" SC0 RcvData NG = " + RcvDat)
                                                My.Application.Log.DefaultFileLogWriter.Flush()
                                            End If
                                            '##########################################################################
                                            If mDbgListBox = True Then
                                                REM ListBoxに表示
                                                Dbg_ListBox.Items.Add(" SC0 RcvData NG " + RcvDat)
                                                Dbg_ListBox.Refresh()
                                                If Dbg_ListBox.Items.Count > 3 Then
                                                    Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                                End If
                                            End If
                                            lRetParam = lRetParam + 1
                                        Else
                                            Console.WriteLine("SC0 = " + RcvDat)
                                            ' The first field must be at least five characters,
                                            ' "SC0 " plus a digit; "SC0 38400" gives "38400" from
                                            ' Substring(4).
                                            If RcvSplit(0).Length < 5 Then
                                                '######################## For Debug #######################################
                                                If mLogOut = 1 Then
                                                    My.Application.Log.WriteEntry(" SC0 SC0Cmd(0) Length NG = " + RcvDat)
                                                    My.Application.Log.DefaultFileLogWriter.Flush()
                                                End If
                                                '##########################################################################
                                                lRetParam = lRetParam + 1
                                                Continue While
                                            End If
                                            If Int32.TryParse(RcvSplit(0).Substring(4), RcvBaudRate) = True Then
                                                ' The reported rate must equal the probe rate; a
                                                ' device answering 9600 while probed at 19200 counts
                                                ' as a failure.
                                                If RcvBaudRate <> BRate_List(j) Then
                                                    Console.WriteLine("SC0 RcvData Rate NG")

                                                    '######################## For Debug #######################################
                                                    If mLogOut = 1 Then
                                                        My.Application.Log.WriteEntry(" SC0 RcvData Rate NG = " + RcvDat)
                                                        My.Application.Log.DefaultFileLogWriter.Flush()
                                                    End If
                                                    '##########################################################################

                                                    lRetParam = lRetParam + 1
                                                    Continue While
                                                End If
                                                lRetParam = 10
                                            Else
                                                Console.WriteLine("SC0 RcvData BaudRate NG")
                                                '######################## For Debug #######################################
                                                If mLogOut = 1 Then
                                                    My.Application.Log.WriteEntry(" SC0 RcvData BaudRate NG = " + RcvDat)
                                                    My.Application.Log.DefaultFileLogWriter.Flush()
                                                End If
                                                '##########################################################################

                                                If mDbgListBox = True Then
                                                    REM ListBoxに表示
                                                    Dbg_ListBox.Items.Add(" SC0 RcvData BaudRate NG " + RcvDat)
                                                    Dbg_ListBox.Refresh()
                                                    If Dbg_ListBox.Items.Count > 3 Then
                                                        Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                                    End If
                                                End If
                                                lRetParam = lRetParam + 1
                                                Continue While
                                            End If
                                        End If
                                    ElseIf rcvcmd = "TOE" Then

                                        Console.WriteLine("SC0 NG")
                                        '######################## For Debug #######################################
                                        If mLogOut = 1 Then
                                            My.Application.Log.WriteEntry(" SC0 NG")
                                            My.Application.Log.DefaultFileLogWriter.Flush()
                                        End If
                                        '##########################################################################
                                        If mDbgListBox = True Then
                                            REM ListBoxに表示
                                            Dbg_ListBox.Items.Add(" SC0 NG " + RcvDat)
                                            Dbg_ListBox.Refresh()
                                            If Dbg_ListBox.Items.Count > 3 Then
                                                Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                            End If
                                        End If
                                        lRetParam = lRetParam + 1
                                    Else
                                        Console.WriteLine("SC0 Other NG")
                                        '######################## For Debug #######################################
                                        If mLogOut = 1 Then
                                            My.Application.Log.WriteEntry(" SC0 Other NG")
                                            My.Application.Log.DefaultFileLogWriter.Flush()
                                        End If
                                        '##########################################################################
                                        If mDbgListBox = True Then
                                            REM ListBoxに表示
                                            Dbg_ListBox.Items.Add(" SC0 Other NG " + RcvDat)
                                            Dbg_ListBox.Refresh()
                                            If Dbg_ListBox.Items.Count > 3 Then
                                                Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                            End If
                                        End If
                                        lRetParam = lRetParam + 1
                                    End If
                                End While

                                If lRetParam >= CmdRepNum AndAlso lRetParam <> 10 Then
                                    If mDbgListBox = True Then
                                        REM ListBoxに表示
                                        Dbg_ListBox.Items.Add(" SC0 Error " + ProvUnit(i).ComNo + " " + BRate_List(j).ToString() + "bps")
                                        Dbg_ListBox.Refresh()
                                        If Dbg_ListBox.Items.Count > 3 Then
                                            Dbg_ListBox.TopIndex = Dbg_ListBox.Items.Count - 3
                                        End If
                                    End If

                                    Console.WriteLine("SC0 CmdMng Error")
                                    '######################## For Debug #######################################
                                    If mLogOut = 1 Then
                                        My.Application.Log.WriteEntry(" SC0 CmdMng Error")
                                        My.Application.Log.DefaultFileLogWriter.Flush()
                                    End If
                                    '##########################################################################
                                    CheckConnect_RevFlag = 0
                                    Thread.Sleep(mComReSndTime)
                                Else
                                    ' SlctListIdx moves on only after a success, so recorded slots
                                    ' run from 0 without gaps and match the order of list items.
                                    gMR440AU_SlctList(SlctListIdx).Model = RcvModel
                                    gMR440AU_SlctList(SlctListIdx).Mode = RcvMode
                                    gMR440AU_SlctList(SlctListIdx).Ver = RcvVer
                                    gMR440AU_SlctList(SlctListIdx).Rel = RcvRel
                                    gMR440AU_SlctList(SlctListIdx).SWNo = RcvSWNo
                                    gMR440AU_SlctList(SlctListIdx).ComNo = ProvUnit(i).ComNo
                                    gMR440AU_SlctList(SlctListIdx).Speed = RcvBaudRate.ToString() + "bps"
                                    gMR440AU_SlctList(SlctListIdx).BaudRate = BRate_List(j)
                                    gMR440AU_SlctList(SlctListIdx).gSerialPort = ProvUnit(i).gSerialPort

                                    SlctListIdx = SlctListIdx + 1

                                    Me.BeginInvoke(New SetFocusDelegate2(AddressOf SetFocus2_MR440AU), ProvUnit(i).ComNo, RcvSWNo, RcvMode)

                                    Dim buf As String = "Success COM = " + ProvUnit(i).ComNo + " Speed = " + RcvBaudRate.ToString() + "bps BaudRate = " & BRate_List(j)
                                    Console.WriteLine(buf)

                                End If
                            End If
COM_CHECK_END:
                            ' The flag is still 1 only after VER and SC0 both succeeded; every
                            ' failed stage sets it to 0.
                            If CheckConnect_RevFlag = 1 Then
                                '######################## For Debug #######################################
                                If mLogOut = 1 Then
                                    My.Application.Log.WriteEntry(" While Loop Out COM OK")
                                    My.Application.Log.DefaultFileLogWriter.Flush()
                                End If
                                '##########################################################################

                                mCom.ReadExisting_Slct(ProvUnit(i).gSerialPort)
                                mCom.DiscardInBuffer_Slct(ProvUnit(i).gSerialPort)
                                ' Raising ThreadEnd_Slct ends the reader loop before the port is
                                ' closed; the reader clears it on leaving.
                                ThreadEnd_Slct = True

                                Thread.Sleep(10)
                                mCom.Close_Slct(ProvUnit(i).gSerialPort)
                                ' 10 ends both the Do and the rate loop, so a port found at one
                                ' rate is not probed at the others.
                                cmd_send_num = 10
                            Else
                                '######################## For Debug #######################################
                                If mLogOut = 1 Then
                                    My.Application.Log.WriteEntry(" While Loop Out COM NG")
                                    My.Application.Log.DefaultFileLogWriter.Flush()
                                End If
                                '##########################################################################
                                mCom.ReadExisting_Slct(ProvUnit(i).gSerialPort)
                                mCom.DiscardInBuffer_Slct(ProvUnit(i).gSerialPort)
                                ThreadEnd_Slct = True
                                Thread.Sleep(UnitMax)
                                mCom.Close_Slct(ProvUnit(i).gSerialPort)
                                ' UnitMax, 20, ends the Do, and the next rate is tried.
                                cmd_send_num = UnitMax
                            End If
                        Else
                            Console.WriteLine("ConnectOpen NG")
                            '######################## For Debug #######################################
                            If mLogOut = 1 Then
                                My.Application.Log.WriteEntry(" ConnectOpen NG")
                                My.Application.Log.DefaultFileLogWriter.Flush()
                            End If
                            '##########################################################################
                            Thread.Sleep(mComReOpenTime)
                            cmd_send_num = cmd_send_num + 1
                        End If

                    Loop While cmd_send_num < mComOpenRepNum
                    If cmd_send_num = 10 Then
                        Exit For
                    End If
                    ' Waits 20 ms, the value of UnitMax, before the next rate.
                    Thread.Sleep(UnitMax)
                    '######################## For Debug #######################################
                    If mLogOut = 1 Then
                        My.Application.Log.WriteEntry(" Next bps")
                        My.Application.Log.DefaultFileLogWriter.Flush()
                    End If
                    '##########################################################################

BRATE_CONTINUE:

                Next
                ' The reader is removed when no rate succeeded; after a success the reader has
                ' already detached itself.
                If (CheckConnect_RevFlag <> 1) Then
                    Console.WriteLine(" CheckConnect_RevFlag <> " + i.ToString())
                    RemoveHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_2
                End If
                Thread.Sleep(mComReOpenTime)
                ' Resets the counter in case the last rate ended on a send failure, so the next
                ' port starts clean.
                mComPortCntor = 1
            End If

            '######################## For Debug #######################################
            If mLogOut = 1 Then
                My.Application.Log.WriteEntry(" Next COM")
                My.Application.Log.DefaultFileLogWriter.Flush()
            End If
            '##########################################################################
COM_CONTINUE:

        Next
        '######################## For Debug #######################################
        If mLogOut = 1 Then
            My.Application.Log.WriteEntry(" For Loop Out")
            My.Application.Log.DefaultFileLogWriter.Flush()
        End If
        '##########################################################################

        Me.BeginInvoke(New SetFocusDelegate_ListSpaceAndSlct(AddressOf SetFocus_ListSpaceAndSlct))

        '######################## For Debug #######################################
        If mLogOut = 1 Then
            My.Application.Log.WriteEntry(" Funciton Out")
            My.Application.Log.DefaultFileLogWriter.Flush()
        End If
        '##########################################################################

    End Sub

    ''' <summary>
    ''' Reader used by the other scan methods: like the SC0VER reader but it looks the port up in
    ''' ProvUnit and passes each line to Dev1_AnalyzeReceivedCommand.
    ''' </summary>
    Private Sub StartOnDataReceivedDev(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        Dim port1 As System.IO.Ports.SerialPort
        Dim DataLen As Integer
        Dim i As Integer
        Dim str1 As String = ""
        Dim ByteData As Byte() = Nothing
        Dim ReadIdx As Integer
        Dim tmpVal As Byte
        ReadIdx = 0

        Dim RcvStr As String
        Dim byteBuffer() As Byte

        Try
            port1 = CType(sender, SerialPort)


            For i = 0 To UnitMax
                If ProvUnit(i).ComNo = port1.PortName Then
                    Console.WriteLine("Dev1 DataReceived " + i.ToString + ":" + ProvUnit(i).ComNo)
                    Exit For
                End If
                If (i = UnitMax) Then
                    Console.WriteLine(" Dev1 Port COM該当無しエラー")
                    Exit Sub
                End If
            Next

            ' Detaches itself so only one read loop runs per port; the scan attaches it again for
            ' each port.
            RemoveHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev
            Console.WriteLine(" StartOnDataReceivedDev OK")
            While True
                If Not ProvUnit(i).gSerialPort.IsOpen Then
                    ThreadEnd_Slct = False 'Thread End
                    Exit Sub
                End If
                If ThreadEnd_Slct Then
                    ThreadEnd_Slct = False 'Thread End
                    Exit Sub
                End If

                DataLen = port1.BytesToRead '受信バッファのデータ長を取得
                If (DataLen = 0) Then
                    Thread.Sleep(1)
                    Application.DoEvents()
                Else
                    ReDim Preserve ByteData(DataLen - 1)
                    Call Array.Clear(ByteData, 0, DataLen - 1)
                    'Bufferから読込む
                    port1.Read(ByteData, 0, DataLen)

                    str1 = str1 + Encoding.GetEncoding(932).GetString(ByteData)

                    If str1.IndexOf(mMR440AU_EOL) = -1 Then

                        ReadIdx = ReadIdx + (DataLen + 1)

                    Else

                        str1 = str1.Substring(0, str1.IndexOf(mMR440AU_EOL))
                        ' Every complete line, requested or not, goes through
                        ' Dev1_AnalyzeReceivedCommand first, which sets the flag the scan's wait
                        ' loop watches.
                        Console.WriteLine("Data = " + str1)

                        REM analyze receive date
                        Dev1_AnalyzeReceivedCommand(str1)

                        If Get_Flag() = True Then
                            MR440AU_CommDef.consumer.Consume(str1)
                            Set_Flag(False)
                        End If

                        str1 = ""
                        ReadIdx = 0
                    End If
                End If
            End While


            Exit Sub
        Catch ex As UnauthorizedAccessException
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Slct = False
            Exit Sub
        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Slct = False
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Reader used by CheckConnect_MngFunc_SC0_2: it reads whole lines with ReadTo instead of
    ''' joining decoded chunks, and otherwise shares the lookup, self-detach, stop flag and consumer
    ''' hand-off of the other readers.
    ''' </summary>
    Private Sub StartOnDataReceivedDev_2(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        Dim port1 As System.IO.Ports.SerialPort
        Dim DataLen As Integer = 0
        Dim str1 As String = ""
        Dim ByteData As Byte() = Nothing
        Dim ReadIdx As Integer
        Dim tmpVal As Byte

        Dim RcvStr As String
        Dim byteBuffer() As Byte

        Try
            port1 = CType(sender, SerialPort)

            Dim i As Integer

            For i = 0 To UnitMax
                If ProvUnit(i).ComNo = port1.PortName Then
                    Console.WriteLine("Dev1 DataReceived " + i.ToString + ":" + ProvUnit(i).ComNo)
                    Exit For
                End If
                If (i = UnitMax) Then
                    Console.WriteLine(" Dev1 Port COM該当無しエラー")
                    Exit Sub
                End If
            Next

            RemoveHandler ProvUnit(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_2
            Console.WriteLine(" StartOnDataReceivedDev_2 OK")
            While True
                If Not ProvUnit(i).gSerialPort.IsOpen Then
                    ThreadEnd_Slct = False 'Thread End
                    Exit Sub
                End If
                If ThreadEnd_Slct Then
                    ThreadEnd_Slct = False 'Thread End
                    Exit Sub
                End If

                ' With nothing waiting, the loop checks again at once without sleeping.
                If (port1.BytesToRead = 0) Then
                Else
                    Try

                        ' ReadTo returns the text before mMR440AU_EOL; any exception, such as a
                        ' read timeout, restarts the loop, which then checks IsOpen and the stop
                        ' flag.
                        str1 = port1.ReadTo(mMR440AU_EOL)
                    Catch ex As Exception
                        Continue While
                    End Try

                    If str1 <> "" Then
                        If str1 Is Nothing = False Then
                            ' Removes any EOL text still in the line before it is analysed.
                            str1 = str1.Replace(mMR440AU_EOL, "")
                            Console.WriteLine("Data = " + str1)

                            REM analyze receive date
                            Dev1_AnalyzeReceivedCommand(str1)

                            If Get_Flag() = True Then
                                MR440AU_CommDef.consumer.Consume(str1)
                                Set_Flag(False)
                            End If

                            str1 = ""
                        End If
                    End If
                End If

            End While


            Exit Sub
        Catch ex As UnauthorizedAccessException
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Slct = False
            Exit Sub
        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Slct = False
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Reader used by OK_Click_SCI; it finds the port in gMR440AU_SlctList, and its analysis method
    ''' changes nothing.
    ''' </summary>
    Private Sub StartOnDataReceivedDev_SCIVER(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        Dim port1 As System.IO.Ports.SerialPort
        Dim DataLen As Integer
        Dim i As Integer
        Dim str1 As String = ""
        Dim ByteData As Byte() = Nothing
        Dim ReadIdx As Integer
        Dim tmpVal As Byte
        ReadIdx = 0

        Dim RcvStr As String
        Dim byteBuffer() As Byte

        Try
            port1 = CType(sender, SerialPort)


            For i = 0 To UnitMax
                If gMR440AU_SlctList(i).ComNo = port1.PortName Then
                    Console.WriteLine("Dev1_SCIVER DataReceived " + i.ToString + ":" + gMR440AU_SlctList(i).ComNo)
                    Exit For
                End If
                If (i = UnitMax) Then
                    Console.WriteLine(" Dev1_SCIVER Port COM該当無しエラー")
                    Exit Sub
                End If
            Next

            RemoveHandler gMR440AU_SlctList(i).gSerialPort.DataReceived, AddressOf Me.StartOnDataReceivedDev_SCIVER

            While True
                If Not gMR440AU_SlctList(i).gSerialPort.IsOpen Then
                    ThreadEnd_Slct = False 'Thread End
                    Exit Sub
                End If
                If ThreadEnd_Slct Then
                    ThreadEnd_Slct = False 'Thread End
                    Exit Sub
                End If

                DataLen = port1.BytesToRead '受信バッファのデータ長を取得
                If (DataLen = 0) Then
                    Thread.Sleep(1)
                    Application.DoEvents()
                Else
                    ReDim Preserve ByteData(DataLen - 1)
                    Call Array.Clear(ByteData, 0, DataLen - 1)
                    'Bufferから読込む
                    port1.Read(ByteData, 0, DataLen)

                    str1 = str1 + Encoding.GetEncoding(932).GetString(ByteData)

                    If str1.IndexOf(mMR440AU_EOL) = -1 Then

                        ReadIdx = ReadIdx + (DataLen + 1)

                    Else

                        str1 = str1.Substring(0, str1.IndexOf(mMR440AU_EOL))
                        Console.WriteLine("Data = " + str1)

                        REM analyze receive date
                        Dev1_AnalyzeReceivedCommand_SCIVER(str1)

                        If Get_Flag() = True Then
                            MR440AU_CommDef.consumer.Consume(str1)
                            Set_Flag(False)
                        End If

                        str1 = ""
                        ReadIdx = 0
                    End If
                End If
            End While


            Exit Sub
        Catch ex As UnauthorizedAccessException
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Slct = False
            Exit Sub
        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            ThreadEnd_Slct = False
            Exit Sub
        End Try

    End Sub

    'Resposeを解析する
    Private Sub Dev1_AnalyzeReceivedCommand(ByVal Command As String)

        ' Any line at all sets the flag; the text itself is not examined.
        CheckConnect_RevFlag = 1

    End Sub
    Private Sub Dev1_AnalyzeReceivedCommand_SCIVER(ByVal Command As String)

    End Sub
    ''' <summary>
    ''' Parses a VER reply of the form "VER version-release-code" into the Rcv fields and returns 1,
    ''' or -1 if the shape or code is not accepted.
    ''' </summary>
    Private Function AnalyzeVERCommand(Command As String) As Integer
        Dim RetParam As Integer
        Dim RcvSplit() As String

        ' Service Panel - C系   ****************
        RcvSWNo = "00"
        ' Defaults are set before parsing, so a rejected reply leaves SWNo "00", Model 2 and Mode
        ' 1, while RcvVer and RcvRel keep their earlier values.
        RcvModel = 2
        RcvMode = 1
        ' Service Panel - C系   ****************

        mCmmntSndRcvByte = 12

        Dim OptionNoHex As Integer '16進数を示す
        Dim IntOptionNo As Integer

        RetParam = 1

        ' "VER 1.02-03-5" splits into three fields: RcvVer becomes "1.02" from Substring(4),
        ' RcvRel "03", and code "5" gives SWNo "01" with Mode 2.
        RcvSplit = Command.Split("-")
        Try
            If RcvSplit.Length = RcvVerSplit Then
                If RcvSplit(0).Length < 5 Then
                    RetParam = -1
                Else

                    If MR_VbStrings.Mid(RcvSplit(0), 1, 3) = "VER" Then
                        RcvVer = RcvSplit(0).Substring(4)
                        RcvRel = RcvSplit(1)

                        ' Codes 0 to 3 give SWNo "00" to "03" with Mode 1; codes 4 to 7 give the
                        ' same SWNo values with Mode 2, so "6" yields "02". mCmmntSndRcvByte is 12
                        ' in every accepted case.
                        Select Case RcvSplit(2)
                            Case "0"
                                RcvSWNo = "00"
                                RcvMode = 1
                                mCmmntSndRcvByte = 12
                            Case "1"
                                RcvSWNo = "01"
                                RcvMode = 1
                                mCmmntSndRcvByte = 12
                            Case "2"
                                RcvSWNo = "02"
                                RcvMode = 1
                                mCmmntSndRcvByte = 12
                            Case "3"
                                RcvSWNo = "03"
                                RcvMode = 1
                                mCmmntSndRcvByte = 12
                            Case "4"
                                RcvSWNo = "00"
                                RcvMode = 2
                                mCmmntSndRcvByte = 12
                            Case "5"
                                RcvSWNo = "01"
                                RcvMode = 2
                                mCmmntSndRcvByte = 12
                            Case "6"
                                RcvSWNo = "02"
                                RcvMode = 2
                                mCmmntSndRcvByte = 12
                            Case "7"
                                RcvSWNo = "03"
                                RcvMode = 2
                                mCmmntSndRcvByte = 12
                            Case Else
                                Console.WriteLine("VER Cmd Rcv SW/Option NG")
                                RetParam = -1
                        End Select

                    Else
                        RetParam = -1
                    End If
                End If
            Else
                RetParam = -1
            End If
        Catch ex As Exception
            ' Any exception during parsing returns -1.
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            RetParam = -1
        End Try


        Return (RetParam)
    End Function
    ''' <summary>
    ''' Closes every open port in gMR440AU_SlctList and blanks all 21 slots; the result is always 1.
    ''' </summary>
    Private Function DisConnect_COM() As Integer
        Dim RetParam As Integer
        Dim i As Integer
        Dim j As Integer
        Dim mCom As MR_ComPort = New MR_ComPort

        RetParam = 1

        For i = 0 To UnitMax
            ' Only open ports are drained eleven times, closed, disposed and followed by a 100 ms
            ' pause; the gSerialPort reference itself is kept.
            If gMR440AU_SlctList(i).gSerialPort IsNot Nothing Then
                If (gMR440AU_SlctList(i).gSerialPort.IsOpen = True) Then

                    For j = 0 To 10
                        mCom.ReadExisting(gMR440AU_SlctList(i).gSerialPort)
                    Next

                    gMR440AU_SlctList(i).gSerialPort.Close()
                    gMR440AU_SlctList(i).gSerialPort.Dispose()
                    Thread.Sleep(100)
                End If
            End If
            ' Fields are cleared in every slot, open port or not, so unfilled slots read as empty.
            gMR440AU_SlctList(i).Model = 0
            gMR440AU_SlctList(i).Mode = 0
            gMR440AU_SlctList(i).Ver = ""
            gMR440AU_SlctList(i).Rel = ""
            gMR440AU_SlctList(i).SWNo = ""
            gMR440AU_SlctList(i).ComNo = ""
            gMR440AU_SlctList(i).Speed = ""
            gMR440AU_SlctList(i).BaudRate = 0
        Next
        Return (RetParam)
    End Function

    ''' <summary>
    ''' Aborts the scan thread if one was started and clears the start flag so a later call to
    ''' CheckConnect_MngStart can start another.
    ''' </summary>
    Private Function Finish_CheckConnectThread() As Integer
        Dim RetParam As Integer

        RetParam = 1

        If CheckConnect_StartFlag Then
            CheckConnect_Thread.Abort()
            CheckConnect_StartFlag = False
        End If

        Return (RetParam)
    End Function
    REM SELECTION SCREEN
    Sub MR440AU_Select_Language()
        REM MR440AU SELECTION
        REM Form Language --- ID 1

        Lbl_MR440AU_Slct.Font = New Font("MS UI Gothic", 9.75, CType((FontStyle.Bold), System.Drawing.FontStyle))
        ' Both labels get the same bold font before their texts are set.
        Lbl_ComSpeed_Slct.Font = New Font("MS UI Gothic", 9.75, CType((FontStyle.Bold), System.Drawing.FontStyle))

        ' The texts are read from the public strings only when this runs, so later changes to
        ' those strings appear only after another call.
        Lbl_MR440AU_Slct.Text = mSelect_MR440AUSelect_Disp
        Lbl_ComSpeed_Slct.Text = mSelect_SpeedSelect_Disp
    End Sub
    Private Sub MR440AU_Select_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    Private Sub MR440AU_Select_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub
End Class
