''' <summary>
''' Sync check screen. The only mode rule here ties the controls in the app's 25 enable list to
''' MainGroupMode.
''' </summary>
Public Class _25Controller
    Inherits MainLibrary.BaseSettingsController

#Region "MEMBER VARIABLES"
    Private _enableListApp As I25App
#End Region
#Region "ENUMERATIONS"
    ''' <summary>
    ''' Members are combo indexes, with Disabled = 0 and Enabled = 1. Reordering them changes
    ''' which selection ModeChanged treats as disabled.
    ''' </summary>
    Private Enum Mode ' synchronize with ComboStrings!
        Disabled
        Enabled
    End Enum
#End Region
#Region "CONSTRUCTION AND INITIALIZATION"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Initializes the Controller, unless a catestrophic error makes this screen's loading impossible.
    ''' </summary>
    ''' <param name="app">The application that the controller belongs to.</param>
    ''' <param name="viewNameSuffix">The suffix for the screen name/value for tracing and logging purposes.</param>
    ''' <param name="viewText">The text on the view (Tab).</param>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Assigned before MyBase.Initialize because ModeChanged reads it once the mode rule is
        ' registered.
        _enableListApp = CType(app, I25App)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Check whether a specific group of functions in the settings collection are disabled based on device style and/or ordering option.
    ''' </summary>
    ''' <remarks>
    ''' Don't access the App until the Initialize function is called, because the app isn't set until then (the controller is constructed first).
    ''' </remarks>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Passes an empty element number, unlike the numbered element screens, which pass the
        ' number taken from the tab text.
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Sync_Ready, "")
    End Function
#End Region
#Region "CUSTOM CONTROL CHANGES"
    Private Sub _25Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddRule("MainGroupMode", AddressOf ModeChanged)
    End Sub

    Private Sub ModeChanged()
        ' Every control in the app's 25 enable list follows whether MainGroupMode equals
        ' Mode.Disabled.
        SetEnabledDependency("MainGroupMode", Mode.Disabled, _enableListApp._25EnableList)
    End Sub
#End Region
End Class
