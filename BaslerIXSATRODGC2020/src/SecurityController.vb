' Supplies the SecurityControllerGen1 base with the four access-level passwords for the OEM,
' engineer, settings and operator levels.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports System

''' <summary>
''' This class is to be used only by the DGC2020
''' </summary>
''' <remarks></remarks>
Public Class SecurityController
    Inherits SecurityControllerGen1

    ''' <summary>
    ''' Each password is a literal string, so changing one means changing this code.
    ''' </summary>
    Public Overrides ReadOnly Property OEMPassword As String
        Get
            Return "39321603"
        End Get
    End Property

    Public Overrides ReadOnly Property EngineerPassword As String
        Get
            Return "39321602"
        End Get
    End Property

    Public Overrides ReadOnly Property SettingsPassword As String
        Get
            Return "39321604"
        End Get
    End Property

    Public Overrides ReadOnly Property OperatorPassword As String
        Get
            Return "39321605"
        End Get
    End Property
End Class
