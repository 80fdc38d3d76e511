''' <summary>
''' Wraps a Table as the caller's side of one serial command exchange. Produce sends the command
''' through the table. Each RcvWait function then starts a watchdog thread and blocks until the
''' reply is taken or the watchdog times out. A wait result of 1 returns the stored reply; any other
''' result returns "TOE".
''' </summary>
Public Class Producer
    Private table As Table
    Private lockObject As New Object()
    Sub New(ByVal table As Table)
        Me.table = table '引数が代入されるインスタンス変数 
    End Sub
    Public Sub Produce(ByVal dish As String, ByVal sPort As System.IO.Ports.SerialPort)
        table.put(dish, sPort)
    End Sub
    'RCVデータ管理開始 
    Public Function RcvWait() As String
        ' Started before waiting, because wait only wakes once take or this watchdog removes the
        ' queued command.
        table.ThreadStart() 'RCVデータ管理開始処理 
        If table.wait() = 1 Then
            RcvWait = table.getstr()
        Else
            RcvWait = "TOE"
        End If
        Exit Function

    End Function
    'RCVデータ管理開始(ERRORコマンド送信） 
    Public Function RcvWait_ErrorCheck() As String
        table.ThreadStart_ErrorCheck() 'RCVデータ管理開始処理 
        If table.wait() = 1 Then
            RcvWait_ErrorCheck = table.getstr()
        Else
            RcvWait_ErrorCheck = "TOE"
        End If
        Exit Function

    End Function
    'RCVデータ管理開始(PROGRAMコマンド送信)
    Public Function RcvWait_Prg() As String
        ' The same timed wait as RcvWait, so an unanswered program command gives "TOE".
        RcvWait_Prg = RcvWait()

    End Function
    'RCVデータ管理開始(SELECTコマンド送信)
    Public Function RcvWait_Slct() As String
        Try
            table.ThreadStart() 'RCVデータ管理開始処理 
            If table.wait_slct() = 1 Then
                RcvWait_Slct = table.getstr()
            Else
                RcvWait_Slct = "TOE"
            End If
        Catch exp As Exception
            ' Any exception while starting or waiting is logged with the class and method name and
            ' answered as "TOE".
            Console.WriteLine(exp.Message & " " & Me.GetType().Name & "::" _
             & System.Reflection.MethodBase.GetCurrentMethod.Name)
            RcvWait_Slct = "TOE"
        End Try


        Exit Function

   End Function


End Class
