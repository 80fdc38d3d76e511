' Thread-safe accessors for shared state of the main form: an upload flag, LP values (Double) and
' VC values (Integer) for axes 1 to 4 in X, Y, Z, U order, and integer management values for send,
' LP, VC, INR and OUT commands. Each getter and setter uses a lock object dedicated to the one
' field or array it touches. The four-axis calls read or write all axes under one lock hold, so a
' group of values stays consistent.
Option Strict Off      'ñ@èëÇ´Ç∑Ç¨Çõò}é~
Option Explicit On     'ïœêîìoò^ÇãëÇ∞Ç»Ç¢

Imports System
Imports System.Management
Imports System.Runtime.InteropServices.Marshal

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    Public Shared Sub Set_UpLoadFlag(ByVal iset_data As Boolean)
        SyncLock lockUpLoadMng
            m_UpLoadFlag = iset_data
        End SyncLock
    End Sub

    Public Shared Function Get_UpLoadFlag() As Boolean
        SyncLock lockUpLoadMng
            ' The result is assigned while the lock is held and returned after it is released, so
            ' the caller gets a value read in one locked step.
            Get_UpLoadFlag = m_UpLoadFlag
        End SyncLock
    End Function

    '*******************************
    '   ëóêMä«óù(÷ÏìÆÉRÉ}ÉìÉhóp)
    '*******************************
    Public Shared Sub Set_SendCmdMng(ByVal iset_data As Integer)
        SyncLock lockSendCmdMng
            mSendCmdMng = iset_data
        End SyncLock
    End Sub

    ''' <summary>
    ''' Incrementing inside the lock makes the read, add and write one step; calling Get_SendCmdMng
    ''' and then Set_SendCmdMng(value + 1) from two threads could lose a count.
    ''' </summary>
    Public Shared Sub Set_SendCmdMngCntUp()
        SyncLock lockSendCmdMng
            mSendCmdMng += 1
        End SyncLock
    End Sub

    Public Shared Function Get_SendCmdMng() As Integer
        SyncLock lockSendCmdMng
            Get_SendCmdMng = mSendCmdMng
        End SyncLock
    End Function

    ''' <summary>
    ''' Axis 0 means every axis: Clr_LP(0) zeroes mLP(1) to mLP(4) in one lock hold, while Clr_LP(3)
    ''' zeroes only mLP(3). mLP(0) is never written here.
    ''' </summary>
    Public Shared Sub Clr_LP(ByVal iset_axis As Integer)
        If iset_axis = 0 Then
            Set_LPAll(0.0, 0.0, 0.0, 0.0)
        Else
            Set_LP(iset_axis, 0.0)
        End If
    End Sub

    ''' <summary>
    ''' Axes are numbered 1 to 4, in the order Set_LPAll uses; an index outside the array's bounds
    ''' raises IndexOutOfRangeException.
    ''' </summary>
    Public Shared Sub Set_LP(ByVal iset_axis As Integer, ByVal iset_data As Double)
        SyncLock lockLP
            mLP(iset_axis) = iset_data
        End SyncLock
    End Sub

    Public Shared Sub Set_LPAll(ByVal iset_dataX As Double, ByVal iset_dataY As Double, ByVal iset_dataZ As Double, ByVal iset_dataU As Double)
        SyncLock lockLP
            mLP(1) = iset_dataX
            mLP(2) = iset_dataY
            mLP(3) = iset_dataZ
            mLP(4) = iset_dataU
        End SyncLock
    End Sub

    Public Shared Function Get_LP(ByVal iset_axis As Integer) As Double
        SyncLock lockLP
            Get_LP = mLP(iset_axis)
        End SyncLock
    End Function

    ''' <summary>
    ''' Copies all four axes in one lock hold, so the caller never gets a mix of values from before
    ''' and after a concurrent Set_LPAll.
    ''' </summary>
    Public Shared Sub Get_LPAll(ByRef oX As Double, ByRef oY As Double, ByRef oZ As Double, ByRef oU As Double)
        SyncLock lockLP
            oX = mLP(1)
            oY = mLP(2)
            oZ = mLP(3)
            oU = mLP(4)
        End SyncLock
    End Sub

    '*******************************
    '   ëóêMä«óù(LPÉRÉ}ÉìÉhóp)
    '*******************************
    Public Shared Sub Set_LPMng(ByVal iset_data As Integer)
        ' The LP management value is kept in mPOSCmdMng, the same field Get_LPMng returns.
        SyncLock lockLPMng
            mPOSCmdMng = iset_data
        End SyncLock
    End Sub

    Public Shared Function Get_LPMng() As Integer
        SyncLock lockLPMng
            Get_LPMng = mPOSCmdMng
        End SyncLock
    End Function

    Public Shared Sub Set_VC(ByVal iset_axis As Integer, ByVal iset_data As Integer)
        SyncLock lockVC
            ' Uses the same 1-to-4 axis numbering as Set_VCAll, with the same bounds rule as
            ' Set_LP.
            mVC(iset_axis) = iset_data
        End SyncLock
    End Sub

    Public Shared Sub Set_VCAll(ByVal iset_dataX As Integer, ByVal iset_dataY As Integer, ByVal iset_dataZ As Integer, ByVal iset_dataU As Integer)
        SyncLock lockVC
            mVC(1) = iset_dataX
            mVC(2) = iset_dataY
            mVC(3) = iset_dataZ
            mVC(4) = iset_dataU
        End SyncLock
    End Sub

    Public Shared Function Get_VC(iset_axis As Integer) As Integer
        SyncLock lockVC
            Get_VC = mVC(iset_axis)
        End SyncLock
    End Function

    ''' <summary>
    ''' Like Get_LPAll, this returns one consistent four-axis snapshot of mVC.
    ''' </summary>
    Public Shared Sub Get_VCAll(ByRef oX As Integer, ByRef oY As Integer, ByRef oZ As Integer, ByRef oU As Integer)
        SyncLock lockVC
            oX = mVC(1)
            oY = mVC(2)
            oZ = mVC(3)
            oU = mVC(4)
        End SyncLock
    End Sub

    '*******************************
    '   ëóêMä«óù(VCÉRÉ}ÉìÉhóp)
    '*******************************
    Public Shared Sub Set_VCMng(ByVal iset_data As Integer)
        ' The VC management value is kept in mSPDCmdMng, the same field Get_VCMng returns.
        SyncLock lockVCMng
            mSPDCmdMng = iset_data
        End SyncLock
    End Sub

    Public Shared Function Get_VCMng() As Integer
        SyncLock lockVCMng
            Get_VCMng = mSPDCmdMng
        End SyncLock
    End Function

    '*******************************
    '   ëóêMä«óù(INRÉRÉ}ÉìÉhóp:é¿çsä«óù)
    '*******************************
    Public Shared Sub Set_INRMng(ByVal iset_data As Integer)
        SyncLock lockINRMng
            mINRCmdMng = iset_data
        End SyncLock
    End Sub

    Public Shared Function Get_INRMng() As Integer
        SyncLock lockINRMng
            Get_INRMng = mINRCmdMng
        End SyncLock
    End Function

    '*******************************
    '   ëóêMä«óù(INRÉRÉ}ÉìÉhóp:ëóêMä«óù)
    '*******************************
    Public Shared Sub Set_INRSendMng(ByVal iset_data As Integer)
        ' This INR send value has its own field and lock, separate from mINRCmdMng.
        ' Set_INRSendMngCntUp can therefore count it up without affecting Set_INRMng.
        SyncLock lockINRSendMng
            mINRCmdSendMng = iset_data
        End SyncLock
    End Sub

    Public Shared Sub Set_INRSendMngCntUp()
        SyncLock lockINRSendMng
            mINRCmdSendMng += 1
        End SyncLock
    End Sub

    Public Shared Function Get_INRSendMng() As Integer
        SyncLock lockINRSendMng
            Get_INRSendMng = mINRCmdSendMng
        End SyncLock
    End Function

    '*******************************
    '   ëóêMä«óù(OUTÉRÉ}ÉìÉhóp:é¿çsä«óù)
    '*******************************
    Public Shared Sub Set_OUTMng(ByVal iset_data As Integer)
        ' The OUT management value has no count-up method, so it changes only through Set_OUTMng.
        SyncLock lockOUTMng
            mOUTCmdMng = iset_data
        End SyncLock
    End Sub

    Public Shared Function Get_OUTMng() As Integer
        SyncLock lockOUTMng
            Get_OUTMng = mOUTCmdMng
        End SyncLock
    End Function
End Class
