''' <summary>
''' Splash form that prepares shared program state and then hands control to MR440AU_Main. On Load
''' it removes the border and runs MainTask, which clears a flag, builds a consumer and a producer
''' over one shared table, shows the assembly version and starts Disp_Timer. The first tick of that
''' timer resets the global device selections, axis and scale data, the axis I/O image and the
''' operation-history records, fills in signal names and sets the CSV folder. It then hides the
''' splash and shows the main form, so the required order is Load, then MainTask, then the tick,
''' then the main form.
''' </summary>
Public Class MR440AU_Splash

    ''' <summary>
    ''' The heavy initialisation is not done here but in the timer tick, which can only run after
    ''' Load has returned, so the splash is on screen while it runs.
    ''' </summary>
    Private Sub MR440AU_Splash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = FormBorderStyle.None
        MainTask()

    End Sub

    Private Sub MR440AU_Splash_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub Timer_Disp_Tick(sender As Object, e As EventArgs) Handles Disp_Timer.Tick

        Dim i As Integer

        ' Turning the timer off first makes the tick body run once; left enabled, it would repeat
        ' the whole reset and show the main form again at every interval.
        Disp_Timer.Enabled = False

        'Process Start

        '通信I/F設定
        gMR440AU_Select.Model = 0
        ' The current selection starts empty: numeric fields 0, text fields empty and no serial
        ' port object.
        gMR440AU_Select.Mode = 0
        gMR440AU_Select.Ver = ""
        gMR440AU_Select.Rel = ""
        gMR440AU_Select.SWNo = ""
        gMR440AU_Select.ComNo = ""
        gMR440AU_Select.BaudRate = 0
        gMR440AU_Select.Speed = ""
        gMR440AU_Select.gSerialPort = Nothing

        ' Only entries 1 through 20 of the selection list are cleared; an element 0, if the array
        ' has one, is not touched.
        For i = 1 To 20 Step 1
            gMR440AU_SlctList(i).Model = 0
            gMR440AU_SlctList(i).Mode = 0
            gMR440AU_SlctList(i).Ver = ""
            gMR440AU_SlctList(i).Rel = ""
            gMR440AU_SlctList(i).SWNo = ""
            gMR440AU_SlctList(i).ComNo = ""
            gMR440AU_SlctList(i).BaudRate = 0
            gMR440AU_SlctList(i).Speed = ""
            gMR440AU_SlctList(i).gSerialPort = Nothing
        Next i

        gMR440AU_Running_Mng = 0


        ' Drive and program axis values are cleared for axes 1 to 4 only.
        For i = 1 To 4 Step 1

            gMR440AU_Drive_Axis(i) = 0
            gMR440AU_Prg_Axis(i) = 0

        Next i

        '軸情報
        For i = 0 To 4 Step 1
            ' Each of the scale entries 0 to 4 gets a fresh seven-element array (indices 0 to 6);
            ' this must come before the next loop, which writes into those arrays.
            gMR440AU_ScaleInfo(i).ValueOf1Pulse = New Double(6) {}
        Next i

        ' Every scale defaults to selection 1 with the previous selection also 1, and all seven
        ' per-pulse factors set to 1, so until changed one pulse converts to one unit.
        For i = 0 To 4 Step 1

            gMR440AU_ScaleInfo(i).Slct = 1
            gMR440AU_ScaleInfo(i).BefSlct = 1

            Dim j = 0

            ' j runs from 0 to 6, matching the seven elements allocated above.
            Do Until j >= 7
                gMR440AU_ScaleInfo(i).ValueOf1Pulse(j) = 1
                j = j + 1
            Loop
        Next i

        'スルーアップカウンタ非常停止中復帰後使用
        MR440AU_IO.Set_ParallelData("")
        ' The parallel data string is emptied and its flag set to 0, so no stale value is used
        ' after the recovery the comment above describes.
        MR440AU_IO.Set_ParallelFlag(0)

        '軸入出力イメージ
        For i = 0 To 7 Step 1

            ' The same four first arguments are used for inputs 0 to 7 here and for outputs 0 to 2
            ' below, so all four of these axis images start at 0.
            MR440AU_IO.Set_AxisInSignal(1, i, 0)
            MR440AU_IO.Set_AxisInSignal(2, i, 0)
            MR440AU_IO.Set_AxisInSignal(4, i, 0)
            MR440AU_IO.Set_AxisInSignal(8, i, 0)

        Next i

        For i = 0 To 2 Step 1

            MR440AU_IO.Set_AxisOutSignal(1, i, 0)
            MR440AU_IO.Set_AxisOutSignal(2, i, 0)
            MR440AU_IO.Set_AxisOutSignal(4, i, 0)
            MR440AU_IO.Set_AxisOutSignal(8, i, 0)

        Next i

        '稼働履歴情報Pgm
        ReDim gOpeHisInfo_MainSpeedMode.SpeedSlct(4)
        ' ReDim without Preserve creates fresh five-element arrays (indices 0 to 4), and the loop
        ' below sets all five to -1.
        ReDim gOpeHisInfo_MainSpeedMode.SpeedUpDown(4)
        ReDim gOpeHisInfo_MainHomeSearch.HAxisSlct(4)
        ReDim gOpeHisInfo_MainJog.JogPreset(4)
        ReDim gOpeHisInfo_MainJog.JogSpeed(4)
        ReDim gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(4)
        ReDim gOpeHisInfo_MainIndexProgram.IdxPrgStop(4)

        gOpeHisInfo_MainComInfo.SW = -1
        gOpeHisInfo_MainComInfo.COM = -1
        gOpeHisInfo_MainComInfo.COMSpeed = -1
        gOpeHisInfo_MainSpeedMode.AxisSlct = -1
        gOpeHisInfo_MainJog.JogMode = -1
        gOpeHisInfo_MainIndexProgram.IdxPrgMode = -1
        gOpeHisInfo_MainIndexProgram.IdxPrgReg = -1

        For i = 0 To 4 Step 1
            gOpeHisInfo_MainSpeedMode.SpeedSlct(i) = -1
            gOpeHisInfo_MainSpeedMode.SpeedUpDown(i) = -1
            gOpeHisInfo_MainHomeSearch.HAxisSlct(i) = -1
            gOpeHisInfo_MainJog.JogPreset(i) = -1
            gOpeHisInfo_MainJog.JogSpeed(i) = -1
            gOpeHisInfo_MainIndexProgram.IdxPrgAxisSlct(i) = -1
            gOpeHisInfo_MainIndexProgram.IdxPrgStop(i) = -1
        Next i

        'プログラムデータ編集画面呼出履歴情報
        For i = 1 To 4 Step 1

            ' Each of the four history records starts with no mode, both register bounds at 0 and
            ' the comment flag off.
            gPrgEditDULoadOpeHisInfo(i).Mode = UpLoadDownLoad_Mode.None
            gPrgEditDULoadOpeHisInfo(i).StartREG = 0
            gPrgEditDULoadOpeHisInfo(i).EndREG = 0
            gPrgEditDULoadOpeHisInfo(i).CmmntMng = False

        Next i

        '稼働履歴情報単位系
        ReDim gOpeHisInfo_ScaleUnitKind.Slct(4)
        ' These arrays also have indices 0 to 4, but the loop fills only 1 to 4, so element 0
        ' keeps the default value of its type.
        ReDim gOpeHisInfo_ScaleUnitValue.pulse(4)
        ReDim gOpeHisInfo_ScaleUnitValue.mm(4)
        ReDim gOpeHisInfo_ScaleUnitValue.um(4)
        ReDim gOpeHisInfo_ScaleUnitValue.inch(4)

        For i = 1 To 4 Step 1
            gOpeHisInfo_ScaleUnitKind.Slct(i) = -1
            gOpeHisInfo_ScaleUnitValue.pulse(i) = 1
            gOpeHisInfo_ScaleUnitValue.mm(i) = 1
            gOpeHisInfo_ScaleUnitValue.um(i) = 1
            gOpeHisInfo_ScaleUnitValue.inch(i) = 1
        Next i

        '入出力信号
        Call Set_SignaleDefName()


        '稼働履歴情報入力軸信号
        ReDim gOpeHisInfo_InOutInputAxis.Lmtp(4)
        ReDim gOpeHisInfo_InOutInputAxis.Lmtm(4)
        ReDim gOpeHisInfo_InOutInputAxis.Nhome(4)
        ReDim gOpeHisInfo_InOutInputAxis.Home(4)
        ReDim gOpeHisInfo_InOutInputAxis.Ecz(4)
        ReDim gOpeHisInfo_InOutInputAxis.Inpos(4)
        ReDim gOpeHisInfo_InOutInputAxis.Alarm(4)

        For i = 1 To 4 Step 1
            gOpeHisInfo_InOutInputAxis.Lmtp(i) = SignalDefName_InOutInput_Lmtp(i)
            gOpeHisInfo_InOutInputAxis.Lmtm(i) = SignalDefName_InOutInput_Lmtm(i)
            gOpeHisInfo_InOutInputAxis.Nhome(i) = SignalDefName_InOutInput_Nhome(i)
            gOpeHisInfo_InOutInputAxis.Home(i) = SignalDefName_InOutInput_Home(i)
            gOpeHisInfo_InOutInputAxis.Ecz(i) = SignalDefName_InOutInput_Ecz(i)
            gOpeHisInfo_InOutInputAxis.Inpos(i) = SignalDefName_InOutInput_Inpos(i)
            gOpeHisInfo_InOutInputAxis.Alarm(i) = SignalDefName_InOutInput_Alarm(i)
        Next i

        '稼働履歴情報出力軸信号
        ReDim gOpeHisInfo_InOutOutputAxis.Out0(4)
        ReDim gOpeHisInfo_InOutOutputAxis.Out1(4)

        For i = 1 To 4 Step 1

            gOpeHisInfo_InOutOutputAxis.Out0(i) = SignalDefName_InOutOutput_Out0(i)
            gOpeHisInfo_InOutOutputAxis.Out1(i) = SignalDefName_InOutOutput_Out1(i)

        Next i

        '稼働履歴情報入力制御信号
        gOpeHisInfo_InOutExInput.Inp0 = SignalDefName_InOutExInput_Inp(0)
        ' Each of the sixteen control inputs, 0 to 15, is copied into its own named field, so
        ' element n goes to field Inp n.
        gOpeHisInfo_InOutExInput.Inp1 = SignalDefName_InOutExInput_Inp(1)
        gOpeHisInfo_InOutExInput.Inp2 = SignalDefName_InOutExInput_Inp(2)
        gOpeHisInfo_InOutExInput.Inp3 = SignalDefName_InOutExInput_Inp(3)
        gOpeHisInfo_InOutExInput.Inp4 = SignalDefName_InOutExInput_Inp(4)
        gOpeHisInfo_InOutExInput.Inp5 = SignalDefName_InOutExInput_Inp(5)
        gOpeHisInfo_InOutExInput.Inp6 = SignalDefName_InOutExInput_Inp(6)
        gOpeHisInfo_InOutExInput.Inp7 = SignalDefName_InOutExInput_Inp(7)
        gOpeHisInfo_InOutExInput.Inp8 = SignalDefName_InOutExInput_Inp(8)
        gOpeHisInfo_InOutExInput.Inp9 = SignalDefName_InOutExInput_Inp(9)
        gOpeHisInfo_InOutExInput.Inp10 = SignalDefName_InOutExInput_Inp(10)
        gOpeHisInfo_InOutExInput.Inp11 = SignalDefName_InOutExInput_Inp(11)
        gOpeHisInfo_InOutExInput.Inp12 = SignalDefName_InOutExInput_Inp(12)
        gOpeHisInfo_InOutExInput.Inp13 = SignalDefName_InOutExInput_Inp(13)
        gOpeHisInfo_InOutExInput.Inp14 = SignalDefName_InOutExInput_Inp(14)
        gOpeHisInfo_InOutExInput.Inp15 = SignalDefName_InOutExInput_Inp(15)


        '稼働履歴情報出力制御信号
        gOpeHisInfo_InOutExOutput.Outp0 = SignalDefName_InOutExOutput_Outp(0)
        ' The sixteen control outputs are mapped the same way, element n to field Outp n.
        gOpeHisInfo_InOutExOutput.Outp1 = SignalDefName_InOutExOutput_Outp(1)
        gOpeHisInfo_InOutExOutput.Outp2 = SignalDefName_InOutExOutput_Outp(2)
        gOpeHisInfo_InOutExOutput.Outp3 = SignalDefName_InOutExOutput_Outp(3)
        gOpeHisInfo_InOutExOutput.Outp4 = SignalDefName_InOutExOutput_Outp(4)
        gOpeHisInfo_InOutExOutput.Outp5 = SignalDefName_InOutExOutput_Outp(5)
        gOpeHisInfo_InOutExOutput.Outp6 = SignalDefName_InOutExOutput_Outp(6)
        gOpeHisInfo_InOutExOutput.Outp7 = SignalDefName_InOutExOutput_Outp(7)
        gOpeHisInfo_InOutExOutput.Outp8 = SignalDefName_InOutExOutput_Outp(8)
        gOpeHisInfo_InOutExOutput.Outp9 = SignalDefName_InOutExOutput_Outp(9)
        gOpeHisInfo_InOutExOutput.Outp10 = SignalDefName_InOutExOutput_Outp(10)
        gOpeHisInfo_InOutExOutput.Outp11 = SignalDefName_InOutExOutput_Outp(11)
        gOpeHisInfo_InOutExOutput.Outp12 = SignalDefName_InOutExOutput_Outp(12)
        gOpeHisInfo_InOutExOutput.Outp13 = SignalDefName_InOutExOutput_Outp(13)
        gOpeHisInfo_InOutExOutput.Outp14 = SignalDefName_InOutExOutput_Outp(14)
        gOpeHisInfo_InOutExOutput.Outp15 = SignalDefName_InOutExOutput_Outp(15)

        '稼働履歴情報終端コード
        gOpeHisInfo_TerminationCode = vbCrLf

        ' By default CSV files go to the current user's desktop folder.
        gCSVFilePath = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

        'Process End

        Me.Hide()

        ' The splash is hidden rather than closed, so this form object stays alive while the main
        ' form runs.
        MR440AU_Main.Show()

    End Sub


    ''' <summary>
    ''' The flag is cleared and the shared objects are created before the timer starts, so they
    ''' exist by the time the tick runs.
    ''' </summary>
    Private Sub MainTask()

        'ミューテックス開放
        Call Set_Flag(False)
        ' The consumer and the producer are given the same table object, so data the producer
        ' writes there is what the consumer reads.
        MR440AU_CommDef.consumer = New Consumer(MR440AU_CommDef.table)
        MR440AU_CommDef.producer = New Producer(MR440AU_CommDef.table)

        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim ver As Version = asm.GetName().Version
        App_Version.Text = ver.ToString()

        Disp_Timer.Enabled = True

    End Sub

    ''' <summary>
    ''' Sets the current process to AboveNormal priority. Refresh discards the Process object's
    ''' cached information before and after the change.
    ''' </summary>
    Private Sub SetProcessInfo()

        Dim myProcess As Process
        myProcess = Process.GetCurrentProcess
        myProcess.Refresh()

        '優先度　AboveNormal
        myProcess.PriorityClass = ProcessPriorityClass.AboveNormal
        myProcess.Refresh()

    End Sub

End Class
