Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.DeviceLibrary
Imports Basler.Utilities

''' <summary>
''' This class contains the common rules for the controls in the Local/Remote Security Config Views
''' </summary>
''' <remarks></remarks>
Public MustInherit Class BaseSecurityConfigRules

#Region "Events"

       ' Event to tell the view to set the user control states based on the hidden state of a screen field
       Public Event SetViewControlsFromHiddenState(isHidden As Boolean)
	' Event to tell the view to save the data and send it to the device
	Public Event SaveAndSendDataToDevice(ByRef success As Boolean, values As ArrayList, keys As ArrayList, saveToMemory As Boolean)
	' Event to get the Security Events listCtl from the view
	Public Event GetListCtlFromView(ByRef obj As BaslerListView)
	' Event that tells the view to set the time information controls from the selected item
	Public Event SetViewControlsFromSelectedItem(selectedItem As KeyValueItemCollection.KeyValueItem)
	' Event to get the entered values from the view
	Public Event GetValuesFromView(ByRef values As String())

	Public Delegate Sub UpdateAdminStatusEventHandler(isAdmin As Boolean)
	Public Event UpdateAdminStatus As UpdateAdminStatusEventHandler

#End Region

#Region "Variables"

       ' Protected system variables
       Protected _app As IApplication

	' Variables to keep track of the current sorting state
	Private _sortedColumnNo As Integer = -1
	''' <summary>
	''' _sortedColumnNo starts at -1, which matches no column, so the first sort is always
	''' treated as a new column.
	''' </summary>
	Private _sortedOrder As SortOrder = SortOrder.None

       ' Protected variables
       Protected _list As KeyValueItemCollection = New KeyValueItemCollection
	Protected _selectedItem As KeyValueItemCollection.KeyValueItem

#End Region

#Region "Properties"

       Private _isAdmin As Boolean
	Public ReadOnly Property IsAdmin As Boolean
		Get
			Return _isAdmin
		End Get
	End Property

	Private _loggedInUser As String
	Public ReadOnly Property LoggedInUser As String
		Get
			Return _loggedInUser
		End Get
	End Property

#End Region

#Region "Abstract methods"

       Protected MustOverride Function IsSecurityColumn(columnIndex As Integer) As Boolean
	Protected MustOverride Function IsUserNameColumn(columnIndex As Integer) As Boolean

	Protected MustOverride Function GetSizeOfList() As Integer 
	Protected MustOverride Function GetSettingKeysForItem(itemIndex As Integer) As String()
	Protected MustOverride Function GetSettingKeys() As String()

	Protected MustOverride Function GetItemKey(itemIndex As Integer) As String

	Protected MustOverride Function GetItemKeyFromSelectedItem(selectedItem As ListViewItem) As String

	Protected MustOverride Function CreateListViewItem(kvItem As KeyValueItemCollection.KeyValueItem) As ListViewItem

       Protected MustOverride Sub AddColumnsToListView(listCtl As BaslerListView)

       Protected MustOverride Function GetSaveFailedMsg() As String

	Protected MustOverride Function ValidateData(values As String()) As Boolean

#End Region

#Region "Constructor"

	Public Sub New(app As IApplication)
		_app = app
	End Sub

#End Region

#Region "Public methods"

	' Called when the user selects an item in the list
	Public Sub List_SelectedIndexChanged(sender As Object, e As EventArgs)
		Dim listCtl As BaslerListView = DirectCast(sender, BaslerListView)
		If listCtl.SelectedItems.Count > 0 Then
			Dim selectedItem As ListViewItem = listCtl.SelectedItems(0)
			Dim keyFromItem As String = GetItemKeyFromSelectedItem(selectedItem)

			For Each kvItem As KeyValueItemCollection.KeyValueItem In _list.Items
				' If no entry matches the key, _selectedItem keeps its previous value and that
				' value is still sent to the view.
				If kvItem.Key = keyFromItem Then
					' Fields are hidden for anyone without Admin rights.
					RaiseEvent SetViewControlsFromHiddenState(Not _isAdmin)

					_selectedItem = kvItem
					Exit For
				End If
			Next

			RaiseEvent SetViewControlsFromSelectedItem(_selectedItem)
		End If
	End Sub

	''' <summary>
	''' The base class refuses every delete. A subclass must override this before
	''' DeleteInfo_Click can clear an entry.
	''' </summary>
	Protected Overridable Function ValidateDeleteUser(values As String()) As Boolean
		Return False
	End Function

	Public Sub DeleteInfo_Click(sender As Object, e As EventArgs)
		Dim values(-1) As String

		With _selectedItem
			' Needs a selected item with at least four setting values.
			values = {.SettingValues(0), .SettingValues(1), .SettingValues(2), .SettingValues(3)}
		End With

		If Not ValidateDeleteUser(values) Then
			Exit Sub
		End If

           ' Set the underlying structure
           values(0) = _app.Security.EmptyUserInfo
           values(1) = _app.Security.EmptyUserInfo
           values(2) = "1"
           values(3) = "0"
           _selectedItem.SettingValues = values
           ' The list entry is replaced only when the device accepts the change. The view is
           ' rebuilt from the list in either case.
           If RequestInfoChange() Then
               _list(_selectedItem.Key) = _selectedItem
           Else
               Dim saveFailedMsg As String = GetSaveFailedMsg()
               MessageBox.Show(saveFailedMsg, saveFailedMsg, MessageBoxButtons.OK, MessageBoxIcon.Information)
           End If

           UpdateListViewFromList()
	End Sub

	Public Sub SaveInfo_Click(sender As Object, e As EventArgs)
           Dim values(-1) As String

           RaiseEvent GetValuesFromView(values)

           ' Invalid input changes nothing and leaves the view as it is.
           If ValidateData(values) = True Then
               _selectedItem.SettingValues = values

               If RequestInfoChange() Then
                   _list(_selectedItem.Key) = _selectedItem
               Else
                   Dim saveFailedMsg As String = GetSaveFailedMsg()
                   MessageBox.Show(saveFailedMsg, saveFailedMsg, MessageBoxButtons.OK, MessageBoxIcon.Information)
               End If

               UpdateListViewFromList()
           End If
	End Sub

	' Handles sorting the listView
	Public Sub SortListView(columnIndex As Integer, Optional sortOrder As SortOrder = SortOrder.None)
		Dim listCtl As BaslerListView = Nothing
		RaiseEvent GetListCtlFromView(listCtl)
		If listCtl IsNot Nothing Then
			With listCtl
				.BeginUpdate()

				' Chose the sort order for the column or use the current sortOrder 
				If _sortedColumnNo <> columnIndex Then
					_sortedColumnNo = columnIndex
					_sortedOrder = SortOrder.None
				End If

				' With no explicit order, repeated clicks on the same column alternate:
				' Ascending, then Descending, then Ascending again.
				If sortOrder = SortOrder.None Then
					Select Case _sortedOrder
						Case SortOrder.Ascending
							_sortedOrder = SortOrder.Descending
						Case SortOrder.Descending, SortOrder.None
							_sortedOrder = SortOrder.Ascending
					End Select
				Else
					_sortedOrder = sortOrder
				End If

				If IsSecurityColumn(columnIndex) Then
					Dim comparer As IComparer = New SecurityLevelComparer(_app.Security, columnIndex, _sortedOrder)
					.ListViewItemSorter = comparer
				ElseIf IsUserNameColumn(columnIndex) Then
					Dim comparer As IComparer = New SecurityUserNameComparer(columnIndex, _app.Security.EmptyUserInfo, _sortedOrder)
					.ListViewItemSorter = comparer
				Else
					Dim comparer As IComparer = New ListViewItemComparer(columnIndex, _sortedOrder)
					.ListViewItemSorter = comparer
				End If

				' Sort the list
				' sort returns without doing anything if the BaslerListView has a custom
				' ListViewItemSorter which implements IComparer (a SecurityLevelComparer)
				.Sort()
				.EndUpdate()
			End With
		End If
	End Sub

	Public Function AccessCheck(owner As ContainerControl, failedMsg As String, ByVal userInfo As ISecurity.UserInformation) As Boolean
		Dim retVal As Boolean = True
           Dim result As DialogResult = DialogResult.No
           Dim caption As String = ml_string(4662, "Log in")

		' Real-time polling is paused while the login dialogs are open, so the device
		' connection is not used by both at once.
		Dim prevPauseState As Boolean = _app.ServiceManager.PauseRealTimeService
		_app.ServiceManager.PauseRealTimeService = True

           retVal = _app.Security.PromptAndRequestLogOn(caption, Nothing, owner, userInfo)

           Dim access As ISecurity.AccessLevels
           access = If(retVal, _app.Security.Port.ActiveAccess, ISecurity.AccessLevels.Guest)

           If Not retVal Then
               _app.Security.Port.ActiveAccess = ISecurity.AccessLevels.Guest
           End If

           ' Keeps prompting until the login reaches Admin or the operator answers Yes to
           ' continue with the lower access. A failed login counts as Guest.
           Do While access < ISecurity.AccessLevels.Admin AndAlso result <> DialogResult.Yes
               '  If dialogResult is set to No, clear the user information Then that will PromptAndRequestLogOn bring up an log in window

               Dim accessLevel As String = _app.Security.ConvertEnumToString(access)
               Dim msg As String = String.Format(ml_string(717, "You are currently logged in with {0} access. "), accessLevel) & failedMsg &
                                   vbCrLf & ml_string(662, "Do you want to proceed with this current login access?")
               Dim msgCaption As String = String.Format(ml_string(395, "{0} Access Granted"), accessLevel)
               result = MessageBox.Show(msg, msgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

               If result <> DialogResult.Yes Then
				' Marking the user invalid makes the next PromptAndRequestLogOn show the login
				' window again instead of reusing the current credentials.
				If userInfo IsNot Nothing Then
					userInfo.IsValidUser = False
				End If

                   retVal = _app.Security.PromptAndRequestLogOn(caption, Nothing, owner, userInfo)
                   access = _app.Security.Port.ActiveAccess
               End If
           Loop

           ' UpdateAdminStatus is raised both when Admin is gained and when it is lost.
           If access >= ISecurity.AccessLevels.Admin Then
			_isAdmin = True
			_loggedInUser = If(userInfo IsNot Nothing, userInfo.Username, String.Empty)
			RaiseEvent UpdateAdminStatus(_isAdmin)
		Else
			_isAdmin = False
			_loggedInUser = String.Empty
			RaiseEvent UpdateAdminStatus(_isAdmin)
		End If

		' Restores the caller's pause state rather than forcing it off, so a pause set by an
		' outer operation survives the login dialogs.
		_app.ServiceManager.PauseRealTimeService = prevPauseState
		' This is the result of the last login attempt, not whether Admin was reached. Callers
		' should check IsAdmin for that.
		Return retVal
	End Function

	' Called to initialize the given listView 
	Public Sub InitListView(listCtl As BaslerListView)
		With listCtl
			.BeginUpdate()
			' Columns are cleared first so that AddColumnsToListView does not add duplicates
			' when the view is set up again.
			.Columns.Clear()

			AddColumnsToListView(listCtl)

			.View = View.Details
			.LabelEdit = False
			.AllowColumnReorder = True
			.CheckBoxes = False
			.FullRowSelect = True
			.GridLines = False
			.HeaderStyle = ColumnHeaderStyle.Clickable

			.EndUpdate()

               ' The list is read from the device when connected, otherwise from the stored
               ' settings.
               _list = CreateList()
               UpdateListViewFromList()
           End With
	End Sub

#End Region

#Region "Private methods"

	' Updates the given ListView with the given list
	Private Sub UpdateListViewFromList()
		Dim listCtl As BaslerListView = Nothing
		RaiseEvent GetListCtlFromView(listCtl)
		With listCtl
			.BeginUpdate()
			.Items.Clear()

			If _list IsNot Nothing AndAlso _list.Count > 0 Then
				For Each kvItem As KeyValueItemCollection.KeyValueItem In _list.Items
					Dim item As ListViewItem = CreateListViewItem(kvItem)

					If item IsNot Nothing Then
						.Items.Add(item)
					End If
				Next
			End If

			' Make sure all items are visible
			Dim numItems As Integer = .Items.Count - 1
			For i As Integer = 0 To numItems
				.Items(i).EnsureVisible()
			Next

			.AutoResizeColumns()

			.EndUpdate()
			.Refresh()

			' Every rebuild sorts column 0 ascending, which also replaces any sort column and
			' direction the user chose.
			SortListView(0, SortOrder.Ascending)

			' The first row is selected only when the list has items. An empty list leaves
			' _selectedItem unchanged.
			If .Items.Count > 0 Then
				.TopItem = .Items(0)
				.Items(0).Selected = True
			End If
		End With
	End Sub

	Private Function GetOnlineItemsList(eventArgs As RequestEventArgs) As KeyValueItemCollection
		Dim returnList As New KeyValueItemCollection

		For i As Integer = 0 To Me.GetSizeOfList() - 1
			Dim keys() As String = GetSettingKeysForItem(i)

			Dim values(keys.Length - 1) As String
			' Get the values from the device
			For j As Integer = 0 To keys.Length - 1
				' The reply holds every key of every item in one flat run, so each item must
				' return the same number of keys as GetSettingKeys lists for it, in the same
				' order. With 4 keys per item, item 2 key 1 is at index 4 * 2 + 1 = 9.
				values(j) = eventArgs.Request.GetKVP(keys.Length * i + j).Value

				' save all the values to the db so that they will be sent to the server
				Dim strName As String = _app.GetSettingName(keys(j))
				' Values read from the device overwrite the stored settings, so later offline
				' reads show what the device holds.
				_app.SaveSetting(strName, values(j))
			Next

			returnList.Add(GetItemKey(i), keys, values)
		Next

		Return returnList
	End Function

	Private Function GetOfflineItemsList() As KeyValueItemCollection
		Dim returnList As New KeyValueItemCollection

		For i As Integer = 0 To Me.GetSizeOfList() - 1
			Dim keys() As String = GetSettingKeysForItem(i)

			Dim values(keys.Length - 1) As String
			' Get the values from the server
			For j As Integer = 0 To keys.Length - 1
				Dim strName As String = _app.GetSettingName(keys(j))
				values(j) = _app.GetSettingValue(strName)
			Next

			returnList.Add(GetItemKey(i), keys, values)
		Next

		Return returnList
	End Function

	' Generates and reads the list values
	Private Function CreateList() As KeyValueItemCollection
		Dim retVal As KeyValueItemCollection = Nothing
           Dim currentAccess As ISecurity.AccessLevels = _app.Security.Port.ActiveAccess

		If _app.IsConnected Then
			Dim prevPauseState As Boolean = _app.ServiceManager.PauseRealTimeService
			_app.ServiceManager.PauseRealTimeService = True

			Dim keys() As String = GetSettingKeys()

               Dim SendMsgs As SendDataEventArgs.DeviceData() = New SendDataEventArgs.DeviceData(keys.Length - 1) {}
			Dim index As Integer = 0
			For Each key As String In keys
				SendMsgs(index) = New SendDataEventArgs.DeviceData("", key, _app.GetSettingDataType(key))
				index += 1
			Next

			Dim reqParams As RequestParameters = New RequestParameters("Reading Security Info", SendMsgs, 10000, True)
               Dim eventArgs As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(reqParams)

			' Any failed read, or a reply with an error, leaves retVal as Nothing. Callers
			' must handle a Nothing list.
			If _app.ServiceManager.Protocol.RequestReadKey(eventArgs) Then
				If Not eventArgs.Request.ResponseHadError Then
					retVal = GetOnlineItemsList(eventArgs)
				End If
			End If

			_app.ServiceManager.PauseRealTimeService = prevPauseState
		Else
			' With no connection, the list comes from the stored settings.
			retVal = GetOfflineItemsList()
		End If

           Return retVal
	End Function

	Private Function RequestInfoChange() As Boolean
		Dim retVal As Boolean = False
		Dim keys As New ArrayList(_selectedItem.SettingKeys)
		Dim values As New ArrayList(_selectedItem.SettingValues)
		Dim true_save_to_memory As Boolean = True
		' Success comes back through the ByRef argument. If no handler is attached it stays
		' False, and the save is reported as failed.
		RaiseEvent SaveAndSendDataToDevice(retVal, values, keys, true_save_to_memory)
		Return retVal
	End Function

#End Region

End Class
