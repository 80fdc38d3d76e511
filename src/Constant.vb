Option Explicit On

''' <summary>
''' Bit masks: BITnn is 1 shifted left by nn.
''' </summary>
Public Class Constant
    ''' <summary>
    ''' Each mask has a single bit set, so masks combine with Or and are tested with And; for
    ''' example BIT00 Or BIT03 gives 9.
    ''' </summary>
    Public Const BIT00 As Integer = &H1
    Public Const BIT01 As Integer = &H2
    Public Const BIT02 As Integer = &H4
    Public Const BIT03 As Integer = &H8
    Public Const BIT04 As Integer = &H10
    Public Const BIT05 As Integer = &H20
    Public Const BIT06 As Integer = &H40
    Public Const BIT07 As Integer = &H80
    Public Const BIT08 As Integer = &H100
    Public Const BIT09 As Integer = &H200
    Public Const BIT10 As Integer = &H400
    Public Const BIT11 As Integer = &H800
    Public Const BIT12 As Integer = &H1000
    Public Const BIT13 As Integer = &H2000
    Public Const BIT14 As Integer = &H4000
    ''' <summary>
    ''' With no type suffix, this hex literal is a 32-bit Integer, so BIT15 is positive 32768, not a
    ''' negative 16-bit value.
    ''' </summary>
    Public Const BIT15 As Integer = &H8000
End Class
