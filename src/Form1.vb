Option Explicit On
Imports System.Security.Cryptography

Imports System.Text.RegularExpressions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' Tooltip object that is used for the tool tips popups

    ' Searching logic Last
    Private LastSearch As Boolean

    Private passwordstg As String

    ''' <summary>
    ''' A Boolean field starts as False, so this flag reads False until code sets it.
    ''' </summary>
    Private lbGDeviceWasSelected As Boolean

    ''' <summary>
    ''' An Integer field starts at 0, so this reads 0 until first assigned.
    ''' </summary>
    Private LastTab As Integer

    ''' <summary>
    ''' Shared, so one value is held for every Form1 instance, not one per form; a second form would
    ''' read and change the same countdown.
    ''' </summary>
    Private Shared TimeLeft As Integer
    Private Shared TimeExpired As Integer


    ''' <summary>
    ''' A compile-time constant; its unit is set by the code that uses it, so change it together
    ''' with that code.
    ''' </summary>
    Private Const TimeActive As Integer = 10
    ''' <summary>
    ''' A compile-time constant, so a new release value only takes effect after a rebuild.
    ''' </summary>
    Private Const VersionRelease As String = "V1.81"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
