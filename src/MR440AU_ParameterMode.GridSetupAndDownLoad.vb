' Sets up the three grids of the parameter-mode window and sends the mode and home-search settings
' to a connected controller over its serial port. The grid routines fix columns, fonts, colours
' and sizes, and KR340AU_Make_ParameterDisplay also fills the item column from gMR440_DGVParameter
' and sizes the grid to fit its content. The Download menu handler checks that the port is open,
' that no other operation is running and that no axis is driving, then asks for confirmation. It
' runs the MR440AU_UpLoadDownLoad dialog with the main timer stopped and gMR440AU_Running_Mng set,
' and restarts the timer on every online exit. MR440AU_DownLoadMng_Mode and
' MR440AU_DownLoadMng_HomeSearch wrap DownLoad_MO1, DownLoad_MO2 and DownLoad_HOS. Each of those
' ORs the values from a table ended by a None kind into one word per axis, sends it as a command
' such as "MO1 X" plus hex digits and a carriage return, and waits for an echo, retrying on
' failure; the GetDUData_ helpers supply the values from the Mode grid.
Option Explicit On

Partial Public Class MR440AU_ParameterMode
    Inherits System.Windows.Forms.Form

    '****************************************************************************************************************************
    '* [機能]           KR340AUパラメータ設定モード用データグリッドビュー(パラメータ)をセットアップする
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Sub KR340AU_Make_ParameterDisplay()

        Dim newColumn As New DataGridViewTextBoxColumn()

        ' Each call appends five columns, so a second call on the same grid would leave ten. The
        ' item column is 180 pixels wide and each axis column is 80.
        newColumn = New DataGridViewTextBoxColumn()
        newColumn.Name = "PARA ITEM"
        newColumn.HeaderText = ""
        newColumn.Width = 180
        ' Column order matters: the row loop below writes each label to Cells(0), which is this
        ' item column.
        DGV_Parameter.Columns.Add(newColumn)

        newColumn = New DataGridViewTextBoxColumn()
        newColumn.Name = "PARA X"
        newColumn.HeaderText = "X-Axis"
        newColumn.Width = 80
        DGV_Parameter.Columns.Add(newColumn)

        newColumn = New DataGridViewTextBoxColumn()
        newColumn.Name = "PARA Y"
        newColumn.HeaderText = "Y-Axis"
        newColumn.Width = 80
        DGV_Parameter.Columns.Add(newColumn)

        newColumn = New DataGridViewTextBoxColumn()
        newColumn.Name = "PARA Z"
        newColumn.HeaderText = "Z-Axis"
        newColumn.Width = 80
        DGV_Parameter.Columns.Add(newColumn)

        newColumn = New DataGridViewTextBoxColumn()
        newColumn.Name = "PARA U"
        newColumn.HeaderText = "U-Axis"
        newColumn.Width = 80
        DGV_Parameter.Columns.Add(newColumn)

        '**** テキスト入力可能 ****
        For Each DGVCol As DataGridViewColumn In DGV_Parameter.Columns
            ' Only the label column is locked. The four axis columns stay editable, and the grey
            ' background marks the locked column.
            If DGVCol.Name = "PARA ITEM" Then
                '**** Read onlyに設定(テキスト入力不可) ****
                DGVCol.ReadOnly = True
                DGVCol.DefaultCellStyle.BackColor = Color.WhiteSmoke
            End If
        Next DGVCol

        ' ii serves as both the table index and the index of the new row. This holds because the
        ' grid has no rows yet and Rows.Add places each new row before the new-row placeholder, if
        ' there is one.
        Dim ii As Integer
        ii = 0
        Do
            ' Rows stop at the first entry whose LabelCodeStr is empty, so gMR440_DGVParameter
            ' must hold such an entry after its last label, or the index runs past the array. For
            ' example, three labelled entries followed by an empty one give rows 0 to 2.
            If (gMR440_DGVParameter(ii).LabelCodeStr = "") Then Exit Do
            DGV_Parameter.Rows.Add()
            DGV_Parameter.Rows(ii).Cells(0).Value = gMR440_DGVParameter(ii).LabelCodeStr
            ii += 1
        Loop

        '**** CELLSフォント設定(全列) ****
        For Each DGVCol As DataGridViewColumn In DGV_Parameter.Columns
            DGVCol.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 10)  '***KR340AU_ModeDisplay_DGVSetting()と合わせること***
        Next DGVCol


        ' 列のソートを禁止する
        For Each DGVCol As DataGridViewColumn In DGV_Parameter.Columns
            ' NotSortable on every column keeps the rows in table order, so row i stays tied to
            ' gMR440_DGVParameter(i) and its label.
            DGVCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next DGVCol

        ' 行ヘッダの調整を禁止する（優先度：３）
        Me.DGV_Parameter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' For this grid, DisableResizing here and the EnableResizing set in
        ' KR340AU_ParameterDisplay_DGVSetting conflict; whichever of the two runs later decides
        ' the header size mode.
        Me.DGV_Parameter.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing

        '************************************************************************
        ' 列幅調整禁止、サイズ変更不可
        DGV_Parameter.AllowUserToAddRows = False
        ' AllowUserToAddRows is switched off just above, which removes the placeholder row, so the
        ' height sum below counts only the labelled rows.
        DGV_Parameter.AllowUserToResizeColumns = False
        DGV_Parameter.AllowUserToResizeRows = False
        '************************************************************************

        '************************************************************************
        ' 削除を禁止し、選択モードを設定（優先度：３）
        Me.DGV_Parameter.AllowUserToDeleteRows = False
        ' RowHeaderSelect selects a whole row when its header is clicked and single cells
        ' otherwise; the row header is hidden by KR340AU_ParameterDisplay_DGVSetting.
        Me.DGV_Parameter.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        '************************************************************************

        '****' 選択した行の色を設定する(全体)　****
        DGV_Parameter.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.SkyBlue
        ' White text on sky blue marks the selected cells in every column, the locked item column
        ' included.
        DGV_Parameter.DefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.Window

        '****'　CELLSセンタリング(見出しの文字を中央揃えにする)　****
        DGV_Parameter.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' コピーモードの設定
        DGV_Parameter.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

        '****' カラムの幅の合計を求める *****
        Dim sum_Width As Integer
        ' The width is the plain sum of the column widths: 180 + 4 × 80 = 500, and adding 1 for
        ' the border line gives 501. The row header width is not counted, so the grid fits exactly
        ' only while the row header is hidden.
        sum_Width = 0
        For Each DGVCol As DataGridViewColumn In DGV_Parameter.Columns
            '***************************************
            '' 全列の幅を加算する
            sum_Width += DGVCol.Width
        Next DGVCol

        'データグリッドビューの幅を設定する
        DGV_Parameter.Width = sum_Width + 1 '罫線の幅分を入れる

        '********************' 行の高さの合計を求める ********************
        Dim sum_Height As Integer
        ' The height is the sum of the row heights plus the column header height, so all rows fit.
        ' For example, 10 rows of 22 pixels under a 25-pixel header give 245.
        sum_Height = 0
        For Each DGVRow As DataGridViewRow In DGV_Parameter.Rows
            '***************************************
            '' 全行の高さを加算する
            sum_Height += DGVRow.Height
        Next DGVRow

        'データグリッドビューの高さを設定する
        DGV_Parameter.Height = sum_Height + DGV_Parameter.ColumnHeadersHeight

    End Sub

    '****************************************************************************************************************************
    '* [機能]           KR340AUパラメータ設定モード用データグリッドビュー(Mode)をセットアップする
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Sub KR340AU_ModeDisplay_DGVSetting()

        ' 行ヘッダの表示をOFFする（優先度：５）
        Me.DGV_Mode.RowHeadersVisible = False

        ' 列ヘッダの高さの調整を許可（優先度：２）
        Me.DGV_Mode.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing

        ' カラム見出しのセルの高さを保持（優先度：１）
        Dim mHeads As Integer = Me.DGV_Mode.ColumnHeadersHeight

        ' サイズ変更を許可しない（優先度：３）
        Me.DGV_Mode.ColumnHeadersHeight = mHeads

        ' 列見出しの文字列
        DGV_Mode.ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ ゴシック", 9, FontStyle.Bold)
        ' The header height is read and written back just above, which takes effect only because
        ' the size mode was set to EnableResizing first. The headers are drawn bottom-centred in
        ' bold 9-point type.
        DGV_Mode.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        ' 見出しの背景色
        DGV_Mode.EnableHeadersVisualStyles = False
        ' The header BackColor applies only because EnableHeadersVisualStyles was turned off on
        ' the line above; with visual styles on, the system theme draws the headers.
        DGV_Mode.ColumnHeadersDefaultCellStyle.BackColor = Color.LightGray

        '**** 全体の外枠線を表示しない ****
        DGV_Mode.BorderStyle = BorderStyle.None

        '複数選択禁止
        Me.DGV_Mode.MultiSelect = False

        '初期状態でセルが選択されている状態を解除する
        DGV_Mode.ClearSelection()

    End Sub

    '****************************************************************************************************************************
    '* [機能]          KR340AUパラメータ設定モード用データグリッドビュー(H Search)をセットアップする
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Sub KR340AU_HSearchDisplay_DGVSetting()

        ' 行ヘッダの表示をOFFする（優先度：５）
        Me.DGV_Hsearch.RowHeadersVisible = False

        ' 列ヘッダの高さの調整を許可（優先度：２）
        Me.DGV_Hsearch.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing

        ' カラム見出しのセルの高さを保持（優先度：１）
        Dim mHeads As Integer = Me.DGV_Hsearch.ColumnHeadersHeight

        ' サイズ変更を許可しない（優先度：３）
        Me.DGV_Hsearch.ColumnHeadersHeight = mHeads

        ' 列見出しの文字列
        DGV_Hsearch.ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ ゴシック", 9, FontStyle.Bold)
        ' Same header setup as the Mode grid: the height is kept as read once EnableResizing is
        ' set, and the text is bottom-centred in bold 9-point type.
        DGV_Hsearch.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        ' 見出しの背景色
        DGV_Hsearch.EnableHeadersVisualStyles = False
        ' The grey background shows only because visual styles were turned off just above.
        DGV_Hsearch.ColumnHeadersDefaultCellStyle.BackColor = Color.LightGray

        '**** 全体の外枠線を表示しない ****
        DGV_Hsearch.BorderStyle = BorderStyle.None

        '複数選択禁止
        Me.DGV_Hsearch.MultiSelect = False

        '初期状態でセルが選択されている状態を解除する
        DGV_Hsearch.ClearSelection()

    End Sub

    '****************************************************************************************************************************
    '* [機能]          KR340AUパラメータ設定モード用データグリッドビュー(Parameter)をセットアップする
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Sub KR340AU_ParameterDisplay_DGVSetting()

        ' 行ヘッダの表示をOFFする（優先度：５）
        Me.DGV_Parameter.RowHeadersVisible = False

        ' 列ヘッダの高さの調整を許可（優先度：２）
        Me.DGV_Parameter.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing

        ' カラム見出しのセルの高さを保持（優先度：１）
        Dim mHeads As Integer = Me.DGV_Parameter.ColumnHeadersHeight

        ' サイズ変更を許可しない（優先度：３）
        Me.DGV_Parameter.ColumnHeadersHeight = mHeads

        ' 列見出しの文字列
        DGV_Parameter.ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ ゴシック", 9, FontStyle.Bold)
        ' For this grid, KR340AU_Make_ParameterDisplay later switches the header size mode to
        ' DisableResizing if it runs after this method. The header font here is separate from the
        ' 10-point cell font set there.
        DGV_Parameter.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        ' 見出しの背景色
        DGV_Parameter.EnableHeadersVisualStyles = False
        ' As with the other two grids, this colour needs EnableHeadersVisualStyles to be False.
        DGV_Parameter.ColumnHeadersDefaultCellStyle.BackColor = Color.LightGray

        '**** 全体の外枠線を表示しない ****
        DGV_Parameter.BorderStyle = BorderStyle.None

        '複数選択禁止
        Me.DGV_Parameter.MultiSelect = False

        '初期状態でセルが選択されている状態を解除する
        DGV_Parameter.ClearSelection()
    End Sub
    '****************************************************************************************************************************
    '* [機能]           パラメータモード設定表示 終証ボタンイベント
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click
        ' Hide, rather than Close, keeps this form instance and its grids alive, so reopening
        ' shows the same data. The close box is routed the same way in FormClosing below.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The close box hides the window as Exit does, so the main window's reference stays usable
    ''' (the main window disposes it at its end).
    ''' </summary>
    Private Sub MR440AU_ParameterMode_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close by the user is turned into a hide. Closes for any other reason, such as the
        ' application exiting or the owner form closing, go ahead and dispose the form.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    '****************************************************************************************************************************
    '* [機能]           メインフォームモード表示 ダウンロードボタンイベント
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Sub DownLoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownLoadToolStripMenuItem.Click
        'デバック表示クリア
        If (mDbg_MSg = 1) Then
            ' The debug label is cleared only when mDbg_MSg is 1, the same switch that gates every
            ' debug message in this handler.
            Dbg_Msg.Text = ""
        End If

        'ｺﾝﾄﾛｰﾗがｵﾝﾗｲﾝでない場合は、通信なしでダウンロード画面を表示する
        If ((gMR440AU_Select.gSerialPort Is Nothing) OrElse (gMR440AU_Select.gSerialPort.IsOpen = False)) Then
            ' With no open port, the dialog runs offline. The main timer is not stopped, no busy
            ' or drive checks are made, and gMR440AU_Running_Mng is left untouched.
            Dim dllOffLineFm As MR440AU_UpLoadDownLoad
            dllOffLineFm = New MR440AU_UpLoadDownLoad(Me, eMR440AU_DownLoadUpLoad.DownLoad, Axis.ALL)
            Call dllOffLineFm.ShowDialog()

            ' SetVariable_ApToFw runs after the dialog closes, whatever happened in it, because no
            ' result is read on this path.
            Call SetVariable_ApToFw(Axis.ALL)
            Exit Sub
        End If

        '-----　実行条件チェック　-----
        Call My.Forms.MR440AU_Main.MainTimerMng_StopReq()

        '他のコマンドが実行中の場合(ソフト動作中)は実行できない。
        If (Check_OperationExe(RunningReq.Req_MR440AUAccess) <> 1) Then
            ' The main timer was stopped just above, before these checks, so each refusal below
            ' restarts it before leaving. Check_OperationExe must return exactly 1 for the
            ' download to go on.
            If (mDbg_MSg = 1) Then
                Dbg_Msg.Text = "他が動作中のため、実行できません"
            End If

            '●タイマー通信スタート
            Call My.Forms.MR440AU_Main.MainTimerMng_StartReq()

            Exit Sub
        End If

        '軸がドライブ中
        If (Check_DriveState(Axis.ALL) = 1) Then '３項目ＡＬＬ
            ' A return of 1 from Check_DriveState for Axis.ALL refuses the download. As with the
            ' check above, the timer is restarted before the handler exits.
            If (mDbg_MSg = 1) Then
                Dbg_Msg.Text = "いずれかの軸がドライブ中のため、実行できません"
            End If

            '●タイマー通信スタート
            Call My.Forms.MR440AU_Main.MainTimerMng_StartReq()

            Exit Sub
        End If
        '---------------------------

        Dim Ret_YesNo As DialogResult = MessageBox.Show(mParamMode_Menu_ConfirmDownLoad_Message, _
                                                            mComm_Info_Question, _
                                                            MessageBoxButtons.YesNo, _
                                                            MessageBoxIcon.Question, _
                                                            MessageBoxDefaultButton.Button2)
        ' Only an explicit Yes continues. The default button is the second one, No, so pressing
        ' Enter cancels.
        If (Ret_YesNo <> Windows.Forms.DialogResult.Yes) Then
            '●タイマー通信スタート
            Call My.Forms.MR440AU_Main.MainTimerMng_StartReq()

            Exit Sub
        End If

        ' This is set only after the user confirms, so the earlier exits have nothing to undo.
        ' Every exit after this point sets it back to RunningStatus.Running_None.
        gMR440AU_Running_Mng = RunningStatus.Running_MR440AUAccess 'ここから、マップ表グリッドの色を変更。

        Dim dllTestFm As MR440AU_UpLoadDownLoad
        Dim iRes As Integer
        ' The dialog performs the transfer. Its outcome is not taken from ShowDialog but read
        ' afterwards through Get_UpLoadDownLoad_Result.
        dllTestFm = New MR440AU_UpLoadDownLoad(Me, eMR440AU_DownLoadUpLoad.DownLoad, Axis.ALL)
        Call dllTestFm.ShowDialog()
        iRes = Get_UpLoadDownLoad_Result()
        ' There are three outcomes. OK falls through and applies the data, Disconnect returns
        ' without a message, and any other result shows the download error before returning. Both
        ' failure paths reset gMR440AU_Running_Mng and restart the timer themselves.
        If (iRes <> UpLoadDownLoad_Result.OK) Then      '実行結果がOK以外(エラー、中断)
            If (iRes = UpLoadDownLoad_Result.Disconnect) Then    '中断
                gMR440AU_Running_Mng = RunningStatus.Running_None 'マップ表グリッドの色を変更。
                My.Forms.MR440AU_Main.MainTimerMng_StartReq()  '●タイマー通信スタート
                Exit Sub
            End If
            MessageBox.Show(mParamMode_ParameterDownLoad_Error_Message, _
                            mComm_Info_Error, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            gMR440AU_Running_Mng = RunningStatus.Running_None 'マップ表グリッドの色を変更。
            My.Forms.MR440AU_Main.MainTimerMng_StartReq()  '●タイマー通信スタート
            Exit Sub
        End If

        ' On success, the application values are written to the firmware variables, the speed
        ' parameters are copied into the main form's variables, and the main form's speed display
        ' is refreshed, in that order.
        Call SetVariable_ApToFw(Axis.ALL)
        Call SetSpeedParameter_FwToMainVariable()
        Call My.Forms.MR440AU_Main.UpDate_DispSpeedInfo()

        ' The running state is cleared before the timer restarts, the same order the two failure
        ' exits use.
        gMR440AU_Running_Mng = RunningStatus.Running_None 'マップ表グリッドの色を変更。
        Call My.Forms.MR440AU_Main.MainTimerMng_StartReq()  '●タイマー通信スタート
    End Sub

    '****************************************************************************************************************************
    '* [機能]          ｺﾝﾄﾛｰラメータ　ダウンロード、デフォルトを設定する
    '* [引数]           'In : iAxis 操作軸(X,Y,Z,U軸)　軸指定  
    '* [戻り値]         1 : 自己設定したBitedataを作成、成功
    '*                  -1 : 設定値不良エラー、　失敗
    '****************************************************************************************************************************
    Public Function MR440AU_DownLoadMng_Mode( _
               Optional ByVal iAxis As Integer = Axis.ALL _
               ) As Integer
        ' DownLoad_MO1 is declared without a return type, so its result arrives as Object and is
        ' converted with CInt before the comparison.
        Dim iResRet As Object
        Dim iRes As Integer

        ' Success is the starting value, so when the port is missing or closed nothing is sent and
        ' 1 is still returned.
        iRes = 1        '成功

        'Download処理
        If ((gMR440AU_Select.gSerialPort IsNot Nothing) AndAlso (gMR440AU_Select.gSerialPort.IsOpen)) Then
            ' Only the MO1 command is sent here. Any result from DownLoad_MO1 other than 1 becomes
            ' -1.
            iResRet = DownLoad_MO1(iAxis)
            If (CInt(iResRet) <> 1) Then
                iRes = -1
            End If
        End If

        Return (iRes)           'データ作成成功

    End Function

    '****************************************************************************************************************************
    '* [機能]             ｺﾝﾄﾛｰＭＯ1をを設定する
    '* [引数]           'In : iAxis 操作軸(X,Y,Z,U軸)　軸指定  
    '* [戻り値]         1 : 自己設定したBitedataを作成、成功
    '*                  -1 :  設定値不良エラー、　失敗  
    '****************************************************************************************************************************
    Private Function DownLoad_MO1( _
               Optional ByVal iAxis As Integer = Axis.ALL _
               )
        Dim iFor As Integer
        Dim iElIndex As Integer
        ' iComRetFlg records that the user has already been asked whether to keep retrying. It is
        ' reset for each axis, so the prompt appears at most once per axis.
        Dim iComRetFlg As Boolean = False
        Dim iTOutCheck As Integer
        Dim sendCmdData As String = ""
        Dim rcvCmdData As String
        Dim mStartSearch As Integer
        Dim mEndSearch As Integer
        Dim mFlag As Integer
        ' iResRetry counts the failed replies for the current command. A good echo sets it to
        ' mCmdRcvWaitCnt, and that value after the retry loop is the only sign of success.
        Dim iResRetry As Integer
        ' The MR_ComPort object is used only to call SendCommand. The port itself is the shared
        ' gMR440AU_Select.gSerialPort.
        Dim mComPort As New MR_ComPort  'MR_ComPort
        Dim mSWTimer As New Stopwatch()
        Dim mAxisCode As Integer

        ' The function name holds the result: 1 unless an axis fails. The first failing axis sets
        ' -1 and leaves the loop, so later axes are not sent.
        DownLoad_MO1 = 1    '正常終了
        ' X to U is the default range and stays in force when iAxis matches none of the tests
        ' below. For example, iAxis = 0 sends all four axes.
        mStartSearch = Cells_Axis.X '初動X軸
        mEndSearch = Cells_Axis.U '終動 U軸

        ' ALL is tested first, then X, Y, Z and U, so only one range is chosen. A mask with X and
        ' Z set, but not every bit of ALL, sends X alone.
        If ((iAxis And Axis.ALL) = Axis.ALL) Then
            mStartSearch = Cells_Axis.X '初動X軸
            mEndSearch = Cells_Axis.U   '終動 U軸
        ElseIf ((iAxis And Axis.X) = Axis.X) Then
            mStartSearch = Cells_Axis.X '初動X軸
            mEndSearch = Cells_Axis.X   '終動 X軸
        ElseIf ((iAxis And Axis.Y) = Axis.Y) Then
            mStartSearch = Cells_Axis.Y '初動Y軸
            mEndSearch = Cells_Axis.Y   '終動 Y軸
        ElseIf ((iAxis And Axis.Z) = Axis.Z) Then
            mStartSearch = Cells_Axis.Z '初動Z軸
            mEndSearch = Cells_Axis.Z   '終動 Z軸
        ElseIf ((iAxis And Axis.U) = Axis.U) Then
            mStartSearch = Cells_Axis.U '初動U軸
            mEndSearch = Cells_Axis.U   '終動 U軸
        End If

        'MOコマンド
        '-----　軸数分ループ　-----
        mAxisCode = 0
        ' The loop counts from Cells_Axis.X up to Cells_Axis.U, so it relies on those values being
        ' in ascending order. Each value selects the Axis flag passed to the GetDUData_ helpers
        ' and the command prefix.
        For iFor = mStartSearch To mEndSearch
            Select Case iFor
                Case Cells_Axis.X
                    mAxisCode = Axis.X
                    sendCmdData = "MO1 X"
                Case Cells_Axis.Y
                    mAxisCode = Axis.Y
                    sendCmdData = "MO1 Y"
                Case Cells_Axis.Z
                    mAxisCode = Axis.Z
                    sendCmdData = "MO1 Z"
                Case Cells_Axis.U
                    mAxisCode = Axis.U
                    sendCmdData = "MO1 U"
            End Select

            ' mAxisCode is reset to 0 at the end of each pass, so a loop value that matches no
            ' Case leaves it at 0 and ends the download with -1.
            If (mAxisCode = 0) Then     '軸コード指定不正は、このまま抜ける。エラーチェックは、DLMng_Parameterにて行っているため、無ければ、ここも無いこととする。
                DownLoad_MO1 = -1
                Exit For
            End If

            '------モードデータを設定
            iElIndex = 0
            ' mFlag collects the bits for this axis only and starts again from 0 for each axis.
            mFlag = 0                  '初期化
            Do
                ' The table must end with a ParameterMode_Kind.None entry, or the index runs past the
                ' array. Kinds not listed below add nothing.
                If (gMR440AU_MO1_DUInfo(iElIndex).Kind = ParameterMode_Kind.None) Then Exit Do

                Select Case gMR440AU_MO1_DUInfo(iElIndex).Kind
                    '-----リミットストップモードデータ読込
                    Case ParameterMode_Kind.Limit_Stop_Mode '&H1&
                        ' Each helper returns the value for the table entry at iElIndex and the
                        ' current axis. A result of -1 is skipped and any other result is OR-ed
                        ' in; for example, results 1, -1 and 4 leave mFlag at 5.
                        iTOutCheck = CInt(GetDUData_Limit_Stop_Mode(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If

                        '-----リミットアクティブレベルデータ読込 
                    Case ParameterMode_Kind.Limit_Active_Level '&H2&
                        iTOutCheck = CInt(GetDUData_Limit_Active_Level(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----サーボインポジションイネーブル読込 
                    Case ParameterMode_Kind.Servo_Inposition_Enable '&H3&
                        iTOutCheck = CInt(GetDUData_Servo_Inposition_Enable(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck '' ● 追加
                        End If

                        '-----サーボインポジションレベル読込 
                    Case ParameterMode_Kind.Servo_Inposition_Level '&H4&
                        iTOutCheck = CInt(GetDUData_Servo_Inposition_Level(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck '' ● 追加
                        End If

                        '-----サーボアラームイネーブル読込 
                    Case ParameterMode_Kind.Servo_Alarm_Enable '&H5&
                        iTOutCheck = CInt(GetDUData_Servo_Alarm_Enable(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck '' ● 追加     
                        End If

                        '-----サーボアラームレベル読込 
                    Case ParameterMode_Kind.Servo_Alarm_Level '&H6&
                        iTOutCheck = CInt(GetDUData_Servo_Alarm_Level(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck '' ● 追加
                        End If

                        '-----デビエーションカウンタークリア 
                    Case ParameterMode_Kind.DevCounter_Clear '&H13&
                        iTOutCheck = CInt(GetDUData_DevCounter_Clear(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                End Select
                ' The index advances for every entry, including kinds the Select does not handle.
                iElIndex = iElIndex + 1
            Loop          'iElIndex

            ' The word is written as at least four upper-case hex digits after the prefix and
            ' ended with a carriage return. For example, mFlag = &H2B on X gives "MO1 X002B" plus
            ' CR, and a value above &HFFFF would give more than four digits.
            sendCmdData = sendCmdData & mFlag.ToString("X4") & vbCr
            iResRetry = 0           'リトライカウント初期化
            iComRetFlg = False
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            Do          'GetRetry    'リトライ 複数回対応のため、Doループとする。
                '----------------------------
                Call Wait_FlagToFalse()
                ' The parameter flag is raised before sending to mark a reply as pending. The wait
                ' loop below ends when Get_ParamFlag returns False, and the code then reads the
                ' reply from rcvCmdData.
                Call Set_ParamFlag(True, "")    '●受信コマンドフラグクリア

                Call mComPort.SendCommand(gMR440AU_Select.gSerialPort, sendCmdData)
                rcvCmdData = ""
                mSWTimer.Reset()
                mSWTimer.Start()
                ' The loop polls without sleeping until Get_ParamFlag returns False or more than
                ' 100 ms pass, timed separately for each attempt.
                Do Until (Get_ParamFlag(rcvCmdData) = False)
                    If (mSWTimer.ElapsedMilliseconds > 100) Then
                        Console.WriteLine("mSWTimer.ElapsedMilliseconds 100  = " & mSWTimer.ElapsedMilliseconds.ToString())
                        ' On timeout the reply is set to "TOE". Being three characters long, it is
                        ' counted as a failure by the length check below.
                        rcvCmdData = "TOE"
                        Exit Do
                    End If
                Loop
                mSWTimer.Stop()

                Console.WriteLine("DownLoad_MO1 mSWTimer.ElapsedMilliseconds = " & mSWTimer.ElapsedMilliseconds.ToString())

                'エラー
                If (rcvCmdData.IndexOf(mRcvErrStr) <> -1) Then
                    ' A reply containing mRcvErrStr anywhere counts as a failed attempt. This is
                    ' checked before the length, so an error reply of any length is caught here.
                    iResRetry = iResRetry + 1
                ElseIf (rcvCmdData.Length < 4) Then
                    ' Replies shorter than four characters count as failures, including the "TOE"
                    ' timeout marker.
                    Console.WriteLine("Parameter DownLoad RcvData MO1 Error")
                    iResRetry = iResRetry + 1
                Else
                    ' The first three characters must echo the command name. A reply starting
                    ' "MO1" counts as success, while a reply starting with any other text adds one
                    ' failure.
                    Select Case MR_VbStrings.Mid(rcvCmdData, 1, 3)
                        Case "MO1"
                            ' Success sets the count straight to mCmdRcvWaitCnt. The Loop While
                            ' test ends the loop only if that value is not below mCmdRcvErrRepNum,
                            ' and the check after the loop treats exactly this value as success.
                            iResRetry = mCmdRcvWaitCnt 'リトライ回数を抜けさせる回数に変更
                        Case "TOE"
                            iResRetry = iResRetry + 1
                        Case Else
                            iResRetry = iResRetry + 1
                    End Select
                End If

                ' When failures first reach mCmdRcvErrRepNum, the user is asked once. Yes resets
                ' the count and allows one more full round without asking again; No leaves the
                ' count at the limit, so the loop ends. For example, with a limit of 3, three
                ' failures, then Yes, then three more failures give six attempts and -1.
                If ((iResRetry = mCmdRcvErrRepNum) AndAlso (iComRetFlg = False)) Then
                    If (MessageBox.Show(mCmdRcv_Error_Message, "MR440AU", _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes) Then
                        iResRetry = 0
                    End If
                    iComRetFlg = True
                End If
            Loop While (iResRetry < mCmdRcvErrRepNum) 'Retry
            ' Any value other than mCmdRcvWaitCnt here means the attempts ran out, so this axis
            ' fails and no further axis is sent.
            If (iResRetry <> mCmdRcvWaitCnt) Then
                DownLoad_MO1 = -1
                Exit For
            End If
            '---- モードデータを受信する

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            mAxisCode = 0
        Next iFor
    End Function
    '****************************************************************************************************************************
    '* [機能]             ｺﾝﾄﾛｰＭＯ2をを設定する
    '* [引数]           'In : iAxis 操作軸(X,Y,Z,U軸)　軸指定  
    '* [戻り値]         1 : 自己設定したBitedataを作成、成功
    '*                  -1 :  設定値不良エラー、　失敗  
    '****************************************************************************************************************************
    Private Function DownLoad_MO2( _
               Optional ByVal iAxis As Integer = Axis.ALL _
               )
        Dim iFor As Integer
        Dim iElIndex As Integer
        Dim iComRetFlg As Boolean = False
        Dim iTOutCheck As Integer
        Dim sendCmdData As String = ""
        Dim rcvCmdData As String
        Dim mStartSearch As Integer
        Dim mEndSearch As Integer
        Dim mFlag As Integer 'Integer '
        Dim iResRetry As Integer
        Dim mComPort As New MR_ComPort  'MR_ComPort
        Dim mSWTimer As New Stopwatch()
        Dim mAxisCode As Integer '
        ' Returns 1 unless an axis fails; the first failure returns -1 and stops the remaining
        ' axes, as in DownLoad_MO1.
        DownLoad_MO2 = 1    '正常終了
        mStartSearch = Cells_Axis.X '初動X軸
        mEndSearch = Cells_Axis.U '終動 U軸

        ' Same single-range choice as DownLoad_MO1: all four axes for ALL or for no matching bit,
        ' otherwise the first of X, Y, Z and U found in the mask.
        If ((iAxis And Axis.ALL) = Axis.ALL) Then
            mStartSearch = Cells_Axis.X '初動X軸
            mEndSearch = Cells_Axis.U   '終動 U軸
        ElseIf ((iAxis And Axis.X) = Axis.X) Then
            mStartSearch = Cells_Axis.X '初動X軸
            mEndSearch = Cells_Axis.X   '終動 X軸
        ElseIf ((iAxis And Axis.Y) = Axis.Y) Then
            mStartSearch = Cells_Axis.Y '初動Y軸
            mEndSearch = Cells_Axis.Y   '終動 Y軸
        ElseIf ((iAxis And Axis.Z) = Axis.Z) Then
            mStartSearch = Cells_Axis.Z '初動Z軸
            mEndSearch = Cells_Axis.Z   '終動 Z軸
        ElseIf ((iAxis And Axis.U) = Axis.U) Then
            mStartSearch = Cells_Axis.U '初動U軸
            mEndSearch = Cells_Axis.U   '終動 U軸
        End If

        mAxisCode = 0
        ' Each pass sends one "MO2" command for one axis, built from the MO2 table.
        For iFor = mStartSearch To mEndSearch
            Select Case iFor
                Case Cells_Axis.X
                    mAxisCode = Axis.X
                    sendCmdData = "MO2 X"
                Case Cells_Axis.Y
                    mAxisCode = Axis.Y
                    sendCmdData = "MO2 Y"
                Case Cells_Axis.Z
                    mAxisCode = Axis.Z
                    sendCmdData = "MO2 Z"
                Case Cells_Axis.U
                    mAxisCode = Axis.U
                    sendCmdData = "MO2 U"
            End Select

            ' An unmatched loop value leaves mAxisCode at 0 from the reset at the end of the
            ' previous pass, and the download ends with -1.
            If (mAxisCode = 0) Then     '軸コード指定不正は、このまま抜ける。エラーチェックは、DLMng_Parameterにて行っているため、無ければ、ここも無いこととする。
                DownLoad_MO2 = -1
                Exit For
            End If

            '------モードデータを設定
            iElIndex = 0
            ' The home and Z signal levels and the end pulse for this axis are OR-ed into this
            ' word, starting from 0.
            mFlag = 0                  '初期化
            Do
                ' The table needs a ParameterMode_Kind.None entry here too; -1 results add no bit, as in
                ' DownLoad_MO1.
                If (gMR440AU_MO2_DUInfo(iElIndex).Kind = ParameterMode_Kind.None) Then Exit Do

                Select Case gMR440AU_MO2_DUInfo(iElIndex).Kind
                    '-----ニアホームアクティブレベル
                    Case ParameterMode_Kind.Near_Home_Signal_Level '&H9&
                        ' The helper's -1 result is skipped. Other results are combined bitwise,
                        ' so two entries returning the same bit set it only once.
                        iTOutCheck = CInt(GetDUData_Near_Home_Signal_Level(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----ホームアクティブレベル
                    Case ParameterMode_Kind.Home_Signal_Level '&HA&
                        iTOutCheck = CInt(GetDUData_Home_Signal_Level(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----ZPHアクティブレベル
                    Case ParameterMode_Kind.Z_Signal_Level '&HB&
                        iTOutCheck = CInt(GetDUData_Z_Signal_Level(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----エンドパルス 
                    Case ParameterMode_Kind.End_Pulse '&H7&
                        iTOutCheck = CInt(GetDUData_End_Pulse(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                End Select

                iElIndex = iElIndex + 1
            Loop          'iElIndex

            ' For example, an mFlag of 0 gives "MO2 X0000" plus CR; at least four hex digits are
            ' always written.
            sendCmdData = sendCmdData & mFlag.ToString("X4") & vbCr
            iResRetry = 0           'リトライカウント初期化
            iComRetFlg = False
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Do          'GetRetry    'リトライ 複数回対応のため、Doループとする。
                '----------------------------
                Call Wait_FlagToFalse()
                ' The flag is raised before the send so the wait below can tell when a reply
                ' arrives.
                Call Set_ParamFlag(True, "")    '●受信コマンドフラグクリア

                Call mComPort.SendCommand(gMR440AU_Select.gSerialPort, sendCmdData)
                rcvCmdData = ""
                mSWTimer.Reset()
                mSWTimer.Start()
                Do Until (Get_ParamFlag(rcvCmdData) = False)
                    ' Each attempt waits at most about 100 ms, then uses "TOE", which the length
                    ' check below counts as a failure.
                    If (mSWTimer.ElapsedMilliseconds > 100) Then
                        Console.WriteLine("mSWTimer.ElapsedMilliseconds 100  = " & mSWTimer.ElapsedMilliseconds.ToString())
                        rcvCmdData = "TOE"
                        Exit Do
                    End If
                Loop
                mSWTimer.Stop()

                Console.WriteLine("DownLoad_MO2 mSWTimer.ElapsedMilliseconds = " & mSWTimer.ElapsedMilliseconds.ToString())

                'エラー
                If (rcvCmdData.IndexOf(mRcvErrStr) <> -1) Then
                    iResRetry = iResRetry + 1
                ElseIf (rcvCmdData.Length < 4) Then
                    Console.WriteLine("Parameter DownLoad RcvData MO2 Error")
                    iResRetry = iResRetry + 1
                Else
                    Select Case MR_VbStrings.Mid(rcvCmdData, 1, 3)
                        Case "MO2"
                            ' Only a reply starting "MO2" ends the retries with success. Every
                            ' other reply, or a missing one, adds one failure.
                            iResRetry = mCmdRcvWaitCnt 'リトライ回数を抜けさせる回数に変更
                        Case "TOE"
                            iResRetry = iResRetry + 1
                        Case Else
                            iResRetry = iResRetry + 1
                    End Select
                End If

                ' The user is asked once per axis, when failures first reach mCmdRcvErrRepNum; Yes
                ' grants one more full round of attempts.
                If ((iResRetry = mCmdRcvErrRepNum) AndAlso (iComRetFlg = False)) Then
                    If (MessageBox.Show(mCmdRcv_Error_Message, "MR440AU", _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes) Then
                        iResRetry = 0
                    End If
                    iComRetFlg = True
                End If
            Loop While (iResRetry < mCmdRcvErrRepNum) 'Retry
            ' The loop ended without the success value, so this axis and the whole MO2 download
            ' fail.
            If (iResRetry <> mCmdRcvWaitCnt) Then
                DownLoad_MO2 = -1
                Exit For
            End If
            '---- モードデータを受信する

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            mAxisCode = 0
        Next iFor
    End Function

    '****************************************************************************************************************************
    '* [機能]          ｺﾝﾄﾛｰラメータ　ダウンロード、デフォルトを設定する
    '* [引数]           'In : iAxis 操作軸(X,Y,Z,U軸)　軸指定  
    '* [戻り値]         1 : 自己設定したBitedataを作成、成功
    '*                  -1 : 設定値不良エラー、　失敗
    '****************************************************************************************************************************
    Public Function MR440AU_DownLoadMng_HomeSearch( _
                                   Optional ByVal iAxis As Integer = Axis.ALL _
                                   ) As Integer
        Dim iResRet As Object
        Dim iRes As Integer

        ' Starts as success, so with no port, or a closed one, 1 is returned and nothing is sent.
        iRes = 1        '成功

        'Download処理
        If ((gMR440AU_Select.gSerialPort IsNot Nothing) AndAlso (gMR440AU_Select.gSerialPort.IsOpen)) Then
            iResRet = DownLoad_MO2(iAxis)
            If (CInt(iResRet) <> 1) Then
                iRes = -1       'ＭＯ２の失敗を記録し、ＨＯＳは行わない
            Else
                ' DownLoad_HOS runs only after every selected axis has accepted MO2, so a failed
                ' MO2 never leaves HOS half sent on top of it.
                iResRet = DownLoad_HOS(iAxis)
                If (CInt(iResRet) <> 1) Then
                    iRes = -1
                End If
            End If
        End If

        Return (iRes)           '失敗と成功を返す

    End Function
    '****************************************************************************************************************************
    '* [機能]          ｺﾝﾄﾛｰラメータ　ダウンロード、デフォルトを設定する
    '* [引数]           'In : iAxis 操作軸(X,Y,Z,U軸)　軸指定  
    '* [戻り値]         1 : 自己設定したBitedataを作成、成功
    '*                  -1 :　設定値不良エラー、　失敗
    '****************************************************************************************************************************
    Private Function DownLoad_HOS( _
               Optional ByVal iAxis As Integer = Axis.ALL _
               )
        Dim iFor As Integer
        Dim iElIndex As Integer
        Dim iComRetFlg As Boolean = False
        Dim iTOutCheck As Integer
        Dim sendCmdData As String = ""
        Dim rcvCmdData As String
        Dim mStartSearch As Integer
        Dim mEndSearch As Integer
        Dim mFlag As Integer
        Dim iResRetry As Integer
        Dim mComPort As New MR_ComPort  'MR_ComPort
        Dim mSWTimer As New Stopwatch()
        Dim mAxisCode As Integer

        ' Returns 1 unless an axis fails, with the same early stop on the first failing axis as
        ' the MO commands.
        DownLoad_HOS = 1    '正常終了
        mStartSearch = Cells_Axis.X '初動X軸
        mEndSearch = Cells_Axis.U '終動 U軸

        ' The same axis-range rule as DownLoad_MO1 and DownLoad_MO2 picks which HOS commands are
        ' sent.
        If ((iAxis And Axis.ALL) = Axis.ALL) Then
            mStartSearch = Cells_Axis.X '初動X軸
            mEndSearch = Cells_Axis.U   '終動 U軸
        ElseIf ((iAxis And Axis.X) = Axis.X) Then
            mStartSearch = Cells_Axis.X '初動X軸
            mEndSearch = Cells_Axis.X   '終動 X軸
        ElseIf ((iAxis And Axis.Y) = Axis.Y) Then
            mStartSearch = Cells_Axis.Y '初動Y軸
            mEndSearch = Cells_Axis.Y   '終動 Y軸
        ElseIf ((iAxis And Axis.Z) = Axis.Z) Then
            mStartSearch = Cells_Axis.Z '初動Z軸
            mEndSearch = Cells_Axis.Z   '終動 Z軸
        ElseIf ((iAxis And Axis.U) = Axis.U) Then
            mStartSearch = Cells_Axis.U '初動U軸
            mEndSearch = Cells_Axis.U   '終動 U軸
        End If

        'Hoコマンド
        '-----　軸数分ループ　-----
        mAxisCode = 0
        ' Each pass sends one "HOS" command for one axis, built from the HOS table.
        For iFor = mStartSearch To mEndSearch
            Select Case iFor
                Case Cells_Axis.X
                    mAxisCode = Axis.X
                    sendCmdData = "HOS X"
                Case Cells_Axis.Y
                    mAxisCode = Axis.Y
                    sendCmdData = "HOS Y"
                Case Cells_Axis.Z
                    mAxisCode = Axis.Z
                    sendCmdData = "HOS Z"
                Case Cells_Axis.U
                    mAxisCode = Axis.U
                    sendCmdData = "HOS U"
            End Select

            If (mAxisCode = 0) Then     '軸コード指定不正は、このまま抜ける。エラーチェックは、DLMng_Parameterにて行っているため、無ければ、ここも無いこととする。
                DownLoad_HOS = -1
                Exit For
            End If

            '------モードデータを設定
            iElIndex = 0
            ' The home-search mode, the three step enables with their speeds and the offset speed
            ' for this axis all combine into this one word.
            mFlag = 0                  '初期化
            Do
                ' The table needs a ParameterMode_Kind.None entry; speed and step kinds are OR-ed into the
                ' same four-digit field as the mode bits.
                If (gMR440AU_HOS_DUInfo(iElIndex).Kind = ParameterMode_Kind.None) Then Exit Do

                Select Case gMR440AU_HOS_DUInfo(iElIndex).Kind
                    '-----ホームサーチモードデータ読込
                    Case ParameterMode_Kind.HomeSearch_Mode '&H8&
                        ' As in the MO tables, a -1 from the helper adds nothing and any other
                        ' value is OR-ed in.
                        iTOutCheck = CInt(GetDUData_HomeSearch_Mode(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----ステップ1
                    Case ParameterMode_Kind.Step1_Enable '&HC&
                        iTOutCheck = CInt(GetDUData_Step1_Enable(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----ステップ1速度 
                    Case ParameterMode_Kind.Step1_Speed '&HD&
                        iTOutCheck = CInt(GetDUData_Step1_Speed(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----ステップ2
                    Case ParameterMode_Kind.Step2_Enable '&HE&
                        iTOutCheck = CInt(GetDUData_Step2_Enable(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----ステップ2速度 
                    Case ParameterMode_Kind.Step2_Speed '&HF&
                        iTOutCheck = CInt(GetDUData_Step2_Speed(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----ステップ3
                    Case ParameterMode_Kind.Step3_Enable '&H10&
                        iTOutCheck = CInt(GetDUData_Step3_Enable(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----ステップ3速度
                    Case ParameterMode_Kind.Step3_Speed '&H11&
                        iTOutCheck = CInt(GetDUData_Step3_Speed(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                        '-----オフセット速度 
                    Case ParameterMode_Kind.Offset_Speed '&H12&
                        iTOutCheck = CInt(GetDUData_Offset_Speed(iElIndex, mAxisCode))
                        If (iTOutCheck <> -1) Then
                            mFlag = mFlag Or iTOutCheck
                        End If
                End Select
                iElIndex = iElIndex + 1
            Loop          'iElIndex

            ' For example, an mFlag of &H1A3 on U gives "HOS U01A3" plus CR.
            sendCmdData = sendCmdData & mFlag.ToString("X4") & vbCr
            iResRetry = 0           'リトライカウント初期化
            iComRetFlg = False
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Do          'GetRetry    'リトライ 複数回対応のため、Doループとする。
                '----------------------------
                Call Wait_FlagToFalse()
                ' The flag is raised before the send so the wait below can detect the reply.
                Call Set_ParamFlag(True, "")    '●受信コマンドフラグクリア

                Call mComPort.SendCommand(gMR440AU_Select.gSerialPort, sendCmdData)
                rcvCmdData = ""
                mSWTimer.Reset()
                mSWTimer.Start()
                ' Polls for the reply for at most about 100 ms per attempt before substituting
                ' "TOE".
                Do Until (Get_ParamFlag(rcvCmdData) = False)
                    If (mSWTimer.ElapsedMilliseconds > 100) Then
                        Console.WriteLine("mSWTimer.ElapsedMilliseconds 100  = " & mSWTimer.ElapsedMilliseconds.ToString())
                        rcvCmdData = "TOE"
                        Exit Do
                    End If
                Loop
                mSWTimer.Stop()

                Console.WriteLine("DownLoad_HOS mSWTimer.ElapsedMilliseconds = " & mSWTimer.ElapsedMilliseconds.ToString())

                'エラー
                If (rcvCmdData.IndexOf(mRcvErrStr) <> -1) Then
                    iResRetry = iResRetry + 1
                ElseIf (rcvCmdData.Length < 4) Then
                    Console.WriteLine("Parameter DownLoad RcvData HOS Error")
                    iResRetry = iResRetry + 1
                Else
                    Select Case MR_VbStrings.Mid(rcvCmdData, 1, 3)
                        ' Only an echo starting "HOS" counts as success. Everything else,
                        ' including error replies, counts toward the retry limit.
                        Case "HOS"
                            iResRetry = mCmdRcvWaitCnt 'リトライ回数を抜けさせる回数に変更
                        Case "TOE"
                            iResRetry = iResRetry + 1
                        Case Else
                            iResRetry = iResRetry + 1
                    End Select
                End If

                ' One confirmation prompt per axis when failures reach mCmdRcvErrRepNum; Yes
                ' restarts the count from 0.
                If ((iResRetry = mCmdRcvErrRepNum) AndAlso (iComRetFlg = False)) Then
                    If (MessageBox.Show(mCmdRcv_Error_Message, "MR440AU", _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes) Then
                        iResRetry = 0
                    End If
                    iComRetFlg = True
                End If
            Loop While (iResRetry < mCmdRcvErrRepNum) 'Retry
            ' Without the success value, the HOS download stops here with -1, and the remaining
            ' axes are not sent.
            If (iResRetry <> mCmdRcvWaitCnt) Then
                DownLoad_HOS = -1
                Exit For
            End If
            '---- モードデータを受信する

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            mAxisCode = 0
        Next iFor
    End Function
    '****************************************************************************************************************************
    '* [機能]           保存データ(MO1から)からリミットストップモードが有効なＤ/Ｕビット値を返す
    '*　　　　　　　　　　 DO suc As Integer = GetDUData_Limit_Stop_Mode(IN : iItem_pos As Integer(Dgridpos),IN : iAxis As Integer(Axis位置 0:Ｘ1:Ｙ 2:Ｚ 3:Ｕ) 
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Function GetDUData_Limit_Stop_Mode(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        ' Works in two steps. GetDgv_ModeData_Axis reads the Mode grid value stored for this kind
        ' and axis, and Get_MO1_DUPosDataOfDgvData turns it into the value defined by the MO1
        ' table entry at iItem_pos. iAxis receives the Axis flag held in the caller's mAxisCode.
        Dim sMO1 As Integer
        Dim sDuLimit As Object

        ' The kind passed here must match the Kind of the table entry at iItem_pos, which the
        ' caller's Select guarantees.
        sMO1 = GetDgv_ModeData_Axis(ParameterMode_Kind.Limit_Stop_Mode, iAxis)
        sDuLimit = Get_MO1_DUPosDataOfDgvData(iItem_pos, sMO1)

        ' The function has no return type, so the value goes back as Object. DownLoad_MO1 converts
        ' it with CInt and skips -1.
        Return (sDuLimit)
    End Function
    '****************************************************************************************************************************
    '* [機能]           保存データ(MO1から)からリミットアクティブレベルが有効なＤ/Ｕビット値を返す
    '*　　　　　　　　　　 DO suc As Integer = GetDUData_Limit_Active_Level(IN : iItem_pos As Integer(Dgridpos),IN : iAxis As Integer(Axis位置 0:Ｘ1:Ｙ 2:Ｚ 3:Ｕ) 
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Function GetDUData_Limit_Active_Level(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        ' Same pattern as GetDUData_Limit_Stop_Mode, for ParameterMode_Kind.Limit_Active_Level.
        Dim sMO1 As Integer
        Dim sDuLimit As Object

        ' Reads the limit active level for this axis, and the MO1 entry at iItem_pos turns it into
        ' the value OR-ed into the MO1 word.
        sMO1 = GetDgv_ModeData_Axis(ParameterMode_Kind.Limit_Active_Level, iAxis)
        sDuLimit = Get_MO1_DUPosDataOfDgvData(iItem_pos, sMO1)

        Return (sDuLimit)
    End Function
    '****************************************************************************************************************************
    '* [機能]           保存データ(MO1から)からサーボインポジションイネーブルが有効なＤ/Ｕビット値を返す
    '*　　　　　　　　　　 DO suc As Integer = GetDUData_Servo_Inposition_Enable(IN : iItem_pos As Integer(Dgridpos),IN : iAxis As Integer(Axis位置 0:Ｘ1:Ｙ 2:Ｚ 3:Ｕ) 
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Function GetDUData_Servo_Inposition_Enable(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        ' Same pattern as GetDUData_Limit_Stop_Mode, for ParameterMode_Kind.Servo_Inposition_Enable.
        Dim sMO1 As Integer
        Dim sDuLimit As Object

        ' The kind must match the Servo_Inposition_Enable entry that DownLoad_MO1 is processing at
        ' iItem_pos.
        sMO1 = GetDgv_ModeData_Axis(ParameterMode_Kind.Servo_Inposition_Enable, iAxis)
        sDuLimit = Get_MO1_DUPosDataOfDgvData(iItem_pos, sMO1)

        Return (sDuLimit)
    End Function

    '****************************************************************************************************************************
    '* [機能]           保存データ(MO1から)からサーボインポジションレベルが有効なＤ/Ｕビット値を返す
    '*　　　　　　　　　　 DO suc As Integer = GetDUData_Servo_Inposition_Level(IN : iItem_pos As Integer(Dgridpos),IN : iAxis As Integer(Axis位置 0:Ｘ1:Ｙ 2:Ｚ 3:Ｕ) 
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Function GetDUData_Servo_Inposition_Level(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        ' Same pattern as GetDUData_Limit_Stop_Mode, for ParameterMode_Kind.Servo_Inposition_Level.
        Dim sMO1 As Integer
        Dim sDuLimit As Object

        ' Reads the in-position level setting for this axis; the returned value, unless -1, goes
        ' into the MO1 word.
        sMO1 = GetDgv_ModeData_Axis(ParameterMode_Kind.Servo_Inposition_Level, iAxis)
        sDuLimit = Get_MO1_DUPosDataOfDgvData(iItem_pos, sMO1)

        Return (sDuLimit)
    End Function

    '****************************************************************************************************************************
    '* [機能]           保存データ(MO1から)からサーボアラームイネーブルが有効なＤ/Ｕビット値を返す
    '*　　　　　　　　　　 DO suc As Integer = GetDUData_Servo_Alarm_Enable(IN : iItem_pos As Integer(Dgridpos),IN : iAxis As Integer(Axis位置 0:Ｘ1:Ｙ 2:Ｚ 3:Ｕ) 
    '* [戻り値]         なし
    '****************************************************************************************************************************
    Private Function GetDUData_Servo_Alarm_Enable(ByVal iItem_pos As Integer, ByVal iAxis As Integer)
        ' Same pattern as GetDUData_Limit_Stop_Mode, for ParameterMode_Kind.Servo_Alarm_Enable.
        Dim sMO1 As Integer
        Dim sDuLimit As Object

        ' Reads the servo alarm enable setting for this axis. As with the other MO1 helpers, the
        ' caller skips a -1 result.
        sMO1 = GetDgv_ModeData_Axis(ParameterMode_Kind.Servo_Alarm_Enable, iAxis)
        sDuLimit = Get_MO1_DUPosDataOfDgvData(iItem_pos, sMO1)

        Return (sDuLimit)
    End Function

End Class
