Option Strict On
Option Explicit On
Option Infer On

''' <summary>
''' OEM and Engineer levels have fixed passwords. Settings and Operator levels return Nothing.
''' </summary>
Public Class SecurityController
    Inherits ScreenLibrary.SecurityControllerGen1

    Public Overrides ReadOnly Property OEMPassword() As String
        Get
            ' Fixed in code and held as a string. Every install of this module expects the
            ' same value.
            Return "2147483656"
        End Get
    End Property

    Public Overrides ReadOnly Property EngineerPassword() As String
        Get
            Return "2147483655"
        End Get
    End Property

    ''' <summary>
    ''' If there is no setting password, return nothing and no password will be required for those
    ''' screens
    ''' </summary>
    Public Overrides ReadOnly Property SettingsPassword() As String
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' If there is no setting password, return nothing and no password will be required for those
    ''' screens
    ''' </summary>
    Public Overrides ReadOnly Property OperatorPassword() As String
        Get
            Return Nothing
        End Get
    End Property

End Class
