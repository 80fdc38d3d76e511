' Declares the fields of a Windows Forms form: Label controls named in ON/OFF pairs for numbered
' EX_INP and EX_OUTP channels, two Shared members reachable without an instance, and private
' per-form values. With Option Strict Off, assignments to these fields may narrow implicitly; for
' example, a Double 2.5 stored into an Integer becomes 2 by banker's rounding.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.InteropServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MR440AU_IO
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents Label acts as a property, so assigning a new control to it detaches any
    ''' Handles-clause handlers from the old Label and attaches them to the new one.
    ''' </summary>
    Friend WithEvents StateOFF_EX_INP12 As Label
    Friend WithEvents StateON_EX_INP11 As Label
    Friend WithEvents StateOFF_EX_INP11 As Label
    Friend WithEvents StateON_EX_INP10 As Label
    Friend WithEvents StateOFF_EX_INP10 As Label
    Friend WithEvents StateON_EX_INP9 As Label
    Friend WithEvents StateOFF_EX_INP9 As Label
    Friend WithEvents StateON_EX_INP8 As Label
    Friend WithEvents StateOFF_EX_INP8 As Label
    Friend WithEvents StateON_EX_INP7 As Label
    Friend WithEvents StateOFF_EX_INP7 As Label
    Friend WithEvents StateON_EX_INP6 As Label
    Friend WithEvents StateOFF_EX_INP6 As Label
    Friend WithEvents StateON_EX_INP5 As Label
    Friend WithEvents StateOFF_EX_INP5 As Label
    Friend WithEvents StateON_EX_INP4 As Label
    Friend WithEvents StateOFF_EX_INP4 As Label
    Friend WithEvents StateON_EX_INP3 As Label
    Friend WithEvents StateOFF_EX_INP3 As Label
    Friend WithEvents StateON_EX_INP2 As Label
    Friend WithEvents StateOFF_EX_INP2 As Label
    Friend WithEvents StateON_EX_INP1 As Label
    Friend WithEvents StateOFF_EX_INP1 As Label
    Friend WithEvents StateON_EX_INP0 As Label
    Friend WithEvents StateOFF_EX_INP0 As Label
    ''' <summary>
    ''' Outputs run from 15 down to 0, which is sixteen channels with an ON and an OFF label each.
    ''' </summary>
    Friend WithEvents StateON_EX_OUTP15 As Label
    Friend WithEvents StateOFF_EX_OUTP15 As Label
    Friend WithEvents StateON_EX_OUTP14 As Label
    Friend WithEvents StateOFF_EX_OUTP14 As Label
    Friend WithEvents StateON_EX_OUTP13 As Label
    Friend WithEvents StateOFF_EX_OUTP13 As Label
    Friend WithEvents StateON_EX_OUTP12 As Label
    Friend WithEvents StateOFF_EX_OUTP12 As Label
    Friend WithEvents StateON_EX_OUTP11 As Label
    Friend WithEvents StateOFF_EX_OUTP11 As Label
    Friend WithEvents StateON_EX_OUTP10 As Label
    Friend WithEvents StateOFF_EX_OUTP10 As Label
    Friend WithEvents StateON_EX_OUTP9 As Label
    Friend WithEvents StateOFF_EX_OUTP9 As Label
    Friend WithEvents StateON_EX_OUTP8 As Label
    Friend WithEvents StateOFF_EX_OUTP8 As Label
    Friend WithEvents StateON_EX_OUTP7 As Label
    Friend WithEvents StateOFF_EX_OUTP7 As Label
    Friend WithEvents StateON_EX_OUTP6 As Label
    Friend WithEvents StateOFF_EX_OUTP6 As Label
    Friend WithEvents StateON_EX_OUTP5 As Label
    Friend WithEvents StateOFF_EX_OUTP5 As Label
    Friend WithEvents StateON_EX_OUTP4 As Label
    Friend WithEvents StateOFF_EX_OUTP4 As Label
    Friend WithEvents StateON_EX_OUTP3 As Label
    Friend WithEvents StateOFF_EX_OUTP3 As Label
    Friend WithEvents StateON_EX_OUTP2 As Label
    Friend WithEvents StateOFF_EX_OUTP2 As Label
    Friend WithEvents StateON_EX_OUTP1 As Label
    Friend WithEvents StateOFF_EX_OUTP1 As Label
    Friend WithEvents StateON_EX_OUTP0 As Label
    Friend WithEvents StateOFF_EX_OUTP0 As Label

    ''' <summary>
    ''' Shared, so the process holds one value for every instance of this form; it starts at 0 until
    ''' assigned.
    ''' </summary>
    Public Shared gMR440AU_ParallelFlag As Integer
    ''' <summary>
    ''' Starts as Nothing rather than an empty string until something assigns it.
    ''' </summary>
    Public Shared gMR440AU_ParallelData As String
    ''' <summary>
    ''' Per-instance, so each new form starts this and the next field at 0.0.
    ''' </summary>
    Private ParaOutBitORG As Double
    Private ParaOutBit As Double
    ''' <summary>
    ''' Nothing until assigned, and any member access before then throws a NullReferenceException.
    ''' </summary>
    Private mMR440AU_IOTitleEdit As MR440AU_IOTitleEdit
End Class
