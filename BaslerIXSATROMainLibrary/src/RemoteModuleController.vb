' Runs a dialog that lists remote modules by serial number, module type and location, and lets the
' user add, modify and delete entries when the device is offline. When online, the same dialog is
' read-only and shows each module's status and firmware version. Initialize must be called after
' New: it builds the collection, creates the view, wires it to this controller and shows it
' modally. When online, Initialize also loads a second, offline collection and compares it with
' the device's modules; if they differ, or the comparison throws, it opens a matching dialog
' first. Selection handlers fill _selectedRemoteModule from the clicked row, and the modify
' handler depends on it.
Option Explicit On
Option Strict On

#Region " Imports "

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Reflection
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes
Imports System.IO.Ports

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

#End Region

Public Class RemoteModuleController
#Region "Constants"
    Public Const TIMEOUT_USER_INFO_REQUEST As Integer = 3000
#End Region

    ' view and data model
    Private _view As RemoteModuleView

    ''' <summary>
    ''' Passed to every RemoteModuleCollection this controller builds.
    ''' </summary>
    Private _app As IApplication
    ''' <summary>
    ''' Keyed by serial number and built with the controller's online flag; it feeds the main list
    ''' view and is what add, delete and modify change.
    ''' </summary>
    Private _remoteModuleList As RemoteModuleCollection
    ''' <summary>
    ''' Built only on the online path of Initialize, always with isOnline False. It is compared
    ''' against _remoteModuleList and then used by the matching dialog and UpdateMatchedItems.
    ''' </summary>
    Private _remoteModuleOffline As RemoteModuleCollection

    ''' <summary>
    ''' Rebuilt from the selected row's text, so its Location holds the decimal text shown in the
    ''' list view, not the hex text stored in the collection.
    ''' </summary>
    Private _selectedRemoteModule As RemoteModuleCollection.RemoteModuleConfig
    ''' <summary>
    ''' Fixed at construction. It decides which controls are editable, and it removes the
    ''' module-type filter applied to the list view.
    ''' </summary>
    Private _isOnline As Boolean

    ''' <summary>
    ''' Created anew by each MatchModules call and closed by ModuleMatchDone.
    ''' </summary>
    Private _moduleSelect As RemoteModulesMatch

#Region " Public Properties "

    Public ReadOnly Property View() As RemoteModuleView
        Get
            ' Nothing until Initialize has run.
            Return _view
        End Get
    End Property

#End Region

#Region " Public Functions "

    ''' <summary>
    ''' Add RemoteModule to the collection. 
    ''' </summary>
    ''' <param name="sn"></param>
    ''' <param name="type"></param>
    ''' <param name="location"></param>
    ''' <remarks></remarks>
    Public Sub AddRemoteModule(ByVal sn As String, ByVal type As String, ByVal location As String)
        ' Serial numbers are the collection keys, so a repeated serial is rejected before anything
        ' is changed.
        If Not _remoteModuleList.ContainsKey(sn) Then
            ' An empty old location means that any existing module at the entered location counts
            ' as a clash.
            If isLocationExists(location, "") Then
                Throw New Exception(MLString.ml_string(543, "Location Already Exists for another item in the collection"))
            End If
            ' The display text of the type is turned back into the enum name: spaces become
            ' underscores, then "_-_" becomes "__". For example, "A - B" becomes "A_-_B" and then
            ' "A__B". The location is stored as hex text of a UINT16, and the current Count is
            ' passed as the new entry's index.
            _remoteModuleList.Add(sn, _remoteModuleList.GetRemoteModuleType(type.Replace(" ", "_").Replace("_-_", "__")), BinaryUtils.ConvertAsciiToHex(location, DeviceDataType.UINT16, True), _remoteModuleList.Count, False, False)
            ' Two added modules is the limit, and it is also checked in IsDetailsValid and
            ' AddModifyEnableCheck.
            If _remoteModuleList.RemoteModulesAdded = 2 Then
                _view.uiAdd.Enabled = False
            End If
            UpdateListViewFromRemoteModuleList()
        Else
            Throw New Exception(MLString.ml_string(544, "Serial Number Already Exists in the collection"))
        End If
        ' Runs only when no exception was raised. It empties the detail fields and disables all
        ' three buttons, so the user must select a row again.
        ClearDetails()
    End Sub

    ''' <summary>
    ''' Delete RemoteModule from collection.
    ''' </summary>
    ''' <param name="serialNo"></param>
    ''' <remarks></remarks>
    Public Sub DeleteRemoteModule(ByVal serialNo As String)
        ' A False result from Remove raises an exception, so the refresh and clear below run only
        ' after a successful removal.
        If _remoteModuleList.Remove(serialNo) Then
        Else
            Throw New Exception(MLString.ml_string(544, "Serial Number Already Exists in the collection"))
        End If
        UpdateListViewFromRemoteModuleList()
        ClearDetails()

    End Sub

#End Region

#Region " Event handler Common "

    ''' <summary>
    ''' Modify the RemoteModule Config from the fields already defined.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Friend Sub ModifySelectedItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Modify is carried out as a remove followed by an add, keyed by the old serial number, so
        ' the serial number itself can be changed.
        If _remoteModuleList.ContainsKey(_selectedRemoteModule.SerialNumber) Then
            ' The check returns False for every module when the entered text equals the old
            ' location text. Example: the selected module is at 5; keeping "5" passes, but
            ' changing to "7" while another module sits at 7 throws.
            If isLocationExists(_view.uiLocation.Text.Trim(), _selectedRemoteModule.Location) Then
                Throw New Exception(MLString.ml_string(545, "Location Exists for another Module"))
            End If
            ' The old entry goes first so that AddRemoteModule's duplicate-serial and location
            ' checks do not match the module being edited.
            If _remoteModuleList.Remove(_selectedRemoteModule.SerialNumber) Then
                Try
                    AddRemoteModule(_view.uiSerialNumber.Text.Trim(), _view.uiModuleType.Text, _view.uiLocation.Text.Trim())
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                Throw New Exception(MLString.ml_string(546, "Old Serial Number cannot be Removed from the Collection"))
            End If
        Else
            Throw New Exception(MLString.ml_string(547, "Old Serial Number Selected does not Exists in the Collection"))
        End If
        ' ClearDetails also runs at the end of AddRemoteModule.
        ClearDetails()

    End Sub

    ''' <summary>
    ''' Close the view. (RemoteModulesConfig)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Friend Sub Close_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The current list is handed to SaveRemoteModuleConfigToSettings before the form closes.
        _remoteModuleList.SaveRemoteModuleConfigToSettings(_remoteModuleList)
        _view.Close()
    End Sub

    ''' <summary>
    ''' Called when the matching dialog is finished.
    ''' </summary>
    Friend Sub ModuleMatchDone(ByVal sender As Object, ByVal e As EventArgs)
        ' The offline collection is passed to the save only when it has entries. Either way the
        ' matching dialog is closed.
        If _remoteModuleOffline.Count > 0 Then
            _remoteModuleList.SaveRemoteModuleConfigToSettings(_remoteModuleOffline)
        End If
        _moduleSelect.Close()
    End Sub

    ''' <summary>
    ''' Updates the Selected Item Info to the controls.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Friend Sub UpdateSelectedItemInfo_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim selectedItem As ListViewItem
        ' With no row selected, the detail fields are cleared and nothing else changes.
        If _view.uiRemoteModules.SelectedIndices.Count <= 0 Then
            ClearDetails()
            Return
        Else
            selectedItem = _view.uiRemoteModules.SelectedItems(0)
        End If
        ' The rest of this handler and ModifySelectedItem_Click both read this value.
        _selectedRemoteModule = GetRemoteModuleConfigFromSelectedItem(selectedItem)
        With _selectedRemoteModule
            _view.uiSerialNumber.Text = .SerialNumber
            _view.uiLocation.Text = .Location
            ' Offline, the combo entry is picked by comparing its text with the enum name in
            ' display form. The loop does not stop at a hit, and index 0 ("Select") never matches
            ' an enum name.
            If Not _isOnline Then
                For i As Integer = 0 To _view.uiModuleType.Items.Count - 1
                    If CStr(_view.uiModuleType.Items.Item(i)) = ([Enum].GetName(GetType(RemoteModuleCollection.RemoteModuleType), .Type)).Replace("_", " ").Replace("  ", " - ") Then
                        _view.uiModuleType.SelectedIndex = i
                    End If
                Next
            Else
                ' Online, the combo is hidden, so the type is shown in a separate read-only
                ' control.
                _view.uiModuleTypeOnline.Text = ([Enum].GetName(GetType(RemoteModuleCollection.RemoteModuleType), .Type)).Replace("_", " ").Replace("  ", " - ")
            End If
        End With
        If _isOnline Then
            _view.uiRemoteModuleConfigDescription.WordWrap = True
            _view.uiRemoteModuleConfigDescription.Enabled = True
            _view.uiRemoteModuleConfigDescription.Visible = True
            ' The status and the firmware version are both looked up in the collection by the
            ' selected serial number.
            _view.uiRemoteModuleConfigDescription.Text = String.Format(MLString.ml_string(548, "Status of {0} : {1}"), _selectedRemoteModule.SerialNumber, _remoteModuleList.GetRemoteModuleStatus(_selectedRemoteModule.SerialNumber)) & Environment.NewLine
            _view.uiRemoteModuleConfigDescription.AppendText(String.Format(MLString.ml_string(549, "Firmware Version : {0}"), _remoteModuleList.GetRemoteModuleSoftwareVersion(_selectedRemoteModule.SerialNumber)))
        End If

    End Sub

    ''' <summary>
    ''' Sort the Remote Modules List based on location. In both Serial Number and Location columns.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Friend Sub RemoteModules_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
        ' Sorting is skipped on an empty list. Otherwise the clicked column is sorted ascending,
        ' with the text compared as strings by ListViewItemComparer.
        If _view.uiRemoteModules.Items.Count > 0 Then
            ' column clicked, sort listview items
            _view.uiRemoteModules.ListViewItemSorter = New ListViewItemComparer(e.Column,
                SortOrder.Ascending, ListViewItemComparer.SortType.String)
            _view.uiRemoteModules.Sort()
        End If
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Constructor. Must pass the App object in.
    ''' </summary>
    ''' <param name="app">The application object that is passed in.</param>
    ''' <param name="isOnline">Sets if the device connected is online or offline. Setting by the controller creator and used by the view uses the remote module collection object for appropriate actions. </param>
    ''' <remarks></remarks>
    Public Sub New(ByVal app As IApplication, ByVal isOnline As Boolean)
        ' Save the app object for later use.
        _app = app
        ' Read later by Initialize when it builds the collection and sets up the controls.
        _isOnline = isOnline
    End Sub

    ''' <summary>
    ''' Creates the view, hooks up the view's events,
    ''' and displays the view.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize()

        ' Load data into the view
        _remoteModuleList = New RemoteModuleCollection(_app, _isOnline)

        If _remoteModuleList.Count >= 0 Then
            ' Show the view
            _view = New RemoteModuleView()

            ' The view is wired to this controller before any of its controls are set up.
            _view.Initialize(Me)
            ' Online, all editing is disabled and the type combo is replaced by the read-only type
            ' field.
            If _isOnline Then
                _view.uiAdd.Enabled = False
                _view.uiDelete.Enabled = False
                _view.uiModify.Enabled = False
                _view.uiLocation.ReadOnly = True
                _view.uiModuleType.Enabled = False
                _view.uiSerialNumber.ReadOnly = True
                _view.uiModuleType.Visible = False
                _view.uiModuleTypeOnline.Visible = True
            Else
                _view.uiAdd.Enabled = True
                _view.uiDelete.Enabled = True
                ' Modify stays off until a row is selected and the entries are valid;
                ' AddModifyEnableCheck decides this.
                _view.uiModify.Enabled = False
                _view.uiLocation.ReadOnly = False
                _view.uiModuleType.Enabled = True
                _view.uiSerialNumber.ReadOnly = False
                _view.uiModuleType.Visible = True
                _view.uiModuleTypeOnline.Visible = False
            End If
            ' The combo must be filled first, because InitRemoteModuleControls sets SelectedIndex
            ' 0, which needs at least the "Select" item.
            InitRemoteModuleControls()
            InitRemoteModuleListView()
            If _isOnline Then
                Try
                    ' Loaded the same way an offline session would load it, so the two module sets
                    ' can be compared.
                    _remoteModuleOffline = New RemoteModuleCollection(_app, False)
                    If Not RemoteModuleCollection.CompareToNewSettings(_remoteModuleList, _remoteModuleOffline) Then
                        CustomMessageBoxController.ShowMessage(_view, MLString.ml_string(550, "Remote Modules Not Matching"), MLString.ml_string(551, "Remote Modules connected to the device and the Remote Modules created Offline is not Matching."),
                                                                MLString.ml_string(263, "Remote Modules"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, True, True)
                        ' MatchModules shows its dialog modally, so the main view appears only
                        ' after that dialog closes.
                        MatchModules()
                    End If
                Catch ex As Exception
                    CustomMessageBoxController.ShowMessage(_view, MLString.ml_string(550, "Remote Modules Not Matching"), ex.Message, MLString.ml_string(263, "Remote Modules"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, True, True)
                    ' A failure while loading or comparing is reported with its own message and
                    ' also leads to the matching dialog.
                    MatchModules()
                End Try
            End If
            ' Blocks until the view is closed, which Close_Click does after saving.
            _view.ShowDialog()
        Else
            CustomMessageBoxController.ShowMessage(_view, MLString.ml_string(552, "No Remote Modules detected."), MLString.ml_string(553, "Check the device for any remote modules connected to it and reboot the device."), MLString.ml_string(263, "Remote Modules"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, True, True)
        End If


    End Sub

    ''' <summary>
    ''' Checks if the data from the details are right to add new remote module
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddModifyEnableCheck() As Boolean

        ' Both sides of And are evaluated. All buttons are disabled online or when any detail
        ' field is empty.
        If ValidUserEntry() And Not _isOnline Then
            ' Add is only switched on here. Once the limit is reached it keeps whatever state it
            ' already had.
            If _remoteModuleList.RemoteModulesAdded < 2 Then
                _view.uiAdd.Enabled = True
            End If
            ' Modify and Delete need a selected row as well as valid entries.
            If _view.uiRemoteModules.SelectedItems.Count > 0 Then
                _view.uiModify.Enabled = True
                _view.uiDelete.Enabled = True
            Else
                _view.uiModify.Enabled = False
                _view.uiDelete.Enabled = False
            End If
        Else
            _view.uiModify.Enabled = False
            _view.uiDelete.Enabled = False
            _view.uiAdd.Enabled = False
        End If
    End Function

    ''' <summary>
    ''' Validate before adding/Modifying remote modules.
    ''' Also can be used by other view classes to validate.
    ''' </summary>
    ''' <param name="isAdding"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsDetailsValid(ByVal isAdding As Boolean) As Boolean
        Dim location, sN As String
        Dim intValue As Integer = 0

        location = _view.uiLocation.Text.Trim
        sN = _view.uiSerialNumber.Text.Trim
        ' Only the adding case is subject to the two-module limit.
        If isAdding And _remoteModuleList.RemoteModulesAdded = 2 Then
            Throw New Exception(MLString.ml_string(554, "Maximum Number of Remote modules is reached. No more Remote Modules can be added"))
        End If
        Try
            ' Text that cannot be converted makes CInt throw. That exception, and the bare one
            ' thrown for an out-of-range value, both turn into the same invalid-location message.
            ' Example: "0" and "254" fail, "253" passes.
            intValue = CInt(location)
            If intValue > 253 Or intValue < 1 Then
                Throw New Exception
            End If

        Catch ex As Exception
            Throw New Exception(MLString.ml_string(555, "Specified Location for Remote Module is Invalid"))
        End Try
        Try
            ' A valid serial number is 9 characters long, starts with "H", and ends in 8
            ' characters that CInt accepts. Example: "H12345678" passes, while "X12345678" and
            ' "H1234567" fail.
            If sN.Length <> 9 Then Throw New Exception
            If sN.Substring(0, 1) <> "H" Then Throw New Exception
            intValue = CInt(sN.Substring(1, sN.Length - 1))
        Catch ex As Exception
            Throw New Exception(MLString.ml_string(556, "Specified Serial Number for Remote Module is Invalid"))
        End Try
        ' Every failure throws, so a call that returns always returns True.
        Return True
    End Function


#End Region 'Public Methods

#Region " Private Methods "

    ''' <summary>
    ''' Initialize the controls of the RemoteModuleConfig form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitRemoteModuleControls()
        'Init Remote Module Configuration Controls
        _view.uiRemoteModuleConfigDescription.Enabled = False
        ' The combo must have items before SelectedIndex 0 is set on the next line.
        InitRemoteModuleConfigComboBoxes()
        _view.uiModuleType.SelectedIndex = 0
        ' Online, the buttons were already disabled by Initialize.
        If Not _isOnline Then AddModifyEnableCheck()

    End Sub

    ''' <summary>
    ''' ComboBoxes initialize in the RemoteModuleConfig form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitRemoteModuleConfigComboBoxes()

        Dim model As Type = GetType(RemoteModuleCollection.RemoteModuleType)
        'ComboBox List Initialization
        _view.uiModuleType.Items.Clear()
        ' Index 0 is a placeholder; ValidUserEntry and ClearDetails both treat index 0 as "no type
        ' chosen".
        _view.uiModuleType.Items.Add(MLString.ml_string(557, "Select"))
        For Each s In [Enum].GetNames(model)
            ' Only types whose numeric enum value is below 4 are offered for manual entry.
            If CInt(_remoteModuleList.GetRemoteModuleType(s)) < 4 Then
                ' The display form reverses the parsing in AddRemoteModule. Example: "A__B"
                ' becomes "A  B", then "A - B".
                _view.uiModuleType.Items.Add(s.Replace("_", " ").Replace("  ", " - "))
            End If
        Next
    End Sub


    ''' <summary>
    ''' Init the Listview which shows the device RemoteModule List
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitRemoteModuleListView()

        With _view.uiRemoteModules
            ' ListView initialization
            .BeginUpdate()
            .Columns.Clear()

            ' A width of -2 sizes each column to fit its header text.
            .Columns.Add(MLString.ml_string(267, "Serial Number"), -2, HorizontalAlignment.Left)
            .Columns.Add(MLString.ml_string(269, "Module Type"), -2, HorizontalAlignment.Center)
            .Columns.Add(MLString.ml_string(268, "Location"), -2, HorizontalAlignment.Left)

            .View = System.Windows.Forms.View.Details
            .LabelEdit = False
            .AllowColumnReorder = True
            .CheckBoxes = False
            .FullRowSelect = True
            .GridLines = False
            ' The clickable headers trigger the column-sort handler.
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .EndUpdate()
        End With

        UpdateListViewFromRemoteModuleList()


    End Sub

    ''' <summary>
    ''' Refreshes the list view from the remote module list.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateListViewFromRemoteModuleList()

        Dim listItem As ListViewItem
        Dim de As DictionaryEntry
        Dim key As String
        With _view.uiRemoteModules
            .BeginUpdate()
            .Items.Clear()

            ' A missing or empty collection leaves the list empty, but it is still sorted and
            ' EndUpdate still runs.
            If Not _remoteModuleList Is Nothing AndAlso _remoteModuleList.Count > 0 Then
                Dim enumerator As IDictionaryEnumerator

                enumerator = _remoteModuleList.GetEnumerator()
                While enumerator.MoveNext
                    de = CType(enumerator.Current, DictionaryEntry)
                    key = CStr(de.Key)
                    ' Offline, types at or above BSL_TEMP_NO_LCD_NO_ANALOG are hidden; online,
                    ' every module is listed.
                    If _remoteModuleList.Item(key).Type < RemoteModuleCollection.RemoteModuleType.BSL_TEMP_NO_LCD_NO_ANALOG Or _isOnline Then
                        listItem = New ListViewItem(_remoteModuleList.Item(key).SerialNumber)
                        listItem.SubItems.Add(_remoteModuleList.Item(key).Type.ToString.Replace("_", " ").Replace("  ", " - "))
                        ' Locations are stored as hex text and shown in decimal, which is the form
                        ' later read back from the row.
                        listItem.SubItems.Add((BinaryUtils.HexToInt32(_remoteModuleList.Item(key).Location)).ToString)

                        .Items.Add(listItem)
                        listItem = Nothing
                    End If
                End While
            End If

            ' sort the remote modules alphabetically initially
            .Sorting = SortOrder.Ascending
            ' The rows are re-sorted ascending after every refresh.
            .Sort()
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Checks if locationExists in the RemoteModuleList. Return True if the location already exists.
    ''' </summary>
    ''' <param name="location"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isLocationExists(ByVal location As String, Optional ByVal oldLocation As String = "") As Boolean

        Dim remoteModule As RemoteModuleCollection.RemoteModuleConfig
        For Each remoteModule In _remoteModuleList.RemoteModuleList
            ' Each stored hex location is turned into an integer and compared with the entered
            ' text parsed as a decimal number. The comparison is skipped entirely when the entered
            ' text equals oldLocation.
            If BinaryUtils.HexToInt32(remoteModule.Location) = Convert.ToInt32(location) And location <> oldLocation Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Creates _selectedRemoteModule from the SelectedItem
    ''' </summary>
    ''' <param name="selectedItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRemoteModuleConfigFromSelectedItem(ByVal selectedItem As ListViewItem) As RemoteModuleCollection.RemoteModuleConfig
        ' The config is built from the row's text alone, so it holds the displayed values, not the
        ' stored entry.
        Dim RemoteModuleItem As New RemoteModuleCollection.RemoteModuleConfig
        With RemoteModuleItem
            .SerialNumber = selectedItem.SubItems.Item(0).Text
            .Location = selectedItem.SubItems.Item(2).Text
            ' Same reverse mapping as in AddRemoteModule: "A - B" becomes "A__B".
            .Type = _remoteModuleList.GetRemoteModuleType(selectedItem.SubItems.Item(1).Text.Replace(" ", "_").Replace("_-_", "__"))
        End With
        Return RemoteModuleItem

    End Function

    ''' <summary>
    ''' Checks that a serial number, a location and a module type have been entered.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidUserEntry() As Boolean
        ' The text is checked without trimming, so whitespace passes here and is only rejected
        ' later by IsDetailsValid.
        If _view.uiSerialNumber.Text = "" Then Return False

        If _view.uiLocation.Text = "" Then Return False

        ' Index 0 is the "Select" placeholder.
        If _view.uiModuleType.SelectedIndex = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Clears the Details of Remote Module under the Remote modules in Communications Center.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearDetails()

        ' Resets the combo to the "Select" placeholder.
        _view.uiModuleType.SelectedIndex = 0
        _view.uiLocation.Text = ""
        _view.uiSerialNumber.Text = ""
        _view.uiAdd.Enabled = False
        _view.uiModify.Enabled = False
        _view.uiDelete.Enabled = False
        _view.uiModuleTypeOnline.Text = ""
        _view.uiRemoteModuleConfigDescription.Text = ""

    End Sub

#Region "Remote Module Match"

    ''' <summary>
    ''' Matches the remote module offline and online, if different. Sets the ModuleMatching Form after importing total number of modules under each version (online and offline). 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MatchModules()

        _moduleSelect = New RemoteModulesMatch(Me)
        Dim offCount As Integer = 0
        ' Holds the serial numbers found in both collections with equal Type and Location. These
        ' are left out of both sides of the matching dialog.
        Dim matchedItems As New ArrayList

        'Init The Buttons
        ClearModuleSelect()

        'ModuleMatching Window Listview Init
        With _moduleSelect.uiOnlineRemoteModules
            ' ListView initialization
            .BeginUpdate()
            .Columns.Clear()

            .Columns.Add(MLString.ml_string(267, "Serial Number"), -2, HorizontalAlignment.Left)
            .Columns.Add(MLString.ml_string(269, "Module Type"), -2, HorizontalAlignment.Center)
            .Columns.Add(MLString.ml_string(268, "Location"), -2, HorizontalAlignment.Left)
            .View = System.Windows.Forms.View.Details
            .LabelEdit = False
            .AllowColumnReorder = False
            .CheckBoxes = False
            .FullRowSelect = True
            .GridLines = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable

            'Update from Online Remote Modules
            If Not _remoteModuleList Is Nothing AndAlso _remoteModuleList.Count > 0 Then
                matchedItems.Clear()
                Dim listItem As ListViewItem
                Dim de As DictionaryEntry
                Dim key As String
                Dim enumerator As IDictionaryEnumerator
                enumerator = _remoteModuleList.GetEnumerator()
                While enumerator.MoveNext
                    de = CType(enumerator.Current, DictionaryEntry)
                    key = CStr(de.Key)
                    ' Unlike the offline loop below, this one has no online exception: device
                    ' modules at or above BSL_TEMP_NO_LCD_NO_ANALOG are never shown for matching.
                    If _remoteModuleList.Item(key).Type < RemoteModuleCollection.RemoteModuleType.BSL_TEMP_NO_LCD_NO_ANALOG Then
                        Dim offLineMatched As Boolean = False
                        If _remoteModuleOffline.ContainsKey(key) Then
                            ' A match needs the same serial key, and the Type and the raw stored
                            ' Location strings must both be equal.
                            If _remoteModuleOffline.Item(key).Type = _remoteModuleList.Item(key).Type _
                                And _remoteModuleOffline.Item(key).Location = _remoteModuleList.Item(key).Location Then
                                offLineMatched = True
                                matchedItems.Add(key)
                            End If
                        End If
                        ' Only device modules with no matching offline entry are listed.
                        If Not offLineMatched Then
                            listItem = New ListViewItem(_remoteModuleList.Item(key).SerialNumber)
                            listItem.SubItems.Add(_remoteModuleList.Item(key).Type.ToString.Replace("_", " ").Replace("  ", " - "))
                            listItem.SubItems.Add((BinaryUtils.HexToInt32(_remoteModuleList.Item(key).Location)).ToString)
                            .Items.Add(listItem)
                            listItem = Nothing
                        End If
                    End If
                End While
            End If
            .EndUpdate()
        End With
        'Update from Offline Remote Modules
        If Not _remoteModuleOffline Is Nothing AndAlso _remoteModuleOffline.Count > 0 Then
            Dim key As String
            Dim de As DictionaryEntry
            Dim enumerator As IDictionaryEnumerator
            enumerator = _remoteModuleOffline.GetEnumerator()
            While enumerator.MoveNext
                de = CType(enumerator.Current, DictionaryEntry)
                key = CStr(de.Key)
                ' MatchModules is only reached from the online path of Initialize, so _isOnline is
                ' True here and every offline entry not in matchedItems passes.
                If (_remoteModuleOffline.Item(key).Type < RemoteModuleCollection.RemoteModuleType.BSL_TEMP_NO_LCD_NO_ANALOG Or _isOnline) And Not matchedItems.Contains(key) Then
                    ' The first unmatched offline module fills slot 1, and every later one writes
                    ' slot 2. With three unmatched entries, the third overwrites the second.
                    If offCount = 0 Then
                        _moduleSelect.sNoOffline1.Text = _remoteModuleOffline.Item(key).SerialNumber
                        _moduleSelect.mTypeOffline1.Text = _remoteModuleOffline.Item(key).Type.ToString.Replace("_", " ").Replace("  ", " - ")
                        _moduleSelect.locationOffline1.Text = (BinaryUtils.HexToInt32(_remoteModuleOffline.Item(key).Location)).ToString
                        offCount += 1
                    Else
                        _moduleSelect.sNoOffline2.Text = _remoteModuleOffline.Item(key).SerialNumber
                        _moduleSelect.mTypeOffline2.Text = _remoteModuleOffline.Item(key).Type.ToString.Replace("_", " ").Replace("  ", " - ")
                        _moduleSelect.locationOffline2.Text = (BinaryUtils.HexToInt32(_remoteModuleOffline.Item(key).Location)).ToString
                        offCount += 1
                    End If
                End If
            End While
        End If
        matchedItems = Nothing
        ' Modal; it stays open until ModuleMatchDone closes it.
        _moduleSelect.ShowDialog()
    End Sub

    ''' <summary>
    ''' Update the new Items to the _remoteModuleOffline
    ''' </summary>
    ''' <param name="serialNumber"></param>
    ''' <param name="newSN"></param>
    ''' <param name="newLoc"></param>
    ''' <param name="newType"></param>
    ''' <remarks></remarks>
    Public Sub UpdateMatchedItems(ByVal serialNumber As String, ByVal newSN As String, ByVal newLoc As String, ByVal newType As String)
        ' An unknown serial number is ignored.
        If _remoteModuleOffline.ContainsKey(serialNumber) Then
            With _remoteModuleOffline.Item(serialNumber)
                .SerialNumber = newSN
                ' The type text goes through the same reverse mapping as in AddRemoteModule.
                .Type = _remoteModuleOffline.GetRemoteModuleType(newType.Replace(" ", "_").Replace("_-_", "__"))
                Dim location As String = BinaryUtils.ConvertAsciiToHex(newLoc, DeviceDataType.UINT16, True)
                ' Only the last two characters of the converted hex text are kept, whereas
                ' AddRemoteModule stores the full converted string.
                .Location = location.Substring(location.Length - 2)
            End With

        End If

    End Sub

    ''' <summary>
    ''' Clear All the Controls in the ModuleSelect
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearModuleSelect()
        _moduleSelect.sNoOffline1.Text = ""
        _moduleSelect.sNoOffline2.Text = ""
        _moduleSelect.sNoOnline1.Text = ""
        _moduleSelect.sNoOnline2.Text = ""
        _moduleSelect.locationOffline1.Text = ""
        _moduleSelect.locationOffline2.Text = ""
        _moduleSelect.locationOnline1.Text = ""
        _moduleSelect.locationOnline2.Text = ""
        _moduleSelect.mTypeOffline1.Text = ""
        _moduleSelect.mTypeOffline2.Text = ""
        _moduleSelect.mTypeOnline1.Text = ""
        _moduleSelect.mTypeOnline2.Text = ""
        ' ListView.Clear removes both items and columns, which is why MatchModules adds the
        ' columns again.
        _moduleSelect.uiOnlineRemoteModules.Clear()
        ' Both match buttons start disabled.
        _moduleSelect.uiMatch1.Enabled = False
        _moduleSelect.uiMatch2.Enabled = False
    End Sub

#End Region

#End Region

#Region "Structure"

    ''' <summary>
    ''' Values count up from 0 in declaration order, from WaitingForEraseFlashCommand = 0 to
    ''' ProgrammingInProgress = 12.
    ''' </summary>
    Public Enum ProgrammingModeStatus
        WaitingForEraseFlashCommand
        EraseFailed
        ErasePassed
        DownloadErrorSRecChecksumFail
        DownloadErrorInvalidSRecFormat
        DownloadErrorProtectedWriteAddrArea
        DownloadErrorSRecProgFlashFail
        DownloadOk
        DownloadErrorTotalSRecChecksumFail
        DownloadErrorValidAppFlagInFlashFail
        SRecBufferOverrun
        DownloadComplete
        ProgrammingInProgress
        ''' <summary>
        ''' Set explicitly to 255, well above the sequential values.
        ''' </summary>
        NoStatus = 255
    End Enum

#End Region


End Class
