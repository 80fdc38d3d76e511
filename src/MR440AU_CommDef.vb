''' <summary>
''' Shared definitions and state for a four-axis controller reached over a serial port, with static
''' helpers that gate operator requests and poll the device. Axes X, Y, Z and U are stored at
''' indices 1 to 4 of gMR440AU_Drive_Axis and gMR440AU_Prg_Axis, and the whole-application state is
''' kept in gMR440AU_Running_Mng. Check_OperationExe_MR440AU reads these three to accept or refuse a
''' RunningReq code, returning a Ret_RunningReq value. Check_DriveState and Check_ProgramState raise
''' SendMng_Flag, send "INR XYZU" through producer on gMR440AU_Select.gSerialPort, and decode
''' hexadecimal status from the reply. The remaining members are lock-guarded shared values, tag
''' tables and arrays for the operation-history CSV, signal-name arrays filled by
''' Set_SignaleDefName, and file dialogs that update gCSVFilePath and gCSVFileName.
''' </summary>
Public Class MR440AU_CommDef

    Public Const Jpn_Language As String = "Jpn"
    Public Const PJpn_Language As String = "PJpn"
    Public Const Eng_Language As String = "Eng"

    ''' <summary>
    ''' Fixed to Jpn_Language. Because it is a Const, its value is compiled into every place that
    ''' reads it, so changing the language means rebuilding those callers as well.
    ''' </summary>
    Public Const Language As String = Jpn_Language

    ' ModuleKindDef
    Public Structure MR440AU_SlctlistStructure
        Public Model As Integer
        Public Mode As Integer
        ''' <summary>
        ''' Ver, Rel, SWNo, ComNo and Speed are held as text, while Model, Mode and BaudRate are
        ''' integers. The Model and Mode enums below supply values that fit the integer fields.
        ''' </summary>
        Public Ver As String
        Public Rel As String
        Public SWNo As String
        Public ComNo As String
        Public BaudRate As Integer
        Public Speed As String
        ''' <summary>
        ''' Check_DriveState and Check_ProgramState read IsOpen on this port through gMR440AU_Select
        ''' before sending anything. If the field is still Nothing, that read throws a
        ''' NullReferenceException instead of returning a status code.
        ''' </summary>
        Public gSerialPort As System.IO.Ports.SerialPort
    End Structure

    ''' <summary>
    ''' A row in the operation-history tag tables below. Kind holds an OperationHistory code, or -1
    ''' on the closing row. Tag holds a bracketed header or an empty string. Axis is 0 for a single
    ''' value and Axis_Num for a value kept per axis.
    ''' </summary>
    Public Structure MR440AU_OpeHisInfo_ClassTBL
        Public Kind As Integer
        Public Tag As String
        Public Axis As Integer
        ''' <summary>
        ''' Sets all three fields in one call, which lets the shared table initialisers below build
        ''' each row inline as an array element.
        ''' </summary>
        Public Sub New(ByVal iKind As Integer, ByVal iTag As String, ByVal iAxis As Integer)
            Kind = iKind
            Tag = iTag
            Axis = iAxis
        End Sub
    End Structure

    ''' <summary>
    ''' BefSlct and Slct hold two selection values for an axis's scale. ValueOf1Pulse is an array
    ''' that starts as Nothing, so it must be allocated before any index is written.
    ''' </summary>
    Public Structure MR440AU_ScaleStructure
        Public BefSlct As Integer
        Public Slct As Integer
        Public ValueOf1Pulse() As Double
    End Structure

    ''' <summary>
    ''' The MR440AU_OpeHisInfo_* structures mirror the sections of the operation-history CSV. Their
    ''' array fields start as Nothing until code elsewhere allocates them, normally sized by
    ''' Axis_Num.
    ''' </summary>
    Public Structure MR440AU_OpeHisInfo_MainComInfo
        Public SW As Integer
        Public COM As Integer
        Public COMSpeed As Integer
    End Structure

    Public Structure MR440AU_OpeHisInfo_MainSpeedMode
        Public AxisSlct As Integer
        Public SpeedSlct() As Integer
        Public SpeedUpDown() As Integer
    End Structure

    Public Structure MR440AU_OpeHisInfo_MainHomeSearch
        Public HAxisSlct() As Integer
    End Structure

    Public Structure MR440AU_OpeHisInfo_MainJog
        Public JogMode As Integer
        Public JogPreset() As Double
        Public JogSpeed() As Integer
    End Structure

    Public Structure MR440AU_OpeHisInfo_MainIndexProgram
        Public IdxPrgMode As Integer
        Public IdxPrgReg As Integer
        Public IdxPrgAxisSlct() As Integer
        Public IdxPrgStop() As Integer
    End Structure

    Public Structure MR440AU_OpeHisInfo_UnitKind
        Public Slct() As Integer
    End Structure

    Public Structure MR440AU_OpeHisInfo_UnitValue
        Public pulse() As Double
        Public mm() As Double
        Public um() As Double
        Public inch() As Double
    End Structure

    Public Structure MR440AU_OpeHisInfo_InputAxis
        Public Lmtp() As String
        Public Lmtm() As String
        Public Nhome() As String
        Public Home() As String
        Public Ecz() As String
        Public Inpos() As String
        Public Alarm() As String
    End Structure

    Public Structure MR440AU_OpeHisInfo_OutputAxis
        Public Out0() As String
        Public Out1() As String
    End Structure

    ''' <summary>
    ''' Sixteen external inputs are stored as separate named fields instead of an array. Their row
    ''' codes run from OperationHistory.Inp0 to Inp15, and their display names come from
    ''' SignalDefName_InOutExInput_Inp.
    ''' </summary>
    Public Structure MR440AU_OpeHisInfo_ExInput
        Public Inp0 As String
        Public Inp1 As String
        Public Inp2 As String
        Public Inp3 As String
        Public Inp4 As String
        Public Inp5 As String
        Public Inp6 As String
        Public Inp7 As String
        Public Inp8 As String
        Public Inp9 As String
        Public Inp10 As String
        Public Inp11 As String
        Public Inp12 As String
        Public Inp13 As String
        Public Inp14 As String
        Public Inp15 As String
    End Structure

    Public Structure MR440AU_OpeHisInfo_ExOutput
        Public Outp0 As String
        Public Outp1 As String
        Public Outp2 As String
        Public Outp3 As String
        Public Outp4 As String
        Public Outp5 As String
        Public Outp6 As String
        Public Outp7 As String
        Public Outp8 As String
        Public Outp9 As String
        Public Outp10 As String
        Public Outp11 As String
        Public Outp12 As String
        Public Outp13 As String
        Public Outp14 As String
        Public Outp15 As String
    End Structure

    ''' <summary>
    ''' Upload/download settings for one axis as stored in the operation history: a mode plus a
    ''' start and end register. MR440AU_ProgramEdit_DULoadInfo adds a Run flag and a ResultREG for
    ''' the live transfer.
    ''' </summary>
    Public Structure MR440AU_DULoad_OpeHisInfo
        Public Mode As Integer
        Public StartREG As Integer
        Public EndREG As Integer
        Public CmmntMng As Boolean
    End Structure

    Public Structure MR440AU_ProgramEdit_DULoadInfo
        Public Run As Boolean
        Public StartREG As Integer
        Public EndREG As Integer
        Public ResultREG As Integer
        Public CmmntMng As Boolean
    End Structure

    ''' <summary>
    ''' NONE = 0 is the default of an uninitialised integer. A zero Model or Mode in
    ''' MR440AU_SlctlistStructure therefore reads as "not chosen".
    ''' </summary>
    Public Enum Model
        NONE = 0
        KR340AU
        MR440AU
    End Enum

    Public Enum Mode
        NONE = 0
        MR440AU_2000
        MR440AU_4000
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so a zeroed integer does not match All, Slct or None.
    ''' </summary>
    Public Enum UpLoadDownLoad_Mode
        All = 1
        Slct
        None
    End Enum

    ''' <summary>
    ''' Speed-mode selectors run from 1 to 5 as plain integers, not as bit flags.
    ''' </summary>
    Public Const SpeedMode_1 As Integer = 1
    Public Const SpeedMode_2 As Integer = 2
    Public Const SpeedMode_3 As Integer = 3
    Public Const SpeedMode_4 As Integer = 4
    Public Const SpeedMode_5 As Integer = 5

    ''' <summary>
    ''' Each Stop value is its Run value shifted left four bits, for example Run_HOMDrive 2 becomes
    ''' Stop_HOMDrive 32. Drive checks in this class compare against Drive_None (0), Run_JogDrive
    ''' and Run_HOMDrive.
    ''' </summary>
    Public Enum Axis_DriveStatus
        Drive_None = 0
        Run_JogDrive = 1
        Stop_JogDrive = 16
        Run_HOMDrive = 2
        Stop_HOMDrive = 32
        Run_OtherDrive = 4
        Stop_OtherDrive = 64
    End Enum

    ''' <summary>
    ''' Single-bit axis flags that combine with Or. ALL = &amp;HF is X|Y|Z|U. Check_DriveState tests
    ''' the same 1, 2, 4, 8 bits in its iCheckAxis argument.
    ''' </summary>
    Public Enum Axis
        NONE = 0
        X = &H1
        Y = &H2
        Z = &H4
        U = &H8
        ALL = &HF
    End Enum

    ''' <summary>
    ''' Most codes are a kind in the upper bits plus an Axis bit in the low nibble. For example,
    ''' Req_HOMDriveZ = &amp;H6004 splits into kind &amp;H6000 and axis Z = 4. mJudge_ReqKind
    ''' (&amp;HFFF0) strips the axis bit so that Check_OperationExe_MR440AU can route HOM and
    ''' StopHOM requests for any combination of axes.
    ''' </summary>
    Public Enum RunningReq
        Req_None = 0
        Req_FileAccess = &H1000
        Req_MR440AUAccess = &H2000
        Req_ProgramX = &H3001
        Req_ProgramY = &H3002
        Req_ProgramZ = &H3004
        Req_ProgramU = &H3008
        Req_JogDriveX = &H4001
        Req_JogDriveY = &H4002
        Req_JogDriveZ = &H4004
        Req_JogDriveU = &H4008
        Req_StopJogDriveX = &H5001
        Req_StopJogDriveY = &H5002
        Req_StopJogDriveZ = &H5004
        Req_StopJogDriveU = &H5008
        Req_HOMDriveX = &H6001
        Req_HOMDriveY = &H6002
        Req_HOMDriveZ = &H6004
        Req_HOMDriveU = &H6008
        Req_StopHOMDriveX = &H7001
        Req_StopHOMDriveY = &H7002
        Req_StopHOMDriveZ = &H7004
        Req_StopHOMDriveU = &H7008
        Req_ClrPositionX = &H8001
        Req_ClrPositionY = &H8002
        Req_ClrPositionZ = &H8004
        Req_ClrPositionU = &H8008
        ''' <summary>
        ''' The speed-mode and jog-speed-change codes end in 1, 2, 3, 4, not in Axis bits. They
        ''' therefore only match their exact Select Case arms and cannot be built by Or-ing Axis
        ''' values.
        ''' </summary>
        Req_SlectSpeedModeX = &H9001
        Req_SlectSpeedModeY = &H9002
        Req_SlectSpeedModeZ = &H9003
        Req_SlectSpeedModeU = &H9004
        Req_JogChangeSpeedX = &HA001
        Req_JogChangeSpeedY = &HA002
        Req_JogChangeSpeedZ = &HA003
        Req_JogChangeSpeedU = &HA004
        Req_InputOutputAccess = &HB000
        Req_IndexPrgSlct = &HC000
        Req_StopProgramX = &HD001
        Req_StopProgramY = &HD002
        Req_StopProgramZ = &HD3004
        Req_StopProgramU = &HD008
        Req_ScanTime = &HE000
        Req_ScaleChange = &HF000
        ''' <summary>
        ''' Req_CommChange and Req_ABSSet lie below &amp;H1000. Masking them with &amp;HFFF0 gives
        ''' &amp;H100 and &amp;H200, which never equal the HOM kinds, so they fall through to the
        ''' Select Case.
        ''' </summary>
        Req_CommChange = &H100
        Req_ABSSet = &H200
        Req_AppEnd = &HFFFF
    End Enum

    ''' <summary>
    ''' Values can be combined with Or. Some gates test a single bit, such as Running_Drive
    ''' (&amp;H8). Others compare the whole value for equality, so &amp;H8 passes them but &amp;HC
    ''' (Drive plus Program) does not.
    ''' </summary>
    Public Enum RunningStatus
        Running_None = 0
        Running_FileAccess = 1
        Running_MR440AUAccess = 2
        Running_Program = &H4
        Running_Drive = &H8
        Editing_ParameterMode = &H100
        Editing_ProgramEdit = &H200
        Editing_InputOutput = &H400
        Access_InputOutput = &H1000
        Set_ABS = &H2000
    End Enum


    ''' <summary>
    ''' Each Stop value keeps its Run bit. Stop_Program &amp;H1100 still has &amp;H100 set and
    ''' Stop_Index &amp;H2200 still has &amp;H200 set. The position-clear gate relies on this: one
    ''' bit test covers both the running and the stopped state.
    ''' </summary>
    Public Enum Axis_PrgStatus
        Run_None = 0
        Run_Program = &H100
        Stop_Program = &H1100
        Run_Index = &H200
        Stop_Index = &H2200
        Run_StepProgram = &H400
        Stop_StepProgram = &H4400
        End_StopProgram = &H2800
    End Enum


    ''' <summary>
    ''' Hierarchical codes: &amp;Hx000 is a top-level section, &amp;Hxy00 a subsection, and
    ''' &amp;Hxyz0 an item. For example, COMSpeed &amp;H1130 sits under ComInfo &amp;H1100, which
    ''' sits under Main &amp;H1000. The tag tables further down pair these codes with header text.
    ''' </summary>
    Public Enum OperationHistory
        Main = &H1000
        Scale = &H2000
        InOut = &H3000
        Program = &H4000
        TerminationCode = &H5000
        ComInfo = &H1100
        SpeedMode = &H1200
        HomeSearch = &H1300
        Jog = &H1400
        IndexProgram = &H1500
        ScanTime = &H1600
        SW = &H1110
        COM = &H1120
        COMSpeed = &H1130
        AxisSlct = &H1210
        SpeedSlct = &H1220
        SpeedUpDown = &H1230
        HAxisSlct = &H1310
        JogMode = &H1410
        JogPreset = &H1420
        JogSpeed = &H1430
        IdxPrgMode = &H1510
        IdxPrgReg = &H1520
        IdxPrgAxisSlct = &H1530
        IdxPrgStop = &H1540
        UnitKind = &H2100
        UnitValue = &H2200
        Slct = &H2110
        pulse = &H2210
        mm = &H2220
        um = &H2230
        inch = &H2240
        InputAxis = &H3100
        OutputAxis = &H3200
        ExInput = &H3300
        ExOutput = &H3400
        Lmtp = &H3110
        Lmtm = &H3120
        Nhome = &H3130
        Home = &H3140
        Ecz = &H3150
        Inpos = &H3160
        Alarm = &H3170
        Out0 = &H3210
        Out1 = &H3220
        Inp0 = &H3310
        Inp1 = &H3320
        Inp2 = &H3330
        Inp3 = &H3340
        Inp4 = &H3350
        Inp5 = &H3360
        Inp6 = &H3370
        Inp7 = &H3380
        Inp8 = &H3390
        Inp9 = &H33A0
        Inp10 = &H33B0
        Inp11 = &H33C0
        Inp12 = &H33D0
        Inp13 = &H33E0
        Inp14 = &H33F0
        ''' <summary>
        ''' Inp15 steps by 1 instead of &amp;H10 because &amp;H33F0 + &amp;H10 would equal
        ''' &amp;H3400, the value of ExOutput.
        ''' </summary>
        Inp15 = &H33F1
        Outp0 = &H3410
        Outp1 = &H3420
        Outp2 = &H3430
        Outp3 = &H3440
        Outp4 = &H3450
        Outp5 = &H3460
        Outp6 = &H3470
        Outp7 = &H3480
        Outp8 = &H3490
        Outp9 = &H34A0
        Outp10 = &H34B0
        Outp11 = &H34C0
        Outp12 = &H34D0
        Outp13 = &H34E0
        Outp14 = &H34F0
        ''' <summary>
        ''' Outp15 likewise uses &amp;H34F1, because &amp;H34F0 + &amp;H10 would reach &amp;H3500,
        ''' outside the &amp;H34xx ExOutput range.
        ''' </summary>
        Outp15 = &H34F1
        EOLCode = &H5100
    End Enum

    ''' <summary>
    ''' Starts at 1, so a zero in gUpLoadDownLoad_Result matches none of these outcomes.
    ''' </summary>
    Public Enum UpLoadDownLoad_Result
        OK = 1
        DriveError
        ModeError
        HSearchError
        ParamError
        Disconnect
    End Enum

    ''' <summary>
    ''' Pulse is 1 and the following units are 2, 3 and 4.
    ''' </summary>
    Public Enum UnitInfo
        Pulse = &H1
        mm
        um
        inch
    End Enum

    ''' <summary>
    ''' Return codes of Check_OperationExe_MR440AU. Req_OK (1) means the request may go ahead. Each
    ''' other value names the check that refused it, and Req_NG_MngError marks a code the gate does
    ''' not recognise.
    ''' </summary>
    Public Enum Ret_RunningReq
        Req_OK = 1
        Req_NG_Drive = &H10
        Req_NG_NotJogDrive = &H20
        Req_NG_NotHOMDrive = &H30
        Req_NG_HOMDrive = &H40
        Req_NG_NoIndexPrgram = &H50
        Req_NG_OtherRunning = &H100
        Req_NG_MngError = &H1000
    End Enum

    ''' <summary>
    ''' The device entry in use. Its gSerialPort is the port used by both status-polling functions.
    ''' </summary>
    Public Shared gMR440AU_Select As MR440AU_SlctlistStructure
    ''' <summary>
    ''' Arrays declared with (Axis_Num) have indices 0 to 4. This class uses 1 = X, 2 = Y, 3 = Z and
    ''' 4 = U, and never reads index 0 of the axis-state arrays.
    ''' </summary>
    Public Const Axis_Num As Integer = 4
    ''' <summary>
    ''' Per-axis drive state holding Axis_DriveStatus values. Zero means idle: every "busy" test in
    ''' the gate is either "&lt;&gt; 0" or a comparison with Run_JogDrive or Run_HOMDrive.
    ''' </summary>
    Public Shared gMR440AU_Drive_Axis(Axis_Num) As Integer

    ''' <summary>
    ''' Application-wide RunningStatus value read by the gate. Depending on the request, it is
    ''' tested either by exact equality or by a single bit.
    ''' </summary>
    Public Shared gMR440AU_Running_Mng As Integer
    ''' <summary>
    ''' Per-axis program state holding Axis_PrgStatus values. Run_None (0) means no program, index
    ''' or step run on that axis.
    ''' </summary>
    Public Shared gMR440AU_Prg_Axis(Axis_Num) As Integer

    Public Shared table As New Table

    ''' <summary>
    ''' Separate lock objects keep writers of SendMng_Flag and of gUpLoadDownLoad_Result from
    ''' blocking each other.
    ''' </summary>
    Public Shared lockFlag As New Object
    Public Shared lockUpLoadDownLoad_Result As New Object

    ''' <summary>
    ''' Mask that clears the low-nibble axis bits of a RunningReq, leaving only the request kind.
    ''' For example, &amp;H600F And &amp;HFFF0 = &amp;H6000.
    ''' </summary>
    Private Const mJudge_ReqKind As Integer = &HFFF0
    Private Const mReqKind_HOMDrive As Integer = &H6000
    Private Const mReqKind_StopHOM As Integer = &H7000

    '' DataDef
    Public Const Except_AxisX = &HFFFE
    ''' <summary>
    ''' Each Except_Axis constant is the 16-bit all-ones pattern with one Axis bit cleared. Axis.ALL
    ''' And &amp;HFFFD gives &amp;HD, which is X, Z and U without Y.
    ''' </summary>
    Public Const Except_AxisY = &HFFFD
    Public Const Except_AxisZ = &HFFFB
    Public Const Except_AxisU = &HFFF7
    ''' <summary>
    ''' Read and write this only through Set_Flag and Get_Flag, which hold lockFlag. Both
    ''' status-polling functions set it True before sending, and this class never sets it back to
    ''' False.
    ''' </summary>
    Public Shared SendMng_Flag As Boolean
    ''' <summary>
    ''' Must be assigned before Check_DriveState or Check_ProgramState runs. Both call its Produce
    ''' and RcvWait members without a Nothing check.
    ''' </summary>
    Public Shared producer As Producer
    Public Shared consumer As Consumer
    ''' <summary>
    ''' Access through Set_UpLoadDownLoad_Result and Get_UpLoadDownLoad_Result so that readers and
    ''' writers on different threads share lockUpLoadDownLoad_Result.
    ''' </summary>
    Public Shared gUpLoadDownLoad_Result As Integer

    ''' <summary>
    ''' Public entry point for the request gate. It forwards the code unchanged to the
    ''' MR440AU-specific check and returns that result.
    ''' </summary>
    Public Shared Function Check_OperationExe(ByVal iOperationExe As Integer) As Integer
        Dim ret_Status As Integer
        ret_Status = Check_OperationExe_MR440AU(iOperationExe)

        Return ret_Status
    End Function

    ''' <summary>
    ''' Starts from Req_OK and overwrites it when a check fails. HOM and StopHOM codes are routed by
    ''' their masked kind, so any mix of axis bits is accepted. All other codes must exactly match
    ''' one Select Case arm. Inside a Select arm, the checks are separate Ifs, so a later failure
    ''' replaces an earlier one. For example, a jog request made while another mode runs and while
    ''' that axis's program is active returns Req_NG_Drive, not Req_NG_OtherRunning.
    ''' </summary>
    Public Shared Function Check_OperationExe_MR440AU(ByVal iOperationExe As Integer) As Integer
        Dim ret_Status As Integer


        ret_Status = Ret_RunningReq.Req_OK

        ' Matches Req_HOMDriveX to Req_HOMDriveU and any Or of them, for example &H6003 for X and
        ' Y together.
        If (iOperationExe And mJudge_ReqKind) = mReqKind_HOMDrive Then
            ' Uses exact equality. Only a fully idle state or pure Running_Drive (&H8) lets homing
            ' start. Running_Drive combined with Running_Program (&HC) is refused here, whereas
            ' the jog gate accepts it.
            If gMR440AU_Running_Mng <> RunningStatus.Running_None _
            And gMR440AU_Running_Mng <> RunningStatus.Running_Drive Then
                ret_Status = Ret_RunningReq.Req_NG_OtherRunning
            ElseIf (iOperationExe And &H6001) = &H6001 AndAlso gMR440AU_Drive_Axis(1) <> 0 Then
                ret_Status = Ret_RunningReq.Req_NG_Drive
            ElseIf (iOperationExe And &H6002) = &H6002 AndAlso gMR440AU_Drive_Axis(2) <> 0 Then
                ret_Status = Ret_RunningReq.Req_NG_Drive
            ElseIf (iOperationExe And &H6004) = &H6004 AndAlso gMR440AU_Drive_Axis(3) <> 0 Then
                ret_Status = Ret_RunningReq.Req_NG_Drive
            ElseIf (iOperationExe And &H6008) = &H6008 AndAlso gMR440AU_Drive_Axis(4) <> 0 Then
                ret_Status = Ret_RunningReq.Req_NG_Drive
            End If
        ElseIf (iOperationExe And mJudge_ReqKind) = mReqKind_StopHOM Then
            If gMR440AU_Running_Mng <> RunningStatus.Running_None _
            And gMR440AU_Running_Mng <> RunningStatus.Running_Drive Then
                ret_Status = Ret_RunningReq.Req_NG_OtherRunning
            ElseIf (iOperationExe And &H7001) = &H7001 AndAlso gMR440AU_Drive_Axis(1) <> Axis_DriveStatus.Run_HOMDrive Then
                ret_Status = Ret_RunningReq.Req_NG_NotHOMDrive
            ElseIf (iOperationExe And &H7002) = &H7002 AndAlso gMR440AU_Drive_Axis(2) <> Axis_DriveStatus.Run_HOMDrive Then
                ret_Status = Ret_RunningReq.Req_NG_NotHOMDrive
            ElseIf (iOperationExe And &H7004) = &H7004 AndAlso gMR440AU_Drive_Axis(3) <> Axis_DriveStatus.Run_HOMDrive Then
                ret_Status = Ret_RunningReq.Req_NG_NotHOMDrive
            ElseIf (iOperationExe And &H7008) = &H7008 AndAlso gMR440AU_Drive_Axis(4) <> Axis_DriveStatus.Run_HOMDrive Then
                ret_Status = Ret_RunningReq.Req_NG_NotHOMDrive
            End If
        Else
            Select Case iOperationExe
                ' Empty arm: Req_ABSSet is always answered Req_OK, whatever the running or axis
                ' state.
                Case RunningReq.Req_ABSSet
                Case RunningReq.Req_JogDriveX
                    ' Refused when something runs and the Running_Drive bit is clear. With Mng =
                    ' &HC the Drive bit is set, so the jog is allowed. With Mng = &H4 (program
                    ' only) it is refused.
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And (gMR440AU_Running_Mng And RunningStatus.Running_Drive) <> RunningStatus.Running_Drive Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    ' Any non-zero drive state, including a stop state such as 16 or 32, blocks a
                    ' new jog on this axis.
                    If gMR440AU_Drive_Axis(1) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                    ' A jog is also refused while a program, index or step run occupies this axis.
                    ' The Y, Z and U arms below repeat the same three checks on indices 2, 3 and
                    ' 4.
                    If gMR440AU_Prg_Axis(1) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_JogDriveY
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And (gMR440AU_Running_Mng And RunningStatus.Running_Drive) <> RunningStatus.Running_Drive Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Drive_Axis(2) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                    If gMR440AU_Prg_Axis(2) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_JogDriveZ
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And (gMR440AU_Running_Mng And RunningStatus.Running_Drive) <> RunningStatus.Running_Drive Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Drive_Axis(3) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                    If gMR440AU_Prg_Axis(3) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_JogDriveU
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And (gMR440AU_Running_Mng And RunningStatus.Running_Drive) <> RunningStatus.Running_Drive Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Drive_Axis(4) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                    If gMR440AU_Prg_Axis(4) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_StopJogDriveX
                    ' There is no Running_None exemption here. With Mng = 0, (0 And 8) <> 8, so
                    ' Req_NG_OtherRunning is returned. Stopping a jog requires the Running_Drive
                    ' bit to be set.
                    If (gMR440AU_Running_Mng And RunningStatus.Running_Drive) <> RunningStatus.Running_Drive Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    ' Both Run_JogDrive and Drive_None pass, so stopping an idle axis is accepted.
                    ' Any other state, such as Run_HOMDrive (2), gives Req_NG_NotJogDrive.
                    If gMR440AU_Drive_Axis(1) <> Axis_DriveStatus.Run_JogDrive _
                    And gMR440AU_Drive_Axis(1) <> Axis_DriveStatus.Drive_None Then
                        ret_Status = Ret_RunningReq.Req_NG_NotJogDrive
                    End If
                    ' Even a jogging axis is refused when its program state is non-zero, and this
                    ' result replaces any earlier one. The Y, Z and U arms below follow the same
                    ' pattern.
                    If gMR440AU_Prg_Axis(1) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_StopJogDriveY
                    If (gMR440AU_Running_Mng And RunningStatus.Running_Drive) <> RunningStatus.Running_Drive Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Drive_Axis(2) <> Axis_DriveStatus.Run_JogDrive _
                    And gMR440AU_Drive_Axis(2) <> Axis_DriveStatus.Drive_None Then
                        ret_Status = Ret_RunningReq.Req_NG_NotJogDrive
                    End If
                    If gMR440AU_Prg_Axis(2) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_StopJogDriveZ
                    If (gMR440AU_Running_Mng And RunningStatus.Running_Drive) <> RunningStatus.Running_Drive Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Drive_Axis(3) <> Axis_DriveStatus.Run_JogDrive _
                    And gMR440AU_Drive_Axis(3) <> Axis_DriveStatus.Drive_None Then
                        ret_Status = Ret_RunningReq.Req_NG_NotJogDrive
                    End If
                    If gMR440AU_Prg_Axis(3) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_StopJogDriveU
                    If (gMR440AU_Running_Mng And RunningStatus.Running_Drive) <> RunningStatus.Running_Drive Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Drive_Axis(4) <> Axis_DriveStatus.Run_JogDrive _
                    And gMR440AU_Drive_Axis(4) <> Axis_DriveStatus.Drive_None Then
                        ret_Status = Ret_RunningReq.Req_NG_NotJogDrive
                    End If
                    If gMR440AU_Prg_Axis(4) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                ' Empty Then branch: file access is allowed only when gMR440AU_Running_Mng is
                ' exactly Running_None. Any running, editing or access bit refuses it.
                Case RunningReq.Req_FileAccess
                    If gMR440AU_Running_Mng = RunningStatus.Running_None Then
                    Else
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                ' Device access follows the same rule as file access: allowed only when nothing at
                ' all is running.
                Case RunningReq.Req_MR440AUAccess
                    If gMR440AU_Running_Mng = RunningStatus.Running_None Then
                    Else
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                Case RunningReq.Req_ProgramX
                    ' Allowed when idle or when the Running_Program bit is already set, so several
                    ' axes can run programs together. Other bits alone, such as Running_Drive,
                    ' refuse it.
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And (gMR440AU_Running_Mng And RunningStatus.Running_Program) <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    ' Only the drive state is checked. The axis's own program state is not
                    ' consulted here, so a second program request on a busy program axis passes
                    ' this gate. The Y, Z and U arms repeat this check.
                    If gMR440AU_Drive_Axis(1) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_ProgramY
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And (gMR440AU_Running_Mng And RunningStatus.Running_Program) <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Drive_Axis(2) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_ProgramZ
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And (gMR440AU_Running_Mng And RunningStatus.Running_Program) <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Drive_Axis(3) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_ProgramU
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And (gMR440AU_Running_Mng And RunningStatus.Running_Program) <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Drive_Axis(4) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_StopProgramX
                    ' Stopping a program needs the Running_Program bit. An axis whose program
                    ' state is Run_None (0) is reported as Req_NG_Drive, not as a "not running"
                    ' code. The Y, Z and U arms repeat this logic.
                    If (gMR440AU_Running_Mng And RunningStatus.Running_Program) <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Prg_Axis(1) = Axis_PrgStatus.Run_None Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_StopProgramY
                    If (gMR440AU_Running_Mng And RunningStatus.Running_Program) <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Prg_Axis(2) = Axis_PrgStatus.Run_None Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_StopProgramZ
                    If (gMR440AU_Running_Mng And RunningStatus.Running_Program) <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Prg_Axis(3) = Axis_PrgStatus.Run_None Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_StopProgramU
                    If (gMR440AU_Running_Mng And RunningStatus.Running_Program) <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                    If gMR440AU_Prg_Axis(4) = Axis_PrgStatus.Run_None Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_ClrPositionX
                    ' Only exact Running_FileAccess (1) or Running_MR440AUAccess (2) refuse a
                    ' position clear, and Exit Select skips the axis checks so the result stays
                    ' Req_NG_OtherRunning. Combined values such as 3, or any editing state, fall
                    ' through to the axis checks.
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None Then
                        If gMR440AU_Running_Mng = RunningStatus.Running_FileAccess _
                        Or gMR440AU_Running_Mng = RunningStatus.Running_MR440AUAccess Then
                            ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                            Exit Select
                        End If
                    End If
                    ' Refused while the axis drives in any way, or while its program state has
                    ' &H100 or &H200 set. Stop_Index &H2200 And &H200 = &H200 is refused.
                    ' Run_StepProgram &H400 and End_StopProgram &H2800 have neither bit, so they
                    ' pass.
                    If gMR440AU_Drive_Axis(1) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    Else
                        If (gMR440AU_Prg_Axis(1) And &H100) = &H100 Then
                            ret_Status = Ret_RunningReq.Req_NG_Drive
                        Else
                            If (gMR440AU_Prg_Axis(1) And &H200) = &H200 Then
                                ret_Status = Ret_RunningReq.Req_NG_Drive
                            End If
                        End If
                    End If
                Case RunningReq.Req_ClrPositionY
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None Then
                        If gMR440AU_Running_Mng = RunningStatus.Running_FileAccess _
                        Or gMR440AU_Running_Mng = RunningStatus.Running_MR440AUAccess Then
                            ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                            Exit Select
                        End If
                    End If
                    If gMR440AU_Drive_Axis(2) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    Else
                        If (gMR440AU_Prg_Axis(2) And &H100) = &H100 Then
                            ret_Status = Ret_RunningReq.Req_NG_Drive
                        Else
                            If (gMR440AU_Prg_Axis(2) And &H200) = &H200 Then
                                ret_Status = Ret_RunningReq.Req_NG_Drive
                            End If
                        End If
                    End If
                Case RunningReq.Req_ClrPositionZ
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None Then
                        If gMR440AU_Running_Mng = RunningStatus.Running_FileAccess _
                        Or gMR440AU_Running_Mng = RunningStatus.Running_MR440AUAccess Then
                            ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                            Exit Select
                        End If
                    End If
                    If gMR440AU_Drive_Axis(3) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    Else
                        If (gMR440AU_Prg_Axis(3) And &H100) = &H100 Then
                            ret_Status = Ret_RunningReq.Req_NG_Drive
                        Else
                            If (gMR440AU_Prg_Axis(3) And &H200) = &H200 Then
                                ret_Status = Ret_RunningReq.Req_NG_Drive
                            End If
                        End If
                    End If
                Case RunningReq.Req_ClrPositionU
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None Then
                        If gMR440AU_Running_Mng = RunningStatus.Running_FileAccess _
                        Or gMR440AU_Running_Mng = RunningStatus.Running_MR440AUAccess Then
                            ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                            Exit Select
                        End If
                    End If
                    If gMR440AU_Drive_Axis(4) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    Else
                        If (gMR440AU_Prg_Axis(4) And &H100) = &H100 Then
                            ret_Status = Ret_RunningReq.Req_NG_Drive
                        Else
                            If (gMR440AU_Prg_Axis(4) And &H200) = &H200 Then
                                ret_Status = Ret_RunningReq.Req_NG_Drive
                            End If
                        End If
                    End If
                ' Speed-mode selection ignores gMR440AU_Running_Mng and depends only on this axis
                ' being idle (drive state 0).
                Case RunningReq.Req_SlectSpeedModeX
                    If gMR440AU_Drive_Axis(1) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_SlectSpeedModeY
                    If gMR440AU_Drive_Axis(2) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_SlectSpeedModeZ
                    If gMR440AU_Drive_Axis(3) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                Case RunningReq.Req_SlectSpeedModeU
                    If gMR440AU_Drive_Axis(4) <> 0 Then
                        ret_Status = Ret_RunningReq.Req_NG_Drive
                    End If
                ' A jog speed change is refused only while this axis is homing (state exactly 2).
                ' Idle and jogging axes both pass.
                Case RunningReq.Req_JogChangeSpeedX
                    If gMR440AU_Drive_Axis(1) = Axis_DriveStatus.Run_HOMDrive Then
                        ret_Status = Ret_RunningReq.Req_NG_HOMDrive
                    End If
                Case RunningReq.Req_JogChangeSpeedY
                    If gMR440AU_Drive_Axis(2) = Axis_DriveStatus.Run_HOMDrive Then
                        ret_Status = Ret_RunningReq.Req_NG_HOMDrive
                    End If
                Case RunningReq.Req_JogChangeSpeedZ
                    If gMR440AU_Drive_Axis(3) = Axis_DriveStatus.Run_HOMDrive Then
                        ret_Status = Ret_RunningReq.Req_NG_HOMDrive
                    End If
                Case RunningReq.Req_JogChangeSpeedU
                    If gMR440AU_Drive_Axis(4) = Axis_DriveStatus.Run_HOMDrive Then
                        ret_Status = Ret_RunningReq.Req_NG_HOMDrive
                    End If
                ' Exact comparisons: allowed for None, Drive (&H8) or Program (&H4) alone. The
                ' combined &HC and any editing or access bit give Req_NG_OtherRunning.
                ' Req_ScanTime and Req_ScaleChange below use the same three-way rule.
                Case RunningReq.Req_InputOutputAccess
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And gMR440AU_Running_Mng <> RunningStatus.Running_Drive _
                    And gMR440AU_Running_Mng <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If

                Case RunningReq.Req_ScanTime
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And gMR440AU_Running_Mng <> RunningStatus.Running_Drive _
                    And gMR440AU_Running_Mng <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If

                Case RunningReq.Req_ScaleChange
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None _
                    And gMR440AU_Running_Mng <> RunningStatus.Running_Drive _
                    And gMR440AU_Running_Mng <> RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If

                ' Refused only when the state is exactly Running_Program. Every other value,
                ' including Program combined with Drive, is accepted.
                Case RunningReq.Req_IndexPrgSlct
                    If gMR440AU_Running_Mng = RunningStatus.Running_Program Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If


                ' Changing the communication settings and ending the application both require
                ' gMR440AU_Running_Mng to be exactly Running_None.
                Case RunningReq.Req_CommChange
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                Case RunningReq.Req_AppEnd
                    If gMR440AU_Running_Mng <> RunningStatus.Running_None Then
                        ret_Status = Ret_RunningReq.Req_NG_OtherRunning
                    End If
                ' Any code not listed above, including Req_None (0) and codes built by Or-ing axis
                ' bits outside the HOM kinds, ends as Req_NG_MngError.
                Case Else
                    ret_Status = Ret_RunningReq.Req_NG_MngError
            End Select
        End If


        Return (ret_Status)
    End Function

    ''' <summary>
    ''' Writes SendMng_Flag under lockFlag so that the status-polling functions and other threads
    ''' see one consistent value.
    ''' </summary>
    Public Shared Sub Set_Flag(ByVal iset_state As Boolean)
        SyncLock lockFlag
            SendMng_Flag = iset_state
        End SyncLock
    End Sub

    ''' <summary>
    ''' Reads SendMng_Flag under lockFlag. No return type is declared, so callers receive the
    ''' Boolean as an Object, and Wait_FlagToFalse compares it with True.
    ''' </summary>
    Public Shared Function Get_Flag()
        SyncLock lockFlag
            Return (SendMng_Flag)
        End SyncLock
    End Function

    ''' <summary>
    ''' Polls Get_Flag every 10 ms and gives up after 50 tries, about 500 ms. A timeout is reported
    ''' only on the console: the Sub returns the same way whether or not the flag cleared, so
    ''' callers that need to know must call Get_Flag again.
    ''' </summary>
    Public Shared Sub Wait_FlagToFalse()
        Dim cnt As Integer
        cnt = 0
        Do While Get_Flag() = True
            System.Threading.Thread.Sleep(10)
            cnt = cnt + 1
            If cnt >= 50 Then
                Console.WriteLine("Wait_FlagToFalse Not False Error ")
                Exit Sub
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Returns 0 when no axis selected in iCheckAxis (Axis bits 1, 2, 4, 8) is driving and 1 when
    ''' at least one is. It returns 2 when the port is closed or the reply mnemonic is gCmdRcvError,
    ''' and 3 for any other reply.
    ''' </summary>
    Public Shared Function Check_DriveState(ByVal iCheckAxis As Integer) As Integer
        Dim ret_DriveState As Integer
        Dim cmd_string As String
        ' The query ends with a bare carriage return, unlike mMR440AU_EOL, which is CR+LF.
        cmd_string = ("INR XYZU" & vbCr)

        ' Preset to 2, so a closed port returns 2 without raising the flag or sending anything.
        ret_DriveState = 2
        If gMR440AU_Select.gSerialPort.IsOpen = True Then
            'Produce
            Set_Flag(True)
            'Send
            producer.Produce(cmd_string, gMR440AU_Select.gSerialPort)
            ' rcv answer
            Dim answer_string As String
            ' RcvWait supplies the reply text that all the parsing below works on. The
            ' Set_Flag(True) above is what Wait_FlagToFalse later polls.
            answer_string = producer.RcvWait()
            Dim Mnemonics As String
            Dim position As Integer
            Dim StatusInfo As Integer


            ' The slice from position 1, length 3, is matched against "INR" for a status reply and
            ' against gCmdRcvError for a receive error.
            Mnemonics = MR_VbStrings.Mid(answer_string, 1, 3)
            Select Case Mnemonics
                Case "INR"
                    ' Walks the reply with InStr: past the first space, then two past the next
                    ' space, then to the following space, then one past the space after that, and
                    ' finally to the next comma.
                    position = InStr(answer_string, " ") + 1 'Command
                    position = InStr(position + 1, answer_string, " ") + 1 + 1
                    position = InStr(position, answer_string, " ")
                    position = InStr(position + 1, answer_string, " ") + 1
                    position = InStr(position, answer_string, ",")
                    ' Eight characters starting two after that comma are parsed as hexadecimal.
                    ' Convert.ToInt32 throws FormatException on non-hex text, and nothing here
                    ' catches it. Eight hex digits with the top bit set become a negative Integer,
                    ' which does not affect the bit tests below.
                    StatusInfo = Convert.ToInt32(MR_VbStrings.Mid(answer_string, position + 2, 8), 16)
                    ' Reset to 0 once a status reply has been parsed, so only the axis tests below
                    ' can raise the result to 1.
                    ret_DriveState = 0
                    ' Status bits &H20000, &H40000, &H80000 and &H100000 are tested for X, Y, Z
                    ' and U. With iCheckAxis = 3 and a status of &H40000, X's bit is clear but Y's
                    ' is set, so the result is 1.
                    If (iCheckAxis And 1) = 1 Then
                        If (StatusInfo And &H20000) = &H20000 Then
                            ret_DriveState = 1
                        End If
                    End If
                    If (iCheckAxis And 2) = 2 Then
                        If (StatusInfo And &H40000) = &H40000 Then
                            ret_DriveState = 1
                        End If
                    End If
                    If (iCheckAxis And 4) = 4 Then
                        If (StatusInfo And &H80000) = &H80000 Then
                            ret_DriveState = 1
                        End If
                    End If
                    If (iCheckAxis And 8) = 8 Then
                        If (StatusInfo And &H100000) = &H100000 Then
                            ret_DriveState = 1
                        End If
                    End If
                Case gCmdRcvError
                    ret_DriveState = 2
                ' Any reply that starts with neither mnemonic returns 3, which tells a caller it
                ' differs from the receive-error code 2.
                Case Else
                    ret_DriveState = 3
            End Select
        End If
        Return (ret_DriveState)
    End Function


    ''' <summary>
    ''' Takes no input and returns 1, the X bit, on every call.
    ''' </summary>
    Public Shared Function Check_DriveAxis() As Integer

        Dim ret_DriveSlct As Integer
        ret_DriveSlct = 1 ' X
        Return (ret_DriveSlct) ' Axis
    End Function

    ''' <summary>
    ''' Returns 1 when X is selected in iCheckAxis and X's program bit is set, and 0 otherwise. The
    ''' Y, Z and U bits of iCheckAxis do not change the result. It returns 2 for a gCmdRcvError
    ''' reply or any non-"INR" reply. Unlike Check_DriveState, a closed port gives 0 instead of 2.
    ''' </summary>
    Public Shared Function Check_ProgramState(ByVal iCheckAxis As Integer) As Integer
        Dim ret_PGState As Integer
        Dim Mnemonics As String
        Dim StatusInfo As Integer
        Dim position As Integer
        Dim cmd_string As String
        cmd_string = ("INR XYZU" & vbCr)

        ' Starts at 0, so a closed port, or a status reply with X unselected or idle, yields 0.
        ret_PGState = 0

        If gMR440AU_Select.gSerialPort.IsOpen = True Then

            'Produce
            Set_Flag(True)
            'Send
            producer.Produce(cmd_string, gMR440AU_Select.gSerialPort)
            ' rcv answer
            Dim answer_string As String
            answer_string = producer.RcvWait()

            Mnemonics = MR_VbStrings.Mid(answer_string, 1, 3)
            Select Case Mnemonics
                Case "INR"
                    ' Points just past the first space in the reply.
                    position = InStr(answer_string, " ") + 1 'Command
                    If (iCheckAxis And 1) = 1 Then
                        ' Two hex characters, starting one position after that point, are read as
                        ' a byte. Bit &H20 of that byte sets the result to 1. For example, "2A"
                        ' gives &H2A, whose &H20 bit is set.
                        StatusInfo = Convert.ToInt32(MR_VbStrings.Mid(answer_string, position + 1, 2), 16)
                        If (StatusInfo And &H20) = &H20 Then
                            ret_PGState = 1
                        End If
                    End If
                    position = InStr(position + 1, answer_string, " ") + 1 + 1
                    position = InStr(position, answer_string, " ")
                    position = InStr(position + 1, answer_string, " ") + 1
                    position = InStr(position, answer_string, ",")
                    StatusInfo = Convert.ToInt32(MR_VbStrings.Mid(answer_string, position + 2, 8), 16)
                ' The error mnemonic and unknown replies both return 2, so a caller cannot tell
                ' them apart here.
                Case gCmdRcvError
                    ret_PGState = 2
                Case Else
                    ret_PGState = 2
            End Select
        End If


        Return (ret_PGState)
    End Function


    ''' <summary>
    ''' Guarded by lockUpLoadDownLoad_Result. The stored values are normally UpLoadDownLoad_Result
    ''' codes, but any Integer is accepted unchanged.
    ''' </summary>
    Public Shared Sub Set_UpLoadDownLoad_Result(ByVal iset_state As Integer)
        SyncLock lockUpLoadDownLoad_Result
            gUpLoadDownLoad_Result = iset_state
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns the last value stored under the same lock. Before any store it is 0, which matches
    ''' no UpLoadDownLoad_Result member.
    ''' </summary>
    Public Shared Function Get_UpLoadDownLoad_Result() As Integer
        SyncLock lockUpLoadDownLoad_Result
            Return (gUpLoadDownLoad_Result)
        End SyncLock
    End Function

    ''' <summary>
    ''' In-memory copies of each operation-history section, organised to match the tag tables below.
    ''' The structures' arrays start as Nothing until code elsewhere allocates them.
    ''' </summary>
    Public Shared gOpeHisInfo_MainComInfo As MR440AU_OpeHisInfo_MainComInfo
    Public Shared gOpeHisInfo_MainSpeedMode As MR440AU_OpeHisInfo_MainSpeedMode
    Public Shared gOpeHisInfo_MainHomeSearch As MR440AU_OpeHisInfo_MainHomeSearch
    Public Shared gOpeHisInfo_MainJog As MR440AU_OpeHisInfo_MainJog
    Public Shared gOpeHisInfo_MainIndexProgram As MR440AU_OpeHisInfo_MainIndexProgram
    Public Shared gOpeHisInfo_MainScanTime As Integer
    Public Shared gOpeHisInfo_ScaleUnitKind As MR440AU_OpeHisInfo_UnitKind
    Public Shared gOpeHisInfo_ScaleUnitValue As MR440AU_OpeHisInfo_UnitValue
    Public Shared gOpeHisInfo_InOutInputAxis As MR440AU_OpeHisInfo_InputAxis
    Public Shared gOpeHisInfo_InOutOutputAxis As MR440AU_OpeHisInfo_OutputAxis
    Public Shared gOpeHisInfo_InOutExInput As MR440AU_OpeHisInfo_ExInput
    Public Shared gOpeHisInfo_InOutExOutput As MR440AU_OpeHisInfo_ExOutput
    ''' <summary>
    ''' Indexed 0 to 4, like the other Axis_Num arrays. Per-axis program upload/download settings
    ''' are held at 1 to 4.
    ''' </summary>
    Public Shared gPrgEditDULoadInfo(Axis_Num) As MR440AU_ProgramEdit_DULoadInfo
    Public Shared gPrgEditDULoadOpeHisInfo(Axis_Num) As MR440AU_DULoad_OpeHisInfo
    Public Shared gOpeHisInfo_TerminationCode As String
    ''' <summary>
    ''' Folder last chosen in the CSV dialogs. After a successful dialog it keeps the trailing path
    ''' separator, as produced by the Split in Slct_SaveFileDialog and Slct_ReadFileDialog.
    ''' </summary>
    Public Shared gCSVFilePath As String

    'DrvErrInfo
    Public Shared gMR440AU_SlctList(SlctMax) As MR440AU_SlctlistStructure
    ''' <summary>
    ''' Retry counts for opening the port and for a failed command receive. Both are read-write
    ''' shared fields, so they can be changed at run time.
    ''' </summary>
    Public Shared gComOpenRepNum As Integer = 3 'open retry number
    Public Shared gCmdRcvErrRepNum As Integer = 2
    ''' <summary>
    ''' A byte count kept as a shared Integer, beside the fixed per-mode byte sizes
    ''' mMR440AU_2000_Byte and mMR440AU_4000_Byte below, which are both 12.
    ''' </summary>
    Public Shared mCmmntSndRcvByte As Integer = 12
    ''' <summary>
    ''' Text matched against port descriptions. gComName ("(COM") is the prefix that precedes a port
    ''' number in such descriptions.
    ''' </summary>
    Public Const gComNameMR440AU As String = "USB Serial Port"
    Public Const gComName As String = "(COM"
    ''' <summary>
    ''' Three real baud rates followed by -1 as an end marker. BRate_ListCnt = 3 counts only the
    ''' real rates, so loops bounded by it never reach the marker.
    ''' </summary>
    Public Shared BRate_List() As Integer = {9600, 19200, 38400, -1}
    Public Const BRate_ListCnt As Integer = 3
    Public Const BRate_Str As String = "bps"
    ''' <summary>
    ''' gMR440AU_SlctList(SlctMax) therefore holds 21 entries, indexed 0 to 20.
    ''' </summary>
    Public Const SlctMax As Integer = 20
    ''' <summary>
    ''' Line ending of CR+LF, kept separate from the bare vbCr that ends outgoing commands in this
    ''' class.
    ''' </summary>
    Public Shared mMR440AU_EOL As String = vbCr + vbLf
    Public Const mMR440AU_2000_Byte As Integer = 12
    Public Const mMR440AU_4000_Byte As Integer = 12
    ''' <summary>
    ''' Top-level CSV sections, in the order listed, with the termination-code section first. Like
    ''' every tag table here, it ends with a Kind -1, empty-Tag row, and new rows go before that row
    ''' to keep the same shape.
    ''' </summary>
    Public Shared gMR440AU_OpeHis_LargeClassInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                    {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.TerminationCode, "[TerminationCode Information]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Main, "[Main Information]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Scale, "[Scale Information]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.InOut, "[Input/Output Information]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Program, "[Program Information]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Const mMR440AU_InitComment As Byte = &HF0

    ''' <summary>
    ''' Subsections of [Main Information], each paired with its OperationHistory code (&amp;H11xx to
    ''' &amp;H16xx) and header text.
    ''' </summary>
    Public Shared gMR440AU_OpeHis_MainTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                   {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.ComInfo, "[COM]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.SpeedMode, "[SpeedMode]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.HomeSearch, "[HomeSearch]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Jog, "[Jog]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.IndexProgram, "[Index/Program]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.ScanTime, "[ScanTime]", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}

    ''' <summary>
    ''' The item tables carry empty tags, so item rows are identified only by Kind. An Axis value of
    ''' Axis_Num, as in the SpeedMode table, marks an item stored as one value per axis.
    ''' </summary>
    Public Shared gMR440AU_OpeHis_Main_ComInfoTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                   {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.SW, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.COM, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.COMSpeed, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}

    Public Shared gMR440AU_OpeHis_Main_SpeedModeTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                   {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.AxisSlct, "", 0),
                                                  New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.SpeedSlct, "", Axis_Num),
                                                  New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.SpeedUpDown, "", Axis_Num),
                                                  New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Shared gMR440AU_OpeHis_Main_HomeSearchTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                       {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.HAxisSlct, "", Axis_Num),
                                                       New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Shared gMR440AU_OpeHis_Main_JogTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                       {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.JogMode, "", 0),
                                                       New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.JogPreset, "", Axis_Num),
                                                       New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.JogSpeed, "", Axis_Num),
                                                       New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Shared gMR440AU_OpeHis_Main_IndexProgramTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                               {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.IdxPrgMode, "", 0),
                                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.IdxPrgReg, "", 0),
                                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.IdxPrgAxisSlct, "", Axis_Num),
                                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.IdxPrgStop, "", Axis_Num),
                                                               New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    ''' <summary>
    ''' The two scale subsections keep their own headers. Their item tables below mark every entry
    ''' per axis.
    ''' </summary>
    Public Shared gMR440AU_OpeHis_ScaleTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                               {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.UnitKind, "[Scale Unit]", 0),
                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.UnitValue, "[Scale Value]", 0),
                                               New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Shared gMR440AU_OpeHis_Scale_UnitKindTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                    {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Slct, "", Axis_Num),
                                                    New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Shared gMR440AU_OpeHis_Scale_UnitValueTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                    {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.pulse, "", Axis_Num),
                                                    New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.mm, "", Axis_Num),
                                                    New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.um, "", Axis_Num),
                                                    New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.inch, "", Axis_Num),
                                                    New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    ''' <summary>
    ''' Input/output subsections. The axis-signal items are per axis, while each of the sixteen
    ''' external input and output items has Axis 0 and its own row code.
    ''' </summary>
    Public Shared gMR440AU_OpeHis_InputOutputTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                    {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.InputAxis, "[Input Axis]", 0),
                                                    New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.OutputAxis, "[Output Axis]", 0),
                                                    New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.ExInput, "[Ex Input]", 0),
                                                    New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.ExOutput, "[Ex Output]", 0),
                                                    New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Shared gMR440AU_OpeHis_InputOutput_InputAxisTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                               {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Lmtp, "", Axis_Num),
                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Lmtm, "", Axis_Num),
                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Nhome, "", Axis_Num),
                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Home, "", Axis_Num),
                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Ecz, "", Axis_Num),
                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inpos, "", Axis_Num),
                                               New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Alarm, "", Axis_Num),
                                               New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Shared gMR440AU_OpeHis_InputOutput_OutputAxisTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                           {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Out0, "", Axis_Num),
                                           New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Out1, "", Axis_Num),
                                           New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Shared gMR440AU_OpeHis_InputOutput_ExInputTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                   {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp0, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp1, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp2, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp3, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp4, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp5, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp6, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp7, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp8, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp9, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp10, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp11, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp12, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp13, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp14, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Inp15, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    Public Shared gMR440AU_OpeHis_InputOutput_ExOutputTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                                   {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp0, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp1, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp2, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp3, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp4, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp5, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp6, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp7, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp8, "", 0),
                                                   New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp9, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp10, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp11, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp12, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp13, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp14, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.Outp15, "", 0),
                                                        New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    ''' <summary>
    ''' Headers for the program sections. They are plain strings instead of table rows because
    ''' program data has no fixed item list here.
    ''' </summary>
    Public Shared gOpeHisInfo_ProgramTag As String = "[Program]"
    Public Shared gOpeHisInfo_ProgramPulseTag As String = "[Program Pulse]"
    ''' <summary>
    ''' Holds one row for the end-of-line code, plus the closing -1 row.
    ''' </summary>
    Public Shared gMR440AU_OpeHis_TerminationCodeTagInfo() As MR440AU_OpeHisInfo_ClassTBL =
                                               {New MR440AU_OpeHisInfo_ClassTBL(OperationHistory.EOLCode, "[EOL Code]", 0),
                                              New MR440AU_OpeHisInfo_ClassTBL(-1, "", 0)}
    ''' <summary>
    ''' Axis-indexed name arrays, 0 to 4. Set_SignaleDefName fills indices 1 to 4 and leaves index 0
    ''' as Nothing.
    ''' </summary>
    Public Shared SignalDefName_InOutInput_Lmtp(Axis_Num) As String
    Public Shared SignalDefName_InOutInput_Lmtm(Axis_Num) As String
    Public Shared SignalDefName_InOutInput_Nhome(Axis_Num) As String
    Public Shared SignalDefName_InOutInput_Home(Axis_Num) As String
    Public Shared SignalDefName_InOutInput_Ecz(Axis_Num) As String
    Public Shared SignalDefName_InOutInput_Inpos(Axis_Num) As String
    Public Shared SignalDefName_InOutInput_Alarm(Axis_Num) As String
    Public Shared SignalDefName_InOutOutput_Out0(Axis_Num) As String
    Public Shared SignalDefName_InOutOutput_Out1(Axis_Num) As String
    ''' <summary>
    ''' Declared with (15), so these hold sixteen names, indices 0 to 15, matching Inp0 to Inp15 and
    ''' Outp0 to Outp15.
    ''' </summary>
    Public Shared SignalDefName_InOutExInput_Inp(15) As String
    Public Shared SignalDefName_InOutExOutput_Outp(15) As String

    ''' <summary>
    ''' Each axis signal name is its axis letter followed by the signal text, for example "XLMT+"
    ''' and "ULMT+".
    ''' </summary>
    Public Shared SignalDefName_InOutInput_XLmtp As String = "XLMT+"
    Public Shared SignalDefName_InOutInput_YLmtp As String = "YLMT+"
    Public Shared SignalDefName_InOutInput_ZLmtp As String = "ZLMT+"
    Public Shared SignalDefName_InOutInput_ULmtp As String = "ULMT+"
    Public Shared SignalDefName_InOutInput_XLmtm As String = "XLMT-"
    Public Shared SignalDefName_InOutInput_YLmtm As String = "YLMT-"
    Public Shared SignalDefName_InOutInput_ZLmtm As String = "ZLMT-"
    Public Shared SignalDefName_InOutInput_ULmtm As String = "ULMT-"
    Public Shared SignalDefName_InOutInput_XNhome As String = "XNHOME"
    Public Shared SignalDefName_InOutInput_YNhome As String = "YNHOME"
    Public Shared SignalDefName_InOutInput_ZNhome As String = "ZNHOME"
    Public Shared SignalDefName_InOutInput_UNhome As String = "UNHOME"
    Public Shared SignalDefName_InOutInput_XHome As String = "XHOME"
    Public Shared SignalDefName_InOutInput_YHome As String = "YHOME"
    Public Shared SignalDefName_InOutInput_ZHome As String = "ZHOME"
    Public Shared SignalDefName_InOutInput_UHome As String = "UHOME"
    Public Shared SignalDefName_InOutInput_XEcz As String = "XEC-Z"
    Public Shared SignalDefName_InOutInput_YEcz As String = "YEC-Z"
    Public Shared SignalDefName_InOutInput_ZEcz As String = "ZEC-Z"
    Public Shared SignalDefName_InOutInput_UEcz As String = "UEC-Z"
    Public Shared SignalDefName_InOutInput_XInpos As String = "XINPOS"
    Public Shared SignalDefName_InOutInput_YInpos As String = "YINPOS"
    Public Shared SignalDefName_InOutInput_ZInpos As String = "ZINPOS"
    Public Shared SignalDefName_InOutInput_UInpos As String = "UINPOS"
    Public Shared SignalDefName_InOutInput_XAlarm As String = "XALARM"
    Public Shared SignalDefName_InOutInput_YAlarm As String = "YALARM"
    Public Shared SignalDefName_InOutInput_ZAlarm As String = "ZALARM"
    Public Shared SignalDefName_InOutInput_UAlarm As String = "UALARM"
    Public Shared SignalDefName_InOutOutput_XOut0 As String = "XOUT0"
    Public Shared SignalDefName_InOutOutput_YOut0 As String = "YOUT0"
    Public Shared SignalDefName_InOutOutput_ZOut0 As String = "ZOUT0"
    Public Shared SignalDefName_InOutOutput_UOut0 As String = "UOUT0"
    Public Shared SignalDefName_InOutOutput_XOut1 As String = "XOUT1"
    Public Shared SignalDefName_InOutOutput_YOut1 As String = "YOUT1"
    Public Shared SignalDefName_InOutOutput_ZOut1 As String = "ZOUT1"
    Public Shared SignalDefName_InOutOutput_UOut1 As String = "UOUT1"
    Public Shared SignalDefName_InOutExInput_Inp0 As String = "INP0"
    Public Shared SignalDefName_InOutExInput_Inp1 As String = "INP1"
    Public Shared SignalDefName_InOutExInput_Inp2 As String = "INP2"
    Public Shared SignalDefName_InOutExInput_Inp3 As String = "INP3"
    Public Shared SignalDefName_InOutExInput_Inp4 As String = "INP4"
    Public Shared SignalDefName_InOutExInput_Inp5 As String = "INP5"
    Public Shared SignalDefName_InOutExInput_Inp6 As String = "INP6"
    Public Shared SignalDefName_InOutExInput_Inp7 As String = "INP7"
    Public Shared SignalDefName_InOutExInput_Inp8 As String = "INP8"
    Public Shared SignalDefName_InOutExInput_Inp9 As String = "INP9"
    Public Shared SignalDefName_InOutExInput_Inp10 As String = "INP10"
    Public Shared SignalDefName_InOutExInput_Inp11 As String = "INP11"
    Public Shared SignalDefName_InOutExInput_Inp12 As String = "INP12"
    Public Shared SignalDefName_InOutExInput_Inp13 As String = "INP13"
    Public Shared SignalDefName_InOutExInput_Inp14 As String = "INP14"
    Public Shared SignalDefName_InOutExInput_Inp15 As String = "INP15"
    Public Shared SignalDefName_InOutExOutput_Outp0 As String = "OUTP0"
    Public Shared SignalDefName_InOutExOutput_Outp1 As String = "OUTP1"
    Public Shared SignalDefName_InOutExOutput_Outp2 As String = "OUTP2"
    Public Shared SignalDefName_InOutExOutput_Outp3 As String = "OUTP3"
    Public Shared SignalDefName_InOutExOutput_Outp4 As String = "OUTP4"
    Public Shared SignalDefName_InOutExOutput_Outp5 As String = "OUTP5"
    Public Shared SignalDefName_InOutExOutput_Outp6 As String = "OUTP6"
    Public Shared SignalDefName_InOutExOutput_Outp7 As String = "OUTP7"
    Public Shared SignalDefName_InOutExOutput_Outp8 As String = "OUTP8"
    Public Shared SignalDefName_InOutExOutput_Outp9 As String = "OUTP9"
    Public Shared SignalDefName_InOutExOutput_Outp10 As String = "OUTP10"
    Public Shared SignalDefName_InOutExOutput_Outp11 As String = "OUTP11"
    Public Shared SignalDefName_InOutExOutput_Outp12 As String = "OUTP12"
    Public Shared SignalDefName_InOutExOutput_Outp13 As String = "OUTP13"
    Public Shared SignalDefName_InOutExOutput_Outp14 As String = "OUTP14"
    Public Shared SignalDefName_InOutExOutput_Outp15 As String = "OUTP15"

    ''' <summary>
    ''' Per-axis scale state for indices 1 to 4. Each ValueOf1Pulse array must be allocated before
    ''' use.
    ''' </summary>
    Public Shared gMR440AU_ScaleInfo(Axis_Num) As MR440AU_ScaleStructure

    ''' <summary>
    ''' Copies the individual name fields into the indexed arrays so that callers can loop by axis
    ''' or by input/output number. Until it runs, every array entry is Nothing. Changing a single
    ''' name field later does not update the arrays unless this is called again.
    ''' </summary>
    Public Shared Sub Set_SignaleDefName()
        SignalDefName_InOutInput_Lmtp(1) = SignalDefName_InOutInput_XLmtp
        SignalDefName_InOutInput_Lmtp(2) = SignalDefName_InOutInput_YLmtp
        SignalDefName_InOutInput_Lmtp(3) = SignalDefName_InOutInput_ZLmtp
        SignalDefName_InOutInput_Lmtp(4) = SignalDefName_InOutInput_ULmtp
        SignalDefName_InOutInput_Lmtm(1) = SignalDefName_InOutInput_XLmtm
        SignalDefName_InOutInput_Lmtm(2) = SignalDefName_InOutInput_YLmtm
        SignalDefName_InOutInput_Lmtm(3) = SignalDefName_InOutInput_ZLmtm
        SignalDefName_InOutInput_Lmtm(4) = SignalDefName_InOutInput_ULmtm
        SignalDefName_InOutInput_Nhome(1) = SignalDefName_InOutInput_XNhome
        SignalDefName_InOutInput_Nhome(2) = SignalDefName_InOutInput_YNhome
        SignalDefName_InOutInput_Nhome(3) = SignalDefName_InOutInput_ZNhome
        SignalDefName_InOutInput_Nhome(4) = SignalDefName_InOutInput_UNhome
        SignalDefName_InOutInput_Home(1) = SignalDefName_InOutInput_XHome
        SignalDefName_InOutInput_Home(2) = SignalDefName_InOutInput_YHome
        SignalDefName_InOutInput_Home(3) = SignalDefName_InOutInput_ZHome
        SignalDefName_InOutInput_Home(4) = SignalDefName_InOutInput_UHome
        SignalDefName_InOutInput_Ecz(1) = SignalDefName_InOutInput_XEcz
        SignalDefName_InOutInput_Ecz(2) = SignalDefName_InOutInput_YEcz
        SignalDefName_InOutInput_Ecz(3) = SignalDefName_InOutInput_ZEcz
        SignalDefName_InOutInput_Ecz(4) = SignalDefName_InOutInput_UEcz
        SignalDefName_InOutInput_Inpos(1) = SignalDefName_InOutInput_XInpos
        SignalDefName_InOutInput_Inpos(2) = SignalDefName_InOutInput_YInpos
        SignalDefName_InOutInput_Inpos(3) = SignalDefName_InOutInput_ZInpos
        SignalDefName_InOutInput_Inpos(4) = SignalDefName_InOutInput_UInpos
        SignalDefName_InOutInput_Alarm(1) = SignalDefName_InOutInput_XAlarm
        SignalDefName_InOutInput_Alarm(2) = SignalDefName_InOutInput_YAlarm
        SignalDefName_InOutInput_Alarm(3) = SignalDefName_InOutInput_ZAlarm
        SignalDefName_InOutInput_Alarm(4) = SignalDefName_InOutInput_UAlarm

        SignalDefName_InOutOutput_Out0(1) = SignalDefName_InOutOutput_XOut0
        SignalDefName_InOutOutput_Out0(2) = SignalDefName_InOutOutput_YOut0
        SignalDefName_InOutOutput_Out0(3) = SignalDefName_InOutOutput_ZOut0
        SignalDefName_InOutOutput_Out0(4) = SignalDefName_InOutOutput_UOut0
        SignalDefName_InOutOutput_Out1(1) = SignalDefName_InOutOutput_XOut1
        SignalDefName_InOutOutput_Out1(2) = SignalDefName_InOutOutput_YOut1
        SignalDefName_InOutOutput_Out1(3) = SignalDefName_InOutOutput_ZOut1
        SignalDefName_InOutOutput_Out1(4) = SignalDefName_InOutOutput_UOut1

        ' External input and output names start at index 0, unlike the axis arrays above, which
        ' start at 1.
        SignalDefName_InOutExInput_Inp(0) = SignalDefName_InOutExInput_Inp0
        SignalDefName_InOutExInput_Inp(1) = SignalDefName_InOutExInput_Inp1
        SignalDefName_InOutExInput_Inp(2) = SignalDefName_InOutExInput_Inp2
        SignalDefName_InOutExInput_Inp(3) = SignalDefName_InOutExInput_Inp3
        SignalDefName_InOutExInput_Inp(4) = SignalDefName_InOutExInput_Inp4
        SignalDefName_InOutExInput_Inp(5) = SignalDefName_InOutExInput_Inp5
        SignalDefName_InOutExInput_Inp(6) = SignalDefName_InOutExInput_Inp6
        SignalDefName_InOutExInput_Inp(7) = SignalDefName_InOutExInput_Inp7
        SignalDefName_InOutExInput_Inp(8) = SignalDefName_InOutExInput_Inp8
        SignalDefName_InOutExInput_Inp(9) = SignalDefName_InOutExInput_Inp9
        SignalDefName_InOutExInput_Inp(10) = SignalDefName_InOutExInput_Inp10
        SignalDefName_InOutExInput_Inp(11) = SignalDefName_InOutExInput_Inp11
        SignalDefName_InOutExInput_Inp(12) = SignalDefName_InOutExInput_Inp12
        SignalDefName_InOutExInput_Inp(13) = SignalDefName_InOutExInput_Inp13
        SignalDefName_InOutExInput_Inp(14) = SignalDefName_InOutExInput_Inp14
        SignalDefName_InOutExInput_Inp(15) = SignalDefName_InOutExInput_Inp15

        SignalDefName_InOutExOutput_Outp(0) = SignalDefName_InOutExOutput_Outp0
        SignalDefName_InOutExOutput_Outp(1) = SignalDefName_InOutExOutput_Outp1
        SignalDefName_InOutExOutput_Outp(2) = SignalDefName_InOutExOutput_Outp2
        SignalDefName_InOutExOutput_Outp(3) = SignalDefName_InOutExOutput_Outp3
        SignalDefName_InOutExOutput_Outp(4) = SignalDefName_InOutExOutput_Outp4
        SignalDefName_InOutExOutput_Outp(5) = SignalDefName_InOutExOutput_Outp5
        SignalDefName_InOutExOutput_Outp(6) = SignalDefName_InOutExOutput_Outp6
        SignalDefName_InOutExOutput_Outp(7) = SignalDefName_InOutExOutput_Outp7
        SignalDefName_InOutExOutput_Outp(8) = SignalDefName_InOutExOutput_Outp8
        SignalDefName_InOutExOutput_Outp(9) = SignalDefName_InOutExOutput_Outp9
        SignalDefName_InOutExOutput_Outp(10) = SignalDefName_InOutExOutput_Outp10
        SignalDefName_InOutExOutput_Outp(11) = SignalDefName_InOutExOutput_Outp11
        SignalDefName_InOutExOutput_Outp(12) = SignalDefName_InOutExOutput_Outp12
        SignalDefName_InOutExOutput_Outp(13) = SignalDefName_InOutExOutput_Outp13
        SignalDefName_InOutExOutput_Outp(14) = SignalDefName_InOutExOutput_Outp14
        SignalDefName_InOutExOutput_Outp(15) = SignalDefName_InOutExOutput_Outp15

    End Sub


    'Program
    Public Const gDelimitedStr As String = ControlChars.Quote
    ''' <summary>
    ''' Separators used in the operation-history CSV: a comma between fields, ":" as a provisional
    ''' separator, and "@" as a change marker. gDelimitedStr is the double-quote character.
    ''' </summary>
    Public Const gOpeHisDelimitedStr As String = ","
    Public Const gOpeHisProvisionalDelimitedStr As String = ":"
    Public Const gOpeHisChangeStr As String = "@"
    ''' <summary>
    ''' Default CSV name. Both dialogs replace it with the user's choice, always forced to a .csv
    ''' extension.
    ''' </summary>
    Public Shared gCSVFileName As String = "MR440AU_Default.csv"
    ''' <summary>
    ''' The two data-delimiter constants hold the same ";" value.
    ''' </summary>
    Public Const gDataDelimiterStrc As String = ";"
    Public Const gDataDelimiterStr As String = ";"

    ''' <summary>
    ''' Reply mnemonic that Check_DriveState and Check_ProgramState treat as a receive error and map
    ''' to return value 2.
    ''' </summary>
    Public Const gCmdRcvError As String = "TOE"

    'Program
    Public Shared mRcvErrStr As String = "Command ERROR!"

    ''' <summary>
    ''' Speed settings per axis, indices 0 to 4. The Range, SV, DV and AC arrays in each element
    ''' start as Nothing.
    ''' </summary>
    Public Shared SpeedInfo(Axis_Num) As SpeedInfo_SlctlistStructure
    Public Structure SpeedInfo_SlctlistStructure
        Public Mode As Integer
        Public Rate As Integer
        Public Range() As Integer
        Public SV() As Integer
        Public DV() As Integer
        Public AC() As Integer
    End Structure

    ''' <summary>
    ''' Shows a save dialog that starts in gCSVFilePath with gCSVFileName suggested. It returns 0
    ''' when the user cancels, leaving both shared values as they were, and 1 after storing the
    ''' chosen folder and name.
    ''' </summary>
    Public Shared Function Slct_SaveFileDialog() As Integer
        Dim ret As Integer
        Dim s As New SaveFileDialog()
        ' A missing or unset folder falls back to the Desktop. The suggested file name is kept,
        ' unlike in Slct_ReadFileDialog.
        If Not System.IO.Directory.Exists(gCSVFilePath) Then
            gCSVFilePath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)
        End If

        s.InitialDirectory = gCSVFilePath
        s.FileName = gCSVFileName
        s.Filter = MR440AU_Message.mCSVFile_Filter_Message
        s.FilterIndex = 1
        s.Title = MR440AU_Message.mCSVFile_SaveTitle_Message
        s.RestoreDirectory = True
        s.OverwritePrompt = True
        s.CheckPathExists = True
        ' OverwritePrompt asks before replacing an existing file, and CheckPathExists rejects
        ' folders that do not exist, all before this result is returned.
        If s.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            ret = 0
        Else
            ' returns saved filename except path 
            Dim strFileName As String = System.IO.Path.GetFileName(s.FileName)
            ' The extension is always replaced, so choosing "run.txt" stores "run.csv" even though
            ' the dialog returned the .txt path.
            gCSVFileName = System.IO.Path.GetFileNameWithoutExtension(strFileName) + ".csv"
            ' Splits the full path at the file name and keeps the part before it.
            ' "C:\data\run.csv" gives "C:\data\", with the trailing separator. The split happens
            ' at the first place the name text appears in the path.
            gCSVFilePath = Split(s.FileName, strFileName)(0)
            ret = 1
        End If
        Return (ret)
    End Function

    ''' <summary>
    ''' Shows an open dialog that uses the same folder fallback, filter and result codes as the save
    ''' dialog. Only an OK result updates gCSVFileName and gCSVFilePath.
    ''' </summary>
    Public Shared Function Slct_ReadFileDialog() As Integer
        Dim ret As Integer
        'OpenFileDialogインスタンスを作成
        Dim ofd As New OpenFileDialog()
        ' When the stored folder is missing, both the folder and the file name are reset, so a
        ' name from the old folder is not suggested in the new one.
        If Not System.IO.Directory.Exists(gCSVFilePath) Then
            gCSVFilePath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)
            gCSVFileName = "MR440AU_Default.csv"
        End If
        'はじめのファイル名を指定する
        'はじめに「ファイル名」で表示される文字列を指定する
        ofd.InitialDirectory = gCSVFilePath
        ofd.FileName = gCSVFileName

        '[ファイルの種類]を設定
        ofd.Filter = MR440AU_Message.mCSVFile_Filter_Message
        ofd.FilterIndex = 1

        'タイトルを設定する
        ofd.Title = MR440AU_Message.mCSVFile_ReadTitle_Message

        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        ofd.RestoreDirectory = True

        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        ofd.CheckPathExists = True

        'ダイアログを表示する
        If ofd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            ret = 0
        Else
            'オープンするファイル名
            Dim strFileName As String = System.IO.Path.GetFileName(ofd.FileName)
            ' As in the save dialog, the stored name always ends in .csv, whatever extension the
            ' chosen file had.
            gCSVFileName = System.IO.Path.GetFileNameWithoutExtension(strFileName) + ".csv"
            ' Keeps everything before the file name, including the trailing separator, by the same
            ' Split on the name as the save dialog.
            gCSVFilePath = Split(ofd.FileName, strFileName)(0)
            ret = 1
        End If
        Return (ret)
    End Function

    ''' <summary>
    ''' 全角(ZenkakuString)判定を行います。
    ''' </summary>
    ''' <param name="value">判定する文字列</param>
    ''' <returns>全角の場合はTrue、半角の場合はFalse</returns>
    ''' <remarks></remarks>
    Public Shared Function IsZenkaku(ByVal value As String) As Boolean
        '戻り値の初期値を設定します。
        Dim ret As Boolean = False

        '文字列が入力されていることを確認します。
        If Not String.IsNullOrEmpty(value) Then

            'ByteCount と LengthInTextElements の差を利用して判定を行います。
            Dim byteCount As Integer = System.Text.Encoding.GetEncoding("shift_jis").GetByteCount(value)
            ' Shift_JIS stores single-byte characters as 1 byte and full-width ones as 2, so any
            ' full-width character makes the byte count exceed the text-element count. "AB" gives
            ' 2 and 2, so False. "Aあ" gives 3 and 2, so True. A mixed string therefore returns
            ' True, and null or empty returns False.
            ret = (New System.Globalization.StringInfo(value).LengthInTextElements <> byteCount)

        End If
        '戻り値を返します。
        Return ret

    End Function

End Class
