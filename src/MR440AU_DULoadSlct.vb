' Declares a Windows Forms dialog's controls and working state: radio buttons for choosing a scope
' and one axis among X, Y, Z, U or all, per-axis check boxes, text entries, and fields holding
' download-manager and program-editor objects plus a transfer kind and axis.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MR440AU_DULoadSlct
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents, reassigning a field moves any Handles-bound event handlers
    ''' from the old control to the new one.
    ''' </summary>
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Slct_Edit As RadioButton
    Friend WithEvents Slct_EachAxis As RadioButton
    Friend WithEvents Slct_AllAxis As RadioButton
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Slct_Edit_U As RadioButton
    Friend WithEvents Slct_Edit_Z As RadioButton
    Friend WithEvents Slct_Edit_Y As RadioButton
    Friend WithEvents Slct_Edit_X As RadioButton
    Friend WithEvents Slct_Edit_All As RadioButton
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents EditOnly_REG_X As TextBox
    Friend WithEvents Label6 As Label
    ''' <summary>
    ''' Check boxes act independently, so any mix of the four axes can be ticked at once.
    ''' </summary>
    Friend WithEvents Check_Cmnt_X As CheckBox
    Friend WithEvents Check_Cmnt_Y As CheckBox
    Friend WithEvents Check_Cmnt_Z As CheckBox
    Friend WithEvents Check_Cmnt_U As CheckBox
    Friend WithEvents RcvWaitREGNum As TextBox

    ''' <summary>
    ''' Dim at class level makes these fields Private; the integers start at zero until assigned.
    ''' </summary>
    Dim mMR440AU_DownLoadMng As MR440AU_DULoadMng           ' ダウンロード管理クラス
    Dim mMR440AU_ProgramEdit As MR440AU_ProgramEdit         ' プログラム編集クラス
    Dim mTransKind As Integer                               ' 転送種別
    Dim mUpLoadDownLoad_Axis As Integer                     ' ダウンロード処理指定軸

End Class
