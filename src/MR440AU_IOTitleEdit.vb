Imports System.ComponentModel

Public Class MR440AU_IOTitleEdit

    Public mIO_InputSigName_Disp As String = "Enter a new signal name."
    Dim mNowSignal_Name As String
    Dim mNewSignal_Name As String

    Private Sub MR440AU_IOTitleEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Toggles rather than sets, so the close box is hidden only because the designer leaves
        ' ControlBox True.
        MyBase.ControlBox = Not MyBase.ControlBox
    End Sub

    Private Sub MR440AU_IOTitleEdit_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Call MR440AU_Select_Language()
    End Sub

    '言語 変更
    Public Sub MR440AU_Select_Language()
        '言語 文字を変更します
        Lbl_IOTitleEdit_Disp.Font = New Font("MS UI Gothic", 9, FontStyle.Bold)
        Lbl_IOTitleEdit_Disp.Text = mIO_InputSigName_Disp

    End Sub

    Private Sub OK_IOEdit_Click(sender As Object, e As EventArgs) Handles OK_IOEdit.Click
        '新しいｺﾒﾝﾄを取得
        mNewSignal_Name = Edit_IOEdit_New.Text
        Me.Close()

    End Sub

    Private Sub Cancel_IOEdit_Click(sender As Object, e As EventArgs) Handles Cancel_IOEdit.Click
        '変更を破棄
        mNewSignal_Name = mNowSignal_Name
        Me.Close()

    End Sub

    Public Sub ShowEditDialog(iNow As String)
        '現在のｺﾒﾝﾄをNowに設定
        mNowSignal_Name = iNow
        mNewSignal_Name = iNow
        Disp_IOEdit_Now.Text = mNowSignal_Name
        Edit_IOEdit_New.Text = mNewSignal_Name
        Edit_IOEdit_New.Focus()
        ' Blocks until OK or Cancel closes the form; read the result with Get_NewSignalName
        ' afterwards.
        ShowDialog()
    End Sub

    Public Sub Get_NewSignalName(ByRef oNew As String)
        oNew = mNewSignal_Name
    End Sub

    Private Sub Edit_IOEdit_New_Validating(sender As Object, e As CancelEventArgs) Handles Edit_IOEdit_New.Validating
        ' Runs as focus leaves the box, so an empty name is replaced by the current one instead of
        ' being kept; the box keeps the focus, so the name typed next goes into it.
        If Edit_IOEdit_New.Text = "" Then
            Call MessageBox.Show(MR440AU_Message.mIO_Edit_SpaceError_Message, MR440AU_Message.mComm_Info_Error)
            Edit_IOEdit_New.Text = mNowSignal_Name
            e.Cancel = True
        End If
    End Sub


    Private Sub Edit_IOEdit_New_Validated(sender As Object, e As EventArgs) Handles Edit_IOEdit_New.Validated

    End Sub

End Class
