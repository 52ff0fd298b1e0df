' Enables or disables the six access settings on this settings view, based on whether the user is
' an administrator and whether the device is connected live. The same test runs when a connection
' is destroyed, when all controls begin updating, and after controls finish updating. Only the
' begin-update path runs the access check first.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports UserInformation = Basler.DeviceLibrary.ISecurity.UserInformation

Public Class AccessController
    Inherits BaseSettingsController

    Private WithEvents _app As IApplication

    Private WithEvents _rules As AccessControlConfigRules
    Private ReadOnly _userInfo As UserInformation = New UserInformation()

    Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Me.App = app
        Me._app = app
        ' The rules object is created before base initialization, so it exists before any handler
        ' below reads IsAdmin.
        Me._rules = New AccessControlConfigRules(app)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Public Overrides Sub Destroy()
        MyBase.Destroy()
        ' Setting a WithEvents field to Nothing unhooks its handlers, so ConnectionDestroyed no
        ' longer reaches this controller.
        Me._app = Nothing
    End Sub

    Private Sub _app_ConnectionDestroyed1(e As DisconnectedEventArgs) Handles _app.ConnectionDestroyed
        ' `Or` evaluates both sides. An administrator who is offline gets enabled controls, and
        ' any non-administrator gets disabled ones.
        If (_rules.IsAdmin = False) Or (App.ServiceManager.IsValidComms AndAlso App.IsLiveMode) Then
            EnableAccessControls(False)
        Else
            EnableAccessControls(True)
        End If
    End Sub

    Private Sub AccessController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
        ' IsAdmin is read only after this check against the main view, which receives the message
        ' text and the user information object.
        Me._rules.AccessCheck(Me.App.MainView, MLString.ml_string(4244, "You will not be able to modify the access settings."), _userInfo)

        If (_rules.IsAdmin = False) Or (App.ServiceManager.IsValidComms AndAlso App.IsLiveMode) Then
            EnableAccessControls(False)
        Else
            EnableAccessControls(True)
        End If
    End Sub

    Private Sub AccessController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        If (_rules.IsAdmin = False) Or (App.ServiceManager.IsValidComms AndAlso App.IsLiveMode) Then
            EnableAccessControls(False)
        Else
            EnableAccessControls(True)
        End If
    End Sub

    Private Sub EnableAccessControls(ByVal state As Boolean)
        Me.SetEnabled("Timeout", state)
        Me.SetEnabled("login_attempts", state)
        Me.SetEnabled("login_time_window", state)
        Me.SetEnabled("login_lockout_time", state)
        Me.SetEnabled("AlarmReset", state)
        Me.SetEnabled("TargetReset", state)
    End Sub

End Class
