''' <summary>
''' Holds the Japanese user-facing texts for the MR440AU screens as public String fields of one
''' module, grouped under comment headers naming the screen or feature they belong to, plus
''' file-dialog settings and message-box captions. Code reads them directly by name. Because they
''' are Public variables and not Const, any code may overwrite one at run time, and every later
''' reader then sees the new text. Several entries carry identical text under different names, so
''' changing one wording leaves its twins unchanged.
''' </summary>
Public Module MR440AU_Message

    '### 20180730 ###################################################
    ' MR440AU Select
    Public mSelect_InitSpeedSelect_Message As String = "通信速度選択リストの初期選択は、MR440AUに対して接続を確認した通信速度となっています。"
    ''' <summary>
    ''' Asks the user to confirm a speed change and warns that the unit must be powered off and on
    ''' again; the PowerMng text below gives the matching instruction to switch off, switch on, then
    ''' press OK.
    ''' </summary>
    Public mSelect_OK_ChangeSpeedSelect_Confirm_Message As String = "通信速度を変更しているため、本体の電源OFF→ONが必要となりますがよろしいですか？"
    Public mSelect_OK_Error_SpeedSelect_Message As String = "通信速度の制御でエラー発生"
    Public mSelect_OK_Error_SpeedSet_Message As String = "通信速度の設定を失敗しました。"
    ''' <summary>
    ''' The SCI, VER and SC0 texts each name the command being sent when the connection failed, so
    ''' every send site has its own entry.
    ''' </summary>
    Public mSelect_OK_Error_SCICommand_Message As String = "SCIコマンド送信時　接続エラー"
    Public mSelect_OK_PowerMng_Message As String = "本体の電源をオフし、その後再度ONしてください。ON後、OKボタンを押してください。"
    Public mSelect_OK_Error_Connect_Message As String = "接続確認の通信に失敗しました。"
    Public mSelect_OK_Error_VERCommand_Message As String = "VERコマンド送信時　接続エラー"
    Public mSelect_OK_Error_SC0Command_Message As String = "SC0コマンド送信時　接続エラー"

    ' MR440AU Main
    Public mMain_Closing_EndConfirm_Message As String = "アプリケーションが動作中ですが終了しますか？(全ての動作を停止して終了します。)"
    Public mMain_Activated_Error_Connect_Message As String = "接続に失敗しました。"
    Public mMain_Activated_Error_SpeedSet_Message As String = "通信速度情報が不正です。"
    Public mMain_Activated_Error_SerialPort_Message As String = "SerialPort情報が不正です。"
    Public mMain_Activated_NonConnectRun_Message As String = "非接続で開始します。"
    ''' <summary>
    ''' Warns that opening the selection screen ends the connection, and that an UpLoad reconnect
    ''' follows whether the user then answers OK or Cancel.
    ''' </summary>
    Public mMain_MRSelect_Confirm_Message As String = "選択画面を起動すると、一度接続を終了します。選択画面から復帰後、OK、Cancelの選択に関わらず、再接続(UpLoad)をすることになります。選択画面を起動しますか？"
    ''' <summary>
    ''' Stop confirmations come as one entry per axis (X, Y, Z, U), the same four axes that
    ''' MR440AU_Mng addresses; the StopIndex set below follows the same pattern for index execution.
    ''' </summary>
    Public mMain_Stop_XAxisConfirm_Message As String = "プログラム実行を終了しますか？ ( X-axis )"
    Public mMain_Stop_YAxisConfirm_Message As String = "プログラム実行を終了しますか？ ( Y-axis )"
    Public mMain_Stop_ZAxisConfirm_Message As String = "プログラム実行を終了しますか？ ( Z-axis )"
    Public mMain_Stop_UAxisConfirm_Message As String = "プログラム実行を終了しますか？ ( U-axis )"
    Public mMain_StopIndex_XAxisConfirm_Message As String = "インデックス実行を終了しますか？ ( X-axis )"
    Public mMain_StopIndex_YAxisConfirm_Message As String = "インデックス実行を終了しますか？ ( Y-axis )"
    Public mMain_StopIndex_ZAxisConfirm_Message As String = "インデックス実行を終了しますか？ ( Z-axis )"
    Public mMain_StopIndex_UAxisConfirm_Message As String = "インデックス実行を終了しますか？ ( U-axis )"
    ''' <summary>
    ''' The UpLoadTimer texts report a refusal while a drive is running, and failures in the Mode,
    ''' HomeSearch and Parameter uploads separately.
    ''' </summary>
    Public mMain_UpLoadTimer_Error_Drive_Message As String = "ドライブ中のため、UpLoadできません。"
    Public mMain_UpLoadTimer_Error_Mode_Message As String = "ModeデータのUpLoadでエラーが発生しました。"
    Public mMain_UpLoadTimer_Error_HomeSearch_Message As String = "HomeSearchデータのUpLoadでエラーが発生しました。"
    Public mMain_UpLoadTimer_Error_Parameter_Message As String = "ParameterデータのUpLoadでエラーが発生しました。"
    Public mMain_UpLoad_ConfirmProgramUpLoad_Message As String = "PROGRAMのUpLoadをおこないますか？"
    Public mMain_Open_ConfirmDownLoad_Message As String = "読み出したデータのDownLoadをおこないますか？"
    Public mMain_Open_ConfirmDownLoadParameter_Message As String = "PARAMETERのDownLoadをおこないますか？"
    Public mMain_Open_ConfirmDownLoadProgram_Message As String = "PROGRAMのDownLoadをおこないますか？"
    ''' <summary>
    ''' Open and Save each have three refusals: after an error, while another control is running,
    ''' and while the file is in use.
    ''' </summary>
    Public mMain_Open_Error_NoRun_Message As String = "エラーが発生したため、読み出し制御が出来ません。"
    Public mMain_Open_Error_OtherRun_Message As String = "動作中の制御があるために読み出し制御が出来ません。"
    Public mMain_Open_Error_FileOpen_Message As String = "ファイルが操作中のため、読み出し制御が出来ません。"
    Public mMain_Save_Error_NoRun_Message As String = "エラーが発生したため、保存制御が出来ません。"
    Public mMain_Save_Error_OtherRun_Message As String = "動作中の制御があるために保存制御が出来ません。"
    Public mMain_Save_Error_FileOpen_Message As String = "ファイルが操作中のため、保存制御が出来ません。"
    ''' <summary>
    ''' Tells the user that commas inside program DATA are saved as @, and that hand-edited files
    ''' must use that substitute character too.
    ''' </summary>
    Public mMain_Save_Info_Message As String = "プログラムのDATAにカンマが存在する場合、カンマは@に変換して保存します。ファイルを直接編集する時も、DATAのカンマは変換文字を使用してください。"
    Public mMain_Check_Error_Check_Message As String = "プログラムチェックがNGです。Program Edit画面でCheckを行い、修正をしてください。"
    ''' <summary>
    ''' The Parameter and Program OtherRun texts are word for word the same in each direction, and
    ''' mMain_ParameterDownLoad_Error_Message matches mParamMode_ParameterDownLoad_Error_Message, so
    ''' edit every copy that should change.
    ''' </summary>
    Public mMain_ParameterDownLoad_Error_OtherRun_Message As String = "動作中の制御があるためにDownLoad制御が出来ません。"
    Public mMain_ParameterDownLoad_Error_Message As String = "DownLoad中にエラーが発生しました。処理を終了します。"
    Public mMain_ParameterUpLoad_Error_OtherRun_Message As String = "動作中の制御があるためにUpLoad制御が出来ません。"
    Public mMain_ParameterUpLoad_Error_Message As String = "UpLoad中にエラーが発生しました。処理を終了します。"
    Public mMain_ProgramDownLoad_Error_OtherRun_Message As String = "動作中の制御があるためにDownLoad制御が出来ません。"
    Public mMain_ProgramUpLoad_Error_OtherRun_Message As String = "動作中の制御があるためにUpLoad制御が出来ません。"
    ''' <summary>
    ''' Reports a dropped connection and says that the model selection screen opens next.
    ''' </summary>
    Public mMain_ConnectError_Message As String = "通信が切断されました。機種選択画面を起動します。"
    ''' <summary>
    ''' Shown when an entered scale value cannot yield position data; the text says that the
    ''' previous value is restored.
    ''' </summary>
    Public mMain_ScaleSetError_Message As String = "入力したスケール値では位置情報が設定できません。前の設定値に戻します。"
    Public mMain_ABSSetDATAError_Message As String = "ABS登録する現在位置が設定範囲外です。"

    ' MR440AU Parameter_Mode
    Public mParamMode_Menu_ConfirmDownLoad_Message As String = "DownLoad."
    Public mParamMode_ParameterDownLoad_Error_Message As String = "DownLoad中にエラーが発生しました。処理を終了します。"
    ''' <summary>
    ''' Unlike the Main confirmations, the two ParamMode menu confirmations are short English
    ''' labels, "DownLoad." and "UpLoad.", not full questions.
    ''' </summary>
    Public mParamMode_Menu_ConfirmUpLoad_Message As String = "UpLoad."
    Public mParamMode_ParameterUpLoad_Error_Message As String = "UpLoad中にエラーが発生しました。処理を終了します。"
    ''' <summary>
    ''' Same wording as mProgram_DATAInput_Error_Message: the input is outside the specified range
    ''' or badly formatted.
    ''' </summary>
    Public mParamMode_ParameterInput_Error_Message As String = "入力値が仕様範囲外やフォーマットエラーです。"

    ' MR440AU IO_IN/OUT
    Public mIO_OUT_Error_Command_Message As String = "MR440AUとの通信でエラーが発生しました。"

    ' MR440AU IO_Edit
    Public mIO_Edit_SpaceError_Message As String = "信号名の未入力はできません。"

    ' MR440AU Program
    Public mProgram_ABS_Confirm_Message As String = "登録先REGにデータがあります。登録をしてよろしいですか？"
    ''' <summary>
    ''' The text tells the user that the offending CMD or DATA cells have changed colour.
    ''' </summary>
    Public mProgram_Check_Error_DATA_Message As String = "CMDあるいはDATAで不正な値が指定されています。該当部分は色が変わっています。"
    Public mProgram_DownLoad_Error_Check_Message As String = "プログラムチェックがNGです。Checkを行い、修正をしてください。"
    Public mProgram_Clear_Confirm_Message As String = "指定された軸の全プログラムを削除しますがよろしいですか？"
    ''' <summary>
    ''' Copy, Paste, Cut, Delete, LineIns and LineDel each repeat the same refusals for no
    ''' selection, only the REG column selected and a non-contiguous selection, with one field per
    ''' operation even where the wording matches.
    ''' </summary>
    Public mProgram_Copy_Error_NoSelect_Message As String = "セルが選択されていません。"
    Public mProgram_Copy_Error_REGOnly_Message As String = "REGのみの選択では、コピーはできません。"
    Public mProgram_Copy_Error_NonRectangular_Message As String = "連続したセル以外の選択では、コピーはできません。"
    Public mProgram_Paste_Error_NoSelect_Message As String = "貼り付けるセルが選択されていません。"
    Public mProgram_Paste_Error_REGOnly_Message As String = "REGのみの選択のため貼り付けはできません。"
    Public mProgram_Paste_Error_NonRectangular_Message As String = "連続したセル以外の選択では、貼り付けはできません。"
    Public mProgram_Paste_Error_NoCopyData_Message As String = "貼り付けするデータがありません(Copyしていません)。"
    ''' <summary>
    ''' Paste has extra refusals: nothing copied, a column layout that differs from the copy, and a
    ''' paste that would run past the available rows or columns.
    ''' </summary>
    Public mProgram_Paste_Error_BadColumns_Message As String = "コピーした情報と貼り付けする位置が一致していません。"
    Public mProgram_Paste_Error_OverRows_Message As String = "貼り付け開始位置から貼り付けする行のデータ数がオーバーしてしまいます。"
    Public mProgram_Paste_Error_OverColumns_Message As String = "貼り付け開始位置から貼り付けする列のデータ数がオーバーしてしまいます。"
    Public mProgram_Paste_Error_PasteNum_Message As String = "貼り付けした個数が不正になっています。"
    Public mProgram_Paste_Error_DATACheck_Message As String = "仕様範囲外やフォーマットエラーなどでDATAの貼り付けが出来なかったものがあります。"
    Public mProgram_Cut_Error_NoSelect_Message As String = "セルが選択されていません。"
    Public mProgram_Cut_Error_REGOnly_Message As String = "REGのみの選択では、切り取りはできません。"
    Public mProgram_Cut_Error_NonRectangular_Message As String = "連続したセル以外の選択では、切り取りはできません。"
    Public mProgram_Delete_Error_NoSelect_Message As String = "セルが選択されていません。"
    Public mProgram_Delete_Error_REGOnly_Message As String = "REGのみの選択では、削除はできません。"
    Public mProgram_Delete_Error_NonRectangular_Message As String = "連続したセル以外の選択では、削除はできません。"
    Public mProgram_LineIns_Error_NoSelect_Message As String = "セルが選択されていません。"
    Public mProgram_LineIns_Error_NonRectangular_Message As String = "連続したセル以外の選択では、行挿入はできません。"
    Public mProgram_LineIns_AllAxisConfirm_Message As String = "全軸に対し行挿入しますが、よろしいですか？"
    Public mProgram_LineIns_Error_CellMng_Message As String = "選択セルの制御でエラーが発生しています。"
    ''' <summary>
    ''' Asked when inserting rows would push existing rows off the end and lose them.
    ''' </summary>
    Public mProgram_LineIns_DelConfirm_Message As String = "行挿入によって消える行があります。挿入しますか？"
    Public mProgram_LineIns_Error_CheckMng_Message As String = "行挿入チェックでエラーが発生しました。"
    Public mProgram_LineIns_Error_REGOnly_Message As String = "REGのみの選択では、行挿入はできません。"
    Public mProgram_LineDel_Error_NoSelect_Message As String = "セルが選択されていません。"
    Public mProgram_LineDel_Error_NonRectangular_Message As String = "連続したセル以外の選択では、行削除はできません。"
    Public mProgram_LineDel_Error_CellMng_Message As String = "選択セルの制御でエラーが発生しています。"
    ''' <summary>
    ''' The two LineDel confirmations differ in scope: one deletes the selected REG rows on all
    ''' axes, the other only on the selected axis; both close up the emptied rows.
    ''' </summary>
    Public mProgram_LineDel_AllAxisDel_Message As String = "選択したREGの全軸の行削除を行い、削除した空白行を詰めますがよろしいですか？"
    Public mProgram_LineDel_SelectDel_Message As String = "選択した軸に対してREGの行削除を行い、削除した空白行を詰めますがよろしいですか？"
    Public mProgram_LineDel_Error_REGOnly_Message As String = "REGのみの選択では、行挿入はできません。"
    Public mProgram_DATAInput_Error_Message As String = "入力値が仕様範囲外やフォーマットエラーです。"

    ' MR440AU DATA_ULoad_Select
    Public mDULoadSlct_Error_XREG_Message As String = "X軸　開始REGが終了REGより大きいです。"
    ''' <summary>
    ''' One message per axis, for a start REG greater than the end REG in the transfer range
    ''' selection.
    ''' </summary>
    Public mDULoadSlct_Error_YREG_Message As String = "Y軸　開始REGが終了REGより大きいです。"
    Public mDULoadSlct_Error_ZREG_Message As String = "Z軸　開始REGが終了REGより大きいです。"
    Public mDULoadSlct_Error_UREG_Message As String = "U軸　開始REGが終了REGより大きいです。"

    ' MR440AU DATA_ULoad_Mng
    Public mDULoadMng_Error_Run_Message As String = "転送中にエラーが発生しました。"
    Public mDULoadMng_Cancel_Message As String = "転送をキャンセルしました。"
    Public mDULoadMng_Success_Message As String = "正常に完了しました。"
    ''' <summary>
    ''' Asks whether to abort a running transfer and close the screen.
    ''' </summary>
    Public mDULoadMng_Close_Confirmation_Message As String = "転送実行中ですが、転送を中止して画面を閉じますか？"

    ' MR440AU Scan_Time
    Public mScanTime_Error_Range_Message As String = "10から65535の間の整数を設定してください。"

    ' File
    Public mCSVFile_Filter_Message As String = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
    Public mCSVFile_SaveTitle_Message As String = "保存先のファイルを選択してください"
    Public mCSVFile_ReadTitle_Message As String = "読み出すファイルを選択してください"

    ' MR440AU MRCommnnicate
    Public mComm_Info_Info As String = "情報"
    ''' <summary>
    ''' Short captions meaning information, error and question, suited to message-box titles.
    ''' </summary>
    Public mComm_Info_Error As String = "エラー"
    Public mComm_Info_Question As String = "質問"

    ' MR440AU CommnnicateError
    Public mCmdRcv_Error_Message As String = "通信エラーが発生しました。もう一度おこないますか？"

    ' MR440AU InputData
    Public mInputData_Error_NonData_Message As String = "数値以外のデータが入力されています。"
    ''' <summary>
    ''' One text covers both zero and negative values; non-numeric input has its own message above.
    ''' </summary>
    Public mInputData_Error_NegativeNumber_Message As String = "0あるいは負数は設定できません。"

End Module
