''' <summary>
''' Passes each received string to the shared Table through take and returns it unchanged.
''' </summary>
Public Class Consumer
    Private table As Table
    Sub New(ByVal table As Table)
        Me.table = table '引数が代入されるインスタンス変数 
    End Sub
    Public Function Consume(ByVal rcvData As String) As String
        table.take(rcvData)
        Consume = rcvData
    End Function

End Class
