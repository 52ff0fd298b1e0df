' Supplies the user-account specifics to a shared base editor for security settings: which setting
' keys make up each user, how a user appears in a two-column list, and which entries may be saved
' or deleted. Each user owns four consecutive keys (user name, password, max access level,
' expiration days), and code reading SettingValues relies on that index order. Validation reads
' the in-memory list (_list) and the entry being edited (_selectedItem) to enforce unique names,
' at least one Admin, and length and character rules from _app.Security. Callers must set
' PasswordForValidation before ValidateData runs, because the entered password is compared against
' it.
Option Explicit On

Imports Basler.IXSATRO.LogicLibrary
Imports Basler.TracerX
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.CustomControls


Public Class SecurityConfigRules
    Inherits BaseSecurityConfigRules

    ''' <summary>
    ''' Confirmation text for the password; ValidateData rejects the entry unless values(1) equals
    ''' this exactly.
    ''' </summary>
    Public PasswordForValidation As String

    Public Sub New(app As IApplication)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' Values match the column order built in AddColumnsToListView: 0 is the user name and 1 is the
    ''' access level. IsSecurityColumn and IsUserNameColumn rely on this order.
    ''' </summary>
    Enum ListColumns
        UserName
        AccessLevel
    End Enum

    Public Const DEFAULT_HIDDEN_FIELD As String = "*****"

    ''' <summary>
    ''' Matches only strings made of upper-case A–Z and 0–9. Because of the * quantifier, it also
    ''' matches the empty string.
    ''' </summary>
    Public Const DEFAULT_USERNAME_REG_EX As String = "^[A-Z0-9]*$"

    ''' <summary>
    ''' The base phrase receives min and max through String.Format. For example, with PasswordMin 8
    ''' and PasswordMax 20, ValidateData shows "Passwords must be between 8 and 20 characters".
    ''' </summary>
    Protected Overridable Function InvalidCharCountMessage() As String
        Return ml_string(4713, "must be between {0} and {1} characters")
    End Function

    Protected Overrides Sub AddColumnsToListView(ByVal listCtl As BaslerListView)
        With DirectCast(listCtl, ListView)
            .Columns.Add(ml_string(70, "User Name"), 200, HorizontalAlignment.Left)
            ' A width of -2 makes the WinForms ListView size this column to fit its header text.
            .Columns.Add(ml_string(445, "Max Access Level"), -2, HorizontalAlignment.Center)
        End With
    End Sub

    Protected Overrides Function CreateListViewItem(kvItem As KeyValueItemCollection.KeyValueItem) As ListViewItem
        Dim listviewItem As ListViewItem = Nothing

        ' Rows are produced only for an admin, and only when there is no valid communication or
        ' the app is not in live mode. Otherwise the method returns Nothing.
        If Me.IsAdmin Then
            If Not _app.ServiceManager.IsValidComms OrElse (_app.ServiceManager.IsValidComms And Not _app.IsLiveMode) Then
                ' Create a listview item displaying the username and max auth level of the item
                listviewItem = New ListViewItem(kvItem.SettingValues(0))
                Dim accessLevel As ISecurity.AccessLevels = CType(kvItem.SettingValues(2), ISecurity.AccessLevels)
                ' A stored NoAccess level is shown in the list as Admin.
                If accessLevel = ISecurity.AccessLevels.NoAccess Then accessLevel = ISecurity.AccessLevels.Admin
                Dim accessLevelText As String = _app.Security.ConvertEnumToString(accessLevel)
                listviewItem.SubItems.Add(accessLevelText)
            End If
        End If

        Return listviewItem
    End Function

    Protected Overrides Function GetSettingKeys() As String()
        ' Build the array of setting keys based on the current number of users
        Dim settingKeys((4 * _app.Security.NumOfUsers) - 1) As String
        For i As Integer = 0 To CInt(_app.Security.NumOfUsers) - 1
            settingKeys(i * 4) = _app.Security.GetUserNameKey(i)
            settingKeys((i * 4) + 1) = _app.Security.GetPasswordKey(i)
            settingKeys((i * 4) + 2) = _app.Security.GetMaxAccessLevelKey(i)
            settingKeys((i * 4) + 3) = _app.Security.GetExpirationDaysKey(i)
        Next
        Return settingKeys
    End Function

    Protected Overrides Function GetItemKeyFromSelectedItem(selectedItem As ListViewItem) As String
        ' The row is found by its visible user name. This works because ValidateData keeps names
        ' unique.
        Dim selectedUsername = selectedItem.SubItems(0).Text

        ' Select all of the settings that start with the User Name
        For Each keyItem As KeyValueItemCollection.KeyValueItem In _list.Items
            If keyItem.SettingValues(0) = selectedUsername Then
                ' SettingKeys(0) is the user-name key, which is the same key GetItemKey returns
                ' for that index.
                Return keyItem.SettingKeys(0)
            End If
        Next

        Return String.Empty
    End Function

    Protected Overrides Function ValidateDeleteUser(values() As String) As Boolean
        'The user requesting the delete should not be allowed to delete themselves
        If values(0) = Me.LoggedInUser Then
            MessageBox.Show(String.Format(ml_string(4904, "You are logged in with user '{0}' right now so it cannot be deleted."), Me.LoggedInUser), ml_string(4905, "Logged In User Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        'Will we be left with NO Admin users.  If so, don't let this change happen...
        Dim anyAdminsLeft As Boolean = False
        ' The entry being deleted is skipped, so the delete is refused unless some other entry
        ' holds Admin.
        For Each groupedListItem As KeyValueItemCollection.KeyValueItem In _list.Items
            If groupedListItem.Key <> _selectedItem.Key AndAlso CInt(groupedListItem.SettingValues(2)) = ISecurity.AccessLevels.Admin Then
                anyAdminsLeft = True
                Exit For
            End If
        Next
        If Not anyAdminsLeft Then
            MessageBox.Show(ml_string(4906, "At least one user must have Admin access."), ml_string(4907, "Admin Access Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, showing one message each: unique
    ''' name, password length, password characters, name length, name characters, confirmation
    ''' match, Admin requirement, then expiration range.
    ''' </summary>
    Protected Overrides Function ValidateData(ByVal values() As String) As Boolean
        Dim userName As String = values(0)

        'User names must be unique
        For Each groupedListItem As KeyValueItemCollection.KeyValueItem In _list.Items
            ' An entry with the same key is the one being edited, so keeping its own name is
            ' allowed.
            If userName = groupedListItem.SettingValues(0) And groupedListItem.Key <> _selectedItem.Key Then
                MessageBox.Show(ml_string(438, "This User Name is already assigned to a different device user.  Please select a different User Name."), ml_string(439, "User Name Already Assigned"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Next

        Dim password As String = values(1)
        With _app.Security
            Dim pErr As String = String.Empty
            If (password.Length < .PasswordMin OrElse password.Length > .PasswordMax) Then
                pErr = String.Format(InvalidCharCountMessage(), .PasswordMin, .PasswordMax)
                MessageBox.Show(String.Format("{0} {1}", ml_string(730, "Passwords"), pErr), ml_string(4908, "Invalid Password"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf Not System.Text.RegularExpressions.Regex.IsMatch(password, _app.Security.GetAllowedCharsPW) Then
                MessageBox.Show(_app.Security.InvalidCharMessagePW, ml_string(4908, "Invalid Password"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End With

        With _app.Security
            Dim uErr As String = String.Empty
            If (userName.Length < .UsernameMin OrElse userName.Length > .UsernameMax) Then
                uErr = String.Format(InvalidCharCountMessage(), .UsernameMin, .UsernameMax)
                MessageBox.Show(String.Format("{0} {1}", ml_string(731, "User names"), uErr), ml_string(4909, "Invalid User Name"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf Not System.Text.RegularExpressions.Regex.IsMatch(userName, _app.Security.GetAllowedChars) Then
                MessageBox.Show(_app.Security.InvalidCharMessage, ml_string(4909, "Invalid User Name"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End With

        ' Make sure that the password matches the confirmation.
        Dim pw2 = values(1)
        ' values(1) is the password just checked. The comparison is case-sensitive and exact.
        If Not pw2.Equals(PasswordForValidation) Then
            MessageBox.Show(ml_string(4910, "The passwords entered do not match."), ml_string(4911, "Password Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If _app.Security.RequireAtLeastOneLocalAdmin Then
            Dim anyAdminsLeft As Boolean = False
            For Each groupedListItem As KeyValueItemCollection.KeyValueItem In _list.Items
                ' An entry counts only when its stored level is Admin and either it is another
                ' entry or the edited entry's new level in values(2) is also Admin. For example,
                ' demoting the only Admin to a lower level leaves no match, so the save is
                ' refused.
                If CInt(groupedListItem.SettingValues(2)) = ISecurity.AccessLevels.Admin AndAlso (groupedListItem.Key <> _selectedItem.Key OrElse CInt(values(2)) = ISecurity.AccessLevels.Admin) Then
                    anyAdminsLeft = True
                    Exit For
                End If
            Next
            If Not anyAdminsLeft Then
                MessageBox.Show(ml_string(4906, "At least one user must have Admin access."), ml_string(4907, "Admin Access Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        Dim expirationDays As String = values(3)
        ' IsNumeric runs first, so CInt never sees non-numeric text. "-1" and "50001" are
        ' rejected, while "0" and "50000" pass.
        If Not (IsNumeric(expirationDays)) OrElse (CInt(expirationDays) > 50000 Or CInt(expirationDays) < 0) Then
            'This is a safety catch and should be caught before now
            Dim minExp As Integer = 0
            Dim maxExp As Integer = 50000
            DisplayExpirationErrorMessage(minExp, maxExp)
            Return False
        End If

        Return True

    End Function

    Public Sub DisplayExpirationErrorMessage(ByRef min As Integer, ByRef max As Integer)
        MessageBox.Show(String.Format(ml_string(4912, "The Expiration must be beween {0} and {1} days."), min, max), ml_string(4913, "Expiration Value Invalid"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Function AccessCheck(owner As ContainerControl, userInfo As ISecurity.UserInformation) As Boolean
        ' The base check receives a message describing what the user loses if access is denied.
        Return MyBase.AccessCheck(owner, ml_string(733, "You will not be able to view or modify any user names or passwords."), userInfo)
    End Function

    Protected Overrides Function GetSaveFailedMsg() As String
        Return ml_string(442, "User Info could not be saved")
    End Function

    ''' <summary>
    ''' Column 1 (access level) is a security column and column 0 (user name) is not.
    ''' </summary>
    Protected Overrides Function IsSecurityColumn(columnIndex As Integer) As Boolean
        Select Case columnIndex
            Case ListColumns.UserName
                Return False
            Case ListColumns.AccessLevel
                Return True
        End Select
    End Function

    Protected Overrides Function IsUserNameColumn(columnIndex As Integer) As Boolean
        Select Case columnIndex
            Case ListColumns.UserName
                Return True
            Case ListColumns.AccessLevel
                Return False
        End Select
    End Function

    Protected Overrides Function GetSettingKeysForItem(itemIndex As Integer) As String()
        Dim thisSecurity = _app.Security
        ' Same four-key order as one slice of GetSettingKeys, so SettingValues(0)–(3) are name,
        ' password, access level and expiration days.
        Dim itemKeys As String() = {thisSecurity.GetUserNameKey(itemIndex), thisSecurity.GetPasswordKey(itemIndex), thisSecurity.GetMaxAccessLevelKey(itemIndex), thisSecurity.GetExpirationDaysKey(itemIndex)}
        Return itemKeys
    End Function

    Protected Overrides Function GetSizeOfList() As Integer
        Return _app.Security.NumOfUsers
    End Function

    ''' <summary>
    ''' The user-name key serves as the identity of each list item.
    ''' </summary>
    Protected Overrides Function GetItemKey(itemIndex As Integer) As String
        Return _app.Security.GetUserNameKey(itemIndex)
    End Function

    ''' <summary>
    ''' Used to determine if the Expire column should be available in the UI.
    ''' </summary>
    Public Function IsExpirationDaysEnabled() As Boolean
        ' Delegates to _app.Security; this class keeps no setting of its own for it.
        Return _app.Security.IsExpirationDaysEnabled()
    End Function
End Class
