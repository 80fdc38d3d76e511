' Windows form partial class that keeps axis and expanded signal tables in Shared arrays next to
' Shared lock objects, so every instance and thread sees one copy. Its constructor builds the
' designer components, and Dispose releases them.
Partial Public Class MR440AU_IO
    Inherits System.Windows.Forms.Form

    Private mCmdRcvErrRepNum As Integer = MR440AU_CommDef.gCmdRcvErrRepNum

    ''' <summary>
    ''' VB bounds are upper limits: 4 and 7 give 5 by 8 entries.
    ''' </summary>
    Public Shared gMR440AU_AxisIN(4, 7) As Integer
    Public Shared lockAxisInMng As New Object
    Public Shared lockParallelFMng As New Object
    Public Shared lockParallelDMng As New Object

    Public Shared gMR440AU_AxisOUT(4, 2) As Integer
    ''' <summary>
    ''' Signal kinds of Get_AxisOutSignal: 0 is OUT0, 1 is OUT1.
    ''' </summary>
    Public Enum eAxisOutSigKind
        OUT0Sig = 0
        OUT1Sig
    End Enum
    Public Shared lockAxisOutMng As New Object

    ''' <summary>
    ''' Bound 16 gives indices 0 through 16, seventeen slots.
    ''' </summary>
    Public Shared gMR440AU_ExpandedSigIN(16) As Integer
    Public Shared gMR440AU_ExpandedSigOUT(16) As Integer
    Public Const MR440AU_MAX_EXSIGNAL_INPUT As Integer = 16
    Public Const MR440AU_MAX_EXSIGNAL_OUTPUT As Integer = 16

    Public Shared lockAxisExpandedINMng As New Object
    Public Shared lockAxisExpandedOUTMng As New Object

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет метод Dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
