' Defines two controllers. AppController is abstract; it stores the application cast to IBE1_11
' for derived controllers and uses the Mode selector to decide whether numeric controls show their
' alternate-unit box. BestsrvrController creates AccessControlConfigRules in Initialize and
' enables the access controls only for an administrator who is not live with valid communications,
' checking this on each full update, control refresh and lost connection.
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public MustInherit Class AppController
    Inherits ProtectionController

#Region "Constructor"
    Protected Sub New()

    End Sub
#End Region

#Region "Initialization"
    Private _be1_11 As IBE1_11
    Friend Property BE1P11() As IBE1_11
        Get
            Return _be1_11
        End Get
        Set(value As IBE1_11)
            _be1_11 = value
        End Set
    End Property

    Public Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String, usesSettingGroups As Boolean, viewName As String, controllerName As String)

        ' CType throws InvalidCastException when app does not implement IBE1_11; the value is set
        ' before MyBase.Initialize, so BE1P11 is already available during base initialization.
        BE1P11 = CType(app, IBE1_11)

        MyBase.Initialize(app, viewNameSuffix, viewText, usesSettingGroups, viewName, controllerName)

    End Sub
#End Region

    ''' <summary>
    ''' Fixes an exception when the control is a NumericTextBoxAndLabel.
    ''' </summary>
    ''' <param name="ctl">BaslerNumericTextBoxAndLabel to be refreshed</param>
    Protected Overrides Sub RefreshAltNumericControl(ctl As CustomControls.NumericTextBoxAndLabel)
        ' A value of -1 means there is no Mode control on the view. Only index 0 hides the
        ' alternate box, so index 1 or a missing Mode control both give True.
        Dim curInd As Integer = -1
        Dim got_modeCtl As Boolean

        ' See if the mode selection control is on this screen.
        got_modeCtl = MyBase.View.ControlTable.ContainsKey("Mode")
        If got_modeCtl Then
            ' Get the selected mode.
            curInd = MyBase.GetSelectedIndex("Mode")
        End If

        ' Show the alternate units control unless the mode is Secondary.
        If (curInd = -1) OrElse (curInd <> 0) Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub
End Class

Public Class BestsrvrController
    Inherits BaseSettingsController

    ''' <summary>
    ''' WithEvents wires up ConnectionDestroyed, and setting this field to Nothing in Destroy also
    ''' detaches that handler.
    ''' </summary>
    Private WithEvents _app As IApplication
    Private WithEvents _rules As AccessControlConfigRules

    Private ReadOnly _userInfo As DeviceLibrary.ISecurity.UserInformation

    Public Sub New()

        _userInfo = New DeviceLibrary.ISecurity.UserInformation


    End Sub
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        MyBase.App = app
        _app = app
        ' This is built before MyBase.Initialize; the handlers below read _rules.IsAdmin.
        _rules = New AccessControlConfigRules(app)

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Public Overrides Sub Destroy()
        MyBase.Destroy()
        _app = Nothing
    End Sub

    Protected Sub Me_InitViewUpdate() Handles MyBase.InitViewUpdated
        Dim groupParent, otherGroupBox As Control

        ' Make sure the tops of two GroupBoxes align.
        groupParent = MyBase.View.ControlTable("AccessGroup")
        otherGroupBox = MyBase.View.ControlTable("EnableGroup")
        MyBase.AlignTops(groupParent, otherGroupBox)
    End Sub

    Private Sub _app_ConnectionDestroyed(e As Communications.DisconnectedEventArgs) Handles _app.ConnectionDestroyed

        ' Or evaluates both sides, so IsValidComms runs even for a non-admin. The controls are
        ' enabled only for an admin who is not both in live mode and connected with valid
        ' communications; for example, an admin in live mode with valid communications gets False.
        If Not _rules.IsAdmin Or (MyBase.App.ServiceManager.IsValidComms() AndAlso MyBase.App.IsLiveMode) Then
            EnableAccessControls(False)
        Else
            EnableAccessControls(True)

        End If
    End Sub
    Private Sub AccessController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls

        ' AccessCheck runs at the start of every full update, ahead of the IsAdmin test below.
        _rules.AccessCheck(CType(MyBase.App.MainView, ContainerControl), "You will not be able to modify the BESTsrvr access settings.", _userInfo)

        If Not _rules.IsAdmin Or (MyBase.App.ServiceManager.IsValidComms() AndAlso MyBase.App.IsLiveMode) Then
            EnableAccessControls(False)
        Else
            EnableAccessControls(True)

        End If

    End Sub

    Private Sub AccessController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated

        If Not _rules.IsAdmin Or (MyBase.App.ServiceManager.IsValidComms() AndAlso MyBase.App.IsLiveMode) Then
            EnableAccessControls(False)
        Else
            EnableAccessControls(True)

        End If

    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As System.EventArgs)

        ' DirectCast requires every sender routed here to be a BaslerComboBoxAndLabel; AuthEnable
        ' and any other name change nothing.
        Select Case DirectCast(sender, BaslerComboBoxAndLabel).Name

            Case "AuthEnable"

            Case "Login"
                ' Any Login index above 0 enables Time, which matches the device-value test in
                ' EnableAccessControls.
                Call SetEnabled("Time", DirectCast(sender, BaslerComboBoxAndLabel).SelectedIndex > 0)

        End Select

    End Sub

    Private Sub EnableAccessControls(state As Boolean)

        'Others
        Call SetEnabled("AuthEnable", state)
        Call SetEnabled("Server1GroupIp", state)
        Call SetEnabled("Server1GroupPort", state)
        Call SetEnabled("Server2GroupIp", state)
        Call SetEnabled("Server2GroupPort", state)
        Call SetEnabled("Timeout", state)
        Call SetEnabled("Login", state)
        ' And does not short-circuit, so the Login value is read from the device even when state
        ' is False; with state True and Login 0, Time stays disabled.
        Call SetEnabled("Time", state And CType(GetSettingValueFromDevice("Login", True), Integer) > 0)

        'Levels
        Call SetEnabled("Read", state)
        Call SetEnabled("Control", state)
        Call SetEnabled("Operator", state)
        Call SetEnabled("Setting", state)
        Call SetEnabled("Design", state)
        Call SetEnabled("Administrator", state)
    End Sub
End Class
