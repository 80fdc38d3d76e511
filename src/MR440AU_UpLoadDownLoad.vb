''' <summary>
''' Runs a parameter upload or download on a BackgroundWorker behind a progress form. Load picks the
''' message from the mode (1 upload, 2 download, anything else closes the form) and starts the
''' worker. DoWork runs the Mode, HomeSearch and Parameter stages in that order through the
''' MR440AU_ParameterMode instance, stops at the first stage that does not return 1, and records an
''' outcome code through MR440AU_CommDef.Set_UpLoadDownLoad_Result. Progress reports drive the bar,
''' and completion, with or without an exception, enables a timer whose tick closes the form. A
''' shared progress value is exposed through lock-guarded static accessors.
''' </summary>
Public Class MR440AU_UpLoadDownLoad

    '----- プライベート変数宣言 -----
    Private mMR440AU_ParameterMode As MR440AU_ParameterMode
    ''' <summary>
    ''' 1 selects upload and 2 selects download; any other value makes Load close the form before
    ''' the worker starts, so no outcome code is written for that run.
    ''' </summary>
    Private mUpLoadDownLoad_Mode As Integer
    Private mUpLoadDownLoad_Axis As Integer

    '----- 共通変数宣言 -----
    Public Shared mProgressMng As Integer
    ''' <summary>
    ''' A single lock object shared by both accessors, so a write from one thread and a read from
    ''' another never interleave.
    ''' </summary>
    Public Shared lockProgressMng As New Object
    Public Shared Sub Set_ProgressMng(ByVal iset_data As Integer)
        SyncLock lockProgressMng
            MR440AU_UpLoadDownLoad.mProgressMng = iset_data
        End SyncLock
    End Sub
    Public Shared Function Get_ProgressMng() As Integer
        SyncLock lockProgressMng
            Get_ProgressMng = MR440AU_UpLoadDownLoad.mProgressMng
        End SyncLock
    End Function

    ''' <summary>
    ''' The fields must be stored here, before Load fires, because Load and DoWork read them. iAxis
    ''' defaults to 15 and is forwarded unchanged to every stage call.
    ''' </summary>
    Public Sub New(ByVal iParameterMode As MR440AU_ParameterMode, ByVal iMode As Integer, Optional ByVal iAxis As Integer = 15)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        mMR440AU_ParameterMode = iParameterMode
        mUpLoadDownLoad_Mode = iMode
        mUpLoadDownLoad_Axis = iAxis

    End Sub

    Private Sub MR440AU_UpLoad_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Inverts the designer's ControlBox setting while the transfer runs; the form then closes
        ' itself through the timer.
        ControlBox = Not ControlBox
        ' mUpLoadDownLoad_Mode( 1=UpLoad, 2=DownLoad
        If mUpLoadDownLoad_Mode = 1 Then        ' UpLoad
            '----- UpLoad時のメイン処理 -----
            Label_Mode.Text = "Parameter/Mode UpLoad.  Please Wait."
        ElseIf mUpLoadDownLoad_Mode = 2 Then    ' DownLoad
            '----- DownLoad時のメイン処理 -----
            Label_Mode.Text = "Parameter/Mode DownLoad.  Please Wait."
        Else
            Call Close()
            Exit Sub
        End If

        With BackgroundWorkerUpLoad
            ' RunWorkerAsync throws InvalidOperationException if the worker is already running, so
            ' the IsBusy test keeps a second start from failing.
            If .IsBusy <> True Then
                ' 非同期処理を開始する
                ProgressBar_UpLoad.Minimum = 0
                ' With a maximum of 10, the reports 3, 5 and 10 from DoWork mark the end of each
                ' stage and fill the bar only after the Parameter stage.
                ProgressBar_UpLoad.Maximum = 10
                ProgressBar_UpLoad.Value = 0
                ' This must be True before DoWork calls ReportProgress, otherwise that call throws
                ' InvalidOperationException.
                .WorkerReportsProgress = True
                .RunWorkerAsync(2 + 1)		' UpLoad完了時に、ProgressBar_UpLoad.Valueが10になるため
            End If
        End With
    End Sub

    Private Sub UpLoad_Timer_Tick(sender As System.Object, e As System.EventArgs) Handles UpLoad_Timer.Tick
        ' The timer is disabled first so the close runs only once even if another tick is already
        ' queued.
        UpLoad_Timer.Enabled = False
        Call Close()
    End Sub

    '*******************************************************************************************************
    '*	機能		: ﾊﾞｯｸｸﾞﾗﾝﾄﾞﾜｰｶｰ DoWork
    '*	引数		: Object
    '               : DoWorkEventArgs
    '*	戻り値		: なし
    '*	機能説明	: 非同期で行いたい処理を記述します。
    '*	備考		: なし
    '*******************************************************************************************************
    Private Sub BackgroundWorkerUpLoad_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerUpLoad.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        Dim reault As Integer

        ' mUpLoadDownLoad_Mode( 1=UpLoad, 2=DownLoad
        If mUpLoadDownLoad_Mode = 1 Then        ' UpLoad
            ' Result 1 is written before any stage, so a run that gets through all three stages
            ' ends with 1; each failure branch overwrites it and exits.
            Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(1)
            '最初にコネクターの抜け防止で前処理に移行する
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort IsNot Nothing Then  'シリアルポートが生きている場合
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True Then 'シリアル接続がOPENしている場合
                    ' The drive-state check runs only when the port exists and is open; if it does
                    ' not, the stages still start and any failure is classed by the IsOpen tests
                    ' below.
                    If MR440AU_CommDef.Check_DriveState(15) = 1 Then 'サーボ動作中の場合
                        Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(2)
                        Exit Sub
                    End If
                End If
            End If
            Call MR440AU_CommDef.Set_Flag(False)
            '----- パラメータアップロード実行（前段）-----
            ' Modeアップロード実行
            reault = mMR440AU_ParameterMode.MR440AU_UpLoadMng_Mode(False, mUpLoadDownLoad_Axis)
            ' Progress is reported after each stage whatever its result, so the exception handler
            ' in RunWorkerCompleted can tell from the bar which stage threw.
            worker.ReportProgress(0 + 3)
            If reault = 1 Then    ' 成功
                ' HomeSearchアップロード実行
                reault = mMR440AU_ParameterMode.MR440AU_UpLoadMng_HomeSearch(False, mUpLoadDownLoad_Axis)
                worker.ReportProgress(2 + 3)
                If reault = 1 Then    ' 成功
                    ' Parameterアップロード実行
                    reault = mMR440AU_ParameterMode.MR440AU_UpLoadMng_Parameter(False, mUpLoadDownLoad_Axis)
                    worker.ReportProgress(7 + 3)
                    If reault <> 1 Then    ' 失敗
                        ' After a failed stage a closed port gives code 6; with the port still
                        ' open the stage's own code is used: 3 for Mode, 4 for HomeSearch, 5 for
                        ' Parameter. The HomeSearch and Mode branches below follow the same rule.
                        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
                            Console.WriteLine("Parameter UpLoad Disconnect Error")
                            Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(6)
                        Else
                            Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(5)
                        End If
                        Exit Sub
                    End If
                Else
                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
                        Console.WriteLine("HomeSearch UpLoad Disconnect Error")
                        Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(6)
                    Else
                        Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(4)
                    End If
                    Exit Sub
                End If
            Else
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
                    Console.WriteLine("Mode UpLoad Disconnect Error")
                    Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(6)
                Else
                    Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(3)
                End If
                Exit Sub
            End If
        ElseIf mUpLoadDownLoad_Mode = 2 Then    ' DownLoad
            ' The download branch mirrors the upload one with the same codes and progress values;
            ' only the stage methods differ, and they take no leading Boolean.
            Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(1)
            '最初にコネクターの抜け防止で前処理に移行する
            If MR440AU_CommDef.gMR440AU_Select.gSerialPort IsNot Nothing Then  'シリアルポートが生きている場合
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = True Then 'シリアル接続がOPENしている場合
                    If MR440AU_CommDef.Check_DriveState(15) = 1 Then 'サーボ動作中の場合
                        Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(2)
                        Exit Sub
                    End If
                End If
            End If
            Call MR440AU_CommDef.Set_Flag(False)
            '----- パラメータダウンロード実行（前段）-----
            ' Modeダウンロード実行
            reault = mMR440AU_ParameterMode.MR440AU_DownLoadMng_Mode(mUpLoadDownLoad_Axis)
            worker.ReportProgress(0 + 3)
            If reault = 1 Then    ' 成功
                ' HomeSearchダウンロード実行
                reault = mMR440AU_ParameterMode.MR440AU_DownLoadMng_HomeSearch(mUpLoadDownLoad_Axis)
                worker.ReportProgress(2 + 3)
                If reault = 1 Then    ' 成功
                    ' Parameterダウンロード実行
                    reault = mMR440AU_ParameterMode.MR440AU_DownLoadMng_Parameter(mUpLoadDownLoad_Axis)
                    worker.ReportProgress(7 + 3)
                    If reault <> 1 Then    ' 失敗
                        If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
                            Console.WriteLine("Parameter DownLoad Disconnect Error")
                            Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(6)
                        Else
                            Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(5)
                        End If
                        Exit Sub
                    End If
                Else
                    If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
                        Console.WriteLine("HomeSearch DownLoad Disconnect Error")
                        Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(6)
                    Else
                        Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(4)
                    End If
                    Exit Sub
                End If
            Else
                If MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
                    Console.WriteLine("Mode DownLoad Disconnect Error")
                    Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(6)
                Else
                    Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(3)
                End If
                Exit Sub
            End If
        End If
    End Sub

    '*******************************************************************************************************
    '*	機能		: ﾊﾞｯｸｸﾞﾗﾝﾄﾞﾜｰｶｰ ProgressChanged
    '*	引数		: Object
    '               : ProgressChangedEventArg
    '*	戻り値		: なし
    '*	機能説明	: BackgroundWorkerクラスのDoWorkイベントでReportProgressメソッド
    '               : が呼ばれた時に実行されます。
    '*******************************************************************************************************
    Private Sub BackgroundWorkerUpLoad_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerUpLoad.ProgressChanged
        ' The values received are 3, 5 and 10, all inside the 0 to 10 range set in Load; a value
        ' outside that range would make the Value assignment throw.
        ProgressBar_UpLoad.Value = e.ProgressPercentage
    End Sub

    '*******************************************************************************************************
    '*	機能		: ﾊﾞｯｸｸﾞﾗﾝﾄﾞﾜｰｶｰ RunWorkerCompleted
    '*	引数		: Object
    '               : RunWorkerCompletedEventArgs
    '*	戻り値		: なし
    '*	機能説明	: BackgroundWorkerクラスのDoWorkイベントの処理が終わると発生する
    '*	備考		: 処理が完了してもRunWorkerCompletedイベントは発生します。
    '*******************************************************************************************************
    Private Sub BackgroundWorkerUpLoad_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerUpLoad.RunWorkerCompleted
        If e.Error IsNot Nothing Then '例外が発生した場合
            ' The step that threw fails as DoWork reports a failed step (3, 4, 5 by the progress
            ' reached, 6 when the port is closed), and the form closes as after any run.
            Console.WriteLine("Parameter UpLoad/DownLoad Exception " & e.Error.Message)
            ' If the port is Nothing, the failure is classed by progress in the Else branch rather
            ' than as a disconnect.
            If (MR440AU_CommDef.gMR440AU_Select.gSerialPort IsNot Nothing) AndAlso (MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False) Then
                Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(UpLoadDownLoad_Result.Disconnect)
            Else
                ' Worked example: the bar still at 0 gives ModeError; at 3 (Mode done, HomeSearch
                ' threw) 3 < 5 gives HSearchError; at 5 (Parameter threw) neither test holds,
                ' giving ParamError.
                Call MR440AU_CommDef.Set_UpLoadDownLoad_Result(If(ProgressBar_UpLoad.Value < 3, UpLoadDownLoad_Result.ModeError, If(ProgressBar_UpLoad.Value < 5, UpLoadDownLoad_Result.HSearchError, UpLoadDownLoad_Result.ParamError)))
            End If
            UpLoad_Timer.Enabled = True
        Else
            ' Callers read the outcome code stored through Set_UpLoadDownLoad_Result, not
            ' e.Result. Both branches end by enabling the timer that closes the form.
            Dim result As Integer  'RunWorkerのリターン受信変数
            result = CInt(e.Result)		'RunWorkerのリターンを受信
            UpLoad_Timer.Enabled = True
        End If
    End Sub

End Class
