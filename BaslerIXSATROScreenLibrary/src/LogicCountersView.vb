' Settings view whose initialization passes the controller to the base class and also keeps it
' typed as LogicCountersController.
Imports Basler.IXSATRO.MainLibrary
Imports DevExpress.XtraEditors.Controls
Imports Basler.IXSATRO.CustomControls

Public Class LogicCountersView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

#Region "Overrides of BaseView"

    Dim _controller As LogicCountersController

    Public Overrides Sub Initialize(ByVal controller As Basler.IXSATRO.MainLibrary.BaseController)
        MyBase.Controller = controller
        ' CType throws InvalidCastException for any other controller type, while Nothing passes
        ' through and leaves this field empty.
        _controller = CType(controller, LogicCountersController)

    End Sub

#End Region

End Class
