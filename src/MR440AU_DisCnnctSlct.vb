''' <summary>
''' Dialog that preselects a radio button from the constructor argument and, on OK, stores the
''' chosen mode (1 or 2) in gMR440AU_Select.Mode and sets mCmmntSndRcvByte before closing.
''' </summary>
Public Class MR440AU_DisCnnctSlct
    Sub New(ByVal iSlect As Integer)
        InitializeComponent()
        ' Any value other than 2 selects the 2000 option.
        If iSlect = 1 Then
            Rdo_Mode_2000.Checked = True
        ElseIf iSlect = 2 Then
            Rdo_Mode_4000.Checked = True
        Else
            Rdo_Mode_2000.Checked = True
        End If
    End Sub
    Private Sub MR440AU_DisCnnctSlct_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.ControlBox = Not Me.ControlBox  'Closeボタン無効
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' Both branches set 12; only Mode differs.
        If Rdo_Mode_2000.Checked = True Then
            gMR440AU_Select.Mode = 1
            mCmmntSndRcvByte = 12
        Else
            gMR440AU_Select.Mode = 2
            mCmmntSndRcvByte = 12
        End If

        Me.Close()
    End Sub
End Class
