''' <summary>
''' Gives VB-style Left, Mid and Right on top of String.Substring, with 1-based Start positions,
''' returning shorter or whole strings when a length runs past the end, and tests whether text
''' parses as a hexadecimal Int32.
''' </summary>
Public Class MR_VbStrings
    Public Shared Function Left(ByVal Target As String, ByVal Length As Integer) As String
        If (Length <= Target.Length) Then Return (Target.Substring(0, Length))
        Return (Target)
    End Function
    Public Shared Function Mid(ByVal Target As String, ByVal Start As Integer) As String
        ' Mid("ABCDE", 2) returns "BCDE"; a Start past the end returns an empty string.
        If (Start <= Target.Length) Then Return (Target.Substring(Start - 1))
        Return (String.Empty)
    End Function
    Public Shared Function Mid(ByVal Target As String, ByVal Start As Integer, ByVal Length As Integer) As String
        If (Start <= Target.Length) Then
            ' Mid("ABCDE", 4, 5) runs past the end (4+5-1=9, more than 5), so the tail "DE" is
            ' returned instead.
            If (Start + Length - 1 <= Target.Length) Then Return (Target.Substring(Start - 1, Length))
            Return (Target.Substring(Start - 1))
        End If
        Return (String.Empty)
    End Function
    Public Shared Function Right(ByVal Target As String, ByVal Length As Integer) As String
        If (Length <= Target.Length) Then Return (Target.Substring(Target.Length - Length))
        Return (Target)
    End Function
    Public Shared Function CHeck_HexString(iStr As String) As Boolean
        Try
            ' HexNumber takes bare digits with no 0x prefix, so "1F" returns True.
            Int32.Parse(iStr, System.Globalization.NumberStyles.HexNumber)
        Catch ex As FormatException
            Return False
        End Try
        Return True
    End Function
End Class
