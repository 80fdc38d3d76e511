''' <summary>
''' Asks whether to paste over cells that already hold data, returning OK for Yes and Cancel for No
''' through DialogResult, and lets the user turn this question off for later pastes. Both buttons
''' pass the checkbox state to MR440AU_ProgramEdit.Set_PasteQuestionMng before closing, passing
''' False when the box is checked.
''' </summary>
Public Class MR440AU_PasteQuestion
    Public mPaste_Explanation_Disp As String = "Paste先にデータが存在します。    Pasteしますか？"
    Public mPaste_CheckBox_Disp As String = "次回以降、この確認は表示されません。"

    Private Sub MR440AU_PasteQuestion_Load(sender As Object,
                                           e As EventArgs) Handles Me.Load
        ' Inverts the designer's ControlBox setting instead of setting a fixed value.
        ControlBox = Not ControlBox 'X：無効　○：有効
    End Sub

    Private Sub MR440AU_PasteQuestion_Shown(sender As Object,
                                            e As EventArgs) Handles Me.Shown
        ' Texts are applied on Shown, so values written to the two public fields before the dialog
        ' is displayed are the ones used.
        MR440AU_Select_Language()
    End Sub

    Public Sub MR440AU_Select_Language()
        Qestion_ABSSet_Disp.Font = New Font("MS UI Gothic", 9)
        Chk_PasteQ_NextDisp.Font = New Font("MS UI Gothic", 9)

        Qestion_ABSSet_Disp.Text = mPaste_Explanation_Disp
        Chk_PasteQ_NextDisp.Text = mPaste_CheckBox_Disp
    End Sub

    Private Sub Slct_PasteQ_Yes_Click(sender As Object,
                                      e As EventArgs) Handles Slct_PasteQ_Yes.Click
        Chek_CommMng()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Slct_PasteQ_No_Click(sender As Object,
                                     e As EventArgs) Handles Slct_PasteQ_No.Click
        Chek_CommMng()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Chek_CommMng()
        If (Chk_PasteQ_NextDisp.Checked = True) Then
            Call MR440AU_ProgramEdit.Set_PasteQuestionMng(False)
        Else
            Call MR440AU_ProgramEdit.Set_PasteQuestionMng(True)
        End If
    End Sub
End Class
