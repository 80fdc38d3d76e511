' Moves per-axis settings between three grids and the axis-indexed arrays of the mode, home-search
' and parameter data. The Set routines write the X, Y, Z and U values of one setting into columns
' 1 to 4 of that setting's fixed row. The Get routines turn an axis bit (1, 2, 4, 8) into a column
' and read that one cell back. The Copy routines copy axis slots 1 to 4 between two data sets,
' either every slot or the one slot picked by the mask. The event handlers commit combo choices
' the moment they are made and pass the row's kind and the column to Set_Mode_ApInfo or
' Set_HomeSearch_ApInfo, with extra steps for how combo cells behave under Mono.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class MR440AU_ParameterMode
    Inherits System.Windows.Forms.Form

#Region "Parameter data set ToDisplayValue"
    ''' <summary>
    ''' Writes one home-search setting for all four axes into DGV_Hsearch, X to U in columns 1 to 4.
    ''' A kind with no case here changes nothing. Rows 0 to 11 must already exist in the grid, or
    ''' the row index throws. Each row number must match the one GetDgv_HomeSearchData_Axis reads,
    ''' or a value written here is read back as a different setting.
    ''' </summary>
    Private Sub SetDgv_HomeSearchData(iKind As Integer, iDataX As Integer, iDataY As Integer, iDataZ As Integer, iDataU As Integer)
        Select Case iKind
            ' Rows do not follow the order of the cases. HomeSearch_Mode is row 0 and DevCounter_Clear
            ' is row 11, matching the row order read back by GetDgv_HomeSearchData_Axis.
            Case ParameterMode_Kind.DevCounter_Clear
                ' DevCounter_Clear is the last row (11) although it is the first case; its place
                ' depends on the row, not on the order of the cases.
                DGV_Hsearch.Rows(11).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(11).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(11).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(11).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Near_Home_Signal_Level
                DGV_Hsearch.Rows(1).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(1).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(1).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(1).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Home_Signal_Level
                DGV_Hsearch.Rows(2).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(2).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(2).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(2).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Z_Signal_Level
                DGV_Hsearch.Rows(3).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(3).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(3).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(3).Cells(4).Value = iDataU

            Case ParameterMode_Kind.HomeSearch_Mode
                DGV_Hsearch.Rows(0).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(0).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(0).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(0).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Step1_Enable
                DGV_Hsearch.Rows(4).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(4).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(4).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(4).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Step1_Speed
                DGV_Hsearch.Rows(5).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(5).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(5).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(5).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Step2_Enable
                DGV_Hsearch.Rows(6).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(6).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(6).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(6).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Step2_Speed
                DGV_Hsearch.Rows(7).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(7).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(7).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(7).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Step3_Enable
                DGV_Hsearch.Rows(8).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(8).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(8).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(8).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Step3_Speed
                DGV_Hsearch.Rows(9).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(9).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(9).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(9).Cells(4).Value = iDataU
            ' Offset_Speed goes to row 10, just before DevCounter_Clear in row 11, the same row
            ' the Offset_Speed case of GetDgv_HomeSearchData_Axis reads.
            Case ParameterMode_Kind.Offset_Speed
                DGV_Hsearch.Rows(10).Cells(1).Value = iDataX
                DGV_Hsearch.Rows(10).Cells(2).Value = iDataY
                DGV_Hsearch.Rows(10).Cells(3).Value = iDataZ
                DGV_Hsearch.Rows(10).Cells(4).Value = iDataU

        End Select
    End Sub

    ''' <summary>
    ''' Fills DGV_Parameter rows 0 to 11 with the integer settings, one row per kind and one column
    ''' per axis (X=1 to U=4). Row 12, the home-search offset, is a Double and is written only by
    ''' SetDgv_ParameterData_Double, so passing HomeSearch_Offset here changes nothing.
    ''' </summary>
    Private Sub SetDgv_ParameterData(iKind As Integer, iDataX As Integer, iDataY As Integer, iDataZ As Integer, iDataU As Integer)
        Select Case iKind
            Case ParameterMode_Kind.Speed_Multiplier
                DGV_Parameter.Rows(0).Cells(1).Value = iDataX
                DGV_Parameter.Rows(0).Cells(2).Value = iDataY
                DGV_Parameter.Rows(0).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(0).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Acceleration_Rate
                DGV_Parameter.Rows(1).Cells(1).Value = iDataX
                DGV_Parameter.Rows(1).Cells(2).Value = iDataY
                DGV_Parameter.Rows(1).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(1).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Start_Speed
                DGV_Parameter.Rows(2).Cells(1).Value = iDataX
                DGV_Parameter.Rows(2).Cells(2).Value = iDataY
                DGV_Parameter.Rows(2).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(2).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Drive_Speed1
                DGV_Parameter.Rows(3).Cells(1).Value = iDataX
                DGV_Parameter.Rows(3).Cells(2).Value = iDataY
                DGV_Parameter.Rows(3).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(3).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Drive_Speed2
                DGV_Parameter.Rows(4).Cells(1).Value = iDataX
                DGV_Parameter.Rows(4).Cells(2).Value = iDataY
                DGV_Parameter.Rows(4).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(4).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Drive_Speed3
                DGV_Parameter.Rows(5).Cells(1).Value = iDataX
                DGV_Parameter.Rows(5).Cells(2).Value = iDataY
                DGV_Parameter.Rows(5).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(5).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Drive_Speed4
                DGV_Parameter.Rows(6).Cells(1).Value = iDataX
                DGV_Parameter.Rows(6).Cells(2).Value = iDataY
                DGV_Parameter.Rows(6).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(6).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Post_Timer1
                DGV_Parameter.Rows(7).Cells(1).Value = iDataX
                DGV_Parameter.Rows(7).Cells(2).Value = iDataY
                DGV_Parameter.Rows(7).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(7).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Post_Timer2
                DGV_Parameter.Rows(8).Cells(1).Value = iDataX
                DGV_Parameter.Rows(8).Cells(2).Value = iDataY
                DGV_Parameter.Rows(8).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(8).Cells(4).Value = iDataU

            Case ParameterMode_Kind.Post_Timer3
                DGV_Parameter.Rows(9).Cells(1).Value = iDataX
                DGV_Parameter.Rows(9).Cells(2).Value = iDataY
                DGV_Parameter.Rows(9).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(9).Cells(4).Value = iDataU

            Case ParameterMode_Kind.HomeSearch_LowSpeed
                DGV_Parameter.Rows(10).Cells(1).Value = iDataX
                DGV_Parameter.Rows(10).Cells(2).Value = iDataY
                DGV_Parameter.Rows(10).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(10).Cells(4).Value = iDataU

            Case ParameterMode_Kind.HomeSearch_HighSpeed
                DGV_Parameter.Rows(11).Cells(1).Value = iDataX
                DGV_Parameter.Rows(11).Cells(2).Value = iDataY
                DGV_Parameter.Rows(11).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(11).Cells(4).Value = iDataU

        End Select
    End Sub
    ''' <summary>
    ''' Handles only HomeSearch_Offset, which goes to row 12 as Double values so any fractional part
    ''' stays in the cell. Every other kind is ignored here, even when its row holds a number.
    ''' </summary>
    Private Sub SetDgv_ParameterData_Double(iKind As Integer, iDataX As Double, iDataY As Double, iDataZ As Double, iDataU As Double)
        Select Case iKind
            Case ParameterMode_Kind.HomeSearch_Offset
                DGV_Parameter.Rows(12).Cells(1).Value = iDataX
                DGV_Parameter.Rows(12).Cells(2).Value = iDataY
                DGV_Parameter.Rows(12).Cells(3).Value = iDataZ
                DGV_Parameter.Rows(12).Cells(4).Value = iDataU

        End Select
    End Sub
#End Region

#Region "DataGrid data of datasetPos"
    ''' <summary>
    ''' Looks up entry ipos of gMR440AU_MO1_DUInfo and returns the DUSlct value paired with the
    ''' first Slct1 to Slct5 that equals icheck. A Slct of -1 ends the search, so later pairs are
    ''' never checked. For example, with Slct1=0, Slct2=2 and Slct3=-1, icheck 2 returns DUSlct2,
    ''' while icheck 5 stops at Slct3 and returns -1. An icheck of -1 never matches.
    ''' </summary>
    Private Function Get_MO1_DUPosDataOfDgvData(ipos As Integer, icheck As Integer) As Integer
        Dim oDataSetPos As Integer

        ' -1 is the result when no selector matches or the first selector is already -1.
        oDataSetPos = -1

        If (gMR440AU_MO1_DUInfo(ipos).Slct1 <> -1) Then
            If (gMR440AU_MO1_DUInfo(ipos).Slct1 = icheck) Then
                oDataSetPos = gMR440AU_MO1_DUInfo(ipos).DUSlct1
            Else
                If (gMR440AU_MO1_DUInfo(ipos).Slct2 <> -1) Then
                    If (gMR440AU_MO1_DUInfo(ipos).Slct2 = icheck) Then
                        oDataSetPos = gMR440AU_MO1_DUInfo(ipos).DUSlct2
                    Else
                        If (gMR440AU_MO1_DUInfo(ipos).Slct3 <> -1) Then
                            If (gMR440AU_MO1_DUInfo(ipos).Slct3 = icheck) Then
                                oDataSetPos = gMR440AU_MO1_DUInfo(ipos).DUSlct3
                            Else
                                If (gMR440AU_MO1_DUInfo(ipos).Slct4 <> -1) Then
                                    If (gMR440AU_MO1_DUInfo(ipos).Slct4 = icheck) Then
                                        oDataSetPos = gMR440AU_MO1_DUInfo(ipos).DUSlct4
                                    Else
                                        If (gMR440AU_MO1_DUInfo(ipos).Slct5 <> -1) Then
                                            If (gMR440AU_MO1_DUInfo(ipos).Slct5 = icheck) Then
                                                oDataSetPos = gMR440AU_MO1_DUInfo(ipos).DUSlct5
                                            End If
                                        End If
                                    End If

                                End If
                            End If

                        End If
                    End If

                End If
            End If

        End If
        Return oDataSetPos
    End Function

    ''' <summary>
    ''' Same search as Get_MO1_DUPosDataOfDgvData, but over gMR440AU_MO2_DUInfo: the first Slct
    ''' equal to icheck gives its DUSlct, a -1 selector ends the search, and no match gives -1.
    ''' </summary>
    Private Function Get_MO2_DUPosDataOfDgvData(ipos As Integer, icheck As Integer) As Integer
        Dim oDataSetPos As Integer

        oDataSetPos = -1

        If (gMR440AU_MO2_DUInfo(ipos).Slct1 <> -1) Then
            If (gMR440AU_MO2_DUInfo(ipos).Slct1 = icheck) Then
                oDataSetPos = gMR440AU_MO2_DUInfo(ipos).DUSlct1
            Else
                If (gMR440AU_MO2_DUInfo(ipos).Slct2 <> -1) Then
                    If (gMR440AU_MO2_DUInfo(ipos).Slct2 = icheck) Then
                        oDataSetPos = gMR440AU_MO2_DUInfo(ipos).DUSlct2
                    Else
                        If (gMR440AU_MO2_DUInfo(ipos).Slct3 <> -1) Then
                            If (gMR440AU_MO2_DUInfo(ipos).Slct3 = icheck) Then
                                oDataSetPos = gMR440AU_MO2_DUInfo(ipos).DUSlct3
                            Else
                                If (gMR440AU_MO2_DUInfo(ipos).Slct4 <> -1) Then
                                    If (gMR440AU_MO2_DUInfo(ipos).Slct4 = icheck) Then
                                        oDataSetPos = gMR440AU_MO2_DUInfo(ipos).DUSlct4
                                    Else
                                        If (gMR440AU_MO2_DUInfo(ipos).Slct5 <> -1) Then
                                            If (gMR440AU_MO2_DUInfo(ipos).Slct5 = icheck) Then
                                                oDataSetPos = gMR440AU_MO2_DUInfo(ipos).DUSlct5
                                            End If
                                        End If
                                    End If

                                End If
                            End If

                        End If
                    End If

                End If
            End If

        End If
        Return oDataSetPos
    End Function

    ''' <summary>
    ''' Same search again over gMR440AU_HOS_DUInfo. Keep the three lookups the same if the five-pair
    ''' layout changes.
    ''' </summary>
    Private Function Get_HOS_DUPosDataOfDgvData(ipos As Integer, icheck As Integer) As Integer
        Dim oDataSetPos As Integer

        oDataSetPos = -1

        If (gMR440AU_HOS_DUInfo(ipos).Slct1 <> -1) Then
            If (gMR440AU_HOS_DUInfo(ipos).Slct1 = icheck) Then
                oDataSetPos = gMR440AU_HOS_DUInfo(ipos).DUSlct1
            Else
                If (gMR440AU_HOS_DUInfo(ipos).Slct2 <> -1) Then
                    If (gMR440AU_HOS_DUInfo(ipos).Slct2 = icheck) Then
                        oDataSetPos = gMR440AU_HOS_DUInfo(ipos).DUSlct2
                    Else
                        If (gMR440AU_HOS_DUInfo(ipos).Slct3 <> -1) Then
                            If (gMR440AU_HOS_DUInfo(ipos).Slct3 = icheck) Then
                                oDataSetPos = gMR440AU_HOS_DUInfo(ipos).DUSlct3
                            Else
                                If (gMR440AU_HOS_DUInfo(ipos).Slct4 <> -1) Then
                                    If (gMR440AU_HOS_DUInfo(ipos).Slct4 = icheck) Then
                                        oDataSetPos = gMR440AU_HOS_DUInfo(ipos).DUSlct4
                                    Else
                                        If (gMR440AU_HOS_DUInfo(ipos).Slct5 <> -1) Then
                                            If (gMR440AU_HOS_DUInfo(ipos).Slct5 = icheck) Then
                                                oDataSetPos = gMR440AU_HOS_DUInfo(ipos).DUSlct5
                                            End If
                                        End If
                                    End If

                                End If
                            End If

                        End If
                    End If

                End If
            End If

        End If
        Return oDataSetPos
    End Function
#End Region

#Region "Variable Set"
    ''' <summary>
    ''' Copies the application-side data set gAp_ParameterMode into the firmware-side
    ''' gFw_ParameterMode for the axes picked by iAxis. The default of 15 copies all four axes.
    ''' </summary>
    Public Sub SetVariable_ApToFw(Optional iAxis As Integer = 15)
        Call SetVariable_Copy(gAp_ParameterMode, gFw_ParameterMode, iAxis)
    End Sub

    ''' <summary>
    ''' Does the same field-by-field copy as SetVariable_Copy, but between separate mode,
    ''' home-search and parameter arrays for axis slots ist to isp. Slot 0 is never touched. A field
    ''' added to any of these structures has to be added here and in SetVariable_Copy, or it is
    ''' silently not copied.
    ''' </summary>
    Private Sub SetVariable_AToB(iAModeInfo() As Mode, iAHOMInfo() As HomeSearch, iAParamInfo() As Parameter, _
                                 ByRef oBModeInfo() As Mode, ByRef oBHOMInfo() As HomeSearch, ByRef oBParamInfo() As Parameter, _
                                 Optional iAxis As Integer = 15)
        Dim i As Integer
        Dim ist As Integer
        Dim isp As Integer

        ist = 1
        isp = 4

        ' All four bits selects axes 1 to 4. Otherwise the lowest set bit selects one axis. For
        ' example, iAxis=6 (bits 2 and 4) copies only axis 2. A mask with none of the low four
        ' bits, such as 0 or 16, keeps the default range 1 to 4.
        If (iAxis And 15) = 15 Then
            ist = 1 : isp = 4
        ElseIf (iAxis And 1) = 1 Then
            ist = 1 : isp = 1
        ElseIf (iAxis And 2) = 2 Then
            ist = 2 : isp = 2
        ElseIf (iAxis And 4) = 4 Then
            ist = 3 : isp = 3
        ElseIf (iAxis And 8) = 8 Then
            ist = 4 : isp = 4
        End If

        ' The same index i is used on both sides, so source and destination line up by axis. Every
        ' array must have at least isp+1 elements.
        For i = ist To isp
            oBModeInfo(i).Limit_Stop_Mode = iAModeInfo(i).Limit_Stop_Mode
            oBModeInfo(i).Limit_Active_Level = iAModeInfo(i).Limit_Active_Level
            oBModeInfo(i).Servo_Inposition_Enable = iAModeInfo(i).Servo_Inposition_Enable
            oBModeInfo(i).Servo_Inposition_Level = iAModeInfo(i).Servo_Inposition_Level
            oBModeInfo(i).Servo_Alarm_Enable = iAModeInfo(i).Servo_Alarm_Enable
            oBModeInfo(i).Servo_Alarm_Level = iAModeInfo(i).Servo_Alarm_Level
            oBModeInfo(i).End_Pulse = iAModeInfo(i).End_Pulse

            oBHOMInfo(i).HomeSearch_Mode = iAHOMInfo(i).HomeSearch_Mode
            oBHOMInfo(i).Near_Home_Signal_Level = iAHOMInfo(i).Near_Home_Signal_Level
            oBHOMInfo(i).Home_Signal_Level = iAHOMInfo(i).Home_Signal_Level
            oBHOMInfo(i).Z_Signal_Level = iAHOMInfo(i).Z_Signal_Level
            oBHOMInfo(i).Step1_Enable = iAHOMInfo(i).Step1_Enable
            oBHOMInfo(i).Step1_Speed = iAHOMInfo(i).Step1_Speed
            oBHOMInfo(i).Step2_Enable = iAHOMInfo(i).Step2_Enable
            oBHOMInfo(i).Step2_Speed = iAHOMInfo(i).Step2_Speed
            oBHOMInfo(i).Step3_Enable = iAHOMInfo(i).Step3_Enable
            oBHOMInfo(i).Step3_Speed = iAHOMInfo(i).Step3_Speed
            oBHOMInfo(i).Offset_Speed = iAHOMInfo(i).Offset_Speed
            oBHOMInfo(i).DevCounter_Clear = iAHOMInfo(i).DevCounter_Clear

            oBParamInfo(i).Speed_Multiplier = iAParamInfo(i).Speed_Multiplier
            oBParamInfo(i).Acceleration_Rate = iAParamInfo(i).Acceleration_Rate
            oBParamInfo(i).Start_Speed = iAParamInfo(i).Start_Speed
            oBParamInfo(i).Drive_Speed1 = iAParamInfo(i).Drive_Speed1
            oBParamInfo(i).Drive_Speed2 = iAParamInfo(i).Drive_Speed2
            oBParamInfo(i).Drive_Speed3 = iAParamInfo(i).Drive_Speed3
            oBParamInfo(i).Drive_Speed4 = iAParamInfo(i).Drive_Speed4

            oBParamInfo(i).Post_Timer1 = iAParamInfo(i).Post_Timer1
            oBParamInfo(i).Post_Timer2 = iAParamInfo(i).Post_Timer2
            oBParamInfo(i).Post_Timer3 = iAParamInfo(i).Post_Timer3

            oBParamInfo(i).HomeSearch_LowSpeed = iAParamInfo(i).HomeSearch_LowSpeed
            oBParamInfo(i).HomeSearch_HighSpeed = iAParamInfo(i).HomeSearch_HighSpeed
            oBParamInfo(i).HomeSearch_Offset = iAParamInfo(i).HomeSearch_Offset
            oBParamInfo(i).HomeSearch_Offset_Pulse = iAParamInfo(i).HomeSearch_Offset_Pulse
        Next i
    End Sub
    ''' <summary>
    ''' Copies the Mode, HomeSearch and Parameter entries of the chosen axes from iOriginal into
    ''' oDestination, one field at a time. Only the listed fields are copied; any other member of
    ''' Parameter_Mode is left unchanged.
    ''' </summary>
    Private Sub SetVariable_Copy(iOriginal As Parameter_Mode, ByRef oDestination As Parameter_Mode, Optional iAxis As Integer = 15)
        Dim i As Integer
        Dim ist As Integer
        Dim isp As Integer

        ist = 1
        isp = 4

        ' Decodes the mask the same way as SetVariable_AToB: 15 gives axes 1 to 4, otherwise the
        ' lowest set bit picks one axis, and no low bit set keeps 1 to 4.
        If (iAxis And 15) = 15 Then
            ist = 1 : isp = 4
        ElseIf (iAxis And 1) = 1 Then
            ist = 1 : isp = 1
        ElseIf (iAxis And 2) = 2 Then
            ist = 2 : isp = 2
        ElseIf (iAxis And 4) = 4 Then
            ist = 3 : isp = 3
        ElseIf (iAxis And 8) = 8 Then
            ist = 4 : isp = 4
        End If

        ' Each pass copies one axis slot. Slot 0 of each array is outside the range and is never
        ' copied.
        For i = ist To isp
            'Mode data
            oDestination.Mode(i).Limit_Stop_Mode = iOriginal.Mode(i).Limit_Stop_Mode
            oDestination.Mode(i).Limit_Active_Level = iOriginal.Mode(i).Limit_Active_Level
            oDestination.Mode(i).Servo_Inposition_Enable = iOriginal.Mode(i).Servo_Inposition_Enable
            oDestination.Mode(i).Servo_Inposition_Level = iOriginal.Mode(i).Servo_Inposition_Level
            oDestination.Mode(i).Servo_Alarm_Enable = iOriginal.Mode(i).Servo_Alarm_Enable
            oDestination.Mode(i).Servo_Alarm_Level = iOriginal.Mode(i).Servo_Alarm_Level
            oDestination.Mode(i).End_Pulse = iOriginal.Mode(i).End_Pulse

            'HomeSearch data
            oDestination.HomeSearch(i).HomeSearch_Mode = iOriginal.HomeSearch(i).HomeSearch_Mode
            oDestination.HomeSearch(i).Near_Home_Signal_Level = iOriginal.HomeSearch(i).Near_Home_Signal_Level
            oDestination.HomeSearch(i).Home_Signal_Level = iOriginal.HomeSearch(i).Home_Signal_Level
            oDestination.HomeSearch(i).Z_Signal_Level = iOriginal.HomeSearch(i).Z_Signal_Level
            oDestination.HomeSearch(i).Step1_Enable = iOriginal.HomeSearch(i).Step1_Enable
            oDestination.HomeSearch(i).Step1_Speed = iOriginal.HomeSearch(i).Step1_Speed
            oDestination.HomeSearch(i).Step2_Enable = iOriginal.HomeSearch(i).Step2_Enable
            oDestination.HomeSearch(i).Step2_Speed = iOriginal.HomeSearch(i).Step2_Speed
            oDestination.HomeSearch(i).Step3_Enable = iOriginal.HomeSearch(i).Step3_Enable
            oDestination.HomeSearch(i).Step3_Speed = iOriginal.HomeSearch(i).Step3_Speed
            oDestination.HomeSearch(i).Offset_Speed = iOriginal.HomeSearch(i).Offset_Speed
            oDestination.HomeSearch(i).DevCounter_Clear = iOriginal.HomeSearch(i).DevCounter_Clear

            'Parameter data
            oDestination.Parameter(i).Speed_Multiplier = iOriginal.Parameter(i).Speed_Multiplier
            oDestination.Parameter(i).Acceleration_Rate = iOriginal.Parameter(i).Acceleration_Rate
            oDestination.Parameter(i).Start_Speed = iOriginal.Parameter(i).Start_Speed
            oDestination.Parameter(i).Drive_Speed1 = iOriginal.Parameter(i).Drive_Speed1
            oDestination.Parameter(i).Drive_Speed2 = iOriginal.Parameter(i).Drive_Speed2
            oDestination.Parameter(i).Drive_Speed3 = iOriginal.Parameter(i).Drive_Speed3
            oDestination.Parameter(i).Drive_Speed4 = iOriginal.Parameter(i).Drive_Speed4

            oDestination.Parameter(i).Post_Timer1 = iOriginal.Parameter(i).Post_Timer1
            oDestination.Parameter(i).Post_Timer2 = iOriginal.Parameter(i).Post_Timer2
            oDestination.Parameter(i).Post_Timer3 = iOriginal.Parameter(i).Post_Timer3

            oDestination.Parameter(i).HomeSearch_LowSpeed = iOriginal.Parameter(i).HomeSearch_LowSpeed
            oDestination.Parameter(i).HomeSearch_HighSpeed = iOriginal.Parameter(i).HomeSearch_HighSpeed
            oDestination.Parameter(i).HomeSearch_Offset = iOriginal.Parameter(i).HomeSearch_Offset
            oDestination.Parameter(i).HomeSearch_Offset_Pulse = iOriginal.Parameter(i).HomeSearch_Offset_Pulse
        Next i

    End Sub
#End Region

#Region "Parameter data set ToDisplayValue(for only one axis data)"
    ''' <summary>
    ''' Writes one value into the single column for one axis. Only Limit_Stop_Mode (row 0) is
    ''' handled; every other kind is ignored. The axis must be a single bit: 1, 2, 4 and 8 map to
    ''' columns 1 to 4.
    ''' </summary>
    Private Sub SetDgv_ModeData_Axis(iKind As Integer, iAxis As Integer, iData As Integer)
        Dim ipos As Integer

        ipos = 0

        ' Any other iAxis, including 3, leaves ipos at 0, so the cell read or written is in column
        ' 0.
        Select Case iAxis
            Case 1
                ipos = 1

            Case 2
                ipos = 2

            Case 4
                ipos = 3

            Case 8
                ipos = 4

            Case 3
                Exit Select

        End Select

        Select Case iKind
            Case ParameterMode_Kind.Limit_Stop_Mode
                DGV_Mode.Rows(0).Cells(ipos).Value = iData
        End Select
    End Sub
    ''' <summary>
    ''' Reads all four axis columns of row 0 or row 1 into the ByRef outputs. For other kinds the
    ''' outputs keep whatever the caller passed in. With Option Strict Off, each cell's Object value
    ''' is converted to Integer at run time; an empty (Nothing) cell gives 0.
    ''' </summary>
    Private Sub GetDgv_ModeData(iKind As Integer, ByRef oDataX As Integer, ByRef oDataY As Integer, ByRef oDataZ As Integer, ByRef oDataU As Integer)

        Select Case iKind
            Case ParameterMode_Kind.Limit_Stop_Mode
                oDataX = DGV_Mode.Rows(0).Cells(1).Value
                oDataY = DGV_Mode.Rows(0).Cells(2).Value
                oDataZ = DGV_Mode.Rows(0).Cells(3).Value
                oDataU = DGV_Mode.Rows(0).Cells(4).Value
            Case ParameterMode_Kind.Limit_Active_Level
                oDataX = DGV_Mode.Rows(1).Cells(1).Value
                oDataY = DGV_Mode.Rows(1).Cells(2).Value
                oDataZ = DGV_Mode.Rows(1).Cells(3).Value
                oDataU = DGV_Mode.Rows(1).Cells(4).Value
        End Select
    End Sub
    ''' <summary>
    ''' Returns one mode setting for one axis: the kind picks the row (0 to 6) and the axis bit
    ''' picks the column. For example, End_Pulse with iAxis=4 reads row 6, column 3. An unknown kind
    ''' returns -1, which callers cannot tell apart from a cell that really holds -1.
    ''' </summary>
    Private Function GetDgv_ModeData_Axis(iKind As Integer, iAxis As Integer) As Integer
        Dim ipos As Integer
        Dim oDataSetPos As Integer

        ipos = 0 : oDataSetPos = -1

        ' Same axis-to-column mapping as SetDgv_ModeData_Axis: 1, 2, 4, 8 give columns 1 to 4, and
        ' any other value leaves column 0.
        Select Case iAxis
            Case 1
                ipos = 1

            Case 2
                ipos = 2

            Case 4
                ipos = 3

            Case 8
                ipos = 4

            Case 3
                Exit Select

        End Select

        Select Case iKind
            Case ParameterMode_Kind.Limit_Stop_Mode
                oDataSetPos = DGV_Mode.Rows(0).Cells(ipos).Value
            Case ParameterMode_Kind.Limit_Active_Level
                oDataSetPos = DGV_Mode.Rows(1).Cells(ipos).Value
            Case ParameterMode_Kind.Servo_Inposition_Enable
                oDataSetPos = DGV_Mode.Rows(2).Cells(ipos).Value
            Case ParameterMode_Kind.Servo_Inposition_Level
                oDataSetPos = DGV_Mode.Rows(3).Cells(ipos).Value
            Case ParameterMode_Kind.Servo_Alarm_Enable
                oDataSetPos = DGV_Mode.Rows(4).Cells(ipos).Value
            Case ParameterMode_Kind.Servo_Alarm_Level
                oDataSetPos = DGV_Mode.Rows(5).Cells(ipos).Value
            Case ParameterMode_Kind.End_Pulse
                oDataSetPos = DGV_Mode.Rows(6).Cells(ipos).Value
        End Select
        Return oDataSetPos
    End Function
    ''' <summary>
    ''' Reads one home-search setting for one axis, using the same row numbers SetDgv_HomeSearchData
    ''' writes. For example, Step2_Speed for axis 2 reads row 7, column 2. An unknown kind returns
    ''' -1.
    ''' </summary>
    Private Function GetDgv_HomeSearchData_Axis(iKind As Integer, iAxis As Integer) As Integer
        Dim ipos As Integer
        Dim oDataSetPos As Integer

        ipos = 0 : oDataSetPos = -1

        Select Case iAxis
            Case 1
                ipos = 1

            Case 2
                ipos = 2

            Case 4
                ipos = 3

            Case 8
                ipos = 4

            Case 3
                Exit Select

        End Select

        Select Case iKind
            Case ParameterMode_Kind.HomeSearch_Mode
                oDataSetPos = DGV_Hsearch.Rows(0).Cells(ipos).Value
            Case ParameterMode_Kind.Near_Home_Signal_Level
                oDataSetPos = DGV_Hsearch.Rows(1).Cells(ipos).Value
            Case ParameterMode_Kind.Home_Signal_Level
                oDataSetPos = DGV_Hsearch.Rows(2).Cells(ipos).Value
            Case ParameterMode_Kind.Z_Signal_Level
                oDataSetPos = DGV_Hsearch.Rows(3).Cells(ipos).Value
            Case ParameterMode_Kind.Step1_Enable
                oDataSetPos = DGV_Hsearch.Rows(4).Cells(ipos).Value
            Case ParameterMode_Kind.Step1_Speed
                oDataSetPos = DGV_Hsearch.Rows(5).Cells(ipos).Value
            Case ParameterMode_Kind.Step2_Enable
                oDataSetPos = DGV_Hsearch.Rows(6).Cells(ipos).Value
            Case ParameterMode_Kind.Step2_Speed
                oDataSetPos = DGV_Hsearch.Rows(7).Cells(ipos).Value
            Case ParameterMode_Kind.Step3_Enable
                oDataSetPos = DGV_Hsearch.Rows(8).Cells(ipos).Value
            Case ParameterMode_Kind.Step3_Speed
                oDataSetPos = DGV_Hsearch.Rows(9).Cells(ipos).Value
            Case ParameterMode_Kind.Offset_Speed
                oDataSetPos = DGV_Hsearch.Rows(10).Cells(ipos).Value
            Case ParameterMode_Kind.DevCounter_Clear
                oDataSetPos = DGV_Hsearch.Rows(11).Cells(ipos).Value

        End Select
        Return oDataSetPos
    End Function
#End Region

#Region "Event Procedure"
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click

    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click

    End Sub
#End Region

#Region "Parameter data Save/Load"
    Public Function SaveFile_Parameter(ByVal iFile As StreamWriter) As Integer
        Dim retdata As Integer

        retdata = 1

        Return retdata
    End Function

    ''' <summary>
    ''' Commits a change in DGV_Mode the moment the cell turns dirty, so a combo choice takes effect
    ''' without leaving the cell. When the Mode tab is showing, it then finds the kind for the
    ''' current row and passes that kind and the column to Set_Mode_ApInfo.
    ''' </summary>
    Private Sub DGV_Mode_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DGV_Mode.CurrentCellDirtyStateChanged
        Dim dgv As DataGridView
        Dim i As Integer

        dgv = CType(sender, DataGridView)

        If dgv.IsCurrentCellDirty = True Then
            ' CommitEdit puts the editor's value into the cell, and EndEdit closes the editor, so
            ' the grid already holds the new value when Set_Mode_ApInfo runs.
            dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
            dgv.EndEdit()
            If Tab_ParameterMode.SelectedTab.Name = TabPage_Mode.Name Then
                i = 0
                ' An entry with Kind 0 ends the table. The table must contain one, or the search
                ' runs past its end. A row that has no entry makes no call.
                While gMR440AU_Mode_RowsPosInfo(i).Kind <> 0
                    ' Entries are matched by their RowsPos field, not by their position, so the
                    ' table order does not have to follow the grid rows.
                    If gMR440AU_Mode_RowsPosInfo(i).RowsPos = DGV_Mode.CurrentCell.RowIndex Then
                        Set_Mode_ApInfo(gMR440AU_Mode_RowsPosInfo(i).Kind, DGV_Mode.CurrentCell.ColumnIndex)
                        Exit While
                    End If
                    i += 1
                End While
            End If
        End If

    End Sub

    Private Sub DGV_Mode_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DGV_Mode.CellFormatting, DGV_Hsearch.CellFormatting
        ' Mono's combo cell shows its number; the text for it comes from the cell's table.
        If e.RowIndex < 0 OrElse Not TypeOf e.Value Is Integer Then Exit Sub
        ' The grid indexer takes (column, row). Cells that are not combo cells keep their default
        ' formatting.
        Dim wCell As DataGridViewComboBoxCell = TryCast(CType(sender, DataGridView)(e.ColumnIndex, e.RowIndex), DataGridViewComboBoxCell)
        If wCell Is Nothing Then Exit Sub
        ' The cell's DataSource must be a DataTable with Num and Value columns. The first row
        ' whose Num equals the cell's number gives the text shown; if no row matches, the number
        ' is shown as it is.
        For Each wRow As DataRow In CType(wCell.DataSource, DataTable).Rows
            If wRow("Num") = e.Value Then
                e.Value = wRow("Value")
                e.FormattingApplied = True
                Exit For
            End If
        Next
    End Sub

    Private Sub DGV_Mode_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGV_Mode.EditingControlShowing, DGV_Hsearch.EditingControlShowing
        ' Mono's combo editor starts on its first entry and raises no CurrentCellDirtyStateChanged:
        ' it starts on the cell's number here, and a choice ends the edit as the dirty-state
        ' handlers do.
        Dim wCmb As ComboBox = TryCast(e.Control, ComboBox)
        If wCmb Is Nothing Then Exit Sub
        ' Setting SelectedValue to the cell's stored number makes the editor open on the current
        ' choice instead of the first entry.
        wCmb.SelectedValue = CType(sender, DataGridView).CurrentCell.Value
        ' The grid can reuse one editing control for many edits, so removing the handler first
        ' keeps one attachment and one call per change. Removing a handler that was never added
        ' does nothing.
        RemoveHandler wCmb.SelectedIndexChanged, AddressOf DGV_Combo_SelectedIndexChanged
        AddHandler wCmb.SelectedIndexChanged, AddressOf DGV_Combo_SelectedIndexChanged
    End Sub

    Private Sub DGV_Combo_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Posted, so it finds the edit still open only where the dirty-state handlers did not run.
        BeginInvoke(New Action(Sub()
                                   ' Both values are read when the posted call runs, after the
                                   ' dirty-state handler has had its chance to commit.
                                   Dim wDgv As DataGridView = CType(sender, IDataGridViewEditingControl).EditingControlDataGridView
                                   Dim wCmb As ComboBox = CType(sender, ComboBox)
                                   ' The edit is ended only if the grid is still editing with this
                                   ' same combo, an entry is chosen, and that entry differs from
                                   ' the cell's value. An edit already committed, or a choice that
                                   ' changes nothing, is left alone.
                                   If wDgv IsNot Nothing AndAlso wDgv.EditingControl Is wCmb AndAlso wCmb.SelectedIndex <> -1 AndAlso Not Equals(wDgv.CurrentCell.Value, wCmb.SelectedValue) Then
                                       wDgv.EndEdit()
                                   End If
                               End Sub))
    End Sub

    Private Sub DGV_Mode_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGV_Mode.DataError, DGV_Hsearch.DataError
        ' Mono reads the combo editor's text back as the number it stands for, which fails: the
        ' editor's SelectedValue (ValueMember) is stored instead, the edit left without reading the
        ' text, and the choice recorded as the dirty-state handlers record it. A commit while the
        ' editor is still being filled (no ValueMember yet) is left as it was.
        Dim wDgv As DataGridView = CType(sender, DataGridView)
        Dim wCmb As ComboBox = TryCast(wDgv.EditingControl, ComboBox)
        ' Only errors raised while committing are handled; errors in other contexts keep the
        ' grid's default handling.
        If (e.Context And DataGridViewDataErrorContexts.Commit) = 0 OrElse wCmb Is Nothing OrElse wCmb.ValueMember = "" Then Exit Sub
        ' CancelEdit drops the editor text that could not be parsed, so the grid does not try to
        ' read it again. The value is then set directly from the editor's selection.
        wDgv.CancelEdit()
        ' With nothing selected, the cell keeps its old value and nothing is recorded.
        If wCmb.SelectedIndex = -1 Then Exit Sub
        wDgv.CurrentCell.Value = wCmb.SelectedValue
        If wDgv Is DGV_Mode Then
            ' Unlike the dirty-state handler, this call indexes the row-position tables directly
            ' with e.RowIndex. It relies on entry n of each table describing grid row n.
            Set_Mode_ApInfo(gMR440AU_Mode_RowsPosInfo(e.RowIndex).Kind, e.ColumnIndex)
        Else
            Set_HomeSearch_ApInfo(gMR440AU_HomeSearch_RowsPosInfo(e.RowIndex).Kind, e.ColumnIndex)
        End If
    End Sub
#End Region

End Class
