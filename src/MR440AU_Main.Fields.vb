' Holds the main form's state. Most per-axis values are Shared arrays declared with upper bound 4,
' so each has five elements, indices 0 to 4, and the class has one copy of each no matter how many
' form instances exist. Separate Shared lock objects sit beside that data. The constructor builds
' the designer controls, and Dispose releases them.
Imports MR440AUApp.MR440AU_CommDef

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    '////////////////////////////////////////////////////
    '  変数定義
    '////////////////////////////////////////////////////
#Region "変数定義"

    '===========================================================================
    ' デバッグ
    '===========================================================================
    Public Shared lockUpLoadMng As New Object
    ''' <summary>
    ''' Every lock object here is Shared, so code using SyncLock on one of them waits on the same
    ''' object across all form instances and threads.
    ''' </summary>
    Public Shared lockSendCmdMng As New Object

    '-------------------------------------------------------------------------------
    ' 定位置リプレイ
    '-------------------------------------------------------------------------------
    Public Shared mLP(4) As Double                          ' 定位置
    ''' <summary>
    ''' lockLP and lockLPMng are two separate objects, so locking one never blocks code that holds
    ''' only the other.
    ''' </summary>
    Public Shared lockLP As New Object                      ' LockOBJ
    Public Shared lockLPMng As New Object                   ' LockOBJ

    ''' <summary>
    ''' Integer elements start at 0 until assigned.
    ''' </summary>
    Public Shared mVC(4) As Integer                         ' 速度切換
    Public Shared lockVC As New Object                      ' LockOBJ
    Public Shared lockVCMng As New Object                   ' LockOBJ

    '-------------------------------------------------------------------------------
    ' 原点復帰
    '-------------------------------------------------------------------------------
    Private ScanDriverState(4) As Integer

    '-------------------------------------------------------------------------------
    ' インプット
    '-------------------------------------------------------------------------------
    Private mSndCmd_Cycle As Integer = 20
    ''' <summary>
    ''' These receive waits and mSndCmd_Cycle are instance fields with fixed starting values, so
    ''' changing one affects only this form.
    ''' </summary>
    Private mRcvWaitTime_Sycle As Integer = 10
    Private mRcvWaitTime_POS As Integer = 2
    Private mRcvWaitTime_SPD As Integer = 2
    Private mRcvWaitTime_INR As Integer = 10
    Private mRcvWaitTime_IDC As Integer = 10
    Private mRcvWaitTime_INP As Integer = 10
    Private mRcvWaitTime_OUT As Integer = 20

    ''' <summary>
    ''' The INR pair is two distinct objects, like the other paired locks.
    ''' </summary>
    Public Shared lockINRMng As New Object                  ' LockOBJ
    Public Shared lockINRSendMng As New Object              ' LockOBJ

    Public Shared lockOUTMng As New Object                  ' LockOBJ
    Public Shared lockINPMng As New Object                  ' LockOBJ

    ''' <summary>
    ''' mPrgIndxReg and mDriveState are Shared, so every instance reads and writes the same five
    ''' elements.
    ''' </summary>
    Public Shared mPrgIndxReg(4) As Integer                 ' INデータ読込ステップ
    Public Shared lockPrgIndxReg As New Object              ' LockOBJ
    Public Shared lockPrgIndxRegMng As New Object           ' LockOBJ

    Public Shared mDriveState(4) As Integer                 ' 駆動状態
    Public Shared lockDriveState As New Object              ' LockOBJ

    '-------------------------------------------------------------------------------
    ' 絶対値
    '-------------------------------------------------------------------------------
    Public Shared lockABSQMng As New Object                 ' LockOBJ

    '-------------------------------------------------------------------------------
    ' ボタン操作
    '-------------------------------------------------------------------------------
    Private mCSVCommaMinNum As Integer = 18
    ''' <summary>
    ''' mCSVCommaMinNum is 18 and this is 20, so together they span three values, 18 through 20.
    ''' </summary>
    Private mCSVCommaMaxNum As Integer = 20
    ''' <summary>
    ''' The value of gComOpenRepNum is copied once, when the form is constructed, so later changes
    ''' to it don't reach this field.
    ''' </summary>
    Private mComOpenRepNum As Integer = gComOpenRepNum
    Private mComReOpenTime As Integer = 200

    '-------------------------------------------------------------------------------
    ' 日本語・ENG化対応に伴う対応
    '-------------------------------------------------------------------------------
    Public Expanded_BitMap(16) As Integer

    '-------------------------------------------------------------------------------
    ' プリセットデータ格納
    '-------------------------------------------------------------------------------
    Private PresetInfo(4) As ScaleInfo_Structure
    ''' <summary>
    ''' Structure elements start with default member values until assigned.
    ''' </summary>
    Private PositionInfo(4) As ScaleInfo_Structure
    Private PegStopState(4) As Integer

    '-------------------------------------------------------------------------------
    ' プロセス終了処理
    '-------------------------------------------------------------------------------
    Private mErr_Message As String = "" '2017/2/3
    ''' <summary>
    ''' Both flags start False for each new form.
    ''' </summary>
    Private mAppEnd_Mng As Boolean = False
    Private dbgListMng As Boolean = False           '2017/6/28

#End Region

    'Windows フォーム デザイナーで必要です。

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing components
        ' throws.
        Try
            ' Components are released only when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
