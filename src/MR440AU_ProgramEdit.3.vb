Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

#Region "ProgrameEdit的全域變數宣告"
    '===============================================================>

    '程式編輯的寄暫存器 用來放資料 CMD, DATA1, DATA2, DATA3（前端-->後端）

    '-----------------chage 20160810 for al4850 start ---------------------------------
    '結構為(2欄,1000列*MAX_AXIS_DEVICE)   故儲存格(0,0)的外部參考為SelectedCellsInfo(0)
    '儲存格(999, 1)的外部參考為SelectedCellsInfo(1999), index的計算為(<位置> col +  <位置>row * 2)
    '位置欄的計算為 (index Mod 2)= <位置>col; 位置列的計算為 Int(index /2)  =  <位置>row
    '空白的STR的值為DGV_STR_NONE -- "" ; 分隔值為DGV_STR_DIVISION -- "|"  
    '-----------------chage 20160810 for al4850 end  ---------------------------------


    '------------------------------------------------------------ 程式編輯欄位 變數 開頭是Dgv -------
    '工作內容 (Column=8 僅有Z接頭有 不同的地方)
    ' (Column=11 僅有Y, Z 接頭有 不同的地方)




    '------------------------------------------------------- gMR440_DGVCmd(){} (start) -----
    '程式命令的小型DB 這是DB TABLE   ---- 有一個空白表示 未選
    Private gMR440_DGVCmd() As DGV_CMD_StructureTBL = {New DGV_CMD_StructureTBL(""),
                                New DGV_CMD_StructureTBL("ABS"),
                                New DGV_CMD_StructureTBL("INC"),
                                New DGV_CMD_StructureTBL("LN2"),
                                New DGV_CMD_StructureTBL("LN3"),
                                New DGV_CMD_StructureTBL("CW"),
                                New DGV_CMD_StructureTBL("CCW"),
                                New DGV_CMD_StructureTBL("CNT"),
                                New DGV_CMD_StructureTBL("JMP"),
                                New DGV_CMD_StructureTBL("REP"),
                                New DGV_CMD_StructureTBL("INP"),
                                New DGV_CMD_StructureTBL("IJP"),
                                New DGV_CMD_StructureTBL("OUT"),
                                New DGV_CMD_StructureTBL("OTP"),
                                New DGV_CMD_StructureTBL("TIM"),
                                New DGV_CMD_StructureTBL("SUB"),
                                New DGV_CMD_StructureTBL("RET"),
                                New DGV_CMD_StructureTBL("RNY"),
                                New DGV_CMD_StructureTBL("RNZ"),
                                New DGV_CMD_StructureTBL("RNU"),
                                New DGV_CMD_StructureTBL("WTY"),
                                New DGV_CMD_StructureTBL("WTZ"),
                                New DGV_CMD_StructureTBL("WTU"),
                                New DGV_CMD_StructureTBL("HOM"),
                                New DGV_CMD_StructureTBL("MOV"),
                                New DGV_CMD_StructureTBL("STO"),
                                New DGV_CMD_StructureTBL("SPD"),
                                New DGV_CMD_StructureTBL("END"),
                                New DGV_CMD_StructureTBL("---")}
    '------------------------------------------------------- gMR440_DGVCmd(){} (end) -----

    '在程式最前的資料(Commet)  DB表   0立刻值  1實際表的位置(OTP)
    Private gMR440AU_DataOfCmd() As DATAKindOfCMDTBL _
         = {New DATAKindOfCMDTBL("ABS", 1),   '指令(英讀)   一般
            New DATAKindOfCMDTBL("INC", 1),   '指令(英讀)   一般
            New DATAKindOfCMDTBL("LN2", 1),   '指令(英讀)   一般
            New DATAKindOfCMDTBL("LN3", 1),   '指令(英讀)   一般
            New DATAKindOfCMDTBL("CW", 1),  '指令(英讀)  一般
            New DATAKindOfCMDTBL("CCW", 1),  '指令(英讀) 一般
            New DATAKindOfCMDTBL("CNT", 1),  '指令(英讀) 一般
            New DATAKindOfCMDTBL("JMP", 1),  '指令(英讀)
            New DATAKindOfCMDTBL("REP", 7),  '指令(英讀)
            New DATAKindOfCMDTBL("INP", 3),  '指令(英讀)
            New DATAKindOfCMDTBL("IJP", 4),  '指令(英讀)
            New DATAKindOfCMDTBL("OUT", 5),  '指令(英讀)
            New DATAKindOfCMDTBL("OTP", 6),  '指令(英讀)
            New DATAKindOfCMDTBL("TIM", 1),  '指令(英讀)
            New DATAKindOfCMDTBL("SUB", 1),  '指令(英讀)
            New DATAKindOfCMDTBL("RET", 2),  '指令(英讀)
            New DATAKindOfCMDTBL("RNY", 8),
            New DATAKindOfCMDTBL("RNZ", 8),
            New DATAKindOfCMDTBL("RNU", 8),
            New DATAKindOfCMDTBL("WTY", 2),
            New DATAKindOfCMDTBL("WTZ", 2),
            New DATAKindOfCMDTBL("WTU", 2),
            New DATAKindOfCMDTBL("HOM", 2),
            New DATAKindOfCMDTBL("MOV", 1),
            New DATAKindOfCMDTBL("STO", 1),
            New DATAKindOfCMDTBL("SPD", 1),
            New DATAKindOfCMDTBL("END", 2),  '指令(英讀)
            New DATAKindOfCMDTBL("---", 2)} '指令(英讀), 單筆資料儲存的結構 

    '【範圍值】
    '指令
    'ABS 
    'INC 
    'LN2 
    'LN3 
    'CW 
    'CCW 
    'CNT 
    'JMP 
    'SUB 
    'TIM 
    'MOV 
    'STO 
    'SPD 
    'REP--start
    'INP--start
    'IJP 
    'OUT 
    'OTP 
    'RNY....
    '------------------------------------  檢查資料之錯誤訊息--end-------

    '檢查程式編輯資料錯誤的訊息

    'find用(Z)  目前是能找到多少個(最多)
    'dgvColumn分Axis用  這TABLE代表有幾個表(TYPE與 軸的對照表):第一個參數是軸的個數 F-OK, E-分頁, Z-給command, U-給command&data
    '注意: 最後一欄應該都是-1 -1
#Region "種類別的0,1, Columns 及Column寬度的宣告 第一個數字代表第幾軸 第二個代表OK或是 分頁 (Start) -----"
    '注意****** 放大比例是每個的最大值
    Private gMR440AU_Axis_DgvColumnInfo() As Axis_DgvColumnInfoTBL _
        = {New Axis_DgvColumnInfoTBL(1, 1), 'F
           New Axis_DgvColumnInfoTBL(2, 7), 'E
           New Axis_DgvColumnInfoTBL(4, DGVCMDCOLUMNS_Z), 'Z
           New Axis_DgvColumnInfoTBL(8, DGVCMDCOLUMNS_U), 'U
           New Axis_DgvColumnInfoTBL(-1, -1)}
#End Region
    '用來暫時儲存資料 要下載之用
    '動作時比如下載:
    '如果是1個2byte,因上方的byte在PG裡會是bit8~15,
    '所以要將8~15的值左移8bit,然後再跟第一項相加,就會是完整的指令PG值
    Private gMR440AU_UpLoadDownLoadInfo() As Program_DownLoadUpLoadInfoTBL _
            = {New Program_DownLoadUpLoadInfoTBL("INC", &H0, 2, True, True), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("ABS", &H1000000, 2, True, True), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("LN2", &H40000000, 2, True, True), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("LN3", &H48000000, 2, True, True), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("CW", &H80000000, 2, True, True), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("CCW", &H81000000, 2, True, True), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("JMP", &HC1000000, 3, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("SUB", &HC2000000, 3, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("REP", &HC3000000, 4, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("INP", &HC5000000, 5, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("IJP", &HC6000000, 6, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("OUT", &HC7000000, 7, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("OTP", &HC8000000, 8, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("CNT", &HC9000000, 2, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("DCP", &HCA000000, 2, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("TIM", &HCB000000, 3, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("RET", &HCD000000, 1, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("RNY", &HCE000000, 9, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("WTY", &HCF000000, 1, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("HOM", &HD0000000, 1, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("RNZ", &HD1000000, 9, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("RNU", &HD2000000, 9, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("WTZ", &HD3000000, 1, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("WTU", &HD4000000, 1, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("MOV", &HD5000000, DGVTIMCOLUMNS_Y, True, False), '指令(英讀) 
               New Program_DownLoadUpLoadInfoTBL("STO", &HD6000000, DGVCMTCOLUMNS_Y, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("SPD", &HD7000000, DGVDPULSECOLUMNS_Y, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL("END", &HFF000000, 1, False, False), '指令(英讀)
               New Program_DownLoadUpLoadInfoTBL(".", &HC0000000, 0, False, False)}
#End Region

    ''' <summary>
    ''' Only 2000 and 4000 are accepted as the program size. Any other value quietly falls back to
    ''' 2000 instead of raising an error, so gProgramMax is always one of the two modes.
    ''' </summary>
    Public Sub New(ByVal iProgramMax As Integer, Optional ByVal iCommentMng As Boolean = True)
        InitializeComponent()
        If iProgramMax = PROGRAMMAX_MODE1 OrElse iProgramMax = PROGRAMMAX_MODE2 Then
            gProgramMax = iProgramMax
        Else
            gProgramMax = PROGRAMMAX_MODE1
        End If
        mCommentt_Mng = iCommentMng
        ' Step-number targets for JMP, SUB, REP, IJP and RNY/RNZ/RNU are capped at the last step
        ' index. Mode 2 gives 0..3999, and mode 1 keeps 0..1999.
        JMP_DATA_MAXVALUE = gProgramMax - 1
        SUB_DATA_MAXVALUE = gProgramMax - 1
        REP_DATA_REG_MAXVALUE = gProgramMax - 1
        IJP_DATA_REG_MAXVALUE = gProgramMax - 1
        RN_DATA_REG_MAXVALUE = gProgramMax - 1
        ' The command limits are already sized to gProgramMax before the display is built.
        KR340AU_Make_ProgramDisplay()
        ' Double buffering is turned on for the grid after it has been filled for display.
        EnableDoubleBuffering(DGV_Program)
    End Sub

    Private Sub MR440AU_ProgramEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Set_PasteQuestionMng(True)
        CommentFlag = 2
        ' This flips the current setting instead of assigning one, so the result depends on the
        ' designer value. Running it twice would restore the original.
        ControlBox = Not ControlBox
        ' The text box starts at "0" so a numeric value is present before any user input.
        TextBox1.Text = "0"
        ' Setting SelectedIndex to 0 and then 1 needs ComboBox1 to have at least one item and
        ' ComboBox2 at least two. Otherwise ComboBox raises ArgumentOutOfRangeException during
        ' Load.
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 1
        RadioButton1.Checked = True
    End Sub

End Class
