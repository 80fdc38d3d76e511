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
    '------------------------------------------------------- gMR440_DGVCmd(){} (end) -----

    '在程式最前的資料(Commet)  DB表   0立刻值  1實際表的位置(OTP)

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
#End Region
    '用來暫時儲存資料 要下載之用
    '動作時比如下載:
    '如果是1個2byte,因上方的byte在PG裡會是bit8~15,
    '所以要將8~15的值左移8bit,然後再跟第一項相加,就會是完整的指令PG值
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
