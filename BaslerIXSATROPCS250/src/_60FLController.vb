' Settings screen controller that, after base initialization, casts the view to _60FLView and
' shows the supplied view text in its title.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary


Public Class _60FLController
    Inherits BaseSettingsController

    Private _view As _60FLView

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        _view = CType(View, _60FLView)
        _view.uiTitle.Text = viewText
    End Sub

End Class
