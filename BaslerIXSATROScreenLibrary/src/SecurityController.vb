Imports Basler.IXSATRO.MainLibrary

Public Class SecurityController
    Inherits BaseSettingsController

    Private WithEvents _view As SecurityView
    Private WithEvents _rules As SecurityConfigRules
    Private ReadOnly _userInfo As New DeviceLibrary.ISecurity.UserInformation

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        MyBase.App = app
        _rules = New SecurityConfigRules(app)

        ' View must be a SecurityView or this cast throws.
        _view = CType(View, SecurityView)

        _view.uiUserDescription.Visible = False

        _view.Text = MLString.ml_string(104, "Device Users")

        InitCharacterCasing()

        ' Restrict commas in the username based on the settings for devices that don't
        ' allow commas in the username
        If Not app.Security.AllowCommasInUserNames Then

            _view.uiUserName.UserLabelTextBox = True

        End If

        ' The handlers below use _view and _rules, so both are set before the base initialization
        ' runs.
        MyBase.Initialize(app, viewNameSuffix, viewText)


    End Sub

    'Sets all view controls (user name, user level, password, verify password, and expiration) to their
    'disabled or enabled state based on the user having the password hidden.
    Private Sub SetViewControls_Handler(ByVal isPasswordHidden As Boolean) Handles _rules.SetViewControlsFromHiddenState
        If isPasswordHidden = True Then
            _view.uiUserPassword.ReadOnly = True
            _view.uiUserVerifyPassword.ReadOnly = True
            _view.uiUserName.ReadOnly = True
            _view.uiUserMaxAccess.Enabled = False
            _view.uiUserExpirationDate.ReadOnly = True
            _view.uiSaveUserInfo.Enabled = False
        Else
            _view.uiUserPassword.ReadOnly = False
            _view.uiUserVerifyPassword.ReadOnly = False
            _view.uiUserName.ReadOnly = False
            ' Even when editable, the expiration field stays read-only on devices whose passwords
            ' don't expire.
            _view.uiUserExpirationDate.ReadOnly = (Not App.Security.PasswordExpires)
            _view.uiUserMaxAccess.Enabled = True
            _view.uiSaveUserInfo.Enabled = True
        End If

    End Sub

    Private Sub _rules_GetValuesFromView(ByRef values() As String) Handles _rules.GetValuesFromView
        values = New String() _
            {
                _view.uiUserName.Text,
                _view.uiUserPassword.Text,
                CStr(_view.uiUserMaxAccess.SelectedIndex + 1),  ' SelectedIndex is 0 based
                _view.uiUserExpirationDate.Text
            }
        If Not App.Security.HasNonAdminAccessLevels Then
            ' Without non-admin levels the combo holds only the Admin entry, so a fixed level
            ' value is sent instead of one derived from the index.
            values(2) = "6"
        End If

        ' The verify text goes to the rules separately rather than in the values array, so the two
        ' passwords can be compared before saving.
        _rules.PasswordForValidation = _view.uiUserVerifyPassword.Text

    End Sub

    Private Sub SetViewControls_Handler(ByVal selecteditem As KeyValueItemCollection.KeyValueItem) Handles _rules.SetViewControlsFromSelectedItem

        With selecteditem
            Dim accessLevel As DeviceLibrary.ISecurity.AccessLevels = CType(.SettingValues(2), DeviceLibrary.ISecurity.AccessLevels)
            Dim maxComboValue As Integer = _view.uiUserMaxAccess.Items.Count - 1 'converts from 1 based
            _view.uiUserName.Text = .SettingValues(0)

            If (CType(accessLevel, DeviceLibrary.ISecurity.AccessLevels) >=
                    CType(DeviceLibrary.ISecurity.AccessLevels.nNoAccess, DeviceLibrary.ISecurity.AccessLevels)) Then
                'Disable the Max Access combo box
                _view.uiUserMaxAccess.Enabled = False

                ' SelectedIndex is zero based
            Else
                'Set the settings combobox per device restriction
                If (Not App.Security.HasNonAdminAccessLevels) Then
                    ' Here the combo holds only the Admin entry, so index 0 is the only choice.
                    _view.uiUserMaxAccess.SelectedIndex = 0          'Only allow NoAccess, Admin
                Else
                    _view.uiUserMaxAccess.SelectedIndex = CInt(accessLevel) - 1  'Allow normal access levels
                End If

                'Enable the Max Access combo box
                _view.uiUserMaxAccess.Enabled = True
            End If

            _view.uiUserPassword.Text = .SettingValues(1)
            _view.uiUserVerifyPassword.Text = .SettingValues(1)

            If App.Security.PasswordExpires Then
                _view.uiUserExpirationDate.Text = .SettingValues(3)
            Else
                ' Devices without password expiry always show 0 regardless of the stored value.
                _view.uiUserExpirationDate.Text = "0"
            End If

            ' Admin is allowed to delete users unless the empty user is selected
            If _rules.IsAdmin AndAlso .SettingValues(0) <> App.Security.EmptyUserInfo AndAlso _view.uiUsers.Items.Count > 1 Then
                _view.uiDeleteUser.Enabled = True
            Else
                _view.uiDeleteUser.Enabled = False
            End If

        End With

    End Sub

    'Toggles the view controls for the password and verify password between displaying the password
    'as plain text or as hidden based on the logged on user being an admin.
    Private Sub SetViewPasswordCtlHiddenState_Handler(ByVal isAdmin As Boolean) Handles _rules.UpdateAdminStatus

        If isAdmin = False Then
            _view.uiUserPassword.PasswordChar = "*"c
            _view.uiUserVerifyPassword.PasswordChar = "*"c
        Else
            _view.uiUserPassword.PasswordChar = ControlChars.NullChar           ' No masking at all
            _view.uiUserVerifyPassword.PasswordChar = ControlChars.NullChar     ' No masking at all
        End If

    End Sub

    Private Sub GetUserListCtlFromView_Handler(ByRef obj As CustomControls.BaslerListView) Handles _rules.GetListCtlFromView
        obj = _view.uiUsers
    End Sub

    Private Sub SaveAndSendDataToDevice_Handler(ByRef success As Boolean, ByVal values As System.Collections.ArrayList, ByVal keys As System.Collections.ArrayList, ByVal saveToMemory As Boolean) Handles _rules.SaveAndSendDataToDevice
        'The primary reason for handling this event is because saveInProgress shouldn't be updated by the rules class.
        'This is because the security login is currently not completed when this class is called.
        success = SaveAndSendDataToDevice(values, keys, saveToMemory, False)
    End Sub

    Private Sub _view_UsersColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles _view.UsersColumnClick
        _rules.SortListView(e.Column, SortOrder.None)
    End Sub

    Private Sub _view_UsersSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.UsersSelectedIndexChanged
        _rules.List_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub _view_DeleteUserClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.DeleteUserClick
        _rules.DeleteInfo_Click(sender, e)
    End Sub

    Private Sub _view_SaveUserInfoClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.SaveUserInfoClick
        _rules.SaveInfo_Click(sender, e)
    End Sub
    Private Sub InitCharacterCasing()
        If App.Security.EnforceAllCaps Then
            _view.uiUserName.CharacterCasing = CharacterCasing.Upper
            _view.uiUserPassword.CharacterCasing = CharacterCasing.Upper
            _view.uiUserVerifyPassword.CharacterCasing = CharacterCasing.Upper
        Else
            _view.uiUserName.CharacterCasing = CharacterCasing.Normal
            _view.uiUserPassword.CharacterCasing = CharacterCasing.Normal
            _view.uiUserVerifyPassword.CharacterCasing = CharacterCasing.Normal
        End If

    End Sub

    Private Sub InitUserInfoControls()
        With _view

            ' Every field starts locked and empty until a user is selected from the list.
            _view.uiUserExpirationDate.Enabled = _rules.IsExpirationDaysEnabled()

            .uiUserName.ReadOnly = True
            .uiUserMaxAccess.Enabled = False
            .uiUserPassword.ReadOnly = True
            .uiUserVerifyPassword.ReadOnly = True
            .uiUserExpirationDate.ReadOnly = True

            InitUserMaxAccessComboBox()

            .uiUserName.Text = String.Empty
            ' Valid only because the combo was just refilled, and it always contains Admin.
            .uiUserMaxAccess.SelectedIndex = 0
            .uiUserPassword.Text = String.Empty
            .uiUserVerifyPassword.Text = String.Empty
            .uiUserExpirationDate.Text = String.Empty
            .uiSaveUserInfo.Enabled = False
            .uiDeleteUser.Enabled = False
        End With
    End Sub

    Private Sub InitUserMaxAccessComboBox()
        Dim myEnum As Type = GetType(DeviceLibrary.ISecurity.AccessLevels)

        _view.uiUserMaxAccess.Items.Clear()
        ' Enum.GetValues returns the values sorted by value, which keeps the combo order in step
        ' with the index arithmetic used for saving and selecting.
        For Each accessLevel As DeviceLibrary.ISecurity.AccessLevels In [Enum].GetValues(myEnum)
            Select Case accessLevel
                Case DeviceLibrary.ISecurity.AccessLevels.none
                    'Do Nothing
                Case DeviceLibrary.ISecurity.AccessLevels.nNoAccess
                    'Do Nothing
                Case Else
                    ' Admin is always added, so the combo never ends up empty and index 0 stays
                    ' valid.
                    If (App.Security.HasNonAdminAccessLevels OrElse
                            accessLevel = DeviceLibrary.ISecurity.AccessLevels.Admin) Then
                        Dim accessLevelStr As String = App.Security.ConvertEnumToString(accessLevel)
                        _view.uiUserMaxAccess.Items.Add(accessLevelStr)
                    End If
            End Select
        Next
    End Sub

    Private Sub SecurityController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls

        If Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Unknown) AndAlso App.IsConnected AndAlso App.IsLiveMode Then

            ' Show the disabled message if the user is connected on live mode.  You can't get to the security rules until
            ' the controls are visible.  Once they are visible then you can check for admin access and set the control
            ' visibility and have it affect the tree.

            Dim errorCtl As CustomControls.FunctionDisabledMessage = CType(View.Controls("FunctionDisabledMessageControl"), CustomControls.FunctionDisabledMessage)
            errorCtl.ErrorMessage = MLString.ml_string(4383, "You cannot access security while in Live Mode")
            errorCtl.Visible = True
        Else
            _rules.AccessCheck(App.MainView, _userInfo)
            View.Controls("FunctionDisabledMessageControl").Visible = False
        End If
    End Sub

    Private Sub SecurityController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        InitUserInfoControls()
        ' The list is filled after the detail fields are reset, so a selection made while filling
        ' sets the fields.
        _rules.InitListView(_view.uiUsers)
        _view.uiUserDescription.Visible = False
    End Sub
End Class
