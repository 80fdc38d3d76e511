' Runs the open and close steps of a dialog that chooses, for each of the four axes X, Y, Z and U,
' what part of a program to upload or download. The constructor stores the owning program editor,
' the transfer kind and an axis bit mask. On Load, the saved history in gPrgEditDULoadOpeHisInfo
' is copied into the working array gPrgEditDULoadInfo and shown in the radio buttons, register
' boxes and comment checkboxes. The mask can then narrow the dialog to a single axis. On
' FormClosing, the control states and the working register range are written back into the
' history, so the next opening starts from them. Both arrays are indexed 1 to 4, one entry per
' axis.
Option Explicit On 

Imports System.Windows.Forms

Partial Public Class MR440AU_DULoadSlct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These per-axis counters are instance fields, so each new dialog starts them at zero.
    ''' </summary>
    Private mRegX_NumClick As Integer = 0
    Private mRegY_NumClick As Integer = 0
    Private mRegZ_NumClick As Integer = 0
    Private mRegU_NumClick As Integer = 0

    ''' <summary>
    ''' Load reads iAxis as a bit mask with values 1, 2, 4 and 8 for axes 1 to 4. The default 15
    ''' sets all four bits, so every axis group stays enabled. iKind picks the title: 1 for
    ''' download, 2 for upload.
    ''' </summary>
    Public Sub New(ByVal iProgramEdit As MR440AU_ProgramEdit, ByVal iKind As Integer, _
                    Optional ByVal iAxis As Integer = 15)
        InitializeComponent()
        mMR440AU_ProgramEdit = iProgramEdit
        mTransKind = iKind
        mUpLoadDownLoad_Axis = iAxis
    End Sub
    Private Sub MR440AU_DUSlct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ' This flips whatever ControlBox value the designer set, rather than assigning a fixed
        ' value.
        Me.ControlBox = Not Me.ControlBox
        ' Each axis's working entry is seeded from its saved history. Mode 3 (None) marks the axis
        ' not to run, and any other mode marks it to run. ResultREG restarts at 0 every time the
        ' dialog opens.
        For i = 1 To 4
            If (gPrgEditDULoadOpeHisInfo(i).Mode = 3) Then
                gPrgEditDULoadInfo(i).Run = False
            Else
                gPrgEditDULoadInfo(i).Run = True
            End If
            gPrgEditDULoadInfo(i).StartREG = gPrgEditDULoadOpeHisInfo(i).StartREG
            gPrgEditDULoadInfo(i).EndREG = gPrgEditDULoadOpeHisInfo(i).EndREG
            gPrgEditDULoadInfo(i).ResultREG = 0
            gPrgEditDULoadInfo(i).CmmntMng = gPrgEditDULoadOpeHisInfo(i).CmmntMng
        Next i
        ' A kind other than 1 or 2 leaves the designer title unchanged.
        If (mTransKind = 1) Then
            Me.Text = ("MR440AU Program  DownLoad")
        ElseIf (mTransKind = 2) Then
            Me.Text = ("MR440AU Program  UpLoad")
        End If
        ' X軸
        Select Case gPrgEditDULoadOpeHisInfo(1).Mode
            ' Mode 3 checks None, Mode 1 checks All and Mode 2 checks Select. Only Select enables
            ' the start and end boxes and passes 1 to Set_XRegNumState; the other two modes pass
            ' 2. The comment checkbox is disabled only for None. A Mode outside 1 to 3 matches no
            ' case, so no radio button is checked and the controls keep their designer state.
            Case 3
                Me.Slct_TransKindX_None.Checked = True
                Me.Disp_StartREG_X.Enabled = False
                Me.Disp_EndREG_X.Enabled = False
                Call Set_XRegNumState(2)
                Me.Check_Cmnt_X.Enabled = False
            Case 1
                Me.Slct_TransKindX_All.Checked = True
                Me.Disp_StartREG_X.Enabled = False
                Me.Disp_EndREG_X.Enabled = False
                Call Set_XRegNumState(2)
                Me.Check_Cmnt_X.Enabled = True
            Case 2
                Me.Slct_TransKindX_Select.Checked = True
                Me.Disp_StartREG_X.Enabled = True
                Me.Disp_EndREG_X.Enabled = True
                Call Set_XRegNumState(1)
                Me.Check_Cmnt_X.Enabled = True
        End Select
        ' The saved range is shown whether or not the boxes are enabled.
        Me.Disp_StartREG_X.Text() = gPrgEditDULoadInfo(1).StartREG.ToString()
        Me.Disp_EndREG_X.Text() = gPrgEditDULoadInfo(1).EndREG.ToString()
        'Y軸
        Select Case gPrgEditDULoadOpeHisInfo(2).Mode
            Case 3
                Me.Slct_TransKindY_None.Checked = True
                Me.Disp_StartREG_Y.Enabled = False
                Me.Disp_EndREG_Y.Enabled = False
                Call Set_YRegNumState(2)
                Me.Check_Cmnt_Y.Enabled = False
            Case 1
                Me.Slct_TransKindY_All.Checked = True
                Me.Disp_StartREG_Y.Enabled = False
                Me.Disp_EndREG_Y.Enabled = False
                Call Set_YRegNumState(2)
                Me.Check_Cmnt_Y.Enabled = True
            Case 2
                Me.Slct_TransKindY_Select.Checked = True
                Me.Disp_StartREG_Y.Enabled = True
                Me.Disp_EndREG_Y.Enabled = True
                Call Set_YRegNumState(1)
                Me.Check_Cmnt_Y.Enabled = True
        End Select
        Me.Disp_StartREG_Y.Text() = gPrgEditDULoadInfo(2).StartREG.ToString()
        Me.Disp_EndREG_Y.Text() = gPrgEditDULoadInfo(2).EndREG.ToString()
        'Z軸
        Select Case gPrgEditDULoadOpeHisInfo(3).Mode
            Case 3
                Me.Slct_TransKindZ_None.Checked = True
                Me.Disp_StartREG_Z.Enabled = False
                Me.Disp_EndREG_Z.Enabled = False
                Call Set_ZRegNumState(2)
                Me.Check_Cmnt_Z.Enabled = False
            Case 1
                Me.Slct_TransKindZ_All.Checked = True
                Me.Disp_StartREG_Z.Enabled = False
                Me.Disp_EndREG_Z.Enabled = False
                Call Set_ZRegNumState(2)
                Me.Check_Cmnt_Z.Enabled = True
            Case 2
                Me.Slct_TransKindZ_Select.Checked = True
                Me.Disp_StartREG_Z.Enabled = True
                Me.Disp_EndREG_Z.Enabled = True
                Call Set_ZRegNumState(1)
                Me.Check_Cmnt_Z.Enabled = True
        End Select
        Me.Disp_StartREG_Z.Text() = gPrgEditDULoadInfo(3).StartREG.ToString()
        Me.Disp_EndREG_Z.Text() = gPrgEditDULoadInfo(3).EndREG.ToString()
        'U軸
        Select Case gPrgEditDULoadOpeHisInfo(4).Mode
            Case 3
                Me.Slct_TransKindU_None.Checked = True
                Me.Disp_StartREG_U.Enabled = False
                Me.Disp_EndREG_U.Enabled = False
                Call Set_URegNumState(2)
                Me.Check_Cmnt_U.Enabled = False
            Case 1
                Me.Slct_TransKindU_All.Checked = True
                Me.Disp_StartREG_U.Enabled = False
                Me.Disp_EndREG_U.Enabled = False
                Call Set_URegNumState(2)
                Me.Check_Cmnt_U.Enabled = True
            Case 2
                Me.Slct_TransKindU_Select.Checked = True
                Me.Disp_StartREG_U.Enabled = True
                Me.Disp_EndREG_U.Enabled = True
                Call Set_URegNumState(1)
                Me.Check_Cmnt_U.Enabled = True
        End Select
        Me.Disp_StartREG_U.Text() = gPrgEditDULoadInfo(4).StartREG.ToString()
        Me.Disp_EndREG_U.Text() = gPrgEditDULoadInfo(4).EndREG.ToString()

        ' Every group is enabled first. A mask that matches none of the branches below, such as 0,
        ' therefore leaves all axes available with their Run flags unchanged.
        Me.GroupBox1.Enabled = True
        Me.GroupBox2.Enabled = True
        Me.GroupBox3.Enabled = True
        Me.GroupBox4.Enabled = True

        ' Only a full mask keeps all four axes. Otherwise the lowest set bit wins, tested in the
        ' order 1, 2, 4, 8. For example, mask 6 (bits 2 and 4) passes the And 2 test. Only
        ' GroupBox2 stays enabled, and axes 1, 3 and 4 get Run = False, including axis 3 even
        ' though its bit was set.
        If ((mUpLoadDownLoad_Axis And 15) = 15) Then
            Me.GroupBox1.Enabled = True
            Me.GroupBox2.Enabled = True
            Me.GroupBox3.Enabled = True
            Me.GroupBox4.Enabled = True
        ElseIf ((mUpLoadDownLoad_Axis And 1) = 1) Then
            Me.GroupBox1.Enabled = True
            Me.GroupBox2.Enabled = False
            Me.GroupBox3.Enabled = False
            Me.GroupBox4.Enabled = False
            ' Clearing Run here overrides the value seeded from history. A disabled axis is marked
            ' not to run even if its saved mode was All or Select.
            gPrgEditDULoadInfo(2).Run = False
            gPrgEditDULoadInfo(3).Run = False
            gPrgEditDULoadInfo(4).Run = False
        ElseIf ((mUpLoadDownLoad_Axis And 2) = 2) Then
            Me.GroupBox1.Enabled = False
            Me.GroupBox2.Enabled = True
            Me.GroupBox3.Enabled = False
            Me.GroupBox4.Enabled = False
            gPrgEditDULoadInfo(1).Run = False
            gPrgEditDULoadInfo(3).Run = False
            gPrgEditDULoadInfo(4).Run = False
        ElseIf ((mUpLoadDownLoad_Axis And 4) = 4) Then
            Me.GroupBox1.Enabled = False
            Me.GroupBox2.Enabled = False
            Me.GroupBox3.Enabled = True
            Me.GroupBox4.Enabled = False
            gPrgEditDULoadInfo(1).Run = False
            gPrgEditDULoadInfo(2).Run = False
            gPrgEditDULoadInfo(4).Run = False
        ElseIf ((mUpLoadDownLoad_Axis And 8) = 8) Then
            Me.GroupBox1.Enabled = False
            Me.GroupBox2.Enabled = False
            Me.GroupBox3.Enabled = False
            Me.GroupBox4.Enabled = True
            gPrgEditDULoadInfo(1).Run = False
            gPrgEditDULoadInfo(2).Run = False
            gPrgEditDULoadInfo(3).Run = False
        End If

        ' Comment checkboxes appear only when mCmmntSndRcvByte is nonzero. They are cleared and
        ' then set from each axis's CmmntMng, so a checkbox disabled by Mode 3 can still show as
        ' checked.
        If mCmmntSndRcvByte <> 0 Then
            Me.Check_Cmnt_X.Visible() = True
            Me.Check_Cmnt_Y.Visible() = True
            Me.Check_Cmnt_Z.Visible() = True
            Me.Check_Cmnt_U.Visible() = True

            Me.Check_Cmnt_X.Checked = False
            Me.Check_Cmnt_Y.Checked = False
            Me.Check_Cmnt_Z.Checked = False
            Me.Check_Cmnt_U.Checked = False
            If gPrgEditDULoadInfo(1).CmmntMng = True Then Me.Check_Cmnt_X.Checked = True
            If gPrgEditDULoadInfo(2).CmmntMng = True Then Me.Check_Cmnt_Y.Checked = True
            If gPrgEditDULoadInfo(3).CmmntMng = True Then Me.Check_Cmnt_Z.Checked = True
            If gPrgEditDULoadInfo(4).CmmntMng = True Then Me.Check_Cmnt_U.Checked = True
        Else
            ' When hidden, the checkboxes are forced unchecked, and FormClosing then saves
            ' CmmntMng = False for every axis.
            Me.Check_Cmnt_X.Visible() = False
            Me.Check_Cmnt_Y.Visible() = False
            Me.Check_Cmnt_Z.Visible() = False
            Me.Check_Cmnt_U.Visible() = False

            Me.Check_Cmnt_X.Checked = False
            Me.Check_Cmnt_Y.Checked = False
            Me.Check_Cmnt_Z.Checked = False
            Me.Check_Cmnt_U.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' This handler runs on every close, whatever the close reason or dialog result, so the
    ''' selection is always written back to history. StartREG and EndREG are copied from the working
    ''' array, not from the text boxes, so only values already stored in gPrgEditDULoadInfo are
    ''' kept.
    ''' </summary>
    Private Sub MR440AU_DULoadSlct_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'X～U
        If Me.Slct_TransKindX_None.Checked() Then
            gPrgEditDULoadOpeHisInfo(1).Mode = 3
        ElseIf Me.Slct_TransKindX_All.Checked() Then
            gPrgEditDULoadOpeHisInfo(1).Mode = 1
        ElseIf Me.Slct_TransKindX_Select.Checked() Then
            gPrgEditDULoadOpeHisInfo(1).Mode = 2
        Else
            ' If no radio button is checked, the axis is saved as Mode 3, the same as None, so
            ' Load finds a valid mode next time.
            gPrgEditDULoadOpeHisInfo(1).Mode = 3
        End If
        gPrgEditDULoadOpeHisInfo(1).StartREG = gPrgEditDULoadInfo(1).StartREG
        gPrgEditDULoadOpeHisInfo(1).EndREG = gPrgEditDULoadInfo(1).EndREG
        ' CmmntMng follows the checkbox even when the checkbox is disabled or hidden.
        If Me.Check_Cmnt_X.Checked() Then
            gPrgEditDULoadOpeHisInfo(1).CmmntMng = True
        Else
            gPrgEditDULoadOpeHisInfo(1).CmmntMng = False
        End If

        ' Axes 2 to 4 repeat the axis 1 steps with their own controls and history entries.
        If Me.Slct_TransKindY_None.Checked() Then
            gPrgEditDULoadOpeHisInfo(2).Mode = 3
        ElseIf Me.Slct_TransKindY_All.Checked() Then
            gPrgEditDULoadOpeHisInfo(2).Mode = 1
        ElseIf Me.Slct_TransKindY_Select.Checked() Then
            gPrgEditDULoadOpeHisInfo(2).Mode = 2
        Else
            gPrgEditDULoadOpeHisInfo(2).Mode = 3
        End If
        gPrgEditDULoadOpeHisInfo(2).StartREG = gPrgEditDULoadInfo(2).StartREG
        gPrgEditDULoadOpeHisInfo(2).EndREG = gPrgEditDULoadInfo(2).EndREG
        If Me.Check_Cmnt_Y.Checked() Then
            gPrgEditDULoadOpeHisInfo(2).CmmntMng = True
        Else
            gPrgEditDULoadOpeHisInfo(2).CmmntMng = False
        End If

        If Me.Slct_TransKindZ_None.Checked() Then
            gPrgEditDULoadOpeHisInfo(3).Mode = 3
        ElseIf Me.Slct_TransKindZ_All.Checked() Then
            gPrgEditDULoadOpeHisInfo(3).Mode = 1
        ElseIf Me.Slct_TransKindZ_Select.Checked() Then
            gPrgEditDULoadOpeHisInfo(3).Mode = 2
        Else
            gPrgEditDULoadOpeHisInfo(3).Mode = 3
        End If
        gPrgEditDULoadOpeHisInfo(3).StartREG = gPrgEditDULoadInfo(3).StartREG
        gPrgEditDULoadOpeHisInfo(3).EndREG = gPrgEditDULoadInfo(3).EndREG
        If Me.Check_Cmnt_Z.Checked() Then
            gPrgEditDULoadOpeHisInfo(3).CmmntMng = True
        Else
            gPrgEditDULoadOpeHisInfo(3).CmmntMng = False
        End If

        If Me.Slct_TransKindU_None.Checked() Then
            gPrgEditDULoadOpeHisInfo(4).Mode = 3
        ElseIf Me.Slct_TransKindU_All.Checked() Then
            gPrgEditDULoadOpeHisInfo(4).Mode = 1
        ElseIf Me.Slct_TransKindU_Select.Checked() Then
            gPrgEditDULoadOpeHisInfo(4).Mode = 2
        Else
            gPrgEditDULoadOpeHisInfo(4).Mode = 3
        End If
        gPrgEditDULoadOpeHisInfo(4).StartREG = gPrgEditDULoadInfo(4).StartREG
        gPrgEditDULoadOpeHisInfo(4).EndREG = gPrgEditDULoadInfo(4).EndREG
        If Me.Check_Cmnt_U.Checked() Then
            gPrgEditDULoadOpeHisInfo(4).CmmntMng = True
        Else
            gPrgEditDULoadOpeHisInfo(4).CmmntMng = False
        End If
    End Sub
End Class
