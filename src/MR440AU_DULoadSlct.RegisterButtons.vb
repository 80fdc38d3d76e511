' Collects the transfer settings for four axes, X, Y, Z and U, which are held in entries 1 to 4 of
' the shared gPrgEditDULoadInfo array, then opens the download manager dialog and closes this
' form. For each axis the user picks All, Select or None, may type a start and end register, and
' may set a comment flag. Twenty quick-pick buttons per axis fill the range boxes through a
' two-click scheme kept in the mRegX/Y/Z/U_NumClick counters, and starting a selection on one axis
' clears the other three counters. Typed values are first checked by Validating handlers against 0
' to gProgramMax - 1, and Validated handlers then copy them into StartREG or EndREG. The start
' button reads the final radio, box and checkbox states into the shared entries before the dialog
' is created.
Option Strict Off
Option Explicit On

Imports System.Management

Partial Public Class MR440AU_DULoadSlct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills entries 1 to 4 in the order X, Y, Z, U. If a Select range on any axis has a start
    ''' greater than its end, an error is shown and the handler returns without opening the dialog.
    ''' Entries for axes earlier in that order have already been rewritten at that point and stay
    ''' changed.
    ''' </summary>
    Private Sub Start_TransSlct_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Start_TransSlct.Click
        ' Count taken from RcvWaitREGNum and passed to the download manager.
        Dim sREGCount         As Integer

        ' All covers every register from 0 to gProgramMax - 1. For example, gProgramMax 4000 gives
        ' 0 to 3999. ResultREG is reset to 0 on every run.
        If Slct_TransKindX_All.Checked = True Then

            gPrgEditDULoadInfo(1).Run = True
            gPrgEditDULoadInfo(1).StartREG = 0
            gPrgEditDULoadInfo(1).EndREG = mMR440AU_ProgramEdit.gProgramMax - 1
            gPrgEditDULoadInfo(1).ResultREG = 0

        ElseIf Slct_TransKindX_Select.Checked = True Then

            ' Integer.Parse throws on text that is not an integer, so this relies on the
            ' Validating handlers, which put the previous value back on bad input. A start equal
            ' to the end passes and gives a one-register range, for example 250 to 250.
            If Integer.Parse(Disp_StartREG_X.Text) > Integer.Parse(Disp_EndREG_X.Text) Then
                System.Windows.Forms.MessageBox.Show(MR440AU_Message.mDULoadSlct_Error_XREG_Message, MR440AU_Message.mComm_Info_Error,  MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                gPrgEditDULoadInfo(1).Run = True
                gPrgEditDULoadInfo(1).StartREG = Integer.Parse(Disp_StartREG_X.Text)
                gPrgEditDULoadInfo(1).EndREG = Integer.Parse(Disp_EndREG_X.Text)
                gPrgEditDULoadInfo(1).ResultREG = 0
            End If
        Else
            gPrgEditDULoadInfo(1).Run = False

        End If
        ' The comment flag is written whatever the radio state, so it is stored even for an axis
        ' that will not run.
        If Check_Cmnt_X.Checked = True Then
            gPrgEditDULoadInfo(1).CmmntMng = True

        Else
            gPrgEditDULoadInfo(1).CmmntMng = False

        End If
        ' Same steps for Y in entry 2, using the Y boxes and the Y error message.
        If Slct_TransKindY_All.Checked = True Then

            gPrgEditDULoadInfo(2).Run = True
            gPrgEditDULoadInfo(2).StartREG = 0
            gPrgEditDULoadInfo(2).EndREG = mMR440AU_ProgramEdit.gProgramMax - 1
            gPrgEditDULoadInfo(2).ResultREG = 0

        ElseIf Slct_TransKindY_Select.Checked = True Then

            If Integer.Parse(Disp_StartREG_Y.Text) > Integer.Parse(Disp_EndREG_Y.Text) Then
                System.Windows.Forms.MessageBox.Show(MR440AU_Message.mDULoadSlct_Error_YREG_Message, MR440AU_Message.mComm_Info_Error,  MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                gPrgEditDULoadInfo(2).Run = True
                gPrgEditDULoadInfo(2).StartREG = Integer.Parse(Disp_StartREG_Y.Text)
                gPrgEditDULoadInfo(2).EndREG = Integer.Parse(Disp_EndREG_Y.Text)
                gPrgEditDULoadInfo(2).ResultREG = 0
            End If
        Else
            gPrgEditDULoadInfo(2).Run = False

        End If
        If Check_Cmnt_Y.Checked = True Then
            gPrgEditDULoadInfo(2).CmmntMng = True

        Else
            gPrgEditDULoadInfo(2).CmmntMng = False

        End If

        ' Same steps for Z in entry 3.
        If Slct_TransKindZ_All.Checked = True Then

            gPrgEditDULoadInfo(3).Run = True
            gPrgEditDULoadInfo(3).StartREG = 0
            gPrgEditDULoadInfo(3).EndREG = mMR440AU_ProgramEdit.gProgramMax - 1
            gPrgEditDULoadInfo(3).ResultREG = 0

        ElseIf Slct_TransKindZ_Select.Checked = True Then

            If Integer.Parse(Disp_StartREG_Z.Text) > Integer.Parse(Disp_EndREG_Z.Text) Then
                System.Windows.Forms.MessageBox.Show(MR440AU_Message.mDULoadSlct_Error_ZREG_Message, MR440AU_Message.mComm_Info_Error,  MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                gPrgEditDULoadInfo(3).Run = True
                gPrgEditDULoadInfo(3).StartREG = Integer.Parse(Disp_StartREG_Z.Text)
                gPrgEditDULoadInfo(3).EndREG = Integer.Parse(Disp_EndREG_Z.Text)
                gPrgEditDULoadInfo(3).ResultREG = 0
            End If
        Else
            gPrgEditDULoadInfo(3).Run = False

        End If
        If Check_Cmnt_Z.Checked = True Then
            gPrgEditDULoadInfo(3).CmmntMng = True

        Else
            gPrgEditDULoadInfo(3).CmmntMng = False

        End If

        ' Same steps for U in entry 4.
        If Slct_TransKindU_All.Checked = True Then

            gPrgEditDULoadInfo(4).Run = True
            gPrgEditDULoadInfo(4).StartREG = 0
            gPrgEditDULoadInfo(4).EndREG = mMR440AU_ProgramEdit.gProgramMax - 1
            gPrgEditDULoadInfo(4).ResultREG = 0

        ElseIf Slct_TransKindU_Select.Checked = True Then

            If Integer.Parse(Disp_StartREG_U.Text) > Integer.Parse(Disp_EndREG_U.Text) Then
                System.Windows.Forms.MessageBox.Show(MR440AU_Message.mDULoadSlct_Error_UREG_Message, MR440AU_Message.mComm_Info_Error,  MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                gPrgEditDULoadInfo(4).Run = True
                gPrgEditDULoadInfo(4).StartREG = Integer.Parse(Disp_StartREG_U.Text)
                gPrgEditDULoadInfo(4).EndREG = Integer.Parse(Disp_EndREG_U.Text)
                gPrgEditDULoadInfo(4).ResultREG = 0
            End If
        Else
            gPrgEditDULoadInfo(4).Run = False

        End If
        If Check_Cmnt_U.Checked = True Then
            gPrgEditDULoadInfo(4).CmmntMng = True

        Else
            gPrgEditDULoadInfo(4).CmmntMng = False

        End If

        ' An axis whose group Load disabled lies outside the menu's axis and is not transferred.
        If Not GroupBox1.Enabled Then gPrgEditDULoadInfo(1).Run = False
        ' These overrides come after all four radio blocks, so a disabled group wins over an All
        ' or Select choice made inside it.
        If Not GroupBox2.Enabled Then gPrgEditDULoadInfo(2).Run = False
        If Not GroupBox3.Enabled Then gPrgEditDULoadInfo(3).Run = False
        If Not GroupBox4.Enabled Then gPrgEditDULoadInfo(4).Run = False

        ' If TryParse fails, sREGCount is replaced by 10. Any integer that does parse, including 0
        ' or a negative value, is passed on unchanged.
        If Integer.TryParse(RcvWaitREGNum.Text, sREGCount) = False Then
            sREGCount = 10
        End If
        ' The manager is shown modally, so Me.Close runs only after it is dismissed. The settings
        ' written above stay in the shared gPrgEditDULoadInfo array.
        mMR440AU_DownLoadMng = New MR440AU_DULoadMng(mMR440AU_ProgramEdit , mTransKind , sREGCount)
        mMR440AU_DownLoadMng.ShowDialog()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without writing Run or CmmntMng. StartREG or EndREG values already stored by the
    ''' Validated handlers are left as they are.
    ''' </summary>
    Private Sub Cancel_TransSlct_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Cancel_TransSlct.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each of the twenty X buttons passes its fixed block index, 0 to 19, to the shared handler.
    ''' </summary>
    Private Sub Set_REGX_Num0_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num0.Click
        Call Set_REGX_NumClick_CommMng(0)

    End Sub

    Private Sub Set_REGX_Num1_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num1.Click
        Call Set_REGX_NumClick_CommMng(1)

    End Sub

    Private Sub Set_REGX_Num2_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num2.Click
        Call Set_REGX_NumClick_CommMng(2)

    End Sub

    Private Sub Set_REGX_Num3_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num3.Click
        Call Set_REGX_NumClick_CommMng(3)

    End Sub

    Private Sub Set_REGX_Num4_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num4.Click
        Call Set_REGX_NumClick_CommMng(4)

    End Sub

    Private Sub Set_REGX_Num5_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num5.Click
        Call Set_REGX_NumClick_CommMng(5)

    End Sub

    Private Sub Set_REGX_Num6_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num6.Click
        Call Set_REGX_NumClick_CommMng(6)

    End Sub

    Private Sub Set_REGX_Num7_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num7.Click
        Call Set_REGX_NumClick_CommMng(7)

    End Sub

    Private Sub Set_REGX_Num8_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num8.Click
        Call Set_REGX_NumClick_CommMng(8)

    End Sub

    Private Sub Set_REGX_Num9_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num9.Click
        Call Set_REGX_NumClick_CommMng(9)

    End Sub

    Private Sub Set_REGX_Num10_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num10.Click
        Call Set_REGX_NumClick_CommMng(10)

    End Sub

    Private Sub Set_REGX_Num11_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num11.Click
        Call Set_REGX_NumClick_CommMng(11)

    End Sub

    Private Sub Set_REGX_Num12_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num12.Click
        Call Set_REGX_NumClick_CommMng(12)

    End Sub

    Private Sub Set_REGX_Num13_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num13.Click
        Call Set_REGX_NumClick_CommMng(13)

    End Sub

    Private Sub Set_REGX_Num14_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num14.Click
        Call Set_REGX_NumClick_CommMng(14)

    End Sub

    Private Sub Set_REGX_Num15_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num15.Click
        Call Set_REGX_NumClick_CommMng(15)

    End Sub

    Private Sub Set_REGX_Num16_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num16.Click
        Call Set_REGX_NumClick_CommMng(16)

    End Sub

    Private Sub Set_REGX_Num17_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num17.Click
        Call Set_REGX_NumClick_CommMng(17)

    End Sub

    Private Sub Set_REGX_Num18_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num18.Click
        Call Set_REGX_NumClick_CommMng(18)

    End Sub

    Private Sub Set_REGX_Num19_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGX_Num19.Click
        Call Set_REGX_NumClick_CommMng(19)

    End Sub

    ''' <summary>
    ''' Works in two clicks. With the counter at 0, a click sets both boxes to that block and sets
    ''' the counter to 1. The next click widens the range toward the clicked block and sets the
    ''' counter back to 0. Clearing the Y, Z and U counters first means a half-finished pick on
    ''' another axis cannot make the next click there act as a second click. With 200-wide blocks,
    ''' clicking 3 then 7 gives 600 to 799 and then 600 to 1599; clicking 7 then 3 gives 1400 to
    ''' 1599 and then 600 to 1599.
    ''' </summary>
    Private Sub Set_REGX_NumClick_CommMng(ByVal iNum As Integer )

        'それぞれの軸の頭文字桁をクリア
        mRegY_NumClick = 0
        mRegZ_NumClick = 0
        mRegU_NumClick = 0

        ' With gProgramMax 4000, blocks are 200 registers wide, so block 19 ends at 19 * 200 + 199
        ' = 3999. For any other gProgramMax, blocks are 100 wide and block 19 ends at 1999.
        If mMR440AU_ProgramEdit.gProgramMax = 4000 Then
            If mRegX_NumClick = 0 Then

                Disp_StartREG_X.Text = (iNum * 200).ToString
                Disp_EndREG_X.Text = (iNum * 200 + 199).ToString
                mRegX_NumClick = 1

            Else

                ' The current start text is re-read, so a value typed between the two clicks is
                ' taken into account. If the clicked block starts below it, only the start moves
                ' down. Otherwise, including a second click on the same block, only the end is set
                ' to that block's last register.
                If Integer.Parse(Disp_StartREG_X.Text) > iNum * 200 Then
                    Disp_StartREG_X.Text = (iNum * 200).ToString

                Else
                    Disp_EndREG_X.Text = (iNum * 200 + 199).ToString

                End If
                ' Back to 0 so the next click starts a new one-block selection rather than
                ' widening again.
                mRegX_NumClick = 0

            End If
        Else
            If mRegX_NumClick = 0 Then

                ' Same scheme with 100-wide blocks. For example, block 5 gives 500 to 599.
                Disp_StartREG_X.Text = (iNum * 100).ToString
                Disp_EndREG_X.Text = (iNum * 100 + 99).ToString
                mRegX_NumClick = 1

            Else

                If Integer.Parse(Disp_StartREG_X.Text) > iNum * 100 Then
                    Disp_StartREG_X.Text = (iNum * 100).ToString

                Else
                    Disp_EndREG_X.Text = (iNum * 100 + 99).ToString

                End If
                mRegX_NumClick = 0

            End If
        End If

    End Sub

    ''' <summary>
    ''' Y quick-pick buttons forward block indices 0 to 19 in the same way.
    ''' </summary>
    Private Sub Set_REGY_Num0_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num0.Click
        Call Set_REGY_NumClick_CommMng(0)

    End Sub

    Private Sub Set_REGY_Num1_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num1.Click
        Call Set_REGY_NumClick_CommMng(1)

    End Sub

    Private Sub Set_REGY_Num2_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num2.Click
        Call Set_REGY_NumClick_CommMng(2)

    End Sub

    Private Sub Set_REGY_Num3_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num3.Click
        Call Set_REGY_NumClick_CommMng(3)

    End Sub

    Private Sub Set_REGY_Num4_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num4.Click
        Call Set_REGY_NumClick_CommMng(4)

    End Sub

    Private Sub Set_REGY_Num5_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num5.Click
        Call Set_REGY_NumClick_CommMng(5)

    End Sub

    Private Sub Set_REGY_Num6_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num6.Click
        Call Set_REGY_NumClick_CommMng(6)

    End Sub

    Private Sub Set_REGY_Num7_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num7.Click
        Call Set_REGY_NumClick_CommMng(7)

    End Sub

    Private Sub Set_REGY_Num8_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num8.Click
        Call Set_REGY_NumClick_CommMng(8)

    End Sub

    Private Sub Set_REGY_Num9_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num9.Click
        Call Set_REGY_NumClick_CommMng(9)

    End Sub

    Private Sub Set_REGY_Num10_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num10.Click
        Call Set_REGY_NumClick_CommMng(10)

    End Sub

    Private Sub Set_REGY_Num11_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num11.Click
        Call Set_REGY_NumClick_CommMng(11)

    End Sub

    Private Sub Set_REGY_Num12_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num12.Click
        Call Set_REGY_NumClick_CommMng(12)

    End Sub

    Private Sub Set_REGY_Num13_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num13.Click
        Call Set_REGY_NumClick_CommMng(13)

    End Sub

    Private Sub Set_REGY_Num14_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num14.Click
        Call Set_REGY_NumClick_CommMng(14)

    End Sub

    Private Sub Set_REGY_Num15_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num15.Click
        Call Set_REGY_NumClick_CommMng(15)

    End Sub

    Private Sub Set_REGY_Num16_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num16.Click
        Call Set_REGY_NumClick_CommMng(16)

    End Sub

    Private Sub Set_REGY_Num17_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num17.Click
        Call Set_REGY_NumClick_CommMng(17)

    End Sub

    Private Sub Set_REGY_Num18_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num18.Click
        Call Set_REGY_NumClick_CommMng(18)

    End Sub

    Private Sub Set_REGY_Num19_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGY_Num19.Click
        Call Set_REGY_NumClick_CommMng(19)

    End Sub

    ''' <summary>
    ''' Y counterpart of the X handler: it clears the X, Z and U counters and uses mRegY_NumClick
    ''' with the Y boxes.
    ''' </summary>
    Private Sub Set_REGY_NumClick_CommMng(ByVal iNum As Integer )

        'それぞれの軸の頭文字桁をクリア
        mRegX_NumClick = 0
        mRegZ_NumClick = 0
        mRegU_NumClick = 0

        If mMR440AU_ProgramEdit.gProgramMax = 4000 Then
            If mRegY_NumClick = 0 Then

                Disp_StartREG_Y.Text = (iNum * 200).ToString
                Disp_EndREG_Y.Text = (iNum * 200 + 199).ToString
                mRegY_NumClick = 1

            Else

                If Integer.Parse(Disp_StartREG_Y.Text) > iNum * 200 Then
                    Disp_StartREG_Y.Text = (iNum * 200).ToString

                Else
                    Disp_EndREG_Y.Text = (iNum * 200 + 199).ToString

                End If
                mRegY_NumClick = 0

            End If

        Else
            If mRegY_NumClick = 0 Then

                Disp_StartREG_Y.Text = (iNum * 100).ToString
                Disp_EndREG_Y.Text = (iNum * 100 + 99).ToString
                mRegY_NumClick = 1

            Else

                If Integer.Parse(Disp_StartREG_Y.Text) > iNum * 100 Then
                    Disp_StartREG_Y.Text = (iNum * 100).ToString

                Else
                    Disp_EndREG_Y.Text = (iNum * 100 + 99).ToString

                End If
                mRegY_NumClick = 0

            End If
        End If

    End Sub

    ''' <summary>
    ''' Z quick-pick buttons forward block indices 0 to 19.
    ''' </summary>
    Private Sub Set_REGZ_Num0_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num0.Click
        Call Set_REGZ_NumClick_CommMng(0)

    End Sub

    Private Sub Set_REGZ_Num1_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num1.Click
        Call Set_REGZ_NumClick_CommMng(1)

    End Sub

    Private Sub Set_REGZ_Num2_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num2.Click
        Call Set_REGZ_NumClick_CommMng(2)

    End Sub

    Private Sub Set_REGZ_Num3_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num3.Click
        Call Set_REGZ_NumClick_CommMng(3)

    End Sub

    Private Sub Set_REGZ_Num4_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num4.Click
        Call Set_REGZ_NumClick_CommMng(4)

    End Sub

    Private Sub Set_REGZ_Num5_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num5.Click
        Call Set_REGZ_NumClick_CommMng(5)

    End Sub

    Private Sub Set_REGZ_Num6_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num6.Click
        Call Set_REGZ_NumClick_CommMng(6)

    End Sub

    Private Sub Set_REGZ_Num7_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num7.Click
        Call Set_REGZ_NumClick_CommMng(7)

    End Sub

    Private Sub Set_REGZ_Num8_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num8.Click
        Call Set_REGZ_NumClick_CommMng(8)

    End Sub

    Private Sub Set_REGZ_Num9_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num9.Click
        Call Set_REGZ_NumClick_CommMng(9)

    End Sub

    Private Sub Set_REGZ_Num10_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num10.Click
        Call Set_REGZ_NumClick_CommMng(10)

    End Sub

    Private Sub Set_REGZ_Num11_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num11.Click
        Call Set_REGZ_NumClick_CommMng(11)

    End Sub

    Private Sub Set_REGZ_Num12_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num12.Click
        Call Set_REGZ_NumClick_CommMng(12)

    End Sub

    Private Sub Set_REGZ_Num13_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num13.Click
        Call Set_REGZ_NumClick_CommMng(13)

    End Sub

    Private Sub Set_REGZ_Num14_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num14.Click
        Call Set_REGZ_NumClick_CommMng(14)

    End Sub

    Private Sub Set_REGZ_Num15_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num15.Click
        Call Set_REGZ_NumClick_CommMng(15)

    End Sub

    Private Sub Set_REGZ_Num16_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num16.Click
        Call Set_REGZ_NumClick_CommMng(16)

    End Sub

    Private Sub Set_REGZ_Num17_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num17.Click
        Call Set_REGZ_NumClick_CommMng(17)

    End Sub

    Private Sub Set_REGZ_Num18_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num18.Click
        Call Set_REGZ_NumClick_CommMng(18)

    End Sub

    Private Sub Set_REGZ_Num19_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGZ_Num19.Click
        Call Set_REGZ_NumClick_CommMng(19)

    End Sub

    ''' <summary>
    ''' Z counterpart: it clears the X, Y and U counters and works the Z boxes with mRegZ_NumClick.
    ''' </summary>
    Private Sub Set_REGZ_NumClick_CommMng(ByVal iNum As Integer )

        'それぞれの軸の頭文字桁をクリア
        mRegX_NumClick = 0
        mRegY_NumClick = 0
        mRegU_NumClick = 0

        If mMR440AU_ProgramEdit.gProgramMax = 4000 Then
            If mRegZ_NumClick = 0 Then

                Disp_StartREG_Z.Text = (iNum * 200).ToString
                Disp_EndREG_Z.Text = (iNum * 200 + 199).ToString
                mRegZ_NumClick = 1

            Else

                If Integer.Parse(Disp_StartREG_Z.Text) > iNum * 200 Then
                    Disp_StartREG_Z.Text = (iNum * 200).ToString

                Else
                    Disp_EndREG_Z.Text = (iNum * 200 + 199).ToString

                End If
                mRegZ_NumClick = 0

            End If
        Else
            If mRegZ_NumClick = 0 Then

                Disp_StartREG_Z.Text = (iNum * 100).ToString
                Disp_EndREG_Z.Text = (iNum * 100 + 99).ToString
                mRegZ_NumClick = 1

            Else

                If Integer.Parse(Disp_StartREG_Z.Text) > iNum * 100 Then
                    Disp_StartREG_Z.Text = (iNum * 100).ToString

                Else
                    Disp_EndREG_Z.Text = (iNum * 100 + 99).ToString

                End If
                mRegZ_NumClick = 0

            End If
        End If

    End Sub

    ''' <summary>
    ''' U quick-pick buttons forward block indices 0 to 19.
    ''' </summary>
    Private Sub Set_REGU_Num0_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num0.Click
        Call Set_REGU_NumClick_CommMng(0)

    End Sub

    Private Sub Set_REGU_Num1_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num1.Click
        Call Set_REGU_NumClick_CommMng(1)

    End Sub

    Private Sub Set_REGU_Num2_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num2.Click
        Call Set_REGU_NumClick_CommMng(2)

    End Sub

    Private Sub Set_REGU_Num3_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num3.Click
        Call Set_REGU_NumClick_CommMng(3)

    End Sub

    Private Sub Set_REGU_Num4_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num4.Click
        Call Set_REGU_NumClick_CommMng(4)

    End Sub

    Private Sub Set_REGU_Num5_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num5.Click
        Call Set_REGU_NumClick_CommMng(5)

    End Sub

    Private Sub Set_REGU_Num6_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num6.Click
        Call Set_REGU_NumClick_CommMng(6)

    End Sub

    Private Sub Set_REGU_Num7_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num7.Click
        Call Set_REGU_NumClick_CommMng(7)

    End Sub

    Private Sub Set_REGU_Num8_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num8.Click
        Call Set_REGU_NumClick_CommMng(8)

    End Sub

    Private Sub Set_REGU_Num9_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num9.Click
        Call Set_REGU_NumClick_CommMng(9)

    End Sub

    Private Sub Set_REGU_Num10_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num10.Click
        Call Set_REGU_NumClick_CommMng(10)

    End Sub

    Private Sub Set_REGU_Num11_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num11.Click
        Call Set_REGU_NumClick_CommMng(11)

    End Sub

    Private Sub Set_REGU_Num12_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num12.Click
        Call Set_REGU_NumClick_CommMng(12)

    End Sub

    Private Sub Set_REGU_Num13_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num13.Click
        Call Set_REGU_NumClick_CommMng(13)

    End Sub

    Private Sub Set_REGU_Num14_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num14.Click
        Call Set_REGU_NumClick_CommMng(14)

    End Sub

    Private Sub Set_REGU_Num15_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num15.Click
        Call Set_REGU_NumClick_CommMng(15)

    End Sub

    Private Sub Set_REGU_Num16_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num16.Click
        Call Set_REGU_NumClick_CommMng(16)

    End Sub

    Private Sub Set_REGU_Num17_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num17.Click
        Call Set_REGU_NumClick_CommMng(17)

    End Sub

    Private Sub Set_REGU_Num18_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num18.Click
        Call Set_REGU_NumClick_CommMng(18)

    End Sub

    Private Sub Set_REGU_Num19_Click(ByVal sender As Object , ByVal e As System.EventArgs) Handles Set_REGU_Num19.Click
        Call Set_REGU_NumClick_CommMng(19)

    End Sub

    ''' <summary>
    ''' U counterpart: it clears the X, Y and Z counters and works the U boxes with mRegU_NumClick.
    ''' </summary>
    Private Sub Set_REGU_NumClick_CommMng(ByVal iNum As Integer )

        'それぞれの軸の頭文字桁をクリア
        mRegX_NumClick = 0
        mRegY_NumClick = 0
        mRegZ_NumClick = 0

        If mMR440AU_ProgramEdit.gProgramMax = 4000 Then
            If mRegU_NumClick = 0 Then

                Disp_StartREG_U.Text = (iNum * 200).ToString
                Disp_EndREG_U.Text = (iNum * 200 + 199).ToString
                mRegU_NumClick = 1

            Else

                If Integer.Parse(Disp_StartREG_U.Text) > iNum * 200 Then
                    Disp_StartREG_U.Text = (iNum * 200).ToString

                Else
                    Disp_EndREG_U.Text = (iNum * 200 + 199).ToString

                End If
                mRegU_NumClick = 0

            End If
        Else
            If mRegU_NumClick = 0 Then

                Disp_StartREG_U.Text = (iNum * 100).ToString
                Disp_EndREG_U.Text = (iNum * 100 + 99).ToString
                mRegU_NumClick = 1

            Else

                If Integer.Parse(Disp_StartREG_U.Text) > iNum * 100 Then
                    Disp_StartREG_U.Text = (iNum * 100).ToString

                Else
                    Disp_EndREG_U.Text = (iNum * 100 + 99).ToString

                End If
                mRegU_NumClick = 0

            End If
        End If

    End Sub


    ''' <summary>
    ''' The stored StartREG is passed by value, only as the text to put back if the check fails.
    ''' Cancelling on any result other than 1 keeps focus in the box, and Validated is then not
    ''' raised, so nothing is stored.
    ''' </summary>
    Private Sub Disp_StartREG_X_Validating(ByVal sender As Object , ByVal e As System.ComponentModel.CancelEventArgs) Handles Disp_StartREG_X.Validating
        Dim sSetData As Integer

        sSetData = REG_Validating_CommMng (1  , Disp_StartREG_X , gPrgEditDULoadInfo(1).StartREG)
        If sSetData <> 1 Then
            e.Cancel = True

        End If

    End Sub

    ''' <summary>
    ''' Runs only after Validating has passed, then writes the parsed value back into StartREG
    ''' through the ByRef parameter. The return value is not used.
    ''' </summary>
    Private Sub Disp_StartREG_X_Validated(ByVal sender As Object , ByVal e As System.EventArgs) Handles Disp_StartREG_X.Validated
        Dim sSetData As Integer

        sSetData = REG_Validated_CommMng (1 , Disp_StartREG_X , gPrgEditDULoadInfo(1).StartREG)

    End Sub

    ''' <summary>
    ''' Checks the X end box against the stored EndREG. The start-not-after-end rule is not checked
    ''' here; the start button checks it.
    ''' </summary>
    Private Sub Disp_EndREG_X_Validating(ByVal sender As Object , ByVal e As System.ComponentModel.CancelEventArgs) Handles Disp_EndREG_X.Validating
        Dim sSetData As Integer

        sSetData = REG_Validating_CommMng (1 , Disp_EndREG_X , gPrgEditDULoadInfo(1).EndREG)
        If sSetData <> 1 Then
            e.Cancel = True

        End If


    End Sub

    ''' <summary>
    ''' Stores the accepted X end value into entry 1.
    ''' </summary>
    Private Sub Disp_EndREG_X_Validated(ByVal sender As Object , ByVal e As System.EventArgs) Handles Disp_EndREG_X.Validated
        Dim sSetData As Integer

        sSetData = REG_Validated_CommMng (1 , Disp_EndREG_X , gPrgEditDULoadInfo(1).EndREG)

    End Sub


    ''' <summary>
    ''' Y start box, checked and stored against entry 2.
    ''' </summary>
    Private Sub Disp_StartREG_Y_Validating(ByVal sender As Object , ByVal e As System.ComponentModel.CancelEventArgs) Handles Disp_StartREG_Y.Validating
        Dim sSetData As Integer

        sSetData = REG_Validating_CommMng (2  , Disp_StartREG_Y , gPrgEditDULoadInfo(2).StartREG)
        If sSetData <> 1 Then
            e.Cancel = True

        End If

    End Sub

    Private Sub Disp_StartREG_Y_Validated(ByVal sender As Object , ByVal e As System.EventArgs) Handles Disp_StartREG_Y.Validated
        Dim sSetData As Integer

        sSetData = REG_Validated_CommMng (2 , Disp_StartREG_Y , gPrgEditDULoadInfo(2).StartREG)

    End Sub

    ''' <summary>
    ''' Y end box, checked against entry 2 EndREG.
    ''' </summary>
    Private Sub Disp_EndREG_Y_Validating(ByVal sender As Object , ByVal e As System.ComponentModel.CancelEventArgs) Handles Disp_EndREG_Y.Validating
        Dim sSetData As Integer

        sSetData = REG_Validating_CommMng (2 , Disp_EndREG_Y , gPrgEditDULoadInfo(2).EndREG)
        If sSetData <> 1 Then
            e.Cancel = True

        End If


    End Sub

    Private Sub Disp_EndREG_Y_Validated(ByVal sender As Object , ByVal e As System.EventArgs) Handles Disp_EndREG_Y.Validated
        Dim sSetData As Integer

        sSetData = REG_Validated_CommMng (2 , Disp_EndREG_Y , gPrgEditDULoadInfo(2).EndREG)

    End Sub

    ''' <summary>
    ''' Z boxes read and write entry 3 of gPrgEditDULoadInfo.
    ''' </summary>
    Private Sub Disp_StartREG_Z_Validating(ByVal sender As Object , ByVal e As System.ComponentModel.CancelEventArgs) Handles Disp_StartREG_Z.Validating
        Dim sSetData As Integer

        sSetData = REG_Validating_CommMng (4  , Disp_StartREG_Z , gPrgEditDULoadInfo(3).StartREG)
        If sSetData <> 1 Then
            e.Cancel = True

        End If

    End Sub

    Private Sub Disp_StartREG_Z_Validated(ByVal sender As Object , ByVal e As System.EventArgs) Handles Disp_StartREG_Z.Validated
        Dim sSetData As Integer

        sSetData = REG_Validated_CommMng (4 , Disp_StartREG_Z , gPrgEditDULoadInfo(3).StartREG)

    End Sub

    ''' <summary>
    ''' Z end box, checked against entry 3 EndREG.
    ''' </summary>
    Private Sub Disp_EndREG_Z_Validating(ByVal sender As Object , ByVal e As System.ComponentModel.CancelEventArgs) Handles Disp_EndREG_Z.Validating
        Dim sSetData As Integer

        sSetData = REG_Validating_CommMng (4 , Disp_EndREG_Z , gPrgEditDULoadInfo(3).EndREG)
        If sSetData <> 1 Then
            e.Cancel = True

        End If


    End Sub

    Private Sub Disp_EndREG_Z_Validated(ByVal sender As Object , ByVal e As System.EventArgs) Handles Disp_EndREG_Z.Validated
        Dim sSetData As Integer

        sSetData = REG_Validated_CommMng (4 , Disp_EndREG_Z , gPrgEditDULoadInfo(3).EndREG)

    End Sub

    ''' <summary>
    ''' U boxes read and write entry 4 of gPrgEditDULoadInfo.
    ''' </summary>
    Private Sub Disp_StartREG_U_Validating(ByVal sender As Object , ByVal e As System.ComponentModel.CancelEventArgs) Handles Disp_StartREG_U.Validating
        Dim sSetData As Integer

        sSetData = REG_Validating_CommMng (8  , Disp_StartREG_U , gPrgEditDULoadInfo(4).StartREG)
        If sSetData <> 1 Then
            e.Cancel = True

        End If

    End Sub

    Private Sub Disp_StartREG_U_Validated(ByVal sender As Object , ByVal e As System.EventArgs) Handles Disp_StartREG_U.Validated
        Dim sSetData As Integer

        sSetData = REG_Validated_CommMng (8 , Disp_StartREG_U , gPrgEditDULoadInfo(4).StartREG)

    End Sub

    ''' <summary>
    ''' U end box, checked against entry 4 EndREG.
    ''' </summary>
    Private Sub Disp_EndREG_U_Validating(ByVal sender As Object , ByVal e As System.ComponentModel.CancelEventArgs) Handles Disp_EndREG_U.Validating
        Dim sSetData As Integer

        sSetData = REG_Validating_CommMng (8 , Disp_EndREG_U , gPrgEditDULoadInfo(4).EndREG)
        If sSetData <> 1 Then
            e.Cancel = True

        End If


    End Sub

    Private Sub Disp_EndREG_U_Validated(ByVal sender As Object , ByVal e As System.EventArgs) Handles Disp_EndREG_U.Validated
        Dim sSetData As Integer

        sSetData = REG_Validated_CommMng (8 , Disp_EndREG_U , gPrgEditDULoadInfo(4).EndREG)

    End Sub

    ''' <summary>
    ''' Returns 1 when the text is an integer from 0 to gProgramMax - 1. It returns -1 when the text
    ''' is not a number at all and -2 when it is a number but not an integer or is out of range.
    ''' Every failure shows a message and puts iBefData back into the box. With gProgramMax 4000:
    ''' "abc" gives -1, "12.5" gives -2, "4000" gives -2, and "3999" gives 1.
    ''' </summary>
    Private Function REG_Validating_CommMng(ByVal iAxis As Integer , ByVal iText As System.Windows.Forms.TextBox, ByVal iBefData As Integer) As Integer
        Dim sData As Double
        Dim sIntData As Integer
        Dim sRtn As Integer

        sRtn = 1
        Select Case iAxis
            Case 1  'X

            Case 2  'Y

            Case 3

            Case 4

        End Select

        ' The Double check runs first so that non-numeric text gets the no-data message, while
        ' decimal text falls through to the integer-range message.
        If Not Double.TryParse( iText.Text, sData) Then
            System.Windows.Forms.MessageBox.Show(MR440AU_Message.mInputData_Error_NonData_Message, MR440AU_Message.mComm_Info_Error,  MessageBoxButtons.OK, MessageBoxIcon.Error)
            iText.Text = iBefData.ToString
            Return -1
        End If
        ' Text such as "12.0" passes as a Double but fails Integer.TryParse, so it is reported as
        ' a range error.
        If Not Integer.TryParse(iText.Text, sIntData) Then
            System.Windows.Forms.MessageBox.Show("Set integers from 0 to " & (mMR440AU_ProgramEdit.gProgramMax - 1).ToString & "." , "Error",  MessageBoxButtons.OK, MessageBoxIcon.Error)
            iText.Text = iBefData.ToString
            Return -2
        ElseIf sIntData < 0 OrElse sIntData > mMR440AU_ProgramEdit.gProgramMax - 1 Then
            System.Windows.Forms.MessageBox.Show("Set integers from 0 to " & (mMR440AU_ProgramEdit.gProgramMax - 1).ToString & "." , "Error",  MessageBoxButtons.OK, MessageBoxIcon.Error)
            iText.Text = iBefData.ToString
            Return -2
        End If

        Return sRtn

    End Function
    ''' <summary>
    ''' Parses the box text and, on success, writes it to oSetData, which is passed ByRef so the
    ''' caller's StartREG or EndREG field is updated. On failure it restores the text from the
    ''' currently stored value. Callers ignore the return value.
    ''' </summary>
    Private Function REG_Validated_CommMng(ByVal iAxis As Integer , ByVal iText As System.Windows.Forms.TextBox , ByRef oSetData As Integer) As Integer
        Dim sIntData As Integer
        Dim sRtn As Integer

        sRtn = 1

        If Not Integer.TryParse(iText.Text, sIntData) Then
            System.Windows.Forms.MessageBox.Show(MR440AU_Message.mInputData_Error_NonData_Message, MR440AU_Message.mComm_Info_Error,  MessageBoxButtons.OK, MessageBoxIcon.Error)
            iText.Text = oSetData.ToString
            Return -1

        Else
            ' Parsing again gives the same value TryParse already put in sIntData.
            oSetData = Integer.Parse(iText.Text)
        End If

        Return sRtn

    End Function

    ''' <summary>
    ''' The code does not check Checked, and CheckedChanged is raised both when a radio is checked
    ''' and when it is unchecked, so this runs in both cases. All disables the X range boxes and
    ''' passes 2 to Set_XRegNumState, but leaves the comment checkbox enabled.
    ''' </summary>
    Private Sub Slct_TransKindX_All_CheckedChanged(ByVal sender As Object , ByVal e As System.EventArgs) Handles Slct_TransKindX_All.CheckedChanged
        Disp_StartREG_X.Enabled = False
        Disp_EndREG_X.Enabled = False
        Set_XRegNumState(2)
        Check_Cmnt_X.Enabled = True

    End Sub

    ''' <summary>
    ''' Select enables the X range boxes for typing and passes 1 to Set_XRegNumState.
    ''' </summary>
    Private Sub Slct_TransKindX_Select_CheckedChanged(ByVal sender As Object , ByVal e As System.EventArgs) Handles Slct_TransKindX_Select.CheckedChanged
        Disp_StartREG_X.Enabled = True
        Disp_EndREG_X.Enabled = True
        Set_XRegNumState(1)
        Check_Cmnt_X.Enabled = True

    End Sub

    ''' <summary>
    ''' None disables the range boxes and also the comment checkbox. The start button still stores
    ''' the checkbox's current Checked value, even though Run will be False.
    ''' </summary>
    Private Sub Slct_TransKindX_None_CheckedChanged(ByVal sender As Object , ByVal e As System.EventArgs) Handles Slct_TransKindX_None.CheckedChanged
        Disp_StartREG_X.Enabled = False
        Disp_EndREG_X.Enabled = False
        Set_XRegNumState(2)
        Check_Cmnt_X.Enabled = False

    End Sub

    ''' <summary>
    ''' Y counterpart of the X All handler, using Set_YRegNumState.
    ''' </summary>
    Private Sub Slct_TransKindY_All_CheckedChanged(ByVal sender As Object , ByVal e As System.EventArgs) Handles Slct_TransKindY_All.CheckedChanged
        Disp_StartREG_Y.Enabled = False
        Disp_EndREG_Y.Enabled = False
        Set_YRegNumState(2)
        Check_Cmnt_Y.Enabled = True

    End Sub

    ''' <summary>
    ''' Y counterpart of the X Select handler: it enables the Y boxes and passes 1.
    ''' </summary>
    Private Sub Slct_TransKindY_Select_CheckedChanged(ByVal sender As Object , ByVal e As System.EventArgs) Handles Slct_TransKindY_Select.CheckedChanged
        Disp_StartREG_Y.Enabled = True
        Disp_EndREG_Y.Enabled = True
        Set_YRegNumState(1)
        Check_Cmnt_Y.Enabled = True

    End Sub

End Class
