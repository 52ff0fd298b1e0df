' Initializes the logic counters screen by casting the view to its typed form, running base setup,
' then showing the given text as its title.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary2

Public Class LogicCountersController
    Inherits BaseSettingsController

    Private _view As LogicCountersView

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' DirectCast throws InvalidCastException if View is not a LogicCountersView.
        _view = DirectCast(View, LogicCountersView)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        _view.uiTitle.Text = viewText

    End Sub

End Class
