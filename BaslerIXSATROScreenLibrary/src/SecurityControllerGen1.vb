Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports Basler.TracerX

''' <summary>
''' Base for the security screen. Derived classes supply the four setting keys, and the screen
''' lists each level's password from the device, masking levels above the current login.
''' </summary>
Public MustInherit Class SecurityControllerGen1
  Inherits BaseSettingsController

#Region "Contructor"

  Protected Sub New()
  End Sub

#End Region

#Region "Field"

  'Private fields
  Private _view As SecurityViewGen1
  ''' <summary>
  ''' This is a Structure, so this field is a copy. Editing it changes nothing in _passwords until
  ''' SavePasswordInfo writes it back.
  ''' </summary>
  Private _selectedPassword As PasswordItem
  Private _passwords As New ArrayList
  Private _owner As ContainerControl

  'Timeout interval: 3 seconds
  Public Const TIMEOUT_USER_INFO_REQUEST As Integer = 3000
  ''' <summary>
  ''' This text marks a masked row. A real password can never equal it, because PASSWORD_REG_EX
  ''' rejects '*'.
  ''' </summary>
  Public Const HIDDEN_PASSWORD As String = "*****"
  ''' <summary>
  ''' Allows 1 to 16 ASCII letters or digits, so an empty password is rejected too. The error
  ''' message takes its limits from App.Security rather than from this pattern.
  ''' </summary>
  Public Const PASSWORD_REG_EX As String = "^[a-zA-Z0-9]{1,16}$"

  'for sorting list view
  Private _sortedColumnNo As Integer = -1
  Private _sortedOrder As SortOrder = SortOrder.None

#End Region

  Public Structure PasswordItem
    Public SecurityLevel As SecurityLevels
    Public Password As String

     Public Sub New(ByVal newSecurityLevel As SecurityLevels, ByVal newPassword As String)
        SecurityLevel = newSecurityLevel
        Password = newPassword
     End Sub
  End Structure

  ''' <summary>
  ''' These numbers are compared directly with the port's active access level in
  ''' AddPasswordToList. Changing a value changes which passwords are shown or masked.
  ''' </summary>
  Public Enum SecurityLevels
      Engineer = 7
      OEM = 6
      Settings = 4
      [Operator] = 3
      Read = 1
      None = 0
  End Enum

  ''' <summary>
  ''' _view is set before MyBase.Initialize, so it is already available if the base call raises
  ''' events handled here.
  ''' </summary>
  Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

      'Put a reference to the view in a more usable form
      _view = CType(View, SecurityViewGen1)

      'Set the title
      _view.uiTitle.Text = viewText

      'Call the base class version of this method.
      MyBase.Initialize(app, viewNameSuffix, viewText)

  End Sub

#Region "Security Control Events"

  Public Sub Close_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      _view.Close()
  End Sub

  Public Sub Users_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      'Exit if no users exist in the list
      If _view.uiPasswordLevels.SelectedItems.Count <= 0 Then
          Return
      End If

      ' The item is rebuilt from the row's text, so the level is parsed back from its display
      ' string.
      Dim lvItem As ListViewItem = _view.uiPasswordLevels.SelectedItems(0)
      _selectedPassword = GetInfoFromSelectedItem(lvItem)

      With _selectedPassword
          'Set display mnemonic (Read, Waveform, Operator, Settings, Engineeering/OEM) with the mnemonic for the security level of the user.
          _view.uiAccessLevel.Text = App.Security.convertEnumToString( .SecurityLevel)

          'Set password
          _view.uiPassword.Text = .Password

          'When password is masked then do not enabled save password, 
          'and set the password field to read only
          If (.Password = HIDDEN_PASSWORD) Then
              _view.uiPassword.ReadOnly = True
              _view.uiSavePassword.Enabled = False
          Else
              _view.uiPassword.ReadOnly = False
              _view.uiSavePassword.Enabled = True
          End If

          'Set text of the form 
          _view.Text = MLString.ml_string(4366, "Passwords")

      End With

      'Allow editing of user information
      _view.uiUserInfo.Enabled = True

  End Sub

  ''' <summary>
  ''' The level is taken from the access level text box, not from the row, and the edited copy
  ''' reaches _passwords only after the device accepts it.
  ''' </summary>
  Public Sub SaveUserInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    'Confirm that the password matches a regular expression for passwords
    If Not Regex.IsMatch(_view.uiPassword.Text.ToString, PASSWORD_REG_EX) Then
       Dim application As IApplication = App
       Dim message As String = String.Format(MLString.ml_string(4367, "Passwords must be between {0} and {1} English alphanumeric characters"), application.Security.PasswordMin, application.Security.PasswordMax)
       MessageBox.Show(_view, message, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
       Exit Sub
    End If

    'Saving password to list
    _selectedPassword.SecurityLevel = App.Security.convertStringToEnum(_view.uiAccessLevel.Text)
    _selectedPassword.Password = _view.uiPassword.Text

    'Saving new user info to device
    If Not RequestUserInfoChange() Then
      MessageBox.Show(MLString.ml_string(4368, "User Info could not be saved"), MLString.ml_string(4369, "Password Could Not Be Saved"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End If

    'Update new user info in user list
    UpdateListViewFromPasswordList()

  End Sub

  Public Sub Users_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
    'Sort List View on a selected column
    SortListView(e.Column)
  End Sub

#End Region

#Region "Security Control Methods"

  ''' <summary>
  ''' Reads happen inside the modal wait form. ShowDialog does not return until
  ''' DownloadPasswordsDelegate calls closeFormDelegate, so the list view is filled only after all
  ''' reads end.
  ''' </summary>
  Private Sub SecurityController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls

    'use wait form to read users info off device
    Dim waitFrm As WaitView = New WaitView()

    'set owner so that message box can display on top
    _owner = waitFrm

    waitFrm.Initialize(MLString.ml_string(4372, "Reading Passwords, Please Wait..."), MLString.ml_string(4373, "Reading Passwords"), _
                       MLString.ml_string(487, "(Please Wait...)"), False, 100, 1, True, _
                      AddressOf DownloadPasswordsDelegate, Nothing, False)

    waitFrm.ShowDialog(App.MainView)
    ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
    waitFrm.Dispose()

    'initialize controls
    InitControls()

    'initialize view
    InitPasswordListView()

    'update view
    UpdateListViewFromPasswordList()

    _view.uiUserDescription.Visible = False
    _view.uiSavePassword.Enabled = False

  End Sub

  ''' <summary>
  ''' The access check runs before the reads because AddPasswordToList decides masking from the
  ''' access level that results. A failed check is reported, but the list is still built at
  ''' whatever access is active.
  ''' </summary>
  Private Sub DownloadPasswordsDelegate(ByVal closeFormDelegate As WaitView.CloseFormDelegate, _
                                          ByVal view As IStatusView, ByVal state As Object)

    Try

      'fetch users info from device
      If Not AccessCheck() Then
        CustomMessageBoxController.ShowMessage(_owner, MLString.ml_string(4370, "Failed to access passwords"), "", _
                                              MLString.ml_string(4371, "Access Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
      End If

      'Add users info into array list
      AddPasswordsToList()

    Catch ex As Exception
      Log.Error(ex)

    Finally
      ' This runs even when an exception occurs. Without it the wait form would stay open and
      ' ShowDialog would never return.
      closeFormDelegate()

    End Try

  End Sub

  Private Sub InitControls()
    _view.uiUserInfo.Enabled = False
    _view.uiAccessLevel.Text = ""
    _view.uiPassword.Text = ""
  End Sub

  Private Sub InitPasswordListView()
    With _view.uiPasswordLevels

      .BeginUpdate()
      .Columns.Clear()

      .Columns.Add(MLString.ml_string(4364, "Access Level"), 150, HorizontalAlignment.Left)
      .Columns.Add(MLString.ml_string(108, "Password"), 150, HorizontalAlignment.Center)

      .View = System.Windows.Forms.View.Details
      .LabelEdit = False
      .AllowColumnReorder = True
      .CheckBoxes = False
      .FullRowSelect = True
      .GridLines = False
      .HeaderStyle = ColumnHeaderStyle.Clickable

      .EndUpdate()

    End With

  End Sub

  ''' <summary>
  ''' Real-time polling is paused around the reads and its previous state is restored afterward,
  ''' not simply turned off.
  ''' </summary>
  Private Sub AddPasswordsToList()
    Dim ret As Boolean = True
    Dim pause As Boolean = App.ServiceManager.PauseRealTimeService

    App.ServiceManager.PauseRealTimeService = True

    'Clear the existing list of passwords.
    _passwords.Clear()

    'Start with engineer, because we get the lower level passwords if you 
    'don't have admin access, and admin requests all levels in case you 
    'request all of the passwords.
    ret = AddPasswordToList(SecurityLevels.Engineer, EngineerPassword, _passwords)
    If ret Then
      ret = ret And AddPasswordToList(SecurityLevels.OEM, OEMPassword, _passwords)
    End If

    ' Settings and Operator are read only when the derived class gives a key for them. Each
    ' later read runs only if every earlier read succeeded.
    If ret AndAlso SettingsPassword IsNot Nothing Then
      ret = ret And AddPasswordToList(SecurityLevels.Settings, SettingsPassword, _passwords)
    End If
    If ret AndAlso OperatorPassword IsNot Nothing Then
      ret = ret And AddPasswordToList(SecurityLevels.Operator, OperatorPassword, _passwords)
    End If

    If ret Then
    Else
      CustomMessageBoxController.ShowMessage(_owner, MLString.ml_string(4374, "Failed to read passwords from device"), "", _
                                                 "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
    End If

    App.ServiceManager.PauseRealTimeService = pause

  End Sub

  ''' <summary>
  ''' Returns False only when a device read fails, returns an error, or throws. A level above the
  ''' active access is not a failure: Engineer is left out of the list entirely, and the other
  ''' levels get the masked placeholder.
  ''' </summary>
  Private Function AddPasswordToList(ByVal accesslevel As SecurityLevels, ByVal key As String, ByRef list As ArrayList) As Boolean
    Dim ret As Boolean = True
    Try

      Dim password As PasswordItem
      'see if we have the access rights for this password 
      If CInt(App.Security.Port.ActiveAccess) >= accesslevel Then
        Dim settingName As String = App.GetSettingName(key)
        ' When connected, the password is read from the device with a 10000 ms timeout and
        ' cached with SaveSetting. When offline, the cached setting value is shown instead.
        If App.IsConnected Then
          'read password off device
          Dim dd As New Basler.IXSATRO.Communications.SendDataEventArgs.DeviceData("", key, App.GetSettingDataType(key))
          Dim request As New Communications.RequestParameters(String.Format("Reading {0} Password", accesslevel), dd, 10000, True)
          Dim args As RequestEventArgs = App.ServiceManager.GetNewRequestArgs(request, True)
          With args

            If CType(App.ServiceManager.Protocol, BaseBEProtocol).RequestReadKey(args, False, True) Then

              If .Request.ResponseHadError Then
                ' Returns before list.Add, so a failed level gets no row.
                Return False
              End If

              Dim devPassword As String = .Request.GetKVP(0).Value
              password = New PasswordItem(accesslevel, devPassword)
              App.SaveSetting(settingName, devPassword)
            Else
              Return False
            End If
          End With
        Else
          Dim devPassword As String = App.GetSettingValue(settingName)
          password = New PasswordItem(accesslevel, devPassword)
        End If
      Else
        'hidden password for lower level passwords
        If accesslevel <> SecurityLevels.Engineer Then
          password = New PasswordItem(accesslevel, HIDDEN_PASSWORD)
        Else
          Return ret
        End If
      End If
      'add users to array list
      list.Add(password)

    Catch ex As Exception
      Log.Error(ex)
      ret = False
    End Try

    Return ret

  End Function

  Private Sub UpdateListViewFromPasswordList()

    Dim lvUsers As ListView = _view.uiPasswordLevels
    lvUsers.BeginUpdate()
    lvUsers.Items.Clear()

    If _passwords IsNot Nothing AndAlso _passwords.Count > 0 Then
      For Each item As PasswordItem In _passwords
        ' GetInfoFromSelectedItem reads these by SubItems index: 0 is the level text and 1 is
        ' the password. AllowColumnReorder changes only the display order, not these indexes.
        Dim lvItem As New ListViewItem(New String() {App.Security.ConvertEnumToString(item.SecurityLevel), item.Password})
        lvUsers.Items.Add(lvItem)
      Next
    End If

    lvUsers.Sorting = SortOrder.Ascending
    lvUsers.Sort()

    'Show first user in the list
    If lvUsers.Items.Count > 0 Then
      lvUsers.Items(0).EnsureVisible()
    End If

    lvUsers.EndUpdate()

  End Sub

  ''' <summary>
  ''' Repeats until the user answers Yes to continuing at the granted level. Access is reset to
  ''' Read before each prompt so that a fresh login is always requested, with OEM as the target
  ''' level. The result of the last prompt is returned.
  ''' </summary>
  Private Function AccessCheck() As Boolean

    Dim ret As Boolean = True
    Dim result As DialogResult = _
                      System.Windows.Forms.DialogResult.No
    Dim showMessageBox As Boolean = False
    Dim pause As Boolean

    pause = App.ServiceManager.PauseRealTimeService
    App.ServiceManager.PauseRealTimeService = True

    Do While result = System.Windows.Forms.DialogResult.No
      'Set current user to minimum access for promptUntilRequiredAccess
      App.Security.Port.ActiveAccess = ISecurity.AccessLevels.Read
      ret = App.Security.PromptUntilRequiredAccess(ISecurity.AccessLevels.OEM, _
                                                     MLString.ml_string(4187, "Log in"), _owner, showMessageBox, Nothing, Nothing)
      Dim level As String = App.Security.convertEnumToString(App.Security.Port.ActiveAccess)

      result = CustomMessageBoxController.ShowMessage(_owner, _
           String.Format(MLString.ml_string(4375, "You are currently logged in with {0} access.  You will be able to view and modify all passwords with equal or lesser access levels."), level) & vbCrLf _
           & MLString.ml_string(4376, "Do you want to proceed with this current log in access?"), "", String.Format(MLString.ml_string(4180, "{0} Access Granted"), level), _
          MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, False, True)

      'Display the mesage box
      showMessageBox = True


    Loop


    App.ServiceManager.PauseRealTimeService = pause

    Return ret

  End Function

  Private Function GetInfoFromSelectedItem(ByVal selectedItem As ListViewItem) As PasswordItem

    Dim item As PasswordItem = New PasswordItem()

    item.SecurityLevel = App.Security.ConvertStringToEnum(selectedItem.SubItems(0).Text)
    item.Password = selectedItem.SubItems(1).Text

    Return item

  End Function

  Private Function RequestUserInfoChange() As Boolean

    Dim success As Boolean
    With _selectedPassword
      Dim passwordKey As String = String.Empty
      Select Case .SecurityLevel
        Case SecurityLevels.Engineer
          passwordKey = EngineerPassword
        Case SecurityLevels.OEM
          passwordKey = OEMPassword
        Case SecurityLevels.Settings
          passwordKey = SettingsPassword
        Case SecurityLevels.Operator
          passwordKey = OperatorPassword
      End Select
      ' Only on success is the edited copy written back into _passwords.
      success = SaveAndSendDataToDevice(.Password, passwordKey, True, False)
    End With
    If success Then
      SavePasswordInfo()
    End If
    Return success

  End Function

  Private Sub SavePasswordInfo()

    ' Replaces every entry with the same level as the edited copy. Entries are values, so
    ' assigning by index is the only way to update them.
    For i As Integer = 0 To _passwords.Count - 1
      If CType(_passwords(i), PasswordItem).SecurityLevel = _selectedPassword.SecurityLevel Then
        _passwords(i) = _selectedPassword
      End If
    Next

  End Sub

  Public MustOverride ReadOnly Property OEMPassword As String
  Public MustOverride ReadOnly Property EngineerPassword As String
  Public MustOverride ReadOnly Property SettingsPassword As String
  Public MustOverride ReadOnly Property OperatorPassword As String

  ''' <summary>
  ''' Clicking the same column again flips between ascending and descending. A different column
  ''' always starts ascending. Column 0 uses SecurityLevelComparer; every other column is compared
  ''' as strings.
  ''' </summary>
  Private Sub SortListView(ByVal columnIndex As Integer)
    Dim lvSort As ListView = _view.uiPasswordLevels

    'Goal : Sorting a ListView Column on a recurring click. Use ListViewItemComparer to implement
    '       sorting. ListViewItemComparer sorting is define in the ListViewItemComparer class.
    '       SortOrder values are: ‘Ascending’, ‘Descending’ or ‘None’.

    ' First turn off redraw of list by calling the BeginUpdate function.
    lvSort.BeginUpdate()

    ' ListViewItemSorter = Specify the comparer to used to sort the items in ListView.
    lvSort.ListViewItemSorter = Nothing

    'Perform sorting
    If _sortedColumnNo <> columnIndex Then
      ' Initialize the column if clicked a new one.
      _sortedColumnNo = columnIndex

      ' Reset the sort order.
      _sortedOrder = SortOrder.None
    End If

    Select Case columnIndex
      Case 0
        ' Toggle Column0 sort order based on SortOrder.Ascending or SortOrder.Descending rotation.
        Select Case _sortedOrder
          Case SortOrder.Ascending
            ' Sort column based on SortOrder.Descending
            lvSort.ListViewItemSorter = New SecurityLevelComparer(App.Security, columnIndex, SortOrder.Descending)
            'Apply sorting and rebuild the list
            lvSort.Sort()
            ' Use SortOrder enumeration type to toggle ListView SortOrder. 
            _sortedOrder = SortOrder.Descending

          Case SortOrder.None, SortOrder.Descending
            ' Sort column based on SortOrder.Ascending
            lvSort.ListViewItemSorter = New SecurityLevelComparer(App.Security, columnIndex, SortOrder.Ascending)
            'Apply sorting and rebuild the list 
            lvSort.Sort()
            '  Use SortOrder enumeration type to toggle ListView SortOrder. 
            _sortedOrder = SortOrder.Ascending

        End Select
      Case Else
        ' Toggle column2 to show sort order based on SortOrder.Ascending or SortOrder.Descending rotation.
        Select Case _sortedOrder
          Case SortOrder.Ascending
            ' Sort column based on SortOrder.Descending
            lvSort.ListViewItemSorter = New ListViewItemComparer(columnIndex, SortOrder.Descending, ListViewItemComparer.SortType.STRING)
            'Apply sorting and rebuild the list
            lvSort.Sort()
            ' Use SortOrder enumeration type to toggle ListView SortOrder. 
            _sortedOrder = SortOrder.Descending

          Case SortOrder.None, SortOrder.Descending
            ' Sort column based on SortOrder.Ascending
            lvSort.ListViewItemSorter = New ListViewItemComparer(columnIndex, SortOrder.Ascending, ListViewItemComparer.SortType.STRING)
            'Apply sorting and rebuild the list
            lvSort.Sort()
            ' Use SortOrder enumeration type to toggle ListView SortOrder. 
            _sortedOrder = SortOrder.Ascending

        End Select
    End Select

    ' The EndUpdate method re-enables redrawing of the list.
    lvSort.EndUpdate()

  End Sub

#End Region

End Class
