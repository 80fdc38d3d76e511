' Stand-in for the System.Management (WMI) types the program uses for its port list, compiled into
' the program only off Windows, where Mono's ManagementObjectSearcher.Get() throws.
' The program's Win32_PNPEntity query is answered with one "USB Serial Port (COMn)" entry for each
' serial link named COMn in the current folder (the link that socat makes for the controller).
Imports System.IO

Namespace Global.System.Management

    Public Class ObjectQuery
        Public Property QueryString As String
    End Class

    Public Class ManagementObject
        Private ReadOnly mProps As New Dictionary(Of String, Object)

        Public Sub New(name As String)
            mProps("Name") = name
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return mProps(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObjectSearcher
        Public Property Query As New ObjectQuery

        Public Function [Get]() As ManagementObjectCollection
            Dim res As New ManagementObjectCollection
            If Query.QueryString.Contains("Win32_PNPEntity") Then
                For Each f In Directory.GetFiles(".", "COM*").Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n)
                    Dim no As Integer
                    If Integer.TryParse(f.Substring(3), no) Then res.Add(New ManagementObject("USB Serial Port (" & f & ")"))
                Next
            End If
            Return res
        End Function
    End Class

End Namespace
