' Lists serial-capable devices and drives a SerialPort that the caller owns. GetComNames finds
' devices through a WMI query. An open method sets 8-N-1 ASCII framing with 3-second timeouts and
' opens the port. Send methods write command text, and read, discard and close helpers finish the
' exchange. The plain methods let send and read exceptions reach the caller, while the _Slct
' methods print each call to the console and turn failures into return codes, empty strings or
' nothing. The instance keeps no state, so each call acts only on the port passed in, and sends do
' nothing until that port is open.
Imports System.IO.Ports
Imports System.Management

Public Class MR_ComPort
    Public Shared Function GetComNames() As ManagementObjectCollection
        Dim res As ManagementObjectCollection = Nothing
        Dim s As New ManagementObjectSearcher()
        ' Matches Plug and Play devices whose display name contains "(COM", such as "USB Serial
        ' Device (COM3)"; the whole Name comes back, so the COMn part is not split out here.
        s.Query.QueryString = "SELECT * FROM Win32_PNPEntity Where (Name like '%(COM%)')"
        res = s.Get()
        Return (res)
    End Function
    Public Function ConnectOpen(Port As SerialPort, ComName As String, BRate As Integer) As Boolean
        Dim res As Boolean = False
        Try
            ' An already-open port or an empty name skips all setup and returns False, so False
            ' covers both that case and a failed open.
            If Not Port.IsOpen AndAlso ComName <> "" Then
                Port.PortName = ComName
                Port.BaudRate = BRate
                Port.DataBits = 8
                Port.Parity = Parity.None
                Port.StopBits = StopBits.One
                Port.Encoding = System.Text.Encoding.ASCII
                ' A threshold of 1 makes the DataReceived event, if something handles it, fire as
                ' soon as one byte arrives.
                Port.ReceivedBytesThreshold = 1
                Port.ReadBufferSize = 2048
                Port.ReadTimeout = 3000
                Port.WriteTimeout = 3000
                Port.Open()
                res = True
            End If
        Catch ex As UnauthorizedAccessException
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
        Return (res)
    End Function

    Public Function SendCommand(Port As SerialPort, Command As String) As Boolean
        Dim res As Boolean = False
        ' A closed port or a null or empty command returns False without writing; write errors are
        ' logged and rethrown, so True means only that Write returned.
        If (Port.IsOpen AndAlso Not String.IsNullOrEmpty(Command)) Then
            Try
                Port.Write(Command)
                res = True
            Catch tims As TimeoutException
                Console.WriteLine(tims.Message & " タイムアウト::" & System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & Command)
                Throw
            Catch aas As UnauthorizedAccessException
                Console.WriteLine("コマンド送信が出来なくなりました。::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
                Throw
            Catch ex As Exception
                Console.WriteLine(ex.Message & "コマンド送信失敗::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
                Throw
            End Try
        End If
        Return (res)
    End Function

    Public Function ReadExisting(Port As SerialPort) As String
        ' Unlike ReadExisting_Slct, an exception here, for example from a closed port, goes
        ' straight to the caller.
        Dim res As String = Port.ReadExisting()
        Return (res)
    End Function

    Public Function SendCommand_Slct(Port As SerialPort, Command As String) As Integer
        Console.WriteLine("SendCommand_Slct")
        ' Return codes: 1 written, -1 port closed or empty command, -2 write timeout, -3 access
        ' lost, -4 any other failure.
        Dim res As Integer = -1
        If (Port.IsOpen AndAlso Not String.IsNullOrEmpty(Command)) Then
            Try
                Port.Write(Command)
                res = 1
            Catch tims As TimeoutException
                Console.WriteLine(tims.Message & " タイムアウト::" & System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & Command)
                res = -2
            Catch aas As UnauthorizedAccessException
                Console.WriteLine("コマンド送信が出来なくなりました。::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
                res = -3
            Catch ex As Exception
                Console.WriteLine(ex.Message & "コマンド送信失敗::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
                res = -4
            End Try
        End If
        Return (res)
    End Function

    Public Function ConnectOpen_Slct(Port As SerialPort, ComName As String, BRate As Integer) As Boolean
        Console.WriteLine("ConnectOpen_Slct")
        Dim res As Boolean = False
        Try
            If Not Port.IsOpen AndAlso ComName <> "" Then
                Port.PortName = ComName
                Port.BaudRate = BRate
                Port.DataBits = 8
                Port.Parity = Parity.None
                Port.StopBits = StopBits.One
                Port.Encoding = System.Text.Encoding.ASCII
                Port.ReceivedBytesThreshold = 1
                Port.ReadBufferSize = 2048
                Port.ReadTimeout = 3000
                Port.WriteTimeout = 3000
                Port.Open()
                ' ReadExisting runs 11 times (Idx 0 through 10) to drain bytes already buffered
                ' right after opening; each call returns at once, so bytes arriving later are not
                ' cleared.
                Dim Idx As Integer = 0
                Do
                    Port.ReadExisting()
                    Idx = Idx + 1
                Loop While (Idx <= 10)
                res = True
            End If
        Catch ex As UnauthorizedAccessException
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            res = False
        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            res = False
        End Try
        Return (res)
    End Function

    Public Function ReadExisting_Slct(Port As SerialPort) As String
        Console.WriteLine("ReadExisting_Slct")
        Try
            ' Any read failure yields an empty string, which the caller cannot tell apart from no
            ' data having arrived.
            Return (Port.ReadExisting())
        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
            Return ("")
        End Try
    End Function

    Public Sub DiscardInBuffer_Slct(Port As SerialPort)
        Console.WriteLine("DiscardInBuffer_Slct")
        Try
            Port.DiscardInBuffer()
        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Public Sub Close_Slct(Port As SerialPort)
        Console.WriteLine("Close_Slct")
        Try
            Port.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & Me.GetType().Name & "::" & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
End Class
