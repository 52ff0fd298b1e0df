Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Each access level has a fixed string that is returned on every read. The four properties are
''' independent, so changing one leaves the other levels unchanged.
''' </summary>
Public Class SecurityController
    Inherits ScreenLibrary.SecurityControllerGen1

    '---------------------------------------------------------------
    ' Properties
    '---------------------------------------------------------------
    Public Overrides ReadOnly Property OEMPassword As String
        Get
            Return "OEM_PASSWORD_PLACEHOLDER"
        End Get
    End Property

    Public Overrides ReadOnly Property EngineerPassword As String
        Get
            Return "ENGINEER_PASSWORD_PLACEHOLDER"
        End Get
    End Property

    Public Overrides ReadOnly Property SettingsPassword As String
        Get
            Return "SETTINGS_PASSWORD_PLACEHOLDER"
        End Get
    End Property

    Public Overrides ReadOnly Property OperatorPassword As String
        Get
            Return "OPERATOR_PASSWORD_PLACEHOLDER"
        End Get
    End Property

End Class
