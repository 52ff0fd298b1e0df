' A view whose Initialize passes the supplied controller to the base class's Controller property.
Imports Basler.IXSATRO.MainLibrary

Public Class CanbusSettingsView

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        ' The controller is stored as given, without a null check.
        MyBase.Controller = controller
    End Sub

End Class
