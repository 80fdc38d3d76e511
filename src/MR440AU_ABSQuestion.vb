''' <summary>
''' A confirmation dialog for registering an ABS command to the specified REG, whose three display
''' texts come from public fields that callers can overwrite before the form is shown. Both the Yes
''' and No buttons store the checkbox choice through MR440AU_Main.Set_ABSQuestionMng before closing,
''' so the caller receives OK or Cancel.
''' </summary>
Public Class MR440AU_ABSQuestion

    Public mABS_Explanation1_Disp As String = "指定したREGにABSコマンドを登録します。"
    Public mABS_Explanation2_Disp As String = "よろしいですか？"
    Public mABS_CheckBox_Disp As String = "次回以降、この確認は表示されません。"

    Private Sub MR440AU_ABSQuestion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Inverts whatever ControlBox value the designer set rather than assigning a fixed one.
        ControlBox = Not ControlBox '閉じるボタンテスト
    End Sub

    Private Sub MR440AU_ABSQuestion_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Call MR440AU_Select_Language() ' 言語設定
    End Sub

    ''' <summary>
    ''' Copies the fields into the controls once, so later changes to the fields do not reach an
    ''' open dialog unless this is called again.
    ''' </summary>
    Sub MR440AU_Select_Language()

        Qestion_ABSSet_Disp.Font = New Font("MS UI Gothic", 9) ' フォント設定
        Qestion_ABSSet_Disp2.Font = New Font("MS UI Gothic", 9) ' フォント設定
        Chk_ABSSet_NextDisp.Font = New Font("MS UI Gothic", 9) ' フォント設定

        Qestion_ABSSet_Disp.Text = mABS_Explanation1_Disp
        Qestion_ABSSet_Disp2.Text = mABS_Explanation2_Disp
        Chk_ABSSet_NextDisp.Text = mABS_CheckBox_Disp

    End Sub

    Private Sub Slct_ABSSet_No_Click(sender As Object, e As EventArgs) Handles Slct_ABSSet_No.Click
        Call Chek_CommMng()

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Slct_ABSSet_Yes_Click(sender As Object, e As EventArgs) Handles Slct_ABSSet_Yes.Click
        Call Chek_CommMng()

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checked passes False and unchecked passes True, and it runs for both buttons so even a No
    ''' answer saves the preference.
    ''' </summary>
    Private Sub Chek_CommMng()
        If Chk_ABSSet_NextDisp.Checked = True Then
            Call MR440AU_Main.Set_ABSQuestionMng(False)
        Else
            Call MR440AU_Main.Set_ABSQuestionMng(True)
        End If

    End Sub

End Class
