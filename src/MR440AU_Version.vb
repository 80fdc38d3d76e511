' Shows an about box with the running assembly's version and the firmware version held in the
' shared selected-device record. The labels are refreshed on every activation, and OK hides the
' form rather than closing it.
Imports System.Management
Public Class MR440AU_Version

    Private Sub MR440AU_Version_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '閉じるボタンを消す
        MyBase.ControlBox = Not MyBase.ControlBox

    End Sub

    Private Sub Slct_Version_OK_Click(sender As Object, e As EventArgs) Handles Slct_Version_OK.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus, so a port opened or closed in the meantime
    ''' shows on the next display.
    ''' </summary>
    Private Sub MR440AU_Version_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        '現在のBuildVersionを取得し、Versionフォームに反映する
        Dim ver As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version()
        App_Ver.Text = ver.ToString
        '現在COM Portが接続状態でなければ、Ver情報は取得できていないので、--.--.--を表示する
        If MR440AU_CommDef.gMR440AU_Select.gSerialPort Is Nothing OrElse MR440AU_CommDef.gMR440AU_Select.gSerialPort.IsOpen = False Then
            Firm_Ver.Text = "--.--.--"
            NoActive_Lbl.Text = "(No Active)"
        Else
            Firm_Ver.Text = MR440AU_CommDef.gMR440AU_Select.Ver & " - Rel : " & MR440AU_CommDef.gMR440AU_Select.Rel
            NoActive_Lbl.Text = ""
        End If
    End Sub

End Class
