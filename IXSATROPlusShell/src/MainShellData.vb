' Holds the shell's fixed identity values as compile-time constants, plus a few per-instance
' settings: a description fetched through MLString.ml_string, and mode flags that start False,
' except DisplayBetaString, which starts True.
Imports System.Security

Imports Basler.IXSATRO.MainLibrary

Public Class MainShellData

    Public Const INBETAMODE As Boolean = False ' for removal of messagebox for beta testing

    Public Const PROGRAMNAME As String = "IXSATROPlus"
    ''' <summary>
    ''' Several constants here are built from PROGRAMNAME at compile time, so renaming it also
    ''' changes the display name, catalog number and security key string.
    ''' </summary>
    Public Const PROGRAMDISPLAYNAME As String = PROGRAMNAME & "®"
    Public Const SHELLCCVERSION As Integer = 1

    Public Const BASEREGISTRYKEY As String = "Software\Basler Electric\IXSATRO Shell"

    Public Const COPYRIGHT As String = "2006-2018"
    Public Const CATALOG_NUM As String = PROGRAMNAME & "-CD"

    Public Const SECURITY_KEY As String = PROGRAMNAME & "StandardSecurityKey"
    Public Const SECURITY_IV As String = "12345"
    Public Const BEST61850_INSTALL_KEY As String = "Software\Basler Electric\BEST61850"

    Public ReadOnly Property DESCRIPTION() As String
        Get
            Return MLString.ml_string(100, "Application (Shell) for Device Plug-ins")
        End Get
    End Property

    Public Property DisplayBetaString() As Boolean = True

    Public Property InEditMode() As Boolean

    Public Property InTestMode() As Boolean

    Public Property IXSATROPlusVersion() As String = ""

    Public Property InInfoMode() As Boolean
End Class
