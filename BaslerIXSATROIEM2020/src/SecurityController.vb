''' <summary>
''' Gives SecurityControllerGen1 the password setting key of each of the four levels: OEM,
''' engineer, settings and operator.
''' </summary>
Public Class SecurityController
    Inherits ScreenLibrary.SecurityControllerGen1

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides ReadOnly Property OEMPassword() As String
        Get
            Return AppCommonKeys.OEMPassword
        End Get
    End Property

    Public Overrides ReadOnly Property EngineerPassword() As String
        Get
            Return AppCommonKeys.EngineerPassword
        End Get
    End Property

    Public Overrides ReadOnly Property SettingsPassword() As String
        Get
            Return AppCommonKeys.SettingsPassword
        End Get
    End Property

    Public Overrides ReadOnly Property OperatorPassword() As String
        Get
            Return AppCommonKeys.OperatorPassword
        End Get
    End Property

End Class
