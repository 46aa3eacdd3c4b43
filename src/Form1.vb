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

    Private lbGDeviceWasSelected As Boolean

    Private LastTab As Integer

    Private Shared TimeLeft As Integer
    Private Shared TimeExpired As Integer


    Private Const TimeActive As Integer = 10
    Private Const VersionRelease As String = "V1.81"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
