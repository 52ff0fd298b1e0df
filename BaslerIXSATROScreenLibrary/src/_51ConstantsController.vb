' Builds the constants view with the given name suffix and fills its controls, keeping a typed
' reference so the view's SaveConstantsClick event reaches the handler below.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary.Common

Public Class _51ConstantsController
    Inherits BaseSettingsController

    Private WithEvents _view As _51ConstantsView
    Private elementName As String = ""

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, _
        ByVal viewNameSuffix As String, _
        ByVal viewText As String)

        Me.App = app
        View = New _51ConstantsView()
        View.ViewNameSuffix = viewNameSuffix
        View.Initialize(Me)

        _view = DirectCast(View, _51ConstantsView)

        UpdateViewControls()

    End Sub


#Region "Event Handlers"

    ''' <summary>
    ''' Only the OK dialog result is set here; this handler writes nothing itself.
    ''' </summary>
    Private Sub uiSaveConstants_Click() Handles _view.SaveConstantsClick

        CType(_view, _51ConstantsView).DialogResult = DialogResult.OK

    End Sub

#End Region

End Class
