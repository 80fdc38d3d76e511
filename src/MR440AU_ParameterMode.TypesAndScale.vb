' Declares the parameter kinds, grid row positions, setting values and table structures behind the
' form's three axis grids (Mode, home search and Parameter), plus a few methods that work on those
' grids. SetParameter_ChangeScale finds the home search offset row in
' gMR440AU_Parameter_RowsPosInfo. For each of the four axis columns in turn it converts the cell
' from the scale chosen by BefSlct into a whole pulse count, then into the scale chosen by Slct,
' and writes the result back before passing the row's kind and column to Set_Parameter_ApInfo.
' Get_AlarmEnable turns an axis bit value into an index into gFw_ParameterMode.Mode. The grid edit
' handlers disable the menu and exit button while a cell is being edited and enable them again
' when the edit ends or its editing control is removed.
Partial Public Class MR440AU_ParameterMode
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------
    'Used to display DBG information
    '----------------------------------------------------
    '***********************************************************************************
    'Declare the Name space & subroutine (Parameter)
    '***********************************************************************************
    'Item of parameter (Axis)
    Enum ParameterMode_Kind
        ''' <summary>
        ''' None ends a rows-position table: SetParameter_ChangeScale stops its search at the first
        ''' entry whose Kind is None. Kinds 0x01 to 0x07 follow the Mode grid rows, 0x08 to 0x13 the
        ''' home search rows and 0x14 to 0x20 the Parameter rows, each block in the same order as
        ''' its RowPos enum.
        ''' </summary>
        None = &H0
        Limit_Stop_Mode = &H1
        Limit_Active_Level = &H2
        Servo_Inposition_Enable = &H3
        Servo_Inposition_Level = &H4
        Servo_Alarm_Enable = &H5
        Servo_Alarm_Level = &H6
        End_Pulse = &H7

        HomeSearch_Mode = &H8
        Near_Home_Signal_Level = &H9
        Home_Signal_Level = &HA
        Z_Signal_Level = &HB
        Step1_Enable = &HC
        Step1_Speed = &HD
        Step2_Enable = &HE
        Step2_Speed = &HF
        Step3_Enable = &H10
        Step3_Speed = &H11
        Offset_Speed = &H12
        DevCounter_Clear = &H13

        Speed_Multiplier = &H14
        Acceleration_Rate = &H15
        Start_Speed = &H16
        Drive_Speed1 = &H17
        Drive_Speed2 = &H18
        Drive_Speed3 = &H19
        Drive_Speed4 = &H1A
        Post_Timer1 = &H1B
        Post_Timer2 = &H1C
        Post_Timer3 = &H1D
        HomeSearch_LowSpeed = &H1E
        HomeSearch_HighSpeed = &H1F
        HomeSearch_Offset = &H20

        ''' <summary>
        ''' These kinds lie outside the three grid blocks, so no RowPos enum has a row for them.
        ''' </summary>
        ClearPosInfo = &HA1
        ProgramMode = &HA2
        InterpolationLSpeed = &HA3

        Unknown = &HE0
    End Enum
    ''' <summary>
    ''' The mode argument of MR440AU_UpLoadDownLoad: 1 is UpLoad, 2 is DownLoad.
    ''' </summary>
    Enum eMR440AU_DownLoadUpLoad
        UpLoad = 1
        DownLoad
    End Enum
    Enum Signal_Level
        Low = &H0
        High = &H1
    End Enum
    Enum Mng_Set
        Disable = &H0
        Enable = &H1
    End Enum
    Enum Stop_Mode
        Instant = &H0
        Slow = &H1
    End Enum

    Enum HMng_Set
        Disable = &H0
        Dir_M = &H1
        Dir_P = &H2
    End Enum
    Enum HMode
        HOM1 = &H0
        HOM2 = &H1
        HOM3 = &H2
    End Enum
    Enum HSpeed
        Low = &H0
        High = &H1
    End Enum
    Enum PMode
        Once = &H0
        Repetition = &H1
    End Enum
    Enum ILSpeed
        Disable = &H0
        Enable = &H1
    End Enum
    ''' <summary>
    ''' Each value is both the grid column index for that axis and the index into gMR440AU_ScaleInfo
    ''' that SetParameter_ChangeScale uses for it, so column 0 never holds an axis value there.
    ''' </summary>
    Enum Cells_Axis
        X = &H1
        Y = &H2
        Z = &H3
        U = &H4
    End Enum
    Enum ClearInfo
        LP = &H0    'Lip info
        RP = &H1    'ReadPulse info
    End Enum
    ''' <summary>
    ''' Zero-based row indexes of the Mode grid, which equal the kind minus the first kind of its
    ''' block: Limit_Stop_Mode is kind 1 and row 0, End_Pulse is kind 7 and row 6.
    ''' </summary>
    Enum ParameterMode_Mode_RowPos
        Limit_Stop_Mode = 0
        Limit_Active_Level = 1
        Servo_Inposition_Enable = 2
        Servo_Inposition_Level = 3
        Servo_Alarm_Enable = 4
        Servo_Alarm_Level = 5
        End_Pulse = 6
    End Enum
    Enum ParameterMode_HM_RowPos
        ''' <summary>
        ''' Same scheme for the home search grid: HomeSearch_Mode is kind 8 and row 0, and
        ''' DevCounter_Clear is kind 0x13 = 19 and row 11.
        ''' </summary>
        HomeSearch_Mode = 0
        Near_Home_Signal_Level = 1
        Home_Signal_Level = 2
        Z_Signal_Level = 3
        Step1_Enable = 4
        Step1_Speed = 5
        Step2_Enable = 6
        Step2_Speed = 7
        Step3_Enable = 8
        Step3_Speed = 9
        Offset_Speed = 10
        DevCounter_Clear = 11
    End Enum
    Enum ParameterMode_Param_RowPos
        ''' <summary>
        ''' Same scheme for the Parameter grid: Speed_Multiplier is kind 0x14 = 20 and row 0, and
        ''' HomeSearch_Offset is kind 0x20 = 32 and row 12, the only row 12 in any of the three
        ''' grids.
        ''' </summary>
        Speed_Multiplier = 0
        Acceleration_Rate = 1
        Start_Speed = 2
        Drive_Speed1 = 3
        Drive_Speed2 = 4
        Drive_Speed3 = 5
        Drive_Speed4 = 6
        Post_Timer1 = 7
        Post_Timer2 = 8
        Post_Timer3 = 9
        HomeSearch_LowSpeed = 10
        HomeSearch_HighSpeed = 11
        HomeSearch_Offset = 12
    End Enum
    '***********************************************************************************
    'Declare the structure (Parameter)
    '***********************************************************************************
    Structure Mode
        ''' <summary>
        ''' Fields follow the row order of ParameterMode_Mode_RowPos. Get_AlarmEnable reads
        ''' Servo_Alarm_Enable and treats only the value 1 as enabled.
        ''' </summary>
        Dim Limit_Stop_Mode As Integer              'Limit Stop Mode
        Dim Limit_Active_Level As Integer           'Limit Actibve Level
        Dim Servo_Inposition_Enable As Integer      'Servo inposition eanble
        Dim Servo_Inposition_Level As Integer       'Servo inposition level
        Dim Servo_Alarm_Enable As Integer           'Servo Alarm Eanble
        Dim Servo_Alarm_Level As Integer            'Servo Alarm Level
        Dim End_Pulse As Integer                    'End pulse
    End Structure
    Structure HomeSearch
        Dim HomeSearch_Mode As Integer              'Home search mode
        Dim Near_Home_Signal_Level As Integer       'Near Home signal level
        Dim Home_Signal_Level As Integer            'Home signal level
        Dim Z_Signal_Level As Integer               'Z signal level
        Dim Step1_Enable As Integer                 'Satp1 enable
        Dim Step1_Speed As Integer                  'Step1 speed
        Dim Step2_Enable As Integer                 'Step2 Enable
        Dim Step2_Speed As Integer                  'step2 speed
        Dim Step3_Enable As Integer                 'Step3 eanble
        Dim Step3_Speed As Integer                  'Step3 speed
        Dim Offset_Speed As Integer                 'Offset speed
        Dim DevCounter_Clear As Integer             'Device counter clear
    End Structure
    Structure Parameter
        Dim Speed_Multiplier As Integer             'Speed multiplier
        Dim Acceleration_Rate As Integer            'Acceleration Rate
        Dim Start_Speed As Integer                  'Start speed
        Dim Drive_Speed1 As Integer                 'Drive speed1
        Dim Drive_Speed2 As Integer                 'Drive speed2
        Dim Drive_Speed3 As Integer                 'Drive speed3
        Dim Drive_Speed4 As Integer                 'Drive speed4
        Dim Post_Timer1 As Integer                  'Post timer1
        Dim Post_Timer2 As Integer                  'Post timer2
        Dim Post_Timer3 As Integer                  'POst timer3
        Dim HomeSearch_LowSpeed As Integer          'Home search low speed
        Dim HomeSearch_HighSpeed As Integer         'HOme search high speed
        ''' <summary>
        ''' Only this field is a Double, because SetParameter_ChangeScale can turn the offset into a
        ''' fractional value in a scaled unit. The Parameter grid has no row for
        ''' HomeSearch_Offset_Pulse below it, since ParameterMode_Param_RowPos ends at
        ''' HomeSearch_Offset.
        ''' </summary>
        Dim HomeSearch_Offset As Double             'HOme serarch offset
        Dim HomeSearch_Offset_Pulse As Integer      'Home search offset pulse
    End Structure
    Structure Parameter_Mode
        ''' <summary>
        ''' Get_AlarmEnable indexes Mode on gFw_ParameterMode with axis numbers 1 to 4.
        ''' </summary>
        Dim Mode() As Mode                      'Mode information
        Dim HomeSearch() As HomeSearch          'HOme search mode information
        Dim Parameter() As Parameter            'Parameter information
    End Structure
    '***********************************************************************************
    'Define public variables
    '***********************************************************************************
    '***********************************************************************************
    '***********************************************************************************
    'Define a DataGridView data structure
    '***********************************************************************************
    Structure DGV_CMB_StructureTBL
        ''' <summary>
        ''' Pairs a numeric code with the string shown for it in a grid cell.
        ''' </summary>
        Dim CmbCodeNum As Integer
        Dim CmbCodeStr As String
        Sub New(ByVal CmbNum As Integer, ByVal CmbCode As String)
            CmbCodeNum = CmbNum
            CmbCodeStr = CmbCode
        End Sub
    End Structure
    Structure DGV_Label_StructureTBL
        Dim LabelCodeStr As String
        Sub New(ByVal LabelCode As String)
            LabelCodeStr = LabelCode
        End Sub
    End Structure
    '***********************************************************************************
    ' Declare a structure variable for displaying parameters
    '***********************************************************************************
    'This structure is for parameters Type1
    Structure Paramete_InputDescriptionTBL
        ''' <summary>
        ''' MinValue and MaxValue give the accepted range for the grid row named by RowsPos.
        ''' </summary>
        Dim Kind As Integer             'Kind of Parameter type
        Dim RowsPos As Integer          'Rows position of datagridview could be input
        Dim MinValue As Integer         'Minimun vlaue available
        Dim MaxValue As Integer         'Maximun value available
        Dim Disp1 As String             'Text1 of the input description block(at left)
        Dim Disp2 As String             'Texr2 of the input description block(at middle)
        Dim DispImg1 As String          'Image1 of the input description block
        Dim DispImg2 As String          'Image2 of the input description block
        Sub New(ByVal iKind As Integer, ByVal iRowsPos As Integer, ByVal iMinValue As Integer, ByVal iMaxValue As Integer _
              , ByVal iDisp1 As String, ByVal iDisp2 As String, ByVal iDispImg1 As String, ByVal iDispImg2 As String)
            Kind = iKind
            RowsPos = iRowsPos
            MinValue = iMinValue
            MaxValue = iMaxValue
            Disp1 = iDisp1
            Disp2 = iDisp2
            DispImg1 = iDispImg1
            DispImg2 = iDispImg2
        End Sub
    End Structure
    Structure ParameteMode_RoswInfoTBL
        ''' <summary>
        ''' Entries in gMR440AU_Parameter_RowsPosInfo use this shape. SetParameter_ChangeScale
        ''' matches on RowsPos and passes the matching entry's Kind on.
        ''' </summary>
        Dim Kind As Integer                 'Kind of parameter
        Dim RowsPos As Integer              'Rows position of datagridview
        Sub New(ByVal iKind As Integer, ByVal iRowsPos As Integer)
            Kind = iKind
            RowsPos = iRowsPos
        End Sub
    End Structure
    Structure ParameteMode_DUInfoTBL
        Dim Kind As Integer                 'Kind of parameter
        Dim Slct1 As Integer                'Slct1 value
        Dim Slct2 As Integer                'Slct2 value
        Dim Slct3 As Integer                'Slct3 value
        Dim Slct4 As Integer                'Slct4 value
        Dim Slct5 As Integer                'Slct5 value
        Dim DUSlct1 As Integer              'DUSlct1 value
        Dim DUSlct2 As Integer              'DUSlct2 value
        Dim DUSlct3 As Integer              'DUSlct3 value
        Dim DUSlct4 As Integer              'DUSlct4 value
        Dim DUSlct5 As Integer              'DUSlct5 value
        Dim DUJudge As Integer              'DUJudge value
        Sub New(ByVal iKind As Integer, ByVal iSlct1 As Integer, ByVal iDU_Slct1 As Integer, ByVal iSlct2 As Integer _
                    , ByVal iDU_Slct2 As Integer, ByVal iSlct3 As Integer, ByVal iDU_Slct3 As Integer _
                    , ByVal iSlct4 As Integer, ByVal iDU_Slct4 As Integer, ByVal iSlct5 As Integer, ByVal iDU_Slct5 As Integer, ByVal iDUJudge As Integer)
            ' The constructor takes Slct and DUSlct as interleaved pairs, 1 through 5, then
            ' DUJudge. Callers must keep that order even though the fields are declared as two
            ' separate runs.
            Kind = iKind
            Slct1 = iSlct1
            DUSlct1 = iDU_Slct1
            Slct2 = iSlct2
            DUSlct2 = iDU_Slct2
            Slct3 = iSlct3
            DUSlct3 = iDU_Slct3
            Slct4 = iSlct4
            DUSlct4 = iDU_Slct4
            Slct5 = iSlct5
            DUSlct5 = iDU_Slct5
            DUJudge = iDUJudge
        End Sub
    End Structure
    '***********************************************************************************
    Structure ParameteMode_ParamCmdTBL
        ''' <summary>
        ''' Pairs a parameter kind with a command string.
        ''' </summary>
        Dim Kind As Integer                 'Kind of parameter
        Dim Cmd As String                   'Commnad
        Sub New(ByVal iKind As Integer, ByVal iCmd As String)
            Kind = iKind
            Cmd = iCmd
        End Sub
    End Structure
    '***********************************************************************************
    'Declare the subroutine
    '***********************************************************************************
    Public Function SetParameter_ChangeScale() As Integer
        '----------------------------------------------
        'Pre-condition:Have to initialize parameter table
        'return value: 1 -> Succcessful
        '              -1 -> Overflow error
        '              -2 -> Exception error
        '              -3 -> INF error
        '              -4 -> Convert string to double error
        '----------------------------------------------
        Dim sele As Integer = 0          'Select array number
        ' Val first holds the parsed cell and is then reused for the rescaled result written back
        ' to that cell.
        Dim Val As Double
        Dim temp As Integer
        ' Oth_asNo runs 1 to 4 and indexes gMR440AU_ScaleInfo, matching the Cells_Axis column of
        ' the axis being converted.
        Dim Oth_asNo As Integer
        ' Starts at 1, so the function also returns 1 when no home search offset row is found and
        ' nothing changes.
        SetParameter_ChangeScale = 1
        ' The search has no upper bound, so the table must contain either a None entry or a
        ' HomeSearch_Offset row. It runs before the Try, so an index error here is not turned into
        ' a return code.
        Do
            If gMR440AU_Parameter_RowsPosInfo(sele).Kind = ParameterMode_Kind.None Then
                sele = -1
                Exit Do
            End If
            ' Matching on row 12 finds the offset entry, since no other grid has a row that high.
            If gMR440AU_Parameter_RowsPosInfo(sele).RowsPos = ParameterMode_Param_RowPos.HomeSearch_Offset Then
                Exit Do            'Judge the rows position of datagridview
            End If
            sele += 1
        Loop

        If sele <> -1 Then      'If "sele" can search the rows position of datagridview
            Try
                Oth_asNo = 1
                ' Each axis is written back and handed to Set_Parameter_ApInfo before the next one
                ' is parsed. A -4 or -3 on a later axis therefore leaves the earlier columns
                ' already rescaled.
                If Double.TryParse(DGV_Parameter.Item(Cells_Axis.X, ParameterMode_Param_RowPos.HomeSearch_Offset).Value, Val) = False Then
                    SetParameter_ChangeScale = -4
                    Exit Function
                End If
                ' BefSlct 1, or any value outside 2 to 4, treats the cell as pulses. Otherwise the
                ' value is divided by that scale's ValueOf1Pulse, and CInt rounds to the nearest
                ' integer with halves going to even. For example, with ValueOf1Pulse(2) = 0.01 a
                ' cell of 1.234 gives 123.4 and then 123 pulses. A result outside the Integer
                ' range, or a zero divisor that yields infinity, makes CInt throw
                ' OverflowException, which ends in -1.
                Select Case gMR440AU_ScaleInfo(Oth_asNo).BefSlct
                    Case 1
                        temp = CInt(Val)
                    Case 2
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(2))
                    Case 3
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(3))
                    Case 4
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(4))
                    Case Else
                        temp = CInt(Val)
                End Select
                ' The pulse count is converted into the scale chosen by Slct. Continuing the
                ' example, if Slct is 3 and ValueOf1Pulse(3) = 0.001, then 123 pulses become
                ' 0.123. Rounding to whole pulses first means the shown value always lands on a
                ' pulse boundary.
                Select Case gMR440AU_ScaleInfo(Oth_asNo).Slct
                    Case 1
                        Val = temp
                    Case 2
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(2))
                    Case 3
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(3))
                    Case 4
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(4))
                    Case Else
                        Val = temp
                End Select
                ' An infinite factor in ValueOf1Pulse can make the product infinite; that case
                ' returns -3 before the cell is touched.
                If (Double.IsInfinity(Val)) Then
                    SetParameter_ChangeScale = -3
                    Exit Function
                End If
                ' The text is written with the current culture's number format, the same culture
                ' Double.TryParse reads it back with.
                DGV_Parameter.Item(Cells_Axis.X, ParameterMode_Param_RowPos.HomeSearch_Offset).Value = Val.ToString
                Set_Parameter_ApInfo(gMR440AU_Parameter_RowsPosInfo(sele).Kind, Cells_Axis.X)

                ' The Y axis repeats the same steps with scale entry 2 and column 2.
                Oth_asNo = 2
                If Double.TryParse(DGV_Parameter.Item(Cells_Axis.Y, ParameterMode_Param_RowPos.HomeSearch_Offset).Value, Val) = False Then
                    SetParameter_ChangeScale = -4
                    Exit Function
                End If
                Select Case gMR440AU_ScaleInfo(Oth_asNo).BefSlct
                    Case 1
                        temp = CInt(Val)
                    Case 2
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(2))
                    Case 3
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(3))
                    Case 4
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(4))
                    Case Else
                        temp = CInt(Val)
                End Select
                Select Case gMR440AU_ScaleInfo(Oth_asNo).Slct
                    Case 1
                        Val = temp
                    Case 2
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(2))
                    Case 3
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(3))
                    Case 4
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(4))
                    Case Else
                        Val = temp
                End Select
                If (Double.IsInfinity(Val)) Then
                    SetParameter_ChangeScale = -3
                    Exit Function
                End If
                DGV_Parameter.Item(Cells_Axis.Y, ParameterMode_Param_RowPos.HomeSearch_Offset).Value = Val.ToString
                Set_Parameter_ApInfo(gMR440AU_Parameter_RowsPosInfo(sele).Kind, Cells_Axis.Y)

                ' The Z axis uses scale entry 3 and column 3.
                Oth_asNo = 3
                If Double.TryParse(DGV_Parameter.Item(Cells_Axis.Z, ParameterMode_Param_RowPos.HomeSearch_Offset).Value, Val) = False Then
                    SetParameter_ChangeScale = -4
                    Exit Function
                End If
                Select Case gMR440AU_ScaleInfo(Oth_asNo).BefSlct
                    Case 1
                        temp = CInt(Val)
                    Case 2
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(2))
                    Case 3
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(3))
                    Case 4
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(4))
                    Case Else
                        temp = CInt(Val)
                End Select
                Select Case gMR440AU_ScaleInfo(Oth_asNo).Slct
                    Case 1
                        Val = temp
                    Case 2
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(2))
                    Case 3
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(3))
                    Case 4
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(4))
                    Case Else
                        Val = temp
                End Select
                If (Double.IsInfinity(Val)) Then
                    SetParameter_ChangeScale = -3
                    Exit Function
                End If
                DGV_Parameter.Item(Cells_Axis.Z, ParameterMode_Param_RowPos.HomeSearch_Offset).Value = Val.ToString
                Set_Parameter_ApInfo(gMR440AU_Parameter_RowsPosInfo(sele).Kind, Cells_Axis.Z)

                ' The U axis uses scale entry 4 and column 4.
                Oth_asNo = 4
                If Double.TryParse(DGV_Parameter.Item(Cells_Axis.U, ParameterMode_Param_RowPos.HomeSearch_Offset).Value, Val) = False Then
                    SetParameter_ChangeScale = -4
                    Exit Function
                End If
                Select Case gMR440AU_ScaleInfo(Oth_asNo).BefSlct
                    Case 1
                        temp = CInt(Val)
                    Case 2
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(2))
                    Case 3
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(3))
                    Case 4
                        temp = CInt(Val / gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(4))
                    Case Else
                        temp = CInt(Val)
                End Select
                Select Case gMR440AU_ScaleInfo(Oth_asNo).Slct
                    Case 1
                        Val = temp
                    Case 2
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(2))
                    Case 3
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(3))
                    Case 4
                        Val = (temp * gMR440AU_ScaleInfo(Oth_asNo).ValueOf1Pulse(4))
                    Case Else
                        Val = temp
                End Select
                If (Double.IsInfinity(Val)) Then
                    SetParameter_ChangeScale = -3
                    Exit Function
                End If
                DGV_Parameter.Item(Cells_Axis.U, ParameterMode_Param_RowPos.HomeSearch_Offset).Value = Val.ToString
                Set_Parameter_ApInfo(gMR440AU_Parameter_RowsPosInfo(sele).Kind, Cells_Axis.U)
            Catch ex As OverflowException
                SetParameter_ChangeScale = -1
            Catch ex As Exception
                SetParameter_ChangeScale = -2
            End Try
        End If
    End Function
    ''' <summary>
    ''' iAxis is a single axis bit, 1, 2, 4 or 8, mapped to Mode index 1 to 4. Any other value,
    ''' including a mix of bits such as 3, returns False without reading anything.
    ''' </summary>
    Public Function Get_AlarmEnable(ByVal iAxis As Integer) As Boolean
        Dim OthAx_No As Integer
        Get_AlarmEnable = False
        Select Case iAxis
            Case 1
                OthAx_No = 1
            Case 2
                OthAx_No = 2
            Case 4
                OthAx_No = 3
            Case 8
                OthAx_No = 4
            Case Else
                Get_AlarmEnable = False
                Exit Function
        End Select
        ' Only exactly 1 counts as enabled, so 0 or any other stored value gives False.
        If gFw_ParameterMode.Mode(OthAx_No).Servo_Alarm_Enable = 1 Then
            Get_AlarmEnable = True
        End If
    End Function
    '***********************************************************************************
    '***********************************************************************************
    Private Sub DGV_Parameter_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGV_Parameter.CellBeginEdit
        ' While a cell is being edited, the menu and exit button are blocked so the form cannot be
        ' left or switched in the middle of the edit. CellEndEdit or ControlRemoved enables them
        ' again.
        MenuStrip1.Enabled = False
        Btn_Exit.Enabled = False
        ' Mono reads the typed text back as the type of the value the cell holds before it raises
        ' CellValidating; a non-number fails there as a number and the edit cannot end. Held as
        ' text, the entry reaches CellValidating as it does on Windows.
        DGV_Parameter(e.ColumnIndex, e.RowIndex).Value = CStr(DGV_Parameter(e.ColumnIndex, e.RowIndex).Value)
    End Sub
    Private Sub DGV_Parameter_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Parameter.CellEndEdit
        ' On Windows CellEndEdit also fires when an edit is cancelled; under Mono ControlRemoved
        ' below brings the controls back then.
        MenuStrip1.Enabled = True
        Btn_Exit.Enabled = True
    End Sub
    Private Sub DGV_Parameter_ControlRemoved(sender As Object, e As ControlEventArgs) Handles DGV_Parameter.ControlRemoved, DGV_Mode.ControlRemoved, DGV_Hsearch.ControlRemoved
        ' Mono takes the editing box out of the grid when an edit ends. When Esc cancels it (or a
        ' Mode/HSearch choice is stored), Mono raises no CellEndEdit and passes the box's focus to
        ' the tab control, where typing no longer reaches the grid.
        Dim wDgv As DataGridView = CType(sender, DataGridView)
        ' This one handler serves all three grids, and the sender tells them apart. Returning
        ' while the cell is still in edit mode keeps the menu and exit button disabled until the
        ' edit really ends.
        If wDgv.IsCurrentCellInEditMode Then Exit Sub
        MenuStrip1.Enabled = True
        Btn_Exit.Enabled = True
        If e.Control.Focused Then wDgv.Focus()
    End Sub
    Private Sub Tab_ParameterMode_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles Tab_ParameterMode.Selecting
    End Sub
    Private Sub Dbg_Msg_DoubleClick(sender As Object, e As EventArgs)
        ' The debug text is cleared only when mDbg_MSg equals 1; any other value leaves it as it
        ' is.
        If (mDbg_MSg) = 1 Then
            Dbg_Msg.Text = ""
        End If
    End Sub
    '***********************************************************************************
End Class
