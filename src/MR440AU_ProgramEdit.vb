' Declares the designer-managed half of a program-editing form whose grid is split into four axis
' blocks, X, Y, Z and U. Each block has six columns (command, data, speed, time, comment, data
' pulse), and register columns sit at 0 and 13. The constants fix the widths and indices of those
' columns. Public fields hold selection, copy, find and edit state shared with the form's other
' code.
Imports System.Windows.Forms.DataGridView
Imports MR440AUApp.Command_Relation_Com
Imports MR440AUApp.Command_Data
Imports MR440AUApp.Command_DataLimit_Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents DeletToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Edit_Delete As System.Windows.Forms.Button
    Friend WithEvents Chk_Disp_DataPulse As System.Windows.Forms.CheckBox
    Friend WithEvents Dbg_Msg As System.Windows.Forms.Label
    Friend WithEvents Btn_RecalDATA_PULSE As System.Windows.Forms.Button

    Public gBefDataValue As String
    Public gBefCommentValue As String
    Public gPrgEdit_Flag As Integer

    Public SelectedCellNum As Integer '１回の操作で選択されたセルの個数
    Public SelectedCellRowNum As Integer '1回の操作で選択された行の個数
    Public SelectedCellColNum As Integer '１回の操作で選択された列の個数
    Public SelectedCellStartAxis As Integer '選択されたセルの始まりの軸
    Public SelectedCellEndAxis As Integer '選択されたセルの終わりの軸
    Public CopyCellInfo() As String
    Public SelectedOnlyeData_NoDataPulse As Boolean
    Public SelectedOnlyeDataPulse_NoData As Boolean

    Public Const DGVRegWidth As Integer = 46
    Public Const DGVCmdWidth As Integer = 50
    Public Const DGVDataWidth As Integer = 100
    Public Const DGVSpdWidth As Integer = 40
    Public Const DGVTimWidth As Integer = 40
    Public Const DGVCommentWidth As Integer = 200
    Public Const DGVCMB_DDWidth As Integer = 33
    Public Const DGVCMB_DDItems As Integer = 15

    ''' <summary>
    ''' X starts at column 1 and Y at 7. Z starts at 14 rather than 13 because column 13 is the
    ''' second register column. So X and Y fill columns 1–12 and Z and U fill columns 14–25.
    ''' </summary>
    Public Const AXIS_DGVCOLUMNS_NUM As Integer = 6
    Public Const DGVCMDCOLUMNS_X As Integer = 1
    Public Const DGVCMDCOLUMNS_Y As Integer = 7
    Public Const DGVCMDCOLUMNS_Z As Integer = 14
    Public Const DGVCMDCOLUMNS_U As Integer = 20
    Public Const DGVDATACOLUMNS_X As Integer = 2
    Public Const DGVDATACOLUMNS_Y As Integer = 8
    Public Const DGVDATACOLUMNS_Z As Integer = 15
    Public Const DGVDATACOLUMNS_U As Integer = 21
    Public Const DGVSPDCOLUMNS_X As Integer = 3
    Public Const DGVSPDCOLUMNS_Y As Integer = 9
    Public Const DGVSPDCOLUMNS_Z As Integer = 16
    Public Const DGVSPDCOLUMNS_U As Integer = 22
    Public Const DGVTIMCOLUMNS_X As Integer = 4
    Public Const DGVTIMCOLUMNS_Y As Integer = 10
    Public Const DGVTIMCOLUMNS_Z As Integer = 17
    Public Const DGVTIMCOLUMNS_U As Integer = 23
    Public Const DGVCMTCOLUMNS_X As Integer = 5
    Public Const DGVCMTCOLUMNS_Y As Integer = 11
    Public Const DGVCMTCOLUMNS_Z As Integer = 18
    Public Const DGVCMTCOLUMNS_U As Integer = 24
    Public Const DGVDPULSECOLUMNS_X As Integer = 6
    Public Const DGVDPULSECOLUMNS_Y As Integer = 12
    Public Const DGVDPULSECOLUMNS_Z As Integer = 19
    Public Const DGVDPULSECOLUMNS_U As Integer = 25

    ''' <summary>
    ''' The two register columns are indexes 0 and 13. One precedes the X/Y blocks and one precedes
    ''' the Z/U blocks.
    ''' </summary>
    Public Const DGVREGCells As Integer = 0
    Public Const DGVREG2Cells As Integer = 13

    Public Const INDEXMAX As Integer = 128

    Public Const PROGRAMMAX_MODE1 As Integer = 2000
    Public Const PROGRAMMAX_MODE2 As Integer = 4000
    ''' <summary>
    ''' Return values of Check_SelectCells.
    ''' </summary>
    Public Enum Enm_Select_Chk
        ''' <summary>
        ''' Numbering starts at 1, so the errors are 2, 3 and 4. A default Enm_Select_Chk value of 0
        ''' matches no member.
        ''' </summary>
        SelChk_OK = 1
        SelChk_ErrorNoSelect
        SelChk_ErrorREGOnly
        SelChk_ErrorNonRectangle
    End Enum
    Public CommentFlag As Integer

    ''' <summary>
    ''' The flag is Shared, so it is common to every instance of the form. lockPasteQMng is a shared
    ''' object that can serve as the SyncLock target guarding it.
    ''' </summary>
    Public Shared mPaste_QuestionMng As Boolean
    Public Shared lockPasteQMng As New Object

    Public gFindCellNum As Integer
    Public gFindCellPos As Integer

    ''' <summary>
    ''' These are offsets from an axis block's command column to its other columns. For example, the
    ''' Z speed column is 14 + 2 = 16. The data pulse column can also be found from the data column:
    ''' for Y, 8 + 4 = 12, the same as 7 + 5.
    ''' </summary>
    Public Const DATA_ColumnFromCMD As Integer = 1
    Public Const SPD_ColumnFromCMD As Integer = 2
    Public Const TIM_ColumnFromCMD As Integer = 3
    Public Const COMMENT_ColumnFromCMD As Integer = 4
    Public Const DATAPULSE_ColumnFromCMD As Integer = 5
    Public Const DATAPULSE_ColumnFromDATA As Integer = 4

End Class
