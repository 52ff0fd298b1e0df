' Connects the port-access screen to a PortAccessConfigRules object that holds the logic. The
' view's events (port selection, save click, column click) are forwarded to the rules. The rules
' in turn raise events asking this controller for the list control, for the two selected access
' levels, or for a device save, and telling it to show a selected port's levels or to set the edit
' controls' enabled state. Each time the controls update, the access combos are rebuilt and the
' rules reload the port list. Before an update, a connected live-mode session where
' FunctionDisabledCheck returns true shows a message instead of running the rules' access check.
Imports Basler.IXSATRO.MainLibrary

Public Class PortAccessController
  Inherits BaseSettingsController

  Private WithEvents _view As PortAccessView
  Private WithEvents _rules As PortAccessConfigRules

  ''' <summary>
  ''' One UserInformation instance is kept for the controller's lifetime and passed to every access
  ''' check.
  ''' </summary>
  Private ReadOnly _userInfo As DeviceLibrary.ISecurity.UserInformation = New DeviceLibrary.ISecurity.UserInformation()

  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    ' App is set before the rules are created and before the base initialization, because the
    ' rules are built from app and InitPortAccessComboBoxes reads App.Security.
    Me.App = app
    _rules = New PortAccessConfigRules(app)
    ' View is read before MyBase.Initialize, so it must already hold a PortAccessView at this
    ' point, or the cast throws.
    _view = CType(View, PortAccessView)
    _view.uiUserDescription.Visible = False
    _view.Text = MLString.ml_string(553, "Port Access")
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  ''' <summary>
  ''' If the screen is not hidden by the style, then enable or disable the controls
  ''' based on the isHidden parameter which determines the ScreenFamily.
  ''' </summary>
  ''' <param name="isHidden"></param>
  ''' <remarks></remarks>
  Private Sub SetViewControls_Handler(ByVal isHidden As Boolean) Handles _rules.SetViewControlsFromHiddenState
    If isHidden Then
      _view.uiSecuredAccess.Enabled = False
      _view.uiUnsecuredAccess.Enabled = False
      _view.uiSavePortInfo.Enabled = False
    Else
      _view.uiSecuredAccess.Enabled = True
      _view.uiUnsecuredAccess.Enabled = True
      _view.uiSavePortInfo.Enabled = True
    End If
  End Sub

  Private Sub _rules_SetViewControlsFromSelectedItem(ByVal selectedItem As MainLibrary.KeyValueItemCollection.KeyValueItem) Handles _rules.SetViewControlsFromSelectedItem
    With selectedItem
      ' SettingValues(0) holds the unsecured level and SettingValues(1) the secured level, the
      ' same order that GetValuesFromView writes back.
      Dim unsecuredLevel As DeviceLibrary.ISecurity.AccessLevels = CInt(.SettingValues(0))
      Dim securedLevel As DeviceLibrary.ISecurity.AccessLevels = CInt(.SettingValues(1))

      ' Levels at or above DiagnosticOnly are shown as Maintain, because the combo's index is set
      ' directly from the enum value and the combos do not list the Diagnostic level.
      If unsecuredLevel >= DeviceLibrary.ISecurity.AccessLevels.DiagnosticOnly Then
        _view.uiUnsecuredAccess.SelectedIndex = DeviceLibrary.ISecurity.AccessLevels.Maintain
      Else
        _view.uiUnsecuredAccess.SelectedIndex = unsecuredLevel
      End If

      If securedLevel >= DeviceLibrary.ISecurity.AccessLevels.DiagnosticOnly Then
        _view.uiSecuredAccess.SelectedIndex = DeviceLibrary.ISecurity.AccessLevels.Maintain
      Else
        _view.uiSecuredAccess.SelectedIndex = securedLevel
      End If
    End With

  End Sub

  Private Sub _rules_GetKeyValueItemFromView(ByRef values() As String) Handles _rules.GetValuesFromView
    ' A two-element array: index 0 is unsecured and index 1 is secured, each taken as the combo's
    ' selected index converted to a string.
    Dim ary(1) As String
    ary(0) = _view.uiUnsecuredAccess.SelectedIndex
    ary(1) = _view.uiSecuredAccess.SelectedIndex
    values = ary
  End Sub

  Private Sub GetUserListCtlFromView_Handler(ByRef obj As CustomControls.BaslerListView) Handles _rules.GetListCtlFromView
    obj = _view.uiPorts
  End Sub

  Private Sub SaveAndSendDataToDevice_Handler(ByRef success As Boolean, values As System.Collections.ArrayList, keys As System.Collections.ArrayList, saveToMemory As Boolean) Handles _rules.SaveAndSendDataToDevice
    ' The fourth argument is always False here; the result flows back to the rules through the
    ' ByRef success.
    success = SaveAndSendDataToDevice(values, keys, saveToMemory, False)
  End Sub

  Private Sub Port_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.PortsSelectedIndexChanged
    _rules.List_SelectedIndexChanged(sender, e)
  End Sub

  Private Sub _view_SavePortInfoClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.SavePortInfoClick
    _rules.SaveInfo_Click(sender, e)
  End Sub

  Private Sub Access_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.Access_SelectedIndexChanged
  End Sub

  Private Sub Port_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles _view.Port_ColumnClick
    ' Passes the clicked column's index to the rules' sort together with SortOrder.None.
    _rules.SortListView(e.Column, SortOrder.None)
  End Sub

  ''' <summary>
  ''' Initialize controls on port info panel
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub InitPortInfoControls()
    _view.uiUnsecuredAccess.Enabled = False
    _view.uiSecuredAccess.Enabled = False
    _view.uiSavePortInfo.Enabled = False

    ' Both combos are refilled before index 0 is selected, so the selection refers to the freshly
    ' added items.
    InitPortAccessComboBoxes()

    _view.uiSavePortInfo.Enabled = False
    _view.uiUnsecuredAccess.SelectedIndex = 0
    _view.uiSecuredAccess.SelectedIndex = 0
  End Sub

  ''' <summary>
  ''' Initializes the comboboxes on the PortAccessView which show the various port access permissions.  Sets
  ''' Access enumeration to text representations using the PortAccessLabels localization resources.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub InitPortAccessComboBoxes()
    Dim accessLevelsType As Type = GetType(DeviceLibrary.ISecurity.AccessLevels)
    _view.uiUnsecuredAccess.Items.Clear()
    _view.uiSecuredAccess.Items.Clear()

    ' Each level once (several names share a level).
    For Each accessLevel As DeviceLibrary.ISecurity.AccessLevels In System.Enum.GetValues(accessLevelsType).Cast(Of DeviceLibrary.ISecurity.AccessLevels)().Distinct()
      ' Diagnostic is never offered, so both combos have one item fewer than the enum's levels.
      If accessLevel <> DeviceLibrary.ISecurity.AccessLevels.Diagnostic Then
        ' The combo text comes from App.Security's conversion, so it follows whatever names that
        ' service returns.
        Dim accessString As String = App.Security.ConvertEnumToString(accessLevel)
        _view.uiUnsecuredAccess.Items.Add(accessString)
        _view.uiSecuredAccess.Items.Add(accessString)
      End If
    Next
  End Sub

  Private Sub PortAccessController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
    ' All three conditions must hold; the message is shown and the method returns before
    ' AccessCheck, so the message stays visible for that update.
    If FunctionDisabledCheck() AndAlso App.IsConnected AndAlso App.IsLiveMode Then
      Dim functionDisabledMessage = DirectCast(View.Controls("FunctionDisabledMessageControl"), CustomControls.FunctionDisabledMessage)
      functionDisabledMessage.ErrorMessage = MLString.ml_string(4383, "You cannot access security while in Live Mode")
      functionDisabledMessage.Visible = True
      Return
    End If
    ' Normal path: the rules check access against the main view and the shared user info, then any
    ' earlier disabled message is hidden.
    _rules.AccessCheck(App.MainView, _userInfo)
    View.Controls("FunctionDisabledMessageControl").Visible = False
  End Sub

  Private Sub PortAccessController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
    ' Runs on every controls update, so the combos and the port list are rebuilt each time and the
    ' description stays hidden.
    InitPortInfoControls()
    _rules.InitListView(_view.uiPorts)
    _view.uiUserDescription.Visible = False
  End Sub
End Class
