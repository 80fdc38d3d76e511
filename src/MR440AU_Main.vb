' Declares the designer-generated half of a Windows Forms main window: labels, group boxes, menu
' items, two timers, buttons and a list box. Each is held as a Friend WithEvents field so handlers
' can bind to it with Handles clauses. Beside the controls it keeps Shared counters and flags,
' private references to companion types, preset value bounds, and the folder and file names for an
' operation history.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Disp_Start_Speed As Label
    Friend WithEvents Disp_Acceleration_Rate As Label
    Friend WithEvents Disp_Speed_Multiplier As Label
    Friend WithEvents Disp_SelectSpeed_Axis As GroupBox
    Friend WithEvents Disp_DebugError As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents UpLoad_Timer As Timer
    Friend WithEvents Run_ProgIndxAxis_U As Label
    Friend WithEvents Run_ProgIndxAxis_Z As Label
    Friend WithEvents Run_ProgIndxAxis_Y As Label
    Friend WithEvents Run_ProgIndxAxis_X As Label
    Friend WithEvents Disp_SelectMR As Label
    Friend WithEvents Disp_SelectSpeed As Label
    Friend WithEvents ALLToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ProgramToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ALLToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents XaxisToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents YaxisToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ZaxisToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents UaxisToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ParameterToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ALLToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents XaxisToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents YaxisToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ZaxisToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents UaxisToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents PrgUpLoad_Timer As Timer
    Friend WithEvents Button1 As Button
    Friend WithEvents Disp_Message As Label
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents Stop_EMG As Button
    Friend WithEvents Dbg_List As ListBox
    Friend WithEvents Dbg_Btn_Copy As Button

    '//Send Cmd Cycle Define Value
    '//Com Rcv Max Wait Time
    Private mInit_Flag As Integer
    ''' <summary>
    ''' Shared fields hold one value for the whole application rather than one per form instance,
    ''' and other classes can read or set them without a reference to the form.
    ''' </summary>
    Public Shared gMR440AU_MainScanTime As Integer
    Public Shared gMR440AU_MainDispTime As Integer
    Public Shared m_UpLoadFlag As Boolean

    ''' <summary>
    ''' Declared without New, so each of these references is Nothing until code assigns an instance,
    ''' and using one before that raises a NullReferenceException.
    ''' </summary>
    Private mMR440AU_Select As MR440AU_Select
    Private mMR440AU_ParameterMode As MR440AU_ParameterMode
    Private mMR440AU_ProgramEdit As MR440AU_ProgramEdit
    Private mMR440AU_IO As MR440AU_IO
    Private mMR440AU_Scale As MR440AU_Scale
    Private mMR440AU_ScanTime As MR440AU_ScanTime
    Private mMR440AU_ABSQuestion As MR440AU_ABSQuestion
    Private mMR440AU_Version As MR440AU_Version

    Public Shared mSendCmdMng As Integer
    Public Shared mPOSCmdMng As Integer
    Public Shared mSPDCmdMng As Integer
    ''' <summary>
    ''' Both names are Integer, since the As clause applies to every name in the declaration.
    ''' </summary>
    Public Shared mINRCmdMng, mINRCmdSendMng As Integer
    ''' <summary>
    ''' A Const is fixed at compile time, so changing this value requires rebuilding.
    ''' </summary>
    Public Const mINRCmdSendTiming As Integer = 2
    Public Shared mOUTCmdMng As Integer
    Public Shared mINPCmdMng As Integer
    Public Shared mIDCCmdMng As Integer
    Const mPreset_MINValue As Double = 1
    Const mPreset_MAXValue As Double = 8388607

    Dim Select_JogMode As Integer
    Dim Select_PrgMode As Integer
    Public Shared mABS_QuestionMng As Boolean

    ''' <summary>
    ''' The backslash at each end lets the folder be placed between a base path and OpeFile by plain
    ''' string joining.
    ''' </summary>
    Private Const OpeFolder As String = "\Melroria\MR440AU\"
    Private Const OpeFile As String = "MR440AU_OpeHis"

End Class
