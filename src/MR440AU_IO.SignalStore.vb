' Holds shared axis input, axis output and parallel communication values and lets other threads
' write and read them through paired Set and Get methods. Axis signals are addressed by an axis
' code and a signal kind, which each method turns into the row and column of a two-dimensional
' array. Each store has its own lock object, so different stores can be used at the same time,
' while calls on the same store run one at a time. Reads of the parallel data drop line feeds that
' writes kept.
Option Explicit On
Imports System
Imports System.Runtime.InteropServices            'DllImportを使用する場合にインポートが必要
Imports System.Windows.Forms

Partial Public Class MR440AU_IO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 軸入力信号のデータ書込み
    ''' </summary>
    ''' <param name="iAxis">軸No(1,2,4,8,3)</param>
    ''' <param name="iSigKind">軸入力信号の種別(0:CON1、1:上限リミット、2:下限リミット、3:MON1、4:MON2、5:MON3、6:MON4)</param>
    ''' <param name="iset_data">書込みデータ(0:ON、1:OFF)</param>
    ''' <remarks></remarks>
    Public Shared Sub Set_AxisInSignal(ByVal iAxis As Integer, ByVal iSigKind As Integer, ByVal iset_data As Integer)
        ' The index calculation and the array write both happen under lockAxisInMng, the lock
        ' Get_AxisInSignal also takes, so a reader never sees a value mid-update.
        SyncLock lockAxisInMng                          'ロック処理（他スレッドとの排他制御）
            Dim lAxisNo As Integer = 0                  '配列検索インデックス（軸入力）
            Dim lSigKind As Integer = 0                 '配列検索インデックス（信号種別）
            ' The axis code is a bit value (1, 2, 4, 8) that becomes a consecutive row 1 to 4; for
            ' example axis 4 selects row 3 and axis 8 selects row 4.
            Select Case iAxis                           '軸No 
                Case 1
                    lAxisNo = 1
                Case 2
                    lAxisNo = 2
                Case 4
                    lAxisNo = 3
                Case 8
                    lAxisNo = 4
                ' Code 3 and any unlisted code leave the row at its initial 0, so they all share
                ' row 0.
                Case 3
                Case Else
            End Select
            ' Signal kinds 0 to 6 shift up by one to columns 1 to 7; any other kind uses column 0.
            Select Case iSigKind                        '軸入力信号の種別
                Case 0
                    lSigKind = 1
                Case 1
                    lSigKind = 2
                Case 2
                    lSigKind = 3
                Case 3
                    lSigKind = 4
                Case 4
                    lSigKind = 5
                Case 5
                    lSigKind = 6
                Case 6
                    lSigKind = 7
                Case Else
                    lSigKind = 0
            End Select
            ' Example: iAxis = 4 and iSigKind = 2 store iset_data in gMR440AU_AxisIN(3, 3). The
            ' value is stored as given, with no check that it is 0 or 1.
            gMR440AU_AxisIN(lAxisNo, lSigKind) = iset_data
        End SyncLock                                    'ロック処理　終了
    End Sub
    ''' <summary>
    ''' 軸入力信号のデータ読込み
    ''' </summary>
    ''' <param name="iAxis">軸No(1,2,4,8,3)</param>
    ''' <param name="iSigKind">軸入力信号の種別(0:CON1、1:上限リミット、2:下限リミット、3:MON1、4:MON2、5:MON3、6:MON4)</param>
    ''' <remarks></remarks>
    Public Shared Function Get_AxisInSignal(ByVal iAxis As Integer, ByVal iSigKind As Integer) As Integer
        ' Uses the same mapping as Set_AxisInSignal, so reading with the same axis and kind
        ' returns the last value written there; a change to the mapping must be made in both
        ' methods.
        SyncLock lockAxisInMng                          'ロック処理
            Dim lAxisNo As Integer = 0                  '配列検索インデックス（軸入力）
            Dim lSigKind As Integer = 0                 '配列検索インデックス（信号種別）
            Select Case iAxis                           '軸No
                Case 1
                    lAxisNo = 1
                Case 2
                    lAxisNo = 2
                Case 4
                    lAxisNo = 3
                Case 8
                    lAxisNo = 4
                Case 3
                Case Else
            End Select
            Select Case iSigKind                        '軸入力信号の種別
                Case 0
                    lSigKind = 1
                Case 1
                    lSigKind = 2
                Case 2
                    lSigKind = 3
                Case 3
                    lSigKind = 4
                Case 4
                    lSigKind = 5
                Case 5
                    lSigKind = 6
                Case 6
                    lSigKind = 7
                Case Else
                    lSigKind = 0
            End Select
            ' Returning inside SyncLock still releases the lock when the function exits.
            Return gMR440AU_AxisIN(lAxisNo, lSigKind)
        End SyncLock                                    'ロック処理　終了
    End Function
    ''' <summary>
    ''' パラレル通信フラグのデータ書込み
    ''' </summary>
    ''' <param name="iset_data">書込みデータ(0:OFF、1:ON)</param>
    ''' <remarks></remarks>
    Public Shared Sub Set_ParallelFlag(ByVal iset_data As Integer)
        ' The flag's lock is separate from the parallel data lock, so the flag and the data are
        ' not updated as one unit.
        SyncLock lockParallelFMng                       'ロック処理
            gMR440AU_ParallelFlag = iset_data
        End SyncLock                                    'ロック処理　終了
    End Sub
    ''' <summary>
    ''' パラレル通信フラグのデータ読込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function Get_ParallelFlag() As Integer
        SyncLock lockParallelFMng                       'ロック処理
            Return gMR440AU_ParallelFlag
        End SyncLock                                    'ロック処理　終了
    End Function
    ''' <summary>
    ''' パラレル通信データのデータ書込み
    ''' </summary>
    ''' <param name="iset_data">書込みデータ</param>
    ''' <remarks></remarks>
    Public Shared Sub Set_ParallelData(ByVal iset_data As String)
        ' The string is stored unchanged, including any line feeds.
        SyncLock lockParallelDMng                       'ロック処理
            gMR440AU_ParallelData = iset_data
        End SyncLock                                    'ロック処理　終了
    End Sub
    ''' <summary>
    ''' パラレル通信データのデータ読込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function Get_ParallelData() As String
        SyncLock lockParallelDMng                       'ロック処理
            ' Line feeds are removed only from the returned string; a stored "AB" & vbLf gives
            ' "AB" while the stored value keeps its line feed.
            Return gMR440AU_ParallelData.Replace(vbLf, "")
        End SyncLock                                    'ロック処理　終了
    End Function
    ''' <summary>
    ''' 軸出力信号のデータ書込み
    ''' </summary>
    ''' <param name="iAxis">軸No(1,2,4,8,3)</param>
    ''' <param name="iSigKind">軸出力信号の種別(0:上限リミット、1:下限リミット)</param>
    ''' <param name="iset_data">書込みデータ(0:ON、1:OFF)</param>
    ''' <remarks></remarks>
    Public Shared Sub Set_AxisOutSignal(ByVal iAxis As Integer, ByVal iSigKind As Integer, ByVal iset_data As Integer)
        ' Axis output has its own lock, so writes here do not wait on axis input access.
        SyncLock lockAxisOutMng                         'ロック処理
            Dim lAxisNo As Integer = 0                  '配列検索インデックス（軸出力）
            Dim lSigKind As Integer = 0                 '配列検索インデックス（信号種別）
            Select Case iAxis                         '軸No
                Case 1
                    lAxisNo = 1
                Case 2
                    lAxisNo = 2
                Case 4
                    lAxisNo = 3
                Case 8
                    lAxisNo = 4
                Case 3
                Case Else
            End Select
            ' Only kinds 0 and 1 exist here, mapping to columns 1 and 2; everything else goes to
            ' column 0.
            Select Case iSigKind                        '軸出力信号の種別
                Case 0
                    lSigKind = 1
                Case 1
                    lSigKind = 2
                Case Else
                    lSigKind = 0
            End Select
            ' Example: iAxis = 1 and iSigKind = 1 write to gMR440AU_AxisOUT(1, 2); axis 3 with
            ' kind 5 lands in gMR440AU_AxisOUT(0, 0).
            gMR440AU_AxisOUT(lAxisNo, lSigKind) = iset_data
        End SyncLock                                    'ロック処理　終了
    End Sub

End Class
