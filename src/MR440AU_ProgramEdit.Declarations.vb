' Declares the shared state of the program-edit form: a debug flag, a register table, cell-copy
' buffers, and the command tables that drive the grid. There are three command tables: the grid's
' command list, a data-kind number for each command, and a download/upload table that gives each
' command a code in its top byte. The per-command minimum and maximum fields give the accepted
' value ranges. A lock-guarded shared flag governs paste questions. The constructor builds the
' form, then the program display, then turns on double buffering for the program grid, in that
' order.
Option Explicit On
Option Strict On

Imports System.Windows.Forms
Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    '*****************************************************************
    '*****************************************************************
    '*
    '   Dbg Message  表示用
    '*
    '*****************************************************************
    '*****************************************************************
    Dim mDbg_MSg As Integer = 1
    Public mCommentt_Mng As Boolean = True
    ''' <summary>
    ''' VB array bounds are inclusive, so this is 5 by 4001 elements, indices 0..4 and 0..4000.
    ''' </summary>
    Public gPrgEditREG(4, 4000) As Integer 'プログラムページの指令REG(原点復帰時のを除く)

#Region "CELL COPY MODE"
    ''' <summary>
    ''' Instance field initializers run in textual order, so this declaration must stay above the
    ''' two arrays sized from it. If it moved below them, it would still be 0 when they are built,
    ''' and each array would get a single element.
    ''' </summary>
    Dim SlctCellMax As Integer = 100000
    ''' <summary>
    ''' Bound 100000 gives 100001 entries. This array and the string array below are both sized from
    ''' SlctCellMax, so the same index can address both.
    ''' </summary>
    Public SelectedCellsInfo(SlctCellMax) As Selected_CellsStructure
    Public StrOnlyeData_NoDataPulse(SlctCellMax) As String
#End Region


#Region "Old DataSettingMode による 定数再設定"

    '*****************************************************************
    '*****************************************************************
    '   DGVコラムズ数  for MR440AU
    '*****************************************************************
    '*****************************************************************

    '　バッファークラスの配列の数を設定
    Public gProgramMax As Integer = PROGRAMMAX_MODE1

    ''' <summary>
    ''' Index 0 is a blank entry and the last entry is "---", giving 29 entries in all.
    ''' </summary>
    Dim gMR440_DGVCmd() As DGV_CMD_StructureTBL = { _
        New DGV_CMD_StructureTBL(""), _
        New DGV_CMD_StructureTBL("ABS"), _
        New DGV_CMD_StructureTBL("INC"), _
        New DGV_CMD_StructureTBL("LN2"), _
        New DGV_CMD_StructureTBL("LN3"), _
        New DGV_CMD_StructureTBL("CW"), _
        New DGV_CMD_StructureTBL("CCW"), _
        New DGV_CMD_StructureTBL("CNT"), _
        New DGV_CMD_StructureTBL("JMP"), _
        New DGV_CMD_StructureTBL("REP"), _
        New DGV_CMD_StructureTBL("INP"), _
        New DGV_CMD_StructureTBL("IJP"), _
        New DGV_CMD_StructureTBL("OUT"), _
        New DGV_CMD_StructureTBL("OTP"), _
        New DGV_CMD_StructureTBL("TIM"), _
        New DGV_CMD_StructureTBL("SUB"), _
        New DGV_CMD_StructureTBL("RET"), _
        New DGV_CMD_StructureTBL("RNY"), _
        New DGV_CMD_StructureTBL("RNZ"), _
        New DGV_CMD_StructureTBL("RNU"), _
        New DGV_CMD_StructureTBL("WTY"), _
        New DGV_CMD_StructureTBL("WTZ"), _
        New DGV_CMD_StructureTBL("WTU"), _
        New DGV_CMD_StructureTBL("HOM"), _
        New DGV_CMD_StructureTBL("MOV"), _
        New DGV_CMD_StructureTBL("STO"), _
        New DGV_CMD_StructureTBL("SPD"), _
        New DGV_CMD_StructureTBL("END"), _
        New DGV_CMD_StructureTBL("---") _
        }

    '
    'gMR440_DGVCmdのコマンドライン（datNO)と同一コマンドの位置に、データの値とデータ分類値とを設定していること。
    Dim gMR440AU_DataOfCmd() As DATAKindOfCMDTBL = { _
            New DATAKindOfCMDTBL("ABS", 1), _       'Value=ABS    DATA
            New DATAKindOfCMDTBL("INC", 1), _       'Value=INC    DATA
            New DATAKindOfCMDTBL("LN2", 1), _       'Value=LN2    DATA
            New DATAKindOfCMDTBL("LN3", 1), _       'Value=LN3    DATA
            New DATAKindOfCMDTBL("CW", 1), _        'Value=CW    DATA OK
            New DATAKindOfCMDTBL("CCW", 1), _       'Value=CCW    DATA OK
            New DATAKindOfCMDTBL("CNT", 1), _       'Value=CNT    DATA OK
            New DATAKindOfCMDTBL("JMP", 1), _       'Value=JMP    DATA
            New DATAKindOfCMDTBL("REP", 7), _       'Value=REP    DATA
            New DATAKindOfCMDTBL("INP", 3), _       'Value=INP    DATA  OK
            New DATAKindOfCMDTBL("IJP", 4), _       'Value=IJP    DATA  OK
            New DATAKindOfCMDTBL("OUT", 5), _       'Value=OUT    DATA  OK
            New DATAKindOfCMDTBL("OTP", 6), _       'Value=OTP    DATA  OK
            New DATAKindOfCMDTBL("TIM", 1), _       'Value=TIM    DATA  OK
            New DATAKindOfCMDTBL("SUB", 1), _       'Value=SUB    DATA  OK
            New DATAKindOfCMDTBL("RET", 2), _       'Value=RET    DATA    OK
            New DATAKindOfCMDTBL("RNY", 8), _       'Value=RNY    DATA  OK
            New DATAKindOfCMDTBL("RNZ", 8), _       'Value=RNZ    DATA  OK
            New DATAKindOfCMDTBL("RNU", 8), _       'Value=RNU    DATA  OK
            New DATAKindOfCMDTBL("WTY", 2), _       'Value=WTY    DATA  OK
            New DATAKindOfCMDTBL("WTZ", 2), _       'Value=WTZ    DATA  OK
            New DATAKindOfCMDTBL("WTU", 2), _        'Value=WTU    DATA  OK
            New DATAKindOfCMDTBL("HOM", 2), _       'Value=HOM    DATA  OK
            New DATAKindOfCMDTBL("MOV", 1), _        'Value=MOV    DATA  OK
            New DATAKindOfCMDTBL("STO", 1), _        'Value=STO    DATA  OK
            New DATAKindOfCMDTBL("SPD", 1), _        'Value=SPD    DATA  OK
            New DATAKindOfCMDTBL("END", 2), _       'Value=END    DATA  OK
            New DATAKindOfCMDTBL("---", 2) _        ' DATA  OK
    }

    '  ABS : 絶対値の数値範囲
    '  パルス表示・・・

    ' ABSコマンドの値の 最小・最大値
    Public ABS_DATA_MINVALUE As Integer = -8388608
    ''' <summary>
    ''' -8388608..8388607 is the signed 24-bit range, -2^23 to 2^23-1. These two fields are Public,
    ''' while the ranges below are private to the class.
    ''' </summary>
    Public ABS_DATA_MAXVALUE As Integer = 8388607
    ' INCコマンドの値の 最小・最大値
    Dim INC_DATA_MINVALUE As Integer = -8388608
    ''' <summary>
    ''' Same signed 24-bit range as ABS.
    ''' </summary>
    Dim INC_DATA_MAXVALUE As Integer = 8388607
    ' LN2コマンドの値の 最小・最大値
    Dim LN2_DATA_MINVALUE As Integer = -8388608
    Dim LN2_DATA_MAXVALUE As Integer = 8388607
    ' LN3コマンドの値の 最小・最大値
    Dim LN3_DATA_MINVALUE As Integer = -8388608
    Dim LN3_DATA_MAXVALUE As Integer = 8388607
    ' CWコマンドの値の 最小・最大値
    Dim CW_DATA_MINVALUE As Integer = -8388608
    Dim CW_DATA_MAXVALUE As Integer = 8388607
    ' CCWコマンドの値の 最小・最大値
    Dim CCW_DATA_MINVALUE As Integer = -8388608
    Dim CCW_DATA_MAXVALUE As Integer = 8388607
    ' CNTコマンドの値の 最小・最大値
    Dim CNT_DATA_MINVALUE As Integer = -8388608
    Dim CNT_DATA_MAXVALUE As Integer = 8388607
    ' JMPコマンドの値の 最小・最大値
    Dim JMP_DATA_MINVALUE As Integer = 0
    ''' <summary>
    ''' JMP and SUB targets share the 0..1999 bound with the register fields of REP, IJP and the RN
    ''' commands.
    ''' </summary>
    Dim JMP_DATA_MAXVALUE As Integer = 1999
    ' SUBコマンドの値の 最小・最大値
    Dim SUB_DATA_MINVALUE As Integer = 0
    Dim SUB_DATA_MAXVALUE As Integer = 1999
    'TIMコマンドの値の 最小・最大値
    Dim TIM_DATA_MINVALUE As Integer = 1
    ''' <summary>
    ''' Upper limit 65535 is the largest unsigned 16-bit value; the lower limit is 1, so 0 is out of
    ''' range for TIM. OTP's time field also tops out at 65535 but starts at 0.
    ''' </summary>
    Dim TIM_DATA_MAXVALUE As Integer = 65535
    'MOVコマンドの値の 最小・最大値
    Dim MOV_DATA_MINVALUE As Integer = 0
    ''' <summary>
    ''' MOV accepts only 0 or 1, the same as STO below.
    ''' </summary>
    Dim MOV_DATA_MAXVALUE As Integer = 1
    'STOコマンドの値の 最小・最大値
    Dim STO_DATA_MINVALUE As Integer = 0
    Dim STO_DATA_MAXVALUE As Integer = 1
    'SPDコマンドの値の 最小・最大値
    Dim SPD_DATA_MINVALUE As Integer = 1
    ''' <summary>
    ''' SPD accepts 1 through 8000, so 0 is rejected.
    ''' </summary>
    Dim SPD_DATA_MAXVALUE As Integer = 8000
    ' REPコマンドの値の 最小・最大値
    Dim REP_DATA_LOOP_MINVALUE As Integer = 1
    ''' <summary>
    ''' REP loop count runs from 1 to 255; a separate register field has its own 0..1999 range.
    ''' </summary>
    Dim REP_DATA_LOOP_MAXVALUE As Integer = 255
    Dim REP_DATA_REG_MINVALUE As Integer = 0
    Dim REP_DATA_REG_MAXVALUE As Integer = 1999
    ' INPコマンドの値の 最小・最大値
    Dim INP_DATA_PORT_MINVALUE As Integer = 0
    ''' <summary>
    ''' Ports 0..55 give 56 ports, the same range used by IJP, OUT and OTP.
    ''' </summary>
    Dim INP_DATA_PORT_MAXVALUE As Integer = 55
    Dim INP_DATA_STATE_MINVALUE As Integer = 0
    Dim INP_DATA_STATE_MAXVALUE As Integer = 1
    ' IJPコマンドの値の 最小・最大値
    Dim IJP_DATA_PORT_MINVALUE As Integer = 0
    Dim IJP_DATA_PORT_MAXVALUE As Integer = 55
    Dim IJP_DATA_STATE_MINVALUE As Integer = 0
    Dim IJP_DATA_STATE_MAXVALUE As Integer = 1
    Dim IJP_DATA_REG_MINVALUE As Integer = 0
    Dim IJP_DATA_REG_MAXVALUE As Integer = 1999
    ' OUTコマンドの値の 最小・最大値
    Dim OUT_DATA_PORT_MINVALUE As Integer = 0
    Dim OUT_DATA_PORT_MAXVALUE As Integer = 55
    Dim OUT_DATA_STATE_MINVALUE As Integer = 0
    Dim OUT_DATA_STATE_MAXVALUE As Integer = 1
    ' OTPコマンドの値の 最小・最大値
    Dim OTP_DATA_PORT_MINVALUE As Integer = 0
    Dim OTP_DATA_PORT_MAXVALUE As Integer = 55
    Dim OTP_DATA_TIME_MINVALUE As Integer = 0
    Dim OTP_DATA_TIME_MAXVALUE As Integer = 65535
    ' RNYコマンドの値の 最小・最大値
    Dim RN_DATA_REG_MINVALUE As Integer = 0
    Dim RN_DATA_REG_MAXVALUE As Integer = 1999
    Dim RN_DATA_WAIT_MINVALUE As Integer = 1
    ''' <summary>
    ''' Minimum and maximum are both 1, so 1 is the only wait value this range accepts.
    ''' </summary>
    Dim RN_DATA_WAIT_MAXVALUE As Integer = 1

#End Region


#Region "Delegate宣言"

#End Region

#Region "Command CheckIng Paste OK/NG question Managed"

    ''' <summary>
    ''' Shared, so the flag it sets is one value for every instance of the form. The SyncLock on
    ''' lockPasteQMng serializes writes with reads made through Get_PasteQuestionMng.
    ''' </summary>
    Public Shared Sub Set_PasteQuestionMng(ByVal iMng As Boolean)
        SyncLock lockPasteQMng
            mPaste_QuestionMng = iMng
        End SyncLock

    End Sub
    ''' <summary>
    ''' Reads under the same lock that Set_PasteQuestionMng takes, so a read never overlaps a write
    ''' from another thread.
    ''' </summary>
    Public Shared Function Get_PasteQuestionMng() As Boolean
        SyncLock lockPasteQMng
            Return mPaste_QuestionMng
        End SyncLock
    End Function
    '
    '
    Dim mCheckError(4, 4000) As Error_CheckStructure
    '
#End Region

#Region "Font/Drawing handle for Control"
    ''' <summary>
    ''' Bound 8000 gives 8001 cell slots.
    ''' </summary>
    Public gFindCell(8000) As DataGridViewCell
#End Region

#Region "Each Axis ColmnuInfo"

    ''' <summary>
    ''' The first fields 1, 2, 4 and 8 are distinct powers of two, one bit each. The second field
    ''' gives a column: 1, 7, then the Z and U command-column constants. The last row holds -1 in
    ''' both fields, unlike every other row.
    ''' </summary>
    Dim gMR440AU_Axis_DgvColumnInfo() As Axis_DgvColumnInfoTBL = { _
            New Axis_DgvColumnInfoTBL(1, 1), _
            New Axis_DgvColumnInfoTBL(2, 7), _
            New Axis_DgvColumnInfoTBL(4, MR440AU_ProgramEdit.DGVCMDCOLUMNS_Z), _
            New Axis_DgvColumnInfoTBL(8, MR440AU_ProgramEdit.DGVCMDCOLUMNS_U), _
            New Axis_DgvColumnInfoTBL(-1, -1) _
}

#End Region
#Region "Program Store infmation of DownLoad and UpLoad"

    ''' <summary>
    ''' Each command's code sits in the top byte, e.g. JMP is &amp;HC1000000 and END is
    ''' &amp;HFF000000. In VB, hex literals from &amp;H80000000 up are Integer values with the sign
    ''' bit set; for example, &amp;HFF000000 is -16777216. The third field is a small count for most
    ''' commands but a grid column constant for MOV, STO and SPD. DCP and "." appear in this table
    ''' but in neither command table above.
    ''' </summary>
    Private gMR440AU_UpLoadDownLoadInfo() As Program_DownLoadUpLoadInfoTBL = { _
New Program_DownLoadUpLoadInfoTBL("INC", &H0, &H2, True, True), _
New Program_DownLoadUpLoadInfoTBL("ABS", &H1000000, &H2, True, True), _
New Program_DownLoadUpLoadInfoTBL("LN2", &H40000000, &H2, True, True), _
New Program_DownLoadUpLoadInfoTBL("LN3", &H48000000, &H2, True, True), _
New Program_DownLoadUpLoadInfoTBL("CW", &H80000000, &H2, True, True), _
New Program_DownLoadUpLoadInfoTBL("CCW", &H81000000, &H2, True, True), _
New Program_DownLoadUpLoadInfoTBL("JMP", &HC1000000, &H3, False, False), _
New Program_DownLoadUpLoadInfoTBL("SUB", &HC2000000, &H3, False, False), _
New Program_DownLoadUpLoadInfoTBL("REP", &HC3000000, &H4, False, False), _
New Program_DownLoadUpLoadInfoTBL("INP", &HC5000000, &H5, False, False), _
New Program_DownLoadUpLoadInfoTBL("IJP", &HC6000000, &H6, False, False), _
New Program_DownLoadUpLoadInfoTBL("OUT", &HC7000000, &H7, False, False), _
New Program_DownLoadUpLoadInfoTBL("OTP", &HC8000000, &H8, False, False), _
New Program_DownLoadUpLoadInfoTBL("CNT", &HC9000000, &H2, False, False), _
New Program_DownLoadUpLoadInfoTBL("DCP", &HCA000000, &H2, False, False), _
New Program_DownLoadUpLoadInfoTBL("TIM", &HCB000000, &H3, False, False), _
New Program_DownLoadUpLoadInfoTBL("RET", &HCD000000, &H1, False, False), _
New Program_DownLoadUpLoadInfoTBL("RNY", &HCE000000, &H9, False, False), _
New Program_DownLoadUpLoadInfoTBL("WTY", &HCF000000, &H1, False, False), _
New Program_DownLoadUpLoadInfoTBL("HOM", &HD0000000, &H1, False, False), _
New Program_DownLoadUpLoadInfoTBL("RNZ", &HD1000000, &H9, False, False), _
New Program_DownLoadUpLoadInfoTBL("RNU", &HD2000000, &H9, False, False), _
New Program_DownLoadUpLoadInfoTBL("WTZ", &HD3000000, &H1, False, False), _
New Program_DownLoadUpLoadInfoTBL("WTU", &HD4000000, &H1, False, False), _
New Program_DownLoadUpLoadInfoTBL("MOV", &HD5000000, DGVTIMCOLUMNS_Y, True, False), _
New Program_DownLoadUpLoadInfoTBL("STO", &HD6000000, DGVCMTCOLUMNS_Y, False, False), _
New Program_DownLoadUpLoadInfoTBL("SPD", &HD7000000, DGVDPULSECOLUMNS_Y, False, False), _
New Program_DownLoadUpLoadInfoTBL("END", &HFF000000, &H1, False, False), _
New Program_DownLoadUpLoadInfoTBL(".", &HC0000000, &H0, False, False) _
}
#End Region

    ''' <summary>
    ''' InitializeComponent must run first so that DGV_Program and the other controls exist before
    ''' the program display is built and before double buffering is applied to the grid.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        KR340AU_Make_ProgramDisplay()
        EnableDoubleBuffering(DGV_Program)
    End Sub

End Class
