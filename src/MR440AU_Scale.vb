''' <summary>
''' Lets the user choose, for each of the axes X, Y, Z and U, the unit that positions use (pulse,
''' mm, um or inch) and how far one pulse moves in mm, um and inches. On load it copies the shared
''' per-axis scale records in MR440AU_CommDef into a private working array and into the text boxes
''' and radio buttons. Each edit is checked when its text box loses focus and is stored only in that
''' working array. OK writes the radio choices and the working array back to the shared records and
''' keeps the previous unit choice in BefSlct, while Cancel leaves the shared records untouched. Two
''' shared methods copy the same shared records to and from caller arrays without opening the form.
''' </summary>
Public Class MR440AU_Scale
    ''' <summary>
    ''' Public so other code can replace the prompt text; MR440AU_Select_Language copies it into the
    ''' label each time it runs.
    ''' </summary>
    Public mScale_Set_Disp As String = "Select a unit and set the amount of movement per pulse."

    ''' <summary>
    ''' Working copy of the movement per pulse, indexed as (axis, kind): axis 1 to 4 is X, Y, Z, U
    ''' and kind 1 to 4 is pulse, mm, um, inch. Index 0 and kinds 5 and 6 are never touched here.
    ''' The elements are Doubles, so edits stay separate from the shared records until OK copies
    ''' them back.
    ''' </summary>
    Private mValueOf1Pulse(4, 6) As Double 'The value of 1 pulse

    Private Const PULSE_MINVALUE = 1
    Private Const PULSE_MAXVALUE = 8388607

    '---------------------------------------------------------------------
    'Format load
    '---------------------------------------------------------------------
    Private Sub MR440AU_Scale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iAxis As Integer
        Dim iKind As Integer

        ' Flips the control box away from its designer setting, so the title-bar buttons show or
        ' hide opposite to the design.
        ControlBox = Not ControlBox

        '----------------------------------------------------------
        'The value of operation setting (initial setting)
        '----------------------------------------------------------
        For iAxis = 1 To 4
            ' Kinds 1 to 4 are copied, although only kinds 2 to 4 get text boxes below. This way
            ' the kind 1 value still reaches the shared record unchanged when OK copies the whole
            ' array back.
            For iKind = 1 To 4
                '1 pulse
                mValueOf1Pulse(iAxis, iKind) = MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(iKind)
            Next
        Next

        '----------------------------------------------------------
        'Initial value of scale -X
        '----------------------------------------------------------
        ScaleValue_mm_X.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(1).ValueOf1Pulse(2).ToString 'mm
        ScaleValue_um_X.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(1).ValueOf1Pulse(3).ToString 'um
        ScaleValue_inch_X.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(1).ValueOf1Pulse(4).ToString 'inch
        '-----------------------------------------------------------
        'Initial value of scale -Y
        '----------------------------------------------------------
        ScaleValue_mm_Y.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(2).ValueOf1Pulse(2).ToString 'mm
        ' Y, Z and U follow the same pattern as X, with record 2, 3 or 4 and columns 2, 3 and 4
        ' for mm, um and inch.
        ScaleValue_um_Y.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(2).ValueOf1Pulse(3).ToString 'um
        ScaleValue_inch_Y.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(2).ValueOf1Pulse(4).ToString 'inch
        '----------------------------------------------------------
        'Initial value of scale -Z
        '----------------------------------------------------------
        ScaleValue_mm_Z.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(3).ValueOf1Pulse(2).ToString 'mm
        ScaleValue_um_Z.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(3).ValueOf1Pulse(3).ToString 'um
        ScaleValue_inch_Z.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(3).ValueOf1Pulse(4).ToString 'inch
        '----------------------------------------------------------
        'Initial value of scale -U
        '----------------------------------------------------------
        ScaleValue_mm_U.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(4).ValueOf1Pulse(2).ToString 'mm
        ScaleValue_um_U.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(4).ValueOf1Pulse(3).ToString 'um
        ScaleValue_inch_U.Text = MR440AU_CommDef.gMR440AU_ScaleInfo(4).ValueOf1Pulse(4).ToString 'inch

        '------------------------------------------------------
        'Initial selected value of scale
        '------------------------------------------------------
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(1).Slct
            ' Slct picks which radio button starts checked: 1 is pulse, 2 mm, 3 um, 4 inch. Any
            ' other stored value, for example 0 or 5, falls back to pulse, so each axis opens with
            ' a unit selected.
            Case 1 'pulse
                SlctScale_Pulse_X.Checked = True
            Case 2 'mm
                SlctScale_mm_X.Checked = True
            Case 3 'um
                SlctScale_um_X.Checked = True
            Case 4 'inch
                SlctScale_inch_X.Checked = True
            Case Else
                SlctScale_Pulse_X.Checked = True
        End Select

        ' Same mapping for Y, read from record 2.
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(2).Slct
            Case 1 'pulse
                SlctScale_Pulse_Y.Checked = True
            Case 2 'mm
                SlctScale_mm_Y.Checked = True
            Case 3 'um
                SlctScale_um_Y.Checked = True
            Case 4 'inch
                SlctScale_inch_Y.Checked = True
            Case Else
                SlctScale_Pulse_Y.Checked = True
        End Select

        ' Same mapping for Z, read from record 3.
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(3).Slct
            Case 1 'pulse
                SlctScale_Pulse_Z.Checked = True
            Case 2 'mm
                SlctScale_mm_Z.Checked = True
            Case 3 'um
                SlctScale_um_Z.Checked = True
            Case 4 'inch
                SlctScale_inch_Z.Checked = True
            Case Else
                SlctScale_Pulse_Z.Checked = True
        End Select

        ' Same mapping for U, read from record 4.
        Select Case MR440AU_CommDef.gMR440AU_ScaleInfo(4).Slct
            Case 1 'pulse
                SlctScale_Pulse_U.Checked = True
            Case 2 'mm
                SlctScale_mm_U.Checked = True
            Case 3 'um
                SlctScale_um_U.Checked = True
            Case 4 'inch
                SlctScale_inch_U.Checked = True
            Case Else
                SlctScale_Pulse_U.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' The language text is applied on Shown rather than Load, after the form first appears.
    ''' </summary>
    Private Sub MR440AU_Scale_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        MR440AU_Select_Language()
    End Sub

    'Change of language with language selection
    Public Sub MR440AU_Select_Language()

        ' The font is rebuilt on every call, so each call resets both the font and the text of the
        ' prompt label.
        Lbl_ScaleSet_Disp.Font = New Font("MS UI Gothic", 9, FontStyle.Bold)
        Lbl_ScaleSet_Disp.Text = mScale_Set_Disp
    End Sub
    '-----------------------------------------------------------
    'OK、Cancel
    '-----------------------------------------------------------
    Private Sub OK_Mng_Scale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Mng_Scale.Click
        Dim iAxis As Integer
        Dim iKind As Integer

        '-----------------------------------------------------
        'Storage -before selection unit
        '----------------------------------------------------
        For iAxis = 1 To 4
            ' This copy must run before the radio buttons are read below. Otherwise BefSlct would
            ' receive the new choice, and code comparing BefSlct with Slct could not see the
            ' change. Example: X was mm (2) and the user picks inch, so BefSlct becomes 2 and Slct
            ' becomes 4.
            MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).BefSlct = MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).Slct
        Next

        '----------------------------------------------------------
        'Changing value for operation setting
        '----------------------------------------------------------
        'X axis
        '----------------------------------------------------------
        If SlctScale_Pulse_X.Checked Then
            ' The first checked button wins, tested in the order pulse, mm, um, inch. If none is
            ' checked, the Else stores pulse (1).
            MR440AU_CommDef.gMR440AU_ScaleInfo(1).Slct = 1 'pulse
        ElseIf SlctScale_mm_X.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(1).Slct = 2 'mm
        ElseIf SlctScale_um_X.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(1).Slct = 3 'um
        ElseIf SlctScale_inch_X.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(1).Slct = 4 'inch
        Else
            MR440AU_CommDef.gMR440AU_ScaleInfo(1).Slct = 1 'pulse
        End If

        '-----------------------------------------------------------
        'Y axis
        '----------------------------------------------------------
        If SlctScale_Pulse_Y.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(2).Slct = 1 'pulse
        ElseIf SlctScale_mm_Y.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(2).Slct = 2 'mm
        ElseIf SlctScale_um_Y.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(2).Slct = 3 'um
        ElseIf SlctScale_inch_Y.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(2).Slct = 4 'inch
        Else
            MR440AU_CommDef.gMR440AU_ScaleInfo(2).Slct = 1 'pulse
        End If

        '-----------------------------------------------------------
        'Z axis
        '----------------------------------------------------------
        If SlctScale_Pulse_Z.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(3).Slct = 1 'pulse
        ElseIf SlctScale_mm_Z.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(3).Slct = 2 'mm
        ElseIf SlctScale_um_Z.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(3).Slct = 3 'um
        ElseIf SlctScale_inch_Z.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(3).Slct = 4 'inch
        Else
            MR440AU_CommDef.gMR440AU_ScaleInfo(3).Slct = 1 'pulse
        End If

        '-----------------------------------------------------------
        'U axis
        '----------------------------------------------------------
        If SlctScale_Pulse_U.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(4).Slct = 1 'pulse
        ElseIf SlctScale_mm_U.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(4).Slct = 2 'mm
        ElseIf SlctScale_um_U.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(4).Slct = 3 'um
        ElseIf SlctScale_inch_U.Checked Then
            MR440AU_CommDef.gMR440AU_ScaleInfo(4).Slct = 4 'inch
        Else
            MR440AU_CommDef.gMR440AU_ScaleInfo(4).Slct = 1 'pulse
        End If

        ' Copies the whole working array back. This includes values accepted by
        ' Scale_Validated_CommMng and the kind 1 values, which were never edited.
        For iAxis = 1 To 4
            For iKind = 1 To 4
                '1 pulse
                MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(iKind) = mValueOf1Pulse(iAxis, iKind)
            Next
        Next

        'Setting of return value
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' For a dialog opened modally, setting DialogResult already ends it; Close also closes the
        ' form when it is shown modelessly.
        Me.Close()
    End Sub
    Private Sub Cancel_Mng_Scale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Mng_Scale.Click
        ' The shared records are not written, so every edit held in mValueOf1Pulse is discarded
        ' with the form.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    '----------------------------------------------------------
    'Confirm value of TextInput is normal
    '----------------------------------------------------------
    'mm-X axis
    Private Sub ScaleValue_mm_X_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_mm_X.Validating

        ' The first argument is an axis code (1, 2, 4 or 8 for X, Y, Z, U), which the shared
        ' routines turn into rows 1 to 4. The second argument is the column directly: 2 mm, 3 um,
        ' 4 inch.
        Scale_Validating_CommMng(1, 2, ScaleValue_mm_X, e)

    End Sub
    Private Sub ScaleValue_mm_X_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_mm_X.Validated

        ' Runs only when the Validating handler above did not cancel, and stores the accepted
        ' number in the working array.
        Scale_Validated_CommMng(1, 2, ScaleValue_mm_X)

    End Sub
    'um-X axis
    Private Sub ScaleValue_um_X_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_um_X.Validating

        Scale_Validating_CommMng(1, 3, ScaleValue_um_X, e)

    End Sub
    Private Sub ScaleValue_um_X_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_um_X.Validated

        Scale_Validated_CommMng(1, 3, ScaleValue_um_X)

    End Sub
    'inch-X axis
    Private Sub ScaleValue_inch_X_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_inch_X.Validating

        Scale_Validating_CommMng(1, 4, ScaleValue_inch_X, e)

    End Sub
    Private Sub ScaleValue_inch_X_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_inch_X.Validated

        Scale_Validated_CommMng(1, 4, ScaleValue_inch_X)

    End Sub
    'mm-Y axis
    Private Sub ScaleValue_mm_Y_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_mm_Y.Validating

        Scale_Validating_CommMng(2, 2, ScaleValue_mm_Y, e)

    End Sub
    Private Sub ScaleValue_mm_Y_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_mm_Y.Validated

        Scale_Validated_CommMng(2, 2, ScaleValue_mm_Y)

    End Sub
    'um-Y axis
    Private Sub ScaleValue_um_Y_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_um_Y.Validating

        Scale_Validating_CommMng(2, 3, ScaleValue_um_Y, e)

    End Sub
    Private Sub ScaleValue_um_Y_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_um_Y.Validated

        Scale_Validated_CommMng(2, 3, ScaleValue_um_Y)

    End Sub
    'inch-Y axis
    Private Sub ScaleValue_inch_Y_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_inch_Y.Validating

        Scale_Validating_CommMng(2, 4, ScaleValue_inch_Y, e)

    End Sub
    Private Sub ScaleValue_inch_Y_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_inch_Y.Validated

        Scale_Validated_CommMng(2, 4, ScaleValue_inch_Y)

    End Sub
    'mm-Z axis
    Private Sub ScaleValue_mm_Z_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_mm_Z.Validating

        ' Z uses axis code 4, not 3, so it maps to row 3.
        Scale_Validating_CommMng(4, 2, ScaleValue_mm_Z, e)

    End Sub
    Private Sub ScaleValue_mm_Z_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_mm_Z.Validated

        Scale_Validated_CommMng(4, 2, ScaleValue_mm_Z)

    End Sub
    'um-Z axis
    Private Sub ScaleValue_um_Z_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_um_Z.Validating

        Scale_Validating_CommMng(4, 3, ScaleValue_um_Z, e)

    End Sub
    Private Sub ScaleValue_um_Z_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_um_Z.Validated

        Scale_Validated_CommMng(4, 3, ScaleValue_um_Z)

    End Sub
    'inch-Z axis
    Private Sub ScaleValue_inch_Z_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_inch_Z.Validating

        Scale_Validating_CommMng(4, 4, ScaleValue_inch_Z, e)

    End Sub
    Private Sub ScaleValue_inch_Z_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_inch_Z.Validated

        Scale_Validated_CommMng(4, 4, ScaleValue_inch_Z)

    End Sub
    'mm-U axis
    Private Sub ScaleValue_mm_U_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_mm_U.Validating

        ' U uses axis code 8, which maps to row 4.
        Scale_Validating_CommMng(8, 2, ScaleValue_mm_U, e)

    End Sub
    Private Sub ScaleValue_mm_U_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_mm_U.Validated

        Scale_Validated_CommMng(8, 2, ScaleValue_mm_U)

    End Sub
    'um-U axis
    Private Sub ScaleValue_um_U_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_um_U.Validating

        Scale_Validating_CommMng(8, 3, ScaleValue_um_U, e)

    End Sub
    Private Sub ScaleValue_um_U_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_um_U.Validated

        Scale_Validated_CommMng(8, 3, ScaleValue_um_U)

    End Sub
    'inch-U axis
    Private Sub ScaleValue_inch_U_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ScaleValue_inch_U.Validating

        Scale_Validating_CommMng(8, 4, ScaleValue_inch_U, e)

    End Sub
    Private Sub ScaleValue_inch_U_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleValue_inch_U.Validated

        Scale_Validated_CommMng(8, 4, ScaleValue_inch_U)

    End Sub

    ''' <summary>
    ''' Checks one scale box as it is about to lose focus. Text that does not parse as a Double in
    ''' the current culture, or that parses to zero or less, shows an error box. It then restores
    ''' the last accepted value from mValueOf1Pulse and sets e.Cancel so focus stays in the box.
    ''' Example: "0.005" passes, while "0", "-2" or "abc" are rejected and the previous value
    ''' reappears.
    ''' </summary>
    Private Sub Scale_Validating_CommMng(iAxis As Integer, iKind As Integer, iText As TextBox, e As System.ComponentModel.CancelEventArgs)
        Dim iValueOf1PulseAxis As Integer = 0
        Dim iValueOf1PulseKind As Integer = 0
        Dim iValueOf1Pulse As Double 'The value of 1 pulse

        ' Axis codes 1, 2, 4 and 8 become rows 1 to 4. Any other code, 3 included, leaves the row
        ' at 0.
        Select Case iAxis
            Case 1 'X
                iValueOf1PulseAxis = 1
            Case 2 'Y
                iValueOf1PulseAxis = 2
            Case 4 'Z
                iValueOf1PulseAxis = 3
            Case 8 'U
                iValueOf1PulseAxis = 4
            Case 3

        End Select

        ' Kinds 1 to 4 pass through unchanged; any other kind leaves the column at 0.
        Select Case iKind
            Case 1
                iValueOf1PulseKind = 1
            Case 2
                iValueOf1PulseKind = 2
            Case 3
                iValueOf1PulseKind = 3
            Case 4
                iValueOf1PulseKind = 4
        End Select

        If Double.TryParse(iText.Text, iValueOf1Pulse) = False Then
            MessageBox.Show(MR440AU_Message.mInputData_Error_NonData_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            iText.Text = mValueOf1Pulse(iValueOf1PulseAxis, iValueOf1PulseKind).ToString

            e.Cancel = True
        Else
            ' Zero is rejected along with negative numbers, so values accepted through these boxes
            ' are strictly positive.
            If iValueOf1Pulse <= 0 Then
                MessageBox.Show(MR440AU_Message.mInputData_Error_NegativeNumber_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                iText.Text = mValueOf1Pulse(iValueOf1PulseAxis, iValueOf1PulseKind).ToString

                e.Cancel = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs after a Validating pass that was not cancelled and writes the parsed number into the
    ''' working array; nothing reaches the shared records until OK. Example: typing 0.01 in the um
    ''' box for X sets mValueOf1Pulse(1, 3) to 0.01.
    ''' </summary>
    Private Sub Scale_Validated_CommMng(iAxis As Integer, iKind As Integer, iText As TextBox)
        Dim iValueOf1PulseAxis As Integer = 0
        Dim iValueOf1PulseKind As Integer = 0
        Dim iValueOf1Pulse As Double 'The value of 1 pulse

        ' Uses the same axis-code mapping as Scale_Validating_CommMng. The two must stay in step,
        ' or the cell that is restored on error would differ from the cell that is stored.
        Select Case iAxis
            Case 1 'X
                iValueOf1PulseAxis = 1
            Case 2 'Y
                iValueOf1PulseAxis = 2
            Case 4 'Z
                iValueOf1PulseAxis = 3
            Case 8 'U
                iValueOf1PulseAxis = 4
            Case 3

        End Select

        Select Case iKind
            Case 1
                iValueOf1PulseKind = 1
            Case 2
                iValueOf1PulseKind = 2
            Case 3
                iValueOf1PulseKind = 3
            Case 4
                iValueOf1PulseKind = 4
        End Select
        ' The text is parsed again because Validating does not pass its parsed value on. A failure
        ' here shows the same message and restores the stored value instead of saving anything.
        If Double.TryParse(iText.Text, iValueOf1Pulse) = False Then
            MessageBox.Show(MR440AU_Message.mInputData_Error_NonData_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            iText.Text = mValueOf1Pulse(iValueOf1PulseAxis, iValueOf1PulseKind).ToString
        Else
            mValueOf1Pulse(iValueOf1PulseAxis, iValueOf1PulseKind) = iValueOf1Pulse
        End If

    End Sub
    ''' <summary>
    ''' Shared by all twelve scale text boxes. Enter moves focus to GroupBox1, which takes focus off
    ''' the box and so raises Validating and Validated, accepting the typed value just as clicking
    ''' elsewhere would. Every other key is flagged as an input key, so the text box receives it
    ''' instead of the form handling it as a dialog or navigation key.
    ''' </summary>
    Private Sub ScaleValue_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles ScaleValue_inch_X.PreviewKeyDown, ScaleValue_um_X.PreviewKeyDown, ScaleValue_mm_X.PreviewKeyDown,
                                                                                                                                ScaleValue_inch_Y.PreviewKeyDown, ScaleValue_um_Y.PreviewKeyDown, ScaleValue_mm_Y.PreviewKeyDown,
                                                                                                                                ScaleValue_inch_Z.PreviewKeyDown, ScaleValue_um_Z.PreviewKeyDown, ScaleValue_mm_Z.PreviewKeyDown,
                                                                                                                                ScaleValue_inch_U.PreviewKeyDown, ScaleValue_um_U.PreviewKeyDown, ScaleValue_mm_U.PreviewKeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ActiveControl = GroupBox1
            Case Else
                e.IsInputKey = True
        End Select

    End Sub

    '----------------------------------------------------------
    'Change of content
    'Get of scale Info
    '----------------------------------------------------------
    Public Shared Sub Get_ScaleInfo(ByRef oData() As MR440AU_CommDef.MR440AU_ScaleStructure, ByRef oV1Pulse(,) As Double)
        ' Copies BefSlct, Slct and the per-pulse values of axes 1 to 4 from the shared records
        ' into the caller's arrays. oData must reach index 4 and oV1Pulse must reach (4, 4); index
        ' 0 is left as it was. The method is Shared, so it needs no open form, but it reads the
        ' shared records and not the unsaved edits of an open dialog.
        Dim iAxis As Integer
        Dim iKind As Integer

        For iAxis = 1 To 4

            oData(iAxis).BefSlct = MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).BefSlct 'Before selection value
            oData(iAxis).Slct = MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).Slct 'Selected value

        Next
        '----------------------------------------------------------
        'The value of operation setting
        '----------------------------------------------------------
        For iAxis = 1 To 4
            ' Only kinds 1 to 4 are copied, matching what Load and OK handle.
            For iKind = 1 To 4
                '1 pulse
                oV1Pulse(iAxis, iKind) = MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(iKind)
            Next
        Next


    End Sub

    '----------------------------------------------------------
    'Change of content
    'Set of scale Info 
    '----------------------------------------------------------
    Public Shared Sub Set_ScaleInfo(iData() As MR440AU_CommDef.MR440AU_ScaleStructure, iV1Pulse(,) As Double)
        ' Overwrites BefSlct, Slct and kinds 1 to 4 of each axis record with the caller's values,
        ' as given, with none of the checks the text boxes apply. Calling Get_ScaleInfo and later
        ' Set_ScaleInfo with the same arrays restores that snapshot. If the dialog is open at that
        ' moment, its working array still holds the older values, and OK will write them back over
        ' these.
        Dim iAxis As Integer
        Dim iKind As Integer

        For iAxis = 1 To 4

            ' BefSlct is taken from the caller as well, so after a restore it no longer reflects
            ' the choice held before the last OK.
            MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).BefSlct = iData(iAxis).BefSlct 'Before selection value
            MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).Slct = iData(iAxis).Slct 'Selected value

        Next
        '----------------------------------------------------------
        'Operation setting
        '----------------------------------------------------------
        For iAxis = 1 To 4
            ' A Slct outside 1 to 4 stored here shows as pulse the next time the dialog loads, and
            ' OK then saves it as 1.
            For iKind = 1 To 4
                '1 pulse
                MR440AU_CommDef.gMR440AU_ScaleInfo(iAxis).ValueOf1Pulse(iKind) = iV1Pulse(iAxis, iKind)
            Next
        Next

    End Sub
End Class
