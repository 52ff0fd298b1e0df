''' <summary>
''' Gives SecurityControllerGen1 one fixed password for each of the four levels: OEM, engineer,
''' settings and operator.
''' </summary>
Public Class SecurityController
    Inherits ScreenLibrary.SecurityControllerGen1

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides ReadOnly Property OEMPassword() As String
        Get
            Return "<OEM_PASSWORD>"
        End Get
    End Property

    Public Overrides ReadOnly Property EngineerPassword() As String
        Get
            Return "<ENGINEER_PASSWORD>"
        End Get
    End Property

    Public Overrides ReadOnly Property SettingsPassword() As String
        Get
            Return "<SETTINGS_PASSWORD>"
        End Get
    End Property

    Public Overrides ReadOnly Property OperatorPassword() As String
        Get
            Return "<OPERATOR_PASSWORD>"
        End Get
    End Property

End Class
