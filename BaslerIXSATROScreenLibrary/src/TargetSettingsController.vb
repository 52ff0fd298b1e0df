''' <summary>
''' Grid screen for target lists. Its rules come from the application, which must implement
''' ITargetListApp.
''' </summary>
Public Class TargetSettingsController
    Inherits GridSettingsController

    Protected Overrides ReadOnly Property GridRules() As MainLibrary.GridSettingsRules
        Get
            ' The cast throws InvalidCastException when the app is not an ITargetListApp.
            Return CType(Me.App, MainLibrary.ITargetListApp).TargetRules
        End Get
    End Property

    ''' <summary>
    ''' Initializes the Controller, unless a catestrophic error makes this screen's loading impossible.
    ''' </summary>
    ''' <param name="app">The application that the controller belongs to.</param>
    ''' <param name="viewNameSuffix">The suffix for the screen name/value for tracing and logging purposes.</param>
    ''' <param name="viewText">The text on the view (Tab).</param>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
End Class
