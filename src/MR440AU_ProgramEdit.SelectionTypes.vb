' Holds type declarations for the form: row, column and text records for cells, and two enums
' numbered from 1, so zero matches no member.
Partial Public Class MR440AU_ProgramEdit
    Inherits Form

    Public Enum DATAKind
        Normal = 1
        NoUse
        INP
        IJP
        OUT
        OTP
        REP
        RNYZU
    End Enum

    Private Structure Error_CheckStructure
        Public Row As Integer
        Public Col As Integer
        Public Value As String
    End Structure

    Public Structure Selected_CellsStructure
        Public Row As Integer
        Public Col As Integer
        Public Value As String
    End Structure

    ''' <summary>
    ''' Values run from NoUse = 1 to SPD = 12.
    ''' </summary>
    Public Enum DATA_UseInfo
        NoUse = 1
        Pos
        Value
        REP
        INP
        IJP
        OUT
        OTP
        RN
        MOV
        STO
        SPD
    End Enum

End Class
