Option Strict Off
Option Explicit On

Partial Public Class MR440AU_ParameterMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Evaluated once when the form is constructed, as one more than the repeat count held in
    ''' MR440AU_CommDef (for example 3 gives 4), so a later change to that shared count does not
    ''' reach an existing form.
    ''' </summary>
    Dim mCmdRcvErrRepNum As Integer = MR440AU_CommDef.gCmdRcvErrRepNum + 1
    Dim mSendMSg_Time As Integer = 1
    Dim mDbg_MSg As Integer
    Const mCmdRcvWaitCnt As Integer = 10
    '-------------------------------------------------------------------------------------------------------------------------------
    ' Axis_X_Column  Number Define
    '-------------------------------------------------------------------------------------------------------------------------------
    Const mAxisX_Column As Integer = 1
    ''' <summary>
    ''' Axis columns are numbered 1 to 4, so column 0 is never an axis column.
    ''' </summary>
    Const mAxisY_Column As Integer = 2
    ''' <summary>
    ''' With X at 1, the four axes take consecutive grid columns 1 to 4 in the order X, Y, Z, U,
    ''' which matches the four axis columns counted in the width constants below.
    ''' </summary>
    Const mAxisZ_Column As Integer = 3
    Const mAxisU_Column As Integer = 4

    '--------------------------------------------------------------------------------------------
    ' Positon Information Data Set Variable
    '--------------------------------------------------------------------------------------------
    Public gFw_ParameterMode As Parameter_Mode
    ''' <summary>
    ''' gFw_ParameterMode and gAp_ParameterMode are two separate copies of the same structure. Their
    ''' Mode, HomeSearch and Parameter arrays are only allocated in the constructor, so they cannot
    ''' be indexed from a field initializer.
    ''' </summary>
    Public gAp_ParameterMode As Parameter_Mode

    ''' <summary>
    ''' Maps each Mode-tab kind to its grid row, 0 to 6, in the same order as the gMR440_DGVMode
    ''' labels. The None entry with row -1 ends the table. End_Pulse is shown on this tab, but its
    ''' bit is defined in the MO2 table, not MO1.
    ''' </summary>
    Private gMR440AU_Mode_RowsPosInfo() As ParameteMode_RoswInfoTBL = { '20200315
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Limit_Stop_Mode, 0), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Limit_Active_Level, 1),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Servo_Inposition_Enable, 2), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Servo_Inposition_Level, 3),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Servo_Alarm_Enable, 4), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Servo_Alarm_Level, 5),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.End_Pulse, 6), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.None, -1)}
    ''' <summary>
    ''' Home-search rows run 0 to 11 and follow the gMR440_DGVHSearch label order. DevCounter_Clear
    ''' is shown here on row 11, but its bit (&amp;H40) is defined in the MO1 table, so grid layout
    ''' and register layout are not the same grouping.
    ''' </summary>
    Private gMR440AU_HomeSearch_RowsPosInfo() As ParameteMode_RoswInfoTBL = { '20200315
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.HomeSearch_Mode, 0), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Near_Home_Signal_Level, 1),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Home_Signal_Level, 2), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Z_Signal_Level, 3),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Step1_Enable, 4), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Step1_Speed, 5),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Step2_Enable, 6), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Step2_Speed, 7),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Step3_Enable, 8), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Step3_Speed, 9),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Offset_Speed, 10), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.DevCounter_Clear, 11),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.None, -1)}
    ''' <summary>
    ''' Thirteen parameter rows, 0 to 12. The same kinds appear in the same order in the label,
    ''' command and value-range tables below, so a row added here needs an entry in each of them.
    ''' </summary>
    Private gMR440AU_Parameter_RowsPosInfo() As ParameteMode_RoswInfoTBL = { '20200315
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Speed_Multiplier, 0), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Acceleration_Rate, 1),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Start_Speed, 2), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Drive_Speed1, 3),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Drive_Speed2, 4), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Drive_Speed3, 5),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Drive_Speed4, 6), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Post_Timer1, 7),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Post_Timer2, 8), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.Post_Timer3, 9),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.HomeSearch_LowSpeed, 10), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.HomeSearch_HighSpeed, 11),
        New ParameteMode_RoswInfoTBL(ParameterMode_Kind.HomeSearch_Offset, 12), New ParameteMode_RoswInfoTBL(ParameterMode_Kind.None, -1)}

    ' D/U bit layout of MO1, MO2 and HOS: (Kind, grid value/bits pairs (-1 unused), mask of the field)
    Private gMR440AU_MO1_DUInfo() As ParameteMode_DUInfoTBL = { '20200315
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Limit_Stop_Mode, 0, &H0, 1, &H1, -1, -1, -1, -1, -1, -1, &H1),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Limit_Active_Level, 0, &H0, 1, &H2, -1, -1, -1, -1, -1, -1, &H2),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Servo_Inposition_Enable, 0, &H0, 1, &H4, -1, -1, -1, -1, -1, -1, &H4),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Servo_Inposition_Level, 0, &H0, 1, &H8, -1, -1, -1, -1, -1, -1, &H8),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Servo_Alarm_Enable, 0, &H0, 1, &H10, -1, -1, -1, -1, -1, -1, &H10),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Servo_Alarm_Level, 0, &H0, 1, &H20, -1, -1, -1, -1, -1, -1, &H20),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.DevCounter_Clear, 0, &H0, 1, &H40, -1, -1, -1, -1, -1, -1, &H40),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.None, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, 0)}
    ''' <summary>
    ''' MO1 and MO2 hold only one-bit fields: grid value 0 selects no bits and 1 selects the field's
    ''' mask. For example, Z_Signal_Level set to 1 gives &amp;H4, and all four MO2 fields set to 1
    ''' give &amp;HF.
    ''' </summary>
    Private gMR440AU_MO2_DUInfo() As ParameteMode_DUInfoTBL = { '20200315
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Near_Home_Signal_Level, 0, &H0, 1, &H1, -1, -1, -1, -1, -1, -1, &H1),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Home_Signal_Level, 0, &H0, 1, &H2, -1, -1, -1, -1, -1, -1, &H2),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Z_Signal_Level, 0, &H0, 1, &H4, -1, -1, -1, -1, -1, -1, &H4),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.End_Pulse, 0, &H0, 1, &H8, -1, -1, -1, -1, -1, -1, &H8),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.None, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, 0)}

    ''' <summary>
    ''' HOS mixes two-bit and one-bit fields. HomeSearch_Mode and the Step enables list grid values
    ''' 0, 1 and 2, and their masks (&amp;H3, &amp;HC, &amp;H60, &amp;H300) cover two bits each; the
    ''' value 3 has no entry. For example, HomeSearch_Mode 2, Step1_Enable 1, Step1_Speed 1,
    ''' Step2_Enable 2 and all others 0 select &amp;H2, &amp;H4, &amp;H10 and &amp;H40, which
    ''' together make &amp;H56.
    ''' </summary>
    Private gMR440AU_HOS_DUInfo() As ParameteMode_DUInfoTBL = { '20200315
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.HomeSearch_Mode, 0, &H0, 1, &H1, 2, &H2, -1, -1, -1, -1, &H3),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Step1_Enable, 0, &H0, 1, &H4, 2, &H8, -1, -1, -1, -1, &HC),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Step1_Speed, 0, &H0, 1, &H10, -1, -1, -1, -1, -1, -1, &H10),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Step2_Enable, 0, &H0, 1, &H20, 2, &H40, -1, -1, -1, -1, &H60),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Step2_Speed, 0, &H0, 1, &H80, -1, -1, -1, -1, -1, -1, &H80),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Step3_Enable, 0, &H0, 1, &H100, 2, &H200, -1, -1, -1, -1, &H300),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Step3_Speed, 0, &H0, 1, &H400, -1, -1, -1, -1, -1, -1, &H400),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.Offset_Speed, 0, &H0, 1, &H800, -1, -1, -1, -1, -1, -1, &H800),
        New ParameteMode_DUInfoTBL(ParameterMode_Kind.None, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, 0)}

    ' Grid View  Control Define Value Set
    Public Const DGVModeItemWidth As Integer = 180
    ''' <summary>
    ''' Item column 180 plus four axis columns of 80 gives 500 pixels, which fits the 510-pixel
    ''' width of DGV_Mode; wider columns need a wider grid.
    ''' </summary>
    Public Const DGVModeAxisWidth As Integer = 80
    ''' <summary>
    ''' DGV_Hsearch is 602 pixels wide, so its 180 + 4 × 80 = 500 pixels of columns fit with room to
    ''' spare.
    ''' </summary>
    Public Const DGVHSearchItemWidth As Integer = 180
    Public Const DGVHSearchAxisWidth As Integer = 80
    ''' <summary>
    ''' DGV_Parameter uses the same 500 pixels of columns and keeps its scroll bars, unlike the
    ''' other two grids.
    ''' </summary>
    Public Const DGVParameterItemWidth As Integer = 180
    Public Const DGVParameterAxisWidth As Integer = 80
    Public Const DGVCMB_DDWidth As Integer = 33
    Public Const DGVCMB_DDItems As Integer = 2
    ' Grid View Combo Control Define Structure Instance Creation
    Dim gMR440_DGVStopkind() As DGV_CMB_StructureTBL = {New DGV_CMB_StructureTBL(Stop_Mode.Instant, "Instant"), New DGV_CMB_StructureTBL(Stop_Mode.Slow, "Slow"), New DGV_CMB_StructureTBL(0, "")}
    ''' <summary>
    ''' Like every combo table here, this one ends with an entry of value 0 and empty text, in the
    ''' same way the row tables end with None.
    ''' </summary>
    Dim gMR440_DGVLevel() As DGV_CMB_StructureTBL = {New DGV_CMB_StructureTBL(Signal_Level.Low, "Low"), New DGV_CMB_StructureTBL(Signal_Level.High, "High"), New DGV_CMB_StructureTBL(0, "")}
    ''' <summary>
    ''' Two choices, matching the one-bit enable fields of MO1, whose grid values are 0 or 1.
    ''' </summary>
    Dim gMR440_DGVEnable() As DGV_CMB_StructureTBL = {New DGV_CMB_StructureTBL(Mng_Set.Disable, "Disable"), New DGV_CMB_StructureTBL(Mng_Set.Enable, "Enable"), New DGV_CMB_StructureTBL(0, "")} '20201002
    ''' <summary>
    ''' Seven labels plus an empty terminator, one for each row 0 to 6 of gMR440AU_Mode_RowsPosInfo
    ''' and in the same order.
    ''' </summary>
    Dim gMR440_DGVMode() As DGV_Label_StructureTBL = {New DGV_Label_StructureTBL("Limit Stop Mode"), New DGV_Label_StructureTBL("Limit Active Level"),
        New DGV_Label_StructureTBL("Inposition Enable"), New DGV_Label_StructureTBL("Inposition Level"), New DGV_Label_StructureTBL("Servo Alarm Enable"),
        New DGV_Label_StructureTBL("Servo Alarm Level"), New DGV_Label_StructureTBL("End Pulse"), New DGV_Label_StructureTBL("")}
    ''' <summary>
    ''' Three choices, the same count as the grid values 0 to 2 that the HOS table lists for
    ''' HomeSearch_Mode.
    ''' </summary>
    Dim gMR440_DGVHMode() As DGV_CMB_StructureTBL = {New DGV_CMB_StructureTBL(HMode.HOM1, "HOM1"), New DGV_CMB_StructureTBL(HMode.HOM2, "HOM2"), New DGV_CMB_StructureTBL(HMode.HOM3, "HOM3"), New DGV_CMB_StructureTBL(0, "")}
    ''' <summary>
    ''' Three choices, matching the three grid values 0 to 2 listed for each Step enable field in
    ''' the HOS table.
    ''' </summary>
    Dim gMR440_DGVHEnable() As DGV_CMB_StructureTBL = {New DGV_CMB_StructureTBL(HMng_Set.Disable, "Disable"), New DGV_CMB_StructureTBL(HMng_Set.Dir_M, "Dir -"), New DGV_CMB_StructureTBL(HMng_Set.Dir_P, "Dir +"), New DGV_CMB_StructureTBL(0, "")}  '20201005
    ''' <summary>
    ''' Two choices, matching the one-bit Step speed fields of HOS.
    ''' </summary>
    Dim gMR440_DGVHSpeedLevel() As DGV_CMB_StructureTBL = {New DGV_CMB_StructureTBL(HSpeed.Low, "Low"), New DGV_CMB_StructureTBL(HSpeed.High, "High"), New DGV_CMB_StructureTBL(0, "")}  '20200327
    ''' <summary>
    ''' Twelve labels plus an empty terminator, in the row order 0 to 11 of
    ''' gMR440AU_HomeSearch_RowsPosInfo.
    ''' </summary>
    Dim gMR440_DGVHSearch() As DGV_Label_StructureTBL = {New DGV_Label_StructureTBL("Home Search Mode"), New DGV_Label_StructureTBL("Near Home Level"),
        New DGV_Label_StructureTBL("Home Level"), New DGV_Label_StructureTBL("Z Phase Level"), New DGV_Label_StructureTBL("Step1 Enable"),
        New DGV_Label_StructureTBL("Step1 Speed"), New DGV_Label_StructureTBL("Step2 Enable"), New DGV_Label_StructureTBL("Step2 Speed"),
        New DGV_Label_StructureTBL("Step3 Enable"), New DGV_Label_StructureTBL("Step3 Speed"), New DGV_Label_StructureTBL("Offset Speed"),
        New DGV_Label_StructureTBL("DevCounter Clear"), New DGV_Label_StructureTBL("")}
    ''' <summary>
    ''' Thirteen labels plus an empty terminator, in the row order 0 to 12 of
    ''' gMR440AU_Parameter_RowsPosInfo.
    ''' </summary>
    Dim gMR440_DGVParameter() As DGV_Label_StructureTBL = {New DGV_Label_StructureTBL("Speed Multiplier"), New DGV_Label_StructureTBL("Acceleration Rate"),
        New DGV_Label_StructureTBL("Start Speed"), New DGV_Label_StructureTBL("Drive Speed1"), New DGV_Label_StructureTBL("Drive Speed2"),
        New DGV_Label_StructureTBL("Drive Speed3"), New DGV_Label_StructureTBL("Drive Speed4"), New DGV_Label_StructureTBL("Post Timer1"),
        New DGV_Label_StructureTBL("Post Timer2"), New DGV_Label_StructureTBL("Post Timer3"), New DGV_Label_StructureTBL("HSearch Low Speed"),
        New DGV_Label_StructureTBL("HSearch High Speed"), New DGV_Label_StructureTBL("HSearch Offset"), New DGV_Label_StructureTBL("")}
    '20201009 start
    '------- Send Command Receive OK Never Receive  Manage ----------------------------------------
    '----Message Iuput Manage
    Public Shared ParamSendMng_Flag As Boolean
    ''' <summary>
    ''' Shared like the flag above, so this state is common to all instances of the form and is not
    ''' reset when a new one opens.
    ''' </summary>
    Public Shared ParamSendMng_Str As String
    '20201009 end
    '------- Send  Manage KeyValue Instance Create
    Private EndCode As String = vbCr

    '-----------------------------------------------------------
    '   Struct Instance Parameter Value Create
    '-----------------------------------------------------------
    Public mPM_Mode(4) As Mode
    ''' <summary>
    ''' Upper bound 4 gives five elements, indices 0 to 4. This is the same size the constructor
    ''' gives the matching arrays inside gFw_ParameterMode and gAp_ParameterMode.
    ''' </summary>
    Public mPM_HomeSearch(4) As HomeSearch
    Public mPM_Parameter(4) As Parameter

    ''' <summary>
    ''' Pairs each parameter kind with a three-letter command name, in parameter-row order. The None
    ''' entry with an empty name ends the table.
    ''' </summary>
    Private gMR440AU_Parameter_CmdInfo() As ParameteMode_ParamCmdTBL = {
        New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Speed_Multiplier, "RAT"), New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Acceleration_Rate, "ACS"),
        New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Start_Speed, "DRS"), New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Drive_Speed1, "DR1"),
        New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Drive_Speed2, "DR2"), New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Drive_Speed3, "DR3"),
        New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Drive_Speed4, "DR4"), New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Post_Timer1, "TM1"),
        New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Post_Timer2, "TM2"), New ParameteMode_ParamCmdTBL(ParameterMode_Kind.Post_Timer3, "TM3"),
        New ParameteMode_ParamCmdTBL(ParameterMode_Kind.HomeSearch_LowSpeed, "OG1"), New ParameteMode_ParamCmdTBL(ParameterMode_Kind.HomeSearch_HighSpeed, "OG2"),
        New ParameteMode_ParamCmdTBL(ParameterMode_Kind.HomeSearch_Offset, "OFS"), New ParameteMode_ParamCmdTBL(ParameterMode_Kind.None, "")}
    ''' <summary>
    ''' Integer code lists, each ended by 0. MODE holds 11 codes before its 0.
    ''' </summary>
    Public gMR440AU_File_MODE() As Integer = {&H1, &H2, &H3, &H4, &H5, &H6, &HA1, &HA2, &HA3, &H7, &HE0, 0}
    ''' <summary>
    ''' Sixteen codes before the closing 0: the 12 consecutive values &amp;H8 to &amp;H13, then the
    ''' same &amp;HE0 value four times.
    ''' </summary>
    Public gMR440AU_File_HOM() As Integer = {&H8, &H9, &HA, &HB, &HC, &HD, &HE, &HF, &H10, &H11, &H12, &H13, &HE0, &HE0, &HE0, &HE0, 0}
    ''' <summary>
    ''' Thirteen consecutive codes, &amp;H14 to &amp;H20, one for each of the 13 parameter rows.
    ''' </summary>
    Public gMR440AU_File_PARAM() As Integer = {&H14, &H15, &H16, &H17, &H18, &H19, &H1A, &H1B, &H1C, &H1D, &H1E, &H1F, &H20, 0}

    ''' <summary>
    ''' For each parameter kind, this gives its row, the minimum and maximum allowed values, and a
    ''' range text. For example, the timers allow 1 to &amp;HFFFF (65535). HomeSearch_Offset allows
    ''' -8388608 to 8388607, which is -2^23 to 2^23-1, the signed 24-bit range; it is the only entry
    ''' that both accepts values below 1 and has an empty range text.
    ''' </summary>
    Private gMR440AU_Parameter_ValueInfo() As Paramete_InputDescriptionTBL = {
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Speed_Multiplier, 0, 1, 500, "1 ～ 500", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Acceleration_Rate, 1, 1, 8000, "1 ～ 8000", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Start_Speed, 2, 1, 8000, "1 ～ 8000", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Drive_Speed1, 3, 1, 8000, "1 ～ 8000", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Drive_Speed2, 4, 1, 8000, "1 ～ 8000", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Drive_Speed3, 5, 1, 8000, "1 ～ 8000", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Drive_Speed4, 6, 1, 8000, "1 ～ 8000", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Post_Timer1, 7, 1, &HFFFF, "1 ～ 65535", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Post_Timer2, 8, 1, &HFFFF, "1 ～ 65535", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.Post_Timer3, 9, 1, &HFFFF, "1 ～ 65535", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.HomeSearch_LowSpeed, 10, 1, 8000, "1 ～ 8000", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.HomeSearch_HighSpeed, 11, 1, 8000, "1 ～ 8000", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.HomeSearch_Offset, 12, -8388608, 8388607, "", "", "", ""),
        New Paramete_InputDescriptionTBL(ParameterMode_Kind.None, -1, 0, 0, "", "", "", "")}
    ' Initial Value Set
    Public Shared mInitValue_Limit_Stop_Mode As Integer = 0
    ''' <summary>
    ''' These defaults are Shared fields, not constants, so a change made at run time applies to
    ''' every instance of the form and lasts after it closes.
    ''' </summary>
    Public Shared mInitValue_Limit_Active_Level As Integer = 0
    Public Shared mInitValue_Servo_Inposition_Enable As Integer = 0
    Public Shared mInitValue_Servo_Inposition_Level As Integer = 0
    Public Shared mInitValue_Servo_Alarm_Enable As Integer = 0
    Public Shared mInitValue_Servo_Alarm_Level As Integer = 0
    Public Shared mInitValue_End_Pulse As Integer = 0
    ''' <summary>
    ''' Default 2 is the highest HomeSearch_Mode grid value listed in the HOS table.
    ''' </summary>
    Public Shared mInitValue_HomeSearch_Mode As Integer = 2
    Public Shared mInitValue_Near_Home_Signal_Level As Integer = 0
    Public Shared mInitValue_Home_Signal_Level As Integer = 0
    Public Shared mInitValue_Z_Signal_Level As Integer = 0
    ''' <summary>
    ''' Step1_Enable defaults to 1 and Step2_Enable to 2, so the two steps start with different
    ''' settings, while Step3 starts at 0.
    ''' </summary>
    Public Shared mInitValue_Step1_Enable As Integer = 1
    Public Shared mInitValue_Step1_Speed As Integer = 1
    Public Shared mInitValue_Step2_Enable As Integer = 2
    Public Shared mInitValue_Step2_Speed As Integer = 0
    Public Shared mInitValue_Step3_Enable As Integer = 0
    Public Shared mInitValue_Step3_Speed As Integer = 0
    Public Shared mInitValue_Offset_Speed As Integer = 0
    Public Shared mInitValue_DevCounter_Clear As Integer = 0
    ''' <summary>
    ''' Each parameter default lies inside its range in gMR440AU_Parameter_ValueInfo. For example,
    ''' Speed_Multiplier 10 falls within 1 to 500.
    ''' </summary>
    Public Shared mInitValue_Speed_Multiplier As Integer = 10
    Public Shared mInitValue_Acceleration_Rate As Integer = 400
    Public Shared mInitValue_Start_Speed As Integer = 50
    Public Shared mInitValue_Drive_Speed1 As Integer = 10
    Public Shared mInitValue_Drive_Speed2 As Integer = 100
    Public Shared mInitValue_Drive_Speed3 As Integer = 1000
    ''' <summary>
    ''' Equal to the 8000 maximum allowed for Drive_Speed4.
    ''' </summary>
    Public Shared mInitValue_Drive_Speed4 As Integer = 8000
    ''' <summary>
    ''' The three timer defaults, 10, 100 and 1000, are well inside the 1 to 65535 range.
    ''' </summary>
    Public Shared mInitValue_Post_Timer1 As Integer = 10
    Public Shared mInitValue_Post_Timer2 As Integer = 100
    Public Shared mInitValue_Post_Timer3 As Integer = 1000
    Public Shared mInitValue_HomeSearch_LowSpeed As Integer = 20
    ''' <summary>
    ''' Inside the 1 to 8000 range for HomeSearch_HighSpeed, and above the 20 default for the low
    ''' speed.
    ''' </summary>
    Public Shared mInitValue_HomeSearch_HighSpeed As Integer = 1000
    ''' <summary>
    ''' This is the only default held as Double; all the others are Integer.
    ''' </summary>
    Public Shared mInitValue_HomeSearch_Offset As Double = 100.0
    ''' <summary>
    ''' Being Shared, the same object is seen by every instance of the form.
    ''' </summary>
    Public Shared lockParamFlag As New Object

    ''' <summary>
    ''' Builds the window and its grids at construction: Main writes the grids (offline init, upload)
    ''' before the window is first shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' ReDim without Preserve gives each array five empty elements, indices 0 to 4. It runs
        ' after InitializeComponent but before the grid builders below.
        ReDim gFw_ParameterMode.Mode(4), gFw_ParameterMode.HomeSearch(4), gFw_ParameterMode.Parameter(4)
        ReDim gAp_ParameterMode.Mode(4), gAp_ParameterMode.HomeSearch(4), gAp_ParameterMode.Parameter(4)
        ' These captions replace the designer's TabPage1, TabPage2 and TabPage3 text.
        TabPage_Mode.Text = "Mode"
        TabPage_HSearch.Text = "HSearch"
        TabPage_Param.Text = "Parameter"
        ' Made now: Mono makes it at the first combo editor and then re-binds the grids, which
        ' drops the cell being edited.
        BindingContext = New BindingContext()
        ' All three grids are first built by their Make routines, and only then are the three
        ' DGVSetting routines applied, in the same Mode, HSearch, Parameter order.
        KR340AU_Make_ModeDisplay()
        KR340AU_Make_HSearchDisplay()
        KR340AU_Make_ParameterDisplay()
        KR340AU_ModeDisplay_DGVSetting()
        KR340AU_HSearchDisplay_DGVSetting()
        KR340AU_ParameterDisplay_DGVSetting()
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a form instance. Writing the flag and the reply string
    ''' under lockParamFlag means Get_ParamFlag never pairs a new flag with an old string.
    ''' </summary>
    Public Shared Sub Set_ParamFlag(ByVal iset_state As Boolean, ByVal iRcvStr As String)
        SyncLock lockParamFlag
            ' Both fields are assigned inside the same lock, so the order of these two lines does
            ' not matter to readers that also take the lock.
            ParamSendMng_Flag = iset_state
            ParamSendMng_Str = iRcvStr
        End SyncLock
    End Sub
    ''' <summary>
    ''' Flag and reply string are read under one lock so they always belong to the same reply.
    ''' </summary>
    Public Shared Function Get_ParamFlag(ByRef oRcvStr As String) As Boolean
        ' Copied inside the lock and returned after release, so the lock is held only for the two
        ' reads.
        Dim ret_flag As Boolean

        SyncLock lockParamFlag
            oRcvStr = ParamSendMng_Str
            ret_flag = ParamSendMng_Flag
        End SyncLock

        Return ret_flag

    End Function

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Form dispose run even if disposing the components throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components
            ' must not be touched; components is also Nothing if InitializeComponent never ran.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tab_ParameterMode = New System.Windows.Forms.TabControl()
        Me.TabPage_Mode = New System.Windows.Forms.TabPage()
        Me.DGV_Mode = New System.Windows.Forms.DataGridView()
        Me.TabPage_HSearch = New System.Windows.Forms.TabPage()
        Me.DGV_Hsearch = New System.Windows.Forms.DataGridView()
        Me.TabPage_Param = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Disp_Parameter_Value = New System.Windows.Forms.Label()
        Me.DGV_Parameter = New System.Windows.Forms.DataGridView()
        Me.Btn_Exit = New System.Windows.Forms.Button()
        Me.ItemCheck_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Dbg_Msg = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.Tab_ParameterMode.SuspendLayout()
        Me.TabPage_Mode.SuspendLayout()
        CType(Me.DGV_Mode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_HSearch.SuspendLayout()
        CType(Me.DGV_Hsearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Param.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DGV_Parameter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.DownLoadToolStripMenuItem, Me.UpLoadToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(555, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        Me.FileToolStripMenuItem.Visible = False
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'DownLoadToolStripMenuItem
        '
        Me.DownLoadToolStripMenuItem.Name = "DownLoadToolStripMenuItem"
        Me.DownLoadToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.DownLoadToolStripMenuItem.Text = "DownLoad"
        '
        'UpLoadToolStripMenuItem
        '
        Me.UpLoadToolStripMenuItem.Name = "UpLoadToolStripMenuItem"
        Me.UpLoadToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.UpLoadToolStripMenuItem.Text = "UpLoad"
        '
        'Tab_ParameterMode
        '
        Me.Tab_ParameterMode.Controls.Add(Me.TabPage_Mode)
        Me.Tab_ParameterMode.Controls.Add(Me.TabPage_HSearch)
        Me.Tab_ParameterMode.Controls.Add(Me.TabPage_Param)
        Me.Tab_ParameterMode.Location = New System.Drawing.Point(22, 27)
        Me.Tab_ParameterMode.Name = "Tab_ParameterMode"
        Me.Tab_ParameterMode.SelectedIndex = 0
        Me.Tab_ParameterMode.Size = New System.Drawing.Size(522, 403)
        Me.Tab_ParameterMode.TabIndex = 1
        '
        'TabPage_Mode
        '
        Me.TabPage_Mode.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Mode.Controls.Add(Me.DGV_Mode)
        Me.TabPage_Mode.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Mode.Name = "TabPage_Mode"
        Me.TabPage_Mode.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Mode.Size = New System.Drawing.Size(514, 377)
        Me.TabPage_Mode.TabIndex = 0
        Me.TabPage_Mode.Text = "TabPage1"
        '
        'DGV_Mode
        '
        Me.DGV_Mode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Mode.Location = New System.Drawing.Point(5, 4)
        Me.DGV_Mode.Name = "DGV_Mode"
        Me.DGV_Mode.RowTemplate.Height = 21
        Me.DGV_Mode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV_Mode.Size = New System.Drawing.Size(510, 174)
        Me.DGV_Mode.TabIndex = 0
        '
        'TabPage_HSearch
        '
        Me.TabPage_HSearch.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_HSearch.Controls.Add(Me.DGV_Hsearch)
        Me.TabPage_HSearch.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_HSearch.Name = "TabPage_HSearch"
        Me.TabPage_HSearch.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_HSearch.Size = New System.Drawing.Size(514, 377)
        Me.TabPage_HSearch.TabIndex = 1
        Me.TabPage_HSearch.Text = "TabPage2"
        '
        'DGV_Hsearch
        '
        Me.DGV_Hsearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Hsearch.Location = New System.Drawing.Point(2, 3)
        Me.DGV_Hsearch.Name = "DGV_Hsearch"
        Me.DGV_Hsearch.RowTemplate.Height = 21
        Me.DGV_Hsearch.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV_Hsearch.Size = New System.Drawing.Size(602, 326)
        Me.DGV_Hsearch.TabIndex = 0
        '
        'TabPage_Param
        '
        Me.TabPage_Param.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Param.Controls.Add(Me.GroupBox1)
        Me.TabPage_Param.Controls.Add(Me.DGV_Parameter)
        Me.TabPage_Param.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Param.Name = "TabPage_Param"
        Me.TabPage_Param.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Param.Size = New System.Drawing.Size(514, 377)
        Me.TabPage_Param.TabIndex = 2
        Me.TabPage_Param.Text = "TabPage3"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Disp_Parameter_Value)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 300)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(501, 74)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Value"
        '
        'Disp_Parameter_Value
        '
        Me.Disp_Parameter_Value.Location = New System.Drawing.Point(23, 28)
        Me.Disp_Parameter_Value.Name = "Disp_Parameter_Value"
        Me.Disp_Parameter_Value.Size = New System.Drawing.Size(234, 31)
        Me.Disp_Parameter_Value.TabIndex = 0
        '
        'DGV_Parameter
        '
        Me.DGV_Parameter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Parameter.Location = New System.Drawing.Point(3, 3)
        Me.DGV_Parameter.Name = "DGV_Parameter"
        Me.DGV_Parameter.RowTemplate.Height = 21
        Me.DGV_Parameter.Size = New System.Drawing.Size(600, 217)
        Me.DGV_Parameter.TabIndex = 0
        '
        'Btn_Exit
        '
        Me.Btn_Exit.Location = New System.Drawing.Point(432, 436)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.Size = New System.Drawing.Size(112, 27)
        Me.Btn_Exit.TabIndex = 2
        Me.Btn_Exit.Text = "Exit"
        Me.Btn_Exit.UseVisualStyleBackColor = True
        '
        'Dbg_Msg
        '
        Me.Dbg_Msg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Dbg_Msg.Location = New System.Drawing.Point(20, 444)
        Me.Dbg_Msg.Name = "Dbg_Msg"
        Me.Dbg_Msg.Size = New System.Drawing.Size(378, 18)
        Me.Dbg_Msg.TabIndex = 3
        Me.Dbg_Msg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Dbg_Msg.Visible = False
        '
        'MR440AU_ParameterMode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(555, 468)
        Me.Controls.Add(Me.Dbg_Msg)
        Me.Controls.Add(Me.Btn_Exit)
        Me.Controls.Add(Me.Tab_ParameterMode)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_ParameterMode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU Parameter/Mode"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Tab_ParameterMode.ResumeLayout(False)
        Me.TabPage_Mode.ResumeLayout(False)
        CType(Me.DGV_Mode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_HSearch.ResumeLayout(False)
        CType(Me.DGV_Hsearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Param.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DGV_Parameter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' The menu strip holds the File, DownLoad and UpLoad items. File starts hidden, so only
    ''' DownLoad and UpLoad show at first.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' The File menu starts hidden in InitializeComponent, so Open and Save are not reachable from
    ''' the menu unless it is shown at run time.
    ''' </summary>
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownLoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpLoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The pages are added in the order Mode, HSearch, Parameter, and SelectedIndex 0 opens the
    ''' Mode tab first.
    ''' </summary>
    Friend WithEvents Tab_ParameterMode As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Mode As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_HSearch As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Param As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Sits at the bottom right, below the tab control.
    ''' </summary>
    Friend WithEvents Btn_Exit As System.Windows.Forms.Button
    ''' <summary>
    ''' DGV_Mode and DGV_Hsearch are created with no scroll bars, so every row and column must fit
    ''' inside the grid; DGV_Parameter keeps the default scroll bars.
    ''' </summary>
    Friend WithEvents DGV_Mode As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_Hsearch As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_Parameter As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Sits inside GroupBox1, captioned "Value", at the bottom of the Parameter tab, below
    ''' DGV_Parameter.
    ''' </summary>
    Friend WithEvents Disp_Parameter_Value As System.Windows.Forms.Label
    ''' <summary>
    ''' The timer is created with Me.components, so disposing the components disposes the timer as
    ''' well.
    ''' </summary>
    Friend WithEvents ItemCheck_Timer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Starts hidden, with a fixed single border, to the left of Btn_Exit.
    ''' </summary>
    Friend WithEvents Dbg_Msg As System.Windows.Forms.Label
End Class
