' Settings view that stores its controller both in the base class and as a typed
' LogicTimersController_8 field.
Imports Basler.IXSATRO.MainLibrary

Public Class LogicTimersView_8
    Inherits BaseSettingsView

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        MyBase.Controller = controller
        ' CType throws InvalidCastException for any other controller type, after MyBase.Controller
        ' has already been set.
        _controller = CType(controller, LogicTimersController_8)
    End Sub
    Private _controller As LogicTimersController_8


End Class
