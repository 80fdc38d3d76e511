' Radio-button handlers on this transfer-selection form switch the register inputs of each group
' (Y, Z, U) between three states: "All" disables the start/end register fields and the row of
' twenty numbered register controls but keeps the comment checkbox enabled, "Select" enables all
' of them, and "None" disables everything including the comment checkbox. The row of twenty
' controls is switched as a block by the matching Set_*RegNumState method, which enables them only
' when passed 1. A Ctrl+Shift key combination on the form shows or hides RcvWaitREGNum.
Option Strict Off
Option Explicit On

Partial Public Class MR440AU_DULoadSlct
    Inherits System.Windows.Forms.Form

    '----- メンバー用定数定義 -----
    Enum TransKind
        ''' <summary>
        ''' UpLoad is numbered 2 implicitly. MR440AU_UpLoadDownLoad's mode integer pairs these
        ''' numbers the other way round (1 upload, 2 download), so these members cannot be passed to
        ''' it directly.
        ''' </summary>
        DownLoad = 1
        UpLoad
    End Enum

    Enum RegNumState
        ''' <summary>
        ''' Enabled = 1 is the only value the Set_*RegNumState methods treat as enabling; the
        ''' handlers pass the literals 1 and 2, which match these members.
        ''' </summary>
        Enabled = 1
        NOP     ' 2
    End Enum

    ''' <summary>
    ''' None for Y disables the range fields, the numbered register row and the comment checkbox.
    ''' CheckedChanged fires when a radio button is checked and also when it is unchecked, and these
    ''' handlers do not test Checked, so the handler of the button being cleared runs as well; the
    ''' state left behind is set by whichever handler runs last.
    ''' </summary>
    Private Sub Slct_TransKindY_None_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Slct_TransKindY_None.CheckedChanged
        Me.Disp_StartREG_Y.Enabled = False
        Me.Disp_EndREG_Y.Enabled = False
        Call Set_YRegNumState(2)
        Me.Check_Cmnt_Y.Enabled = False
    End Sub

    ''' <summary>
    ''' All for Z keeps the range fields and the numbered row disabled but leaves the comment
    ''' checkbox enabled, unlike None.
    ''' </summary>
    Private Sub Slct_TransKindZ_All_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Slct_TransKindZ_All.CheckedChanged
        Me.Disp_StartREG_Z.Enabled = False
        Me.Disp_EndREG_Z.Enabled = False
        Call Set_ZRegNumState(2)
        Me.Check_Cmnt_Z.Enabled = True
    End Sub

    ''' <summary>
    ''' Select is the only choice that enables the range fields and the numbered register row for
    ''' its group.
    ''' </summary>
    Private Sub Slct_TransKindZ_Select_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Slct_TransKindZ_Select.CheckedChanged
        Me.Disp_StartREG_Z.Enabled = True
        Me.Disp_EndREG_Z.Enabled = True
        Call Set_ZRegNumState(1)
        Me.Check_Cmnt_Z.Enabled = True
    End Sub

    Private Sub Slct_TransKindZ_None_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Slct_TransKindZ_None.CheckedChanged
        Me.Disp_StartREG_Z.Enabled = False
        Me.Disp_EndREG_Z.Enabled = False
        Call Set_ZRegNumState(2)
        Me.Check_Cmnt_Z.Enabled = False
    End Sub

    Private Sub Slct_TransKindU_All_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Slct_TransKindU_All.CheckedChanged
        Me.Disp_StartREG_U.Enabled = False
        Me.Disp_EndREG_U.Enabled = False
        Call Set_URegNumState(2)
        Me.Check_Cmnt_U.Enabled = True
    End Sub

    Private Sub Slct_TransKindU_Select_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Slct_TransKindU_Select.CheckedChanged
        Me.Disp_StartREG_U.Enabled = True
        Me.Disp_EndREG_U.Enabled = True
        Call Set_URegNumState(1)
        Me.Check_Cmnt_U.Enabled = True
    End Sub

    Private Sub Slct_TransKindU_None_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Slct_TransKindU_None.CheckedChanged
        Me.Disp_StartREG_U.Enabled = False
        Me.Disp_EndREG_U.Enabled = False
        Call Set_URegNumState(2)
        Me.Check_Cmnt_U.Enabled = False
    End Sub

    Private Sub Set_XRegNumState(ByVal iState As Integer)
        Dim mState As Boolean
        mState = False
        ' Only exactly 1 enables the row; 2 (RegNumState.NOP), 0 or any other value leaves mState
        ' False and disables all twenty controls Num0 to Num19.
        If iState = 1 Then
            mState = True
        End If
        Set_REGX_Num0.Enabled = mState
        Set_REGX_Num1.Enabled = mState
        Set_REGX_Num2.Enabled = mState
        Set_REGX_Num3.Enabled = mState
        Set_REGX_Num4.Enabled = mState
        Set_REGX_Num5.Enabled = mState
        Set_REGX_Num6.Enabled = mState
        Set_REGX_Num7.Enabled = mState
        Set_REGX_Num8.Enabled = mState
        Set_REGX_Num9.Enabled = mState
        Set_REGX_Num10.Enabled = mState
        Set_REGX_Num11.Enabled = mState
        Set_REGX_Num12.Enabled = mState
        Set_REGX_Num13.Enabled = mState
        Set_REGX_Num14.Enabled = mState
        Set_REGX_Num15.Enabled = mState
        Set_REGX_Num16.Enabled = mState
        Set_REGX_Num17.Enabled = mState
        Set_REGX_Num18.Enabled = mState
        Set_REGX_Num19.Enabled = mState
    End Sub

    ''' <summary>
    ''' Same rule as the X version, applied to the Y row. A control added to a row is not picked up
    ''' automatically and must be added to its Set_* method by hand.
    ''' </summary>
    Private Sub Set_YRegNumState(ByVal iState As Integer)
        Dim mState As Boolean
        mState = False
        If iState = 1 Then
            mState = True
        End If
        Set_REGY_Num0.Enabled = mState
        Set_REGY_Num1.Enabled = mState
        Set_REGY_Num2.Enabled = mState
        Set_REGY_Num3.Enabled = mState
        Set_REGY_Num4.Enabled = mState
        Set_REGY_Num5.Enabled = mState
        Set_REGY_Num6.Enabled = mState
        Set_REGY_Num7.Enabled = mState
        Set_REGY_Num8.Enabled = mState
        Set_REGY_Num9.Enabled = mState
        Set_REGY_Num10.Enabled = mState
        Set_REGY_Num11.Enabled = mState
        Set_REGY_Num12.Enabled = mState
        Set_REGY_Num13.Enabled = mState
        Set_REGY_Num14.Enabled = mState
        Set_REGY_Num15.Enabled = mState
        Set_REGY_Num16.Enabled = mState
        Set_REGY_Num17.Enabled = mState
        Set_REGY_Num18.Enabled = mState
        Set_REGY_Num19.Enabled = mState
    End Sub

    Private Sub Set_ZRegNumState(ByVal iState As Integer)
        Dim mState As Boolean
        mState = False
        If iState = 1 Then
            mState = True
        End If
        Set_REGZ_Num0.Enabled = mState
        Set_REGZ_Num1.Enabled = mState
        Set_REGZ_Num2.Enabled = mState
        Set_REGZ_Num3.Enabled = mState
        Set_REGZ_Num4.Enabled = mState
        Set_REGZ_Num5.Enabled = mState
        Set_REGZ_Num6.Enabled = mState
        Set_REGZ_Num7.Enabled = mState
        Set_REGZ_Num8.Enabled = mState
        Set_REGZ_Num9.Enabled = mState
        Set_REGZ_Num10.Enabled = mState
        Set_REGZ_Num11.Enabled = mState
        Set_REGZ_Num12.Enabled = mState
        Set_REGZ_Num13.Enabled = mState
        Set_REGZ_Num14.Enabled = mState
        Set_REGZ_Num15.Enabled = mState
        Set_REGZ_Num16.Enabled = mState
        Set_REGZ_Num17.Enabled = mState
        Set_REGZ_Num18.Enabled = mState
        Set_REGZ_Num19.Enabled = mState
    End Sub

    Private Sub Set_URegNumState(ByVal iState As Integer)
        Dim mState As Boolean
        mState = False
        If iState = 1 Then
            mState = True
        End If
        Set_REGU_Num0.Enabled = mState
        Set_REGU_Num1.Enabled = mState
        Set_REGU_Num2.Enabled = mState
        Set_REGU_Num3.Enabled = mState
        Set_REGU_Num4.Enabled = mState
        Set_REGU_Num5.Enabled = mState
        Set_REGU_Num6.Enabled = mState
        Set_REGU_Num7.Enabled = mState
        Set_REGU_Num8.Enabled = mState
        Set_REGU_Num9.Enabled = mState
        Set_REGU_Num10.Enabled = mState
        Set_REGU_Num11.Enabled = mState
        Set_REGU_Num12.Enabled = mState
        Set_REGU_Num13.Enabled = mState
        Set_REGU_Num14.Enabled = mState
        Set_REGU_Num15.Enabled = mState
        Set_REGU_Num16.Enabled = mState
        Set_REGU_Num17.Enabled = mState
        Set_REGU_Num18.Enabled = mState
        Set_REGU_Num19.Enabled = mState
    End Sub

    ''' <summary>
    ''' A form receives KeyDown for keys pressed in a focused child control only when KeyPreview is
    ''' set. Ctrl+Shift+F1 shows RcvWaitREGNum, Ctrl+Shift+F3 hides it, and any other key or
    ''' modifier mix does nothing.
    ''' </summary>
    Private Sub MR440AU_DULoadSlct_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.Control = True) AndAlso (e.Shift = True) Then	' Ctrl & Shift
            If e.KeyCode = Keys.F1 Then
                Me.RcvWaitREGNum.Visible = True
            ElseIf e.KeyCode = Keys.F3 Then
                Me.RcvWaitREGNum.Visible = False
            End If
        End If
    End Sub
End Class
