' Settings view that builds its components on construction and keeps the controller passed to
' Initialize.
Option Explicit On
Option Strict On

Public Class DeviceInfoView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Overrides Sub Initialize(ByVal controller As Basler.IXSATRO.MainLibrary.BaseController)
        Me.Controller = controller
    End Sub

End Class
