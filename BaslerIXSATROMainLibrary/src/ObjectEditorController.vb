Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO
Imports Basler.Utilities

Public Class ObjectEditorController
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.ObjectEditorController")
#Region "Declarations"
    Private Const _NO_ELEMENTS_FOUND As String = "<NO ELEMENTS FOUND>"
    ''' <summary>
    ''' On save, a field whose trimmed text equals one of these three is stored as empty.
    ''' ClearControls fills the fields with them, so changing a text here changes which input counts
    ''' as no data.
    ''' </summary>
    Public Const NO_HELP = "(No Help associated with this object.)"
    Public Const NO_PROGRAM_DATA = "(Insert comma-delimited list of values for display.)"
    Public Const NO_DEVICE_DATA = "(Insert comma-delimited list of device-specific values.)"
    Private Const _NO_VIEW = "<No View Specified>"

    'General variables
    Private _isRTSetting As Boolean = False
    Private _view As ObjectEditorView
    Private _app As IApplication

    Public ReadOnly Property View() As ObjectEditorView
        Get
            Return _view
        End Get
    End Property
    Private _dataObjInfo As DataObjectInfo
    ''' <summary>
    ''' Reused for every group written, so it holds the name and data of the last one.
    ''' </summary>
    Private _settingInfo As New SettingsCollection.SettingItem
    Private _workObject As ScreenObjectCollection.ScreenObjectItem
    ''' <summary>
    ''' True when the selected ID was found in ScreenObjects. It chooses UPDATE over INSERT and sets
    ''' the confirmation wording.
    ''' </summary>
    Private _isUpdate As Boolean = False
    ''' <summary>
    ''' Cleared for controls that are not numeric types, so their element attributes are not saved.
    ''' </summary>
    Private _useElementAttributes As Boolean = False
    ''' <summary>
    ''' Filled by uiGetSettingsParams_Click. UpdatePropertiesFromProductData reads its
    ''' ElementAttributes and DefaultSettings tables by name.
    ''' </summary>
    Private _archiveData As New DataSet
    ''' <summary>
    ''' Nothing until an object or product row is loaded, and again after New. Handlers check for
    ''' Nothing before use.
    ''' </summary>
    Private _elementAttributeList As List(Of ElementAttribute)
    ''' <summary>
    ''' The entry whose values the numeric fields show. While this is Nothing, field edits are not
    ''' copied into any entry.
    ''' </summary>
    Private _currentElementAttribute As ElementAttribute

    ''' <summary>
    ''' A Structure is a value type, so members are set through the field itself, as With
    ''' _dataObjInfo does. Setting members on a local copy would not change the field.
    ''' </summary>
    Public Structure DataObjectInfo
        Dim ViewName As String
        Dim Controller As BaseController
        Dim Control As Control
        Dim ID As String
        Dim SettingName As SettingNameSpace
    End Structure 'DataObjectInfo

    Public Structure SettingNameSpace
        Dim ObjectName As String
        Dim ElementName As String
    End Structure 'settingNameSpace
#End Region

#Region "Constructor"
    Public Sub New(ByVal app As IApplication)
        _app = app
    End Sub 'New
#End Region

#Region "Header Region - Public methods for initiating the Editor"

    Public Sub Initialize(ByVal viewToEdit As BaseView, ByVal isRTView As Boolean)
        InitObjectEditorView()

        _isRTSetting = isRTView

        With _dataObjInfo
            .ViewName = viewToEdit.Name
            .Control = viewToEdit.ActiveControl
            .Controller = viewToEdit.Controller
            .ID = GetObjectID(viewToEdit)
            ' The ID is added when absent so it can be selected below. These overloads call no
            ' EditDataObject themselves, so loading depends on the ObjectID selection change.
            If Not _view.uiObjectID.Items.Contains(.ID) Then
                _view.uiObjectID.Items.Add(.ID)
            End If
            _view.uiObjectID.SelectedItem = .ID
        End With 'DataObjectInfo

        ' Blocks until the editor is closed.
        _view.ShowDialog()

    End Sub 'Initialize

    ''' <summary>
    ''' Initialize the module for use:  Use the data contained within the parameters
    ''' to populate the current object and set necessary controls on the UserControl.
    ''' </summary>
    Public Sub Initialize(ByVal viewToEdit As BaseView, ByVal controlToEdit As Control, ByVal isRTView As Boolean)
        InitObjectEditorView()

        _isRTSetting = isRTView

        With _dataObjInfo
            .ViewName = viewToEdit.Name
            .Control = controlToEdit
            .Controller = viewToEdit.Controller
            .ID = GetObjectID(viewToEdit, controlToEdit)
            If Not _view.uiObjectID.Items.Contains(.ID) Then
                _view.uiObjectID.Items.Add(.ID)
            End If
            _view.uiObjectID.SelectedItem = .ID
        End With 'objectInfo

        _view.ShowDialog()
    End Sub 'Initialize

    ''' <summary>
    ''' Builds the view by name and looks up the control by name among its controls. When either is
    ''' not found, no editor is shown.
    ''' </summary>
    Public Sub Initialize(ByVal viewName As String, ByVal controlName As String, ByVal isRTView As Boolean)
        Dim vwAwaitingStartup As BaseView = Nothing
        Dim ctrlToCheck As Control = Nothing
        Dim controlArray As ArrayList = Nothing
        If isRTView = True Then
            vwAwaitingStartup = _app.CreateMeterView(viewName)
        Else
            vwAwaitingStartup = _app.CreateView(viewName)
        End If

        If vwAwaitingStartup IsNot Nothing Then
            controlArray = _app.GetControls(viewName, isRTView)
            ' The first control with a matching name is used.
            For i As Integer = 0 To controlArray.Count - 1
                If CType(controlArray(i), Control).Name = controlName Then
                    ctrlToCheck = CType(controlArray(i), Control)
                    Exit For
                End If
            Next
        End If


        If ctrlToCheck IsNot Nothing Then
            Initialize(vwAwaitingStartup, ctrlToCheck, isRTView)
        End If

    End Sub 'Initialize

    ''' <summary>
    ''' Initialize the module for use:  Create a new object.
    ''' </summary>
    Public Function Initialize(Optional ByVal showIDFinder As Boolean = True, Optional ByVal newObjectID As String = "") As Boolean
        Dim objectIDString As String = newObjectID
        Dim settingNameString As String = ""
        If showIDFinder = True Then
            Dim objectIDFinder As New ObjectIDFinder(_app)
            objectIDFinder.ShowDialog()
            If objectIDFinder.DialogResult = Windows.Forms.DialogResult.Cancel Then
                Return False
            End If

            objectIDString = objectIDFinder.ObjectID
            settingNameString = objectIDFinder.SettingNameSpace.ObjectName
        End If

        InitObjectEditorView()

        With _dataObjInfo
            .ID = objectIDString
            .ViewName = _NO_VIEW
        End With

        ' Runs before the labels below are set, since EditDataObject writes the view and control
        ' names itself.
        EditDataObject()

        _isRTSetting = False

        _view.uiViewName.Text = _dataObjInfo.ViewName
        _view.uiControlName.Text = "<No Control Name Specified>"
        _view.uiControlType.Text = "<No Control Type Specified>"
        _view.uiObjectID.SelectedItem = _dataObjInfo.ID

        _view.ShowDialog()

        Return True
    End Function

#End Region 'Public methods

#Region "Forms Events"
    ''' <summary>
    ''' The CANCEL Button was clicked.  Close the form
    ''' </summary>
    Friend Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        _view.Close()
    End Sub 'CancelButtonClick

    ''' <summary>
    ''' The SAVE button was clicked.  Collect data from the fields
    ''' on the UserControl and save them to the database.
    ''' </summary>
    Friend Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dResult As DialogResult = DialogResult.Cancel
        Dim saveSucceded As Boolean = False
        Try
            If _isUpdate Then
                dResult = MessageBox.Show("Are you sure you want to overwrite the existing data in the database with these values?", _
                                      "Update Data?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Else
                dResult = MessageBox.Show("Are you sure you want to create the new entry '" & _view.uiObjectID.Text & _
                            "' in the database with these values?", "Add '" & _view.uiObjectID.Text & "' ?", _
                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            End If
            ' Cancel and No both leave the form as it is and save nothing.
            If dResult = DialogResult.Cancel Then
                Exit Sub
            ElseIf dResult = DialogResult.No Then
                Exit Sub
            End If
            saveSucceded = SaveData(_isRTSetting)

            If saveSucceded = True Then

                'Clear controls
                Dim newObjectId As String = _view.uiObjectID.Text
                ClearControls()
                LoadObjectIDs(newObjectId)
                LoadElementAttributeSelection()
            End If

        Catch ex As Exception
            saveSucceded = False
            log.Error(ex)
        End Try

        If saveSucceded = False Then
            MessageBox.Show("Could not successfully save data to database!", "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub 'SaveButtonClick

    ''' <summary>
    ''' The NEW button was clicked.  Clear all the controls so a new object
    ''' can be added to the database.
    ''' </summary>
    Friend Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With no work object and _isUpdate False, the next save builds an INSERT.
        _workObject = Nothing
        _elementAttributeList = Nothing
        ClearControls()
        _view.Text = "Database Editor - ADD NEW"
        _isUpdate = False
    End Sub 'NewButtonClick

    Friend Sub uiSettingObject_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        HandleSettingElementSelection()
    End Sub

    ''' <summary>
    ''' User has chosen to enter a setting in from a control.  Grab list of 
    ''' settings and preset values.  Fill drop-down menu with appropriate
    ''' data.
    ''' </summary>
    Friend Sub uiGetSettingsParams_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Loaded per device name. When this returns Nothing, the picker stays as it was.
        _archiveData = ArchiveUtils.GetDataSet(_app.ProgramData.DeviceName)

        If _archiveData IsNot Nothing Then
            _view.uiSettingObject.Enabled = True
            _view.uiSettingObject.Properties.DataSource = _archiveData.Tables("ObjectDefinitions")
            _view.uiSettingObject.Properties.DisplayMember = "SettingName"
            _view.uiGetSettingsParams.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Changes in the radio button for general control states have been realized.
    ''' </summary>
    Friend Sub InputCustomData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SetSettingsControlStates()
    End Sub

    ''' <summary>
    ''' The Object ID was changed in the drop-down list.  Update 
    ''' the user interface to reflect new information.
    ''' </summary>
    Friend Sub ObjectID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'Check if object ID has been changed from control selection.
        If _view.uiObjectID.Text <> _dataObjInfo.ID Then
            'Throw out all things that have to do with display.
            _dataObjInfo.Control = Nothing
            _dataObjInfo.Controller = Nothing
            ' Assigning Nothing resets the structure's members to their defaults.
            _dataObjInfo.SettingName = Nothing
            _dataObjInfo.ViewName = ""
            _isRTSetting = False
        End If
        EditDataObject(_view.uiObjectID.Text)
    End Sub

#End Region

#Region "ElementAttribute Form Properties"

    ''' <summary>
    ''' The 'add new attribute' button has been clicked.
    ''' Not currently implemented.
    ''' </summary>

    Friend Sub AddNewAttributeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MessageBox.Show("Not currently implemented.  Try again later.")
    End Sub

    ''' <summary>
    ''' The selection in the ElementAttributeList control has been changed.
    ''' Update the values in the NumericTextbox fields with the data 
    ''' contained in the selected item.
    ''' </summary>
    Friend Sub uiElementAttributesList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _elementAttributeList IsNot Nothing Then
            ' Copies the numeric field values into the previously selected attribute before the
            ' fields are overwritten by the new selection. Reversing these steps would lose those
            ' edits.
            UpdateElementAttribute()
            Me._currentElementAttribute = Nothing
            For Each item As ElementAttribute In _elementAttributeList
                With item
                    ' Matched by name, so the first entry with the selected name is shown and
                    ' becomes current.
                    If .AttributeName = _view.uiElementAttributesList.SelectedItem.ToString() Then
                        _view.uiNumMinimum.Text = .Minimum.ToString
                        _view.uiNumMaximum.Text = .Maximum.ToString
                        _view.uiNumIncrement.Text = .Increment.ToString
                        _view.uiNumZeroAllowed.Checked = .ZeroDisable

                        _currentElementAttribute = item
                        Exit For
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Handle the 'remove' button being clicked.  Remove the selected
    ''' element attribute from the list.
    ''' </summary>
    Friend Sub RemoveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Removes only the first attribute whose name matches the selected text. The
        ' ElementAttributes row stays in the database; saving only leaves the name out of this
        ' object's list.
        Dim integer_index As Integer

        If _view.uiElementAttributesList.SelectedItem IsNot Nothing Then

            For integer_index = 0 To _elementAttributeList.Count - 1

                If _elementAttributeList.Item(integer_index).AttributeName = _view.uiElementAttributesList.Text.ToString Then

                    _elementAttributeList.Remove(_elementAttributeList.Item(integer_index))
                    Exit For

                End If

            Next integer_index
            LoadElementAttributeList()
        End If


    End Sub

#End Region 'ElementAttribute Form Properties

#Region "Private General Methods"


    Private Sub InitObjectEditorView()
        Dim integer_index As Integer

        Try
            ' Each call creates a new form. The controller's fields are not reset here, so values
            ' from an earlier Initialize on the same controller remain.
            _view = New ObjectEditorView()

            'Initialize the form and provide this object as controller.
            _view.Initialize(Me)

            ' EditDataObject enables it again once an ID is resolved.
            _view.uiSaveButton.Enabled = False

            SetSettingsControlStates()

            LoadObjectIDs()

            'Set the object name and type
            Dim x As Type = GetType(ScreenObjectCollection.ScreenObjectType)
            Dim sObjectTypeName As String
            _view.uiObjectType.Items.Clear()
            ' Enum.GetNames lists names in order of their values. ObjectType, SettingDataType and
            ' the access levels are stored and read back as positions in these lists, so
            ' reordering or renumbering an enum changes what stored numbers mean.
            Dim objectTypes() = [Enum].GetNames(x)
            For integer_index = 0 To objectTypes.Length - 1
                sObjectTypeName = objectTypes(integer_index)
                _view.uiObjectType.Items.Add(sObjectTypeName)
            Next
            _view.uiObjectType.SelectedIndex = 2

            Dim settingDataNameType As Type = GetType(DeviceDataType)

            _view.uiSettingDataType.Items.Clear()
            Dim settingDataNames() = [Enum].GetNames(settingDataNameType)
            For integer_index = 0 To settingDataNames.Length - 1
                Dim settingDataType As String = settingDataNames(integer_index)
                _view.uiSettingDataType.Items.Add(settingDataType)
            Next
            _view.uiSettingDataType.SelectedItem = [Enum].GetName(settingDataNameType, 4)
            'Set the access level
            Dim ac As Type = GetType(Basler.DeviceLibrary.ISecurity.AccessLevels)
            _view.uiAccessRead.Items.Clear()
            _view.uiAccessWrite.Items.Clear()

            Dim accessLevelNames = [Enum].GetNames(ac)

            For Each levelName As String In accessLevelNames
                _view.uiAccessRead.Items.Add(levelName)
                _view.uiAccessWrite.Items.Add(levelName)
            Next
            _view.uiAccessRead.SelectedIndex = 0
            _view.uiAccessWrite.SelectedIndex = 0

            LoadElementAttributeSelection()
            ' Runs last, so its defaults take precedence over the selections made above.
            ClearControls()
        Catch ex As Exception
            ' Errors are only logged, and the caller still shows the form.
            log.Error(ex)
        End Try
    End Sub 'InitObjectEditorView

    ''' <summary>
    ''' Load ObjectID's into the combobox.
    ''' </summary>
    Private Sub LoadObjectIDs(Optional ByVal selectedObjectID As String = "")
        _view.uiObjectID.Items.Clear()
        _view.uiObjectID.Items.AddRange(_app.Dac.ScreenObjects.Keys.ToArray)

        ' An empty ID leaves nothing selected.
        If selectedObjectID <> "" Then
            _view.uiObjectID.SelectedItem = selectedObjectID
        End If
    End Sub 'LoadObjectIDs

    ''' <summary>
    ''' Load element attributes from current connected application.
    ''' </summary>
    Private Sub LoadElementAttributeSelection()
        _view.uiElementAttributeSelect.Items.Clear()
        For Each element As ElementAttribute In _app.Dac.ScreenObjects.ElementAttributes
            _view.uiElementAttributeSelect.Items.Add(element.AttributeName)
        Next
    End Sub

    ''' <summary>
    ''' Derive a unique name for the object by using the current
    ''' view's name and the current object's name
    ''' </summary>
    Private Function GetObjectID(ByVal viewToEdit As BaseView) As String
        Return GetObjectID(viewToEdit, viewToEdit.ActiveControl)
    End Function

    ''' <summary>
    ''' Derive a unique name for the object by using the current
    ''' view's name and the current object's name
    ''' </summary>
    Private Function GetObjectID(ByVal viewToEdit As BaseView, ByVal controlToEdit As Control) As String
        Dim o_name As String

        ' Without a control the ID is empty, and Initialize then adds and selects an empty entry.
        If controlToEdit IsNot Nothing Then
            o_name = GetObjectID(viewToEdit.Name, controlToEdit.Name, viewToEdit.ViewNameSuffix)
        Else
            o_name = ""
        End If

        Return o_name
    End Function

    Private Function GetObjectID(ByVal viewToEditName As String, ByVal controlToEditName As String, ByVal viewNameSuffix As String) As String
        Return ScreenUtils.GetObjectID(viewToEditName, controlToEditName, viewNameSuffix, True, True)
    End Function
    ''' <summary>
    ''' An empty objectID reuses _dataObjInfo.ID; otherwise the given ID is stored. A lookup that
    ''' returns Nothing puts the form in add mode.
    ''' </summary>
    Private Sub EditDataObject(Optional ByVal objectID As String = "")
        _workObject = Nothing
        ' Set to True on every load; only the control-type check below clears it.
        _useElementAttributes = True

        _view.uiViewName.Text = _dataObjInfo.ViewName
        If _dataObjInfo.Control IsNot Nothing Then
            _view.uiControlName.Text = _dataObjInfo.Control.Name
            _view.uiControlType.Text = _dataObjInfo.Control.GetType.Name
        Else
            _view.uiControlName.Text = "<No Control Name Specified>"
            _view.uiControlType.Text = "<No Control Type Specified>"
        End If

        If objectID <> "" Then 'Triggered by a change in the object ID box...
            _workObject = _app.Dac.ScreenObjects(objectID, _app.ActiveCCData)
            _dataObjInfo.ID = objectID
        Else
            _workObject = _app.Dac.ScreenObjects(_dataObjInfo.ID, _app.ActiveCCData)
        End If

        If _workObject IsNot Nothing Then
            _view.Text = "Database Editor - UPDATE"
            _isUpdate = True
        Else
            _view.Text = "Database Editor - ADD NEW"
            _isUpdate = False
        End If

        If _isUpdate Then
            UpdatePropertiesFromDatabase()
            _view.uiSaveButton.Enabled = True
            _view.uiObjectID.BackColor = System.Drawing.Color.Yellow
            ' Both branches select custom data entry, so a loaded object always opens in that
            ' mode.
            _view.uiInputCustomData.Checked = True
        Else
            _view.uiInputCustomData.Checked = True
            _view.uiObjectID.BackColor = System.Drawing.SystemColors.Window
            ' For a new object, the setting name defaults to the ID.
            _view.uiSettingName.Text = _dataObjInfo.ID
            _view.uiObjectID.Text = _dataObjInfo.ID
            _view.uiSaveButton.Enabled = True
        End If

        If _dataObjInfo.Control IsNot Nothing Then

            If TypeOf (_dataObjInfo.Control) Is CustomControls.NumericTextBox Or _
                TypeOf (_dataObjInfo.Control) Is CustomControls.NumericTextBoxAndLabel Or _
                TypeOf (_dataObjInfo.Control) Is CustomControls.BaslerMeterValue Then

                _view.uiTabControl.SelectedIndex = 0
            Else
                _view.uiTabControl.SelectedIndex = 1
                ' Other control types show the general tab and save "NA" as the element attribute
                ' name, see SetWorkObjectValues.
                _useElementAttributes = False
            End If

        End If

    End Sub
    ''' <summary>
    ''' Update the Object properties from a _working
    ''' Screen object collection object.
    ''' </summary>
    Private Sub EditScreenDataObject()
        EditDataObject("")

        _view.uiViewName.Text = _dataObjInfo.ViewName
        If _dataObjInfo.Control IsNot Nothing Then
            _view.uiControlName.Text = _dataObjInfo.Control.Name
            _view.uiControlType.Text = _dataObjInfo.Control.GetType.Name
        End If
        _view.uiObjectID.SelectedItem = _dataObjInfo.ID

        _view.ShowDialog()
    End Sub 'EditScreenDataObject

    ''' <summary>
    ''' Update the Object properties from a selected
    ''' data object.  This assumes everything is in the same order.
    ''' </summary>
    Private Sub HandleSettingElementSelection()
        ' With a DataTable as the data source, the selected row comes back as a DataRowView. No
        ' selection shows the not-found text.
        Dim drv As DataRowView = CType(_view.uiSettingObject.GetSelectedDataRow, DataRowView)
        If drv IsNot Nothing Then
            UpdatePropertiesFromProductData(drv.Row)
        Else
            _view.uiSettingName.Text = _NO_ELEMENTS_FOUND
        End If
    End Sub 'HandleSettingElementSelection

    ''' <summary>
    ''' Update the Object properties from new data object.  This assumes everything
    ''' is in the same order.
    ''' </summary>
    Private Sub UpdatePropertiesFromProductData(ByVal selectedObj As DataRow)
        Dim aCommand As String
        Dim dRows() As DataRow
        Dim objData() As DataRow

        ' Turns the comma list into an IN filter, so "A,B" becomes [Name] IN ('A','B').
        aCommand = String.Format("[Name] IN ('{0}')", selectedObj("ElementAttribute").ToString.Replace("'", "''").Replace(",", "','"))
        dRows = _archiveData.Tables("ElementAttributes").Select(aCommand)

        aCommand = String.Format("[ObjSettingName] = '{0}'", selectedObj("SettingName").ToString.Replace("'", "''"))
        'NOTE: This only works if there is always ONLY ONE value in DefaultSettings per setting name.
        objData = _archiveData.Tables("DefaultSettings").Select(aCommand)

        Dim _settingList As New List(Of String)


        ' The stored number is used as a list position. A position equals the enum value only
        ' while the enum runs 0, 1, 2, … without gaps.
        _view.uiObjectType.SelectedIndex = CType(selectedObj("ObjectType"), Integer)

        _view.uiSettingName.Text = selectedObj("SettingName").ToString
        _view.uiSettingKey.Text = selectedObj("SettingKey").ToString
        _view.uiSettingDataType.SelectedItem = [Enum].GetName(GetType(DeviceDataType), CType(selectedObj("SettingDataType"), Integer))

        _view.uiHelpAreaShortDescID.Text = selectedObj("HelpAreaShortDescriptionID").ToString
        _view.uiHelpFileID.Text = selectedObj("HelpFileID").ToString
        _view.uiUnits.Text = selectedObj("Units").ToString
        _view.uiDescription.Text = selectedObj("Description").ToString
        _view.uiDescriptionID.Text = selectedObj("DescriptionID").ToString
        _view.uiFullDescription.Text = selectedObj("FullDescription").ToString
        _view.uiFullDescriptionID.Text = selectedObj("FullDescriptionID").ToString

        _view.uiAccessRead.SelectedIndex = CType(selectedObj("ReadAccess"), Integer)
        _view.uiAccessWrite.SelectedIndex = CType(selectedObj("WriteAccess"), Integer)
        _view.uiCCField.Text = selectedObj("CCField").ToString
        _view.uiDownloadOrder.Text = selectedObj("DownloadOrder").ToString
        _view.uiUploadOrder.Text = selectedObj("UploadOrder").ToString
        _view.uiPrintSetting.Checked = CType(selectedObj("PrintSetting"), Boolean)

        'Update 'setting' portion of form.

        'Load List into TextBox for default value
        For Each obj As DataRow In objData
            _settingList.Add(obj.Item("Data").ToString)
        Next
        ' Joins the Data of every matching row with commas. Per the note above only one row is
        ' expected, so this is normally that row's text unchanged.
        _view.uiDefaultValue.Text = String.Join(",", _settingList)

        'Update element attribute portion of form.
        _elementAttributeList = New List(Of ElementAttribute)
        ' Disabled while being rebuilt; LoadElementAttributeList enables it again.
        _view.uiElementAttributesList.Enabled = False
        _view.uiElementAttributesList.Items.Clear()

        ' Fields show the first matching row. LoadElementAttributeList below then selects the
        ' first list entry, which is that same row.
        If dRows.Length > 0 Then
            _view.uiNumMinimum.Text = dRows(0)("Minimum").ToString
            _view.uiNumMaximum.Text = dRows(0)("Maximum").ToString
            _view.uiNumIncrement.Text = dRows(0)("Increment").ToString
            ' Number format and scaling factor are only displayed. They are not kept in
            ' ElementAttribute objects and are not written on save.
            _view.uiNumFormat.Text = dRows(0)("Num_Format").ToString
            _view.uiNumZeroAllowed.Checked = CType(dRows(0)("ZeroDisable"), Boolean)
            _view.uiNumScaleFactor.Text = dRows(0)("DeviceScalingFactor").ToString
        Else
            _view.uiNumMinimum.Text = String.Empty
            _view.uiNumMaximum.Text = String.Empty
            _view.uiNumIncrement.Text = String.Empty
            _view.uiNumFormat.Text = String.Empty
            _view.uiNumZeroAllowed.Checked = False
            _view.uiNumScaleFactor.Text = String.Empty
        End If

        'Load up all attributes from ElementAttributes (data set loaded from archive in ObjectEditor) that correspond to the selected ObjectDefinition.
        For Each row2 As DataRow In dRows
            Dim element As New ElementAttribute
            element.AttributeName = row2("Name").ToString
            element.Minimum = CType(row2("Minimum"), Double)
            element.Maximum = CType(row2("Maximum"), Double)
            element.Increment = CType(row2("Increment"), Double)
            element.ZeroDisable = CType(row2("ZeroDisable"), Boolean)
            _elementAttributeList.Add(element)
        Next 'row2

        LoadElementAttributeList()

    End Sub 'UpdatePropertiesFromProductData

    ''' <summary>
    ''' Update the Object properties from current database object and/or device settings.
    ''' </summary>
    Private Sub UpdatePropertiesFromDatabase()
        'Get associated setting values first, to see if this is a group setting.
        Dim settingValue As String
        If _workObject IsNot Nothing Then
            With _workObject
                _view.uiObjectType.SelectedIndex = .ObjectType
                _view.uiSettingName.Text = .SettingName
                _view.uiSettingKey.Text = .SettingKey
                _view.uiSettingDataType.SelectedItem = [Enum].GetName(GetType(DeviceDataType), .SettingDataType)
                ' A single attribute is fetched with the empty key. With several names, the list
                ' below fetches them by the index strings "0", "1", …, so "Min,Max" gives keys "0"
                ' and "1".
                _view.uiNumMinimum.Text = .ElementAttribute("").Minimum.ToString
                _view.uiNumMaximum.Text = .ElementAttribute("").Maximum.ToString
                _view.uiNumIncrement.Text = .ElementAttribute("").Increment.ToString
                _view.uiDescription.Text = .Description
                _view.uiDescriptionID.Text = .DescriptionID.ToString
                ' Shows Description in the full-description boxes, matching what is saved to
                ' FullDescription.
                _view.uiFullDescription.Text = .Description
                _view.uiFullDescriptionID.Text = .DescriptionID.ToString
                _view.uiHelpAreaShortDesc.Text = .HelpAreaShortDescription
                _view.uiHelpAreaShortDescID.Text = .HelpAreaShortDescriptionID.ToString
                _view.uiHelpFileID.Text = .HelpFileID.ToString
                _view.uiProgramList.Text = .RawComboProgramData
                _view.uiProgramListID.Text = .ComboProgramDataID.ToString
                _view.uiDeviceList.Text = .RawComboDeviceData
                _view.uiNumZeroAllowed.Checked = .ElementAttribute("").ZeroDisable
                _view.uiAccessRead.SelectedIndex = .ReadAccess
                _view.uiAccessWrite.SelectedIndex = .WriteAccess
                _view.uiCCField.Text = .CCField
                _view.uiUploadOrder.Text = .UploadOrder.ToString
                _view.uiDownloadOrder.Text = .DownloadOrder.ToString
                _view.uiPrintSetting.Checked = .PrintSetting

                'Update element attribute portion of form.
                _elementAttributeList = New List(Of ElementAttribute)
                _view.uiElementAttributesList.Enabled = False
                _view.uiElementAttributesList.Items.Clear()
                If .ElementAttributeName.Length <> 0 Then
                    If .ElementAttributeName.Contains(",") Then
                        Dim elementAttributes As String() = .ElementAttributeName.Split(","c)
                        For i As Integer = 0 To elementAttributes.Length - 1
                            _elementAttributeList.Add(.ElementAttribute(i.ToString))
                        Next
                    Else
                        _elementAttributeList.Add(.ElementAttribute(""))
                    End If
                End If
            End With
        End If

        Call LoadElementAttributeList()

        'Load Settings values into TextBox for default value
        settingValue = ""
        ' Called only from EditDataObject when _workObject was found, so the dereferences outside
        ' the If above never see Nothing.
        If _workObject.IsGroupSetting Then

            For i As Integer = 0 To _app.NUM_SETTING_GROUPS - 1
                Dim settingGroupKey As String = ""
                _workObject.InsertSettingGroupInfo(settingGroupKey, i)
                If _isRTSetting Then
                    If _app.Dac.RTSettings.ContainsKey(settingGroupKey) Then
                        settingValue &= _app.Dac.RTSettings.Item(settingGroupKey).Data & ","
                    Else
                        settingValue &= ","
                    End If
                Else
                    If _app.Dac.SettingsFileData.Settings.ContainsKey(settingGroupKey) Then
                        settingValue &= _app.Dac.SettingsFileData.Settings.Item(settingGroupKey).Data & ","
                    Else
                        settingValue &= ","
                    End If
                End If
            Next
            ' Drops the trailing comma the loop leaves, so "5,10,15," becomes "5,10,15".
            ' WriteSettingData later splits this same comma list back into one value per group.
            settingValue = settingValue.TrimEnd(","c)
        Else
            If _isRTSetting Then
                If _app.Dac.RTSettings.ContainsKey(_workObject.SettingName) Then
                    settingValue = _app.Dac.RTSettings.Item(_workObject.SettingName).Data
                Else
                    settingValue = ""
                End If
            Else
                If _app.Dac.SettingsFileData.Settings.ContainsKey(_workObject.SettingName) Then
                    settingValue = _app.Dac.SettingsFileData.Settings.Item(_workObject.SettingName).Data
                Else
                    settingValue = ""
                End If
            End If
        End If
        _view.uiDefaultValue.Text = settingValue

        ' Always shown as -1 after a load.
        _view.uiSettingGroup.Text = "-1"

    End Sub

    ''' <summary>
    ''' Clear all controls for the next entry.  Generally denotes
    ''' creating a new object.
    ''' </summary>
    Private Sub ClearControls()
        _view.uiObjectType.SelectedIndex = 2
        _view.uiSettingName.Text = ""
        _view.uiSettingKey.Text = ""
        _view.uiUnits.Text = ""
        _view.uiSettingDataType.SelectedItem = [Enum].GetName(GetType(DeviceDataType), 4)
        _view.uiNumMinimum.Text = ""
        _view.uiNumMaximum.Text = ""
        _view.uiNumIncrement.Text = ""
        _view.uiNumFormat.Text = ""
        _view.uiDescription.Text = ""
        _view.uiDescriptionID.Text = "-1"
        _view.uiFullDescription.Text = ""
        _view.uiFullDescriptionID.Text = "-1"
        _view.uiHelpAreaShortDesc.Text = NO_HELP
        _view.uiHelpAreaShortDescID.Text = ""
        _view.uiHelpFileID.Text = "-1"
        _view.uiProgramList.Text = NO_PROGRAM_DATA
        _view.uiProgramListID.Text = "-1"
        _view.uiDeviceList.Text = NO_DEVICE_DATA
        _view.uiNumZeroAllowed.Checked = False
        _view.uiAccessRead.SelectedIndex = 0
        _view.uiAccessWrite.SelectedIndex = 0
        _view.uiDefaultValue.Text = ""
        _view.uiCCField.Text = "1+"
        _view.uiUploadOrder.Text = "32767"
        _view.uiDownloadOrder.Text = "32767"
        _view.uiPrintSetting.Checked = True
        _view.uiSettingGroup.Text = "-1"

        _view.uiObjectID.Text = ""
        _view.uiViewName.Text = ""
        _view.uiControlName.Text = ""
        _view.uiControlType.Text = ""
        _view.uiSettingName.Text = ""
        'Clear element attribute list.
        _view.uiElementAttributesList.Items.Clear()
    End Sub

    ''' <summary>
    ''' True locks the edit fields and enables the setting picker; False does the reverse.
    ''' </summary>
    Private Sub SetControlStates(ByVal readOnlyState As Boolean)
        With _view
            .uiMainGroup.Enabled = Not readOnlyState
            .uiAllFieldsGroupBox.Enabled = Not readOnlyState
            .uiElementAttributesList.Enabled = Not readOnlyState
            .uiTabControl.Enabled = Not readOnlyState
            .uiSettingName.ReadOnly = readOnlyState

            .uiSettingObject.Enabled = readOnlyState

        End With

    End Sub

    ''' <summary>
    ''' Set up control enable states for setting name, name field
    ''' and control data fields.
    ''' </summary>
    Private Sub SetSettingsControlStates()
        With _view
            ' Custom data mode edits the fields directly; otherwise the values come from the
            ' setting picker.
            If .uiInputCustomData.Checked Then

                .uiGetSettingsParams.Enabled = False
                .uiSettingObject.Enabled = False
                SetControlStates(False)
            Else
                .uiGetSettingsParams.Enabled = True
                .uiSettingObject.Enabled = True
                SetControlStates(True)
            End If
        End With
    End Sub

#End Region 'General Methods

#Region "Private Database I/O methods"

    Private Sub SetWorkObjectValues()
        ' In add mode there is no object for the ID yet, so a new one is made before values are
        ' copied in, since the code below dereferences it.
        If _workObject Is Nothing Then
            _workObject = New ScreenObjectCollection.ScreenObjectItem

        End If
        With _workObject
            ' ObjectID is assigned only when inserting. On update the object's existing ObjectID
            ' stays, and the UPDATE's WHERE clause matches it even if the ID box text was edited.
            If _isUpdate = False Then
                .ObjectID = _view.uiObjectID.Text.Trim
            End If
            ' Saved as the list position, the reverse of the load in UpdatePropertiesFromDatabase.
            .ObjectType = _view.uiObjectType.SelectedIndex
            .SettingName = _view.uiSettingName.Text.Trim
            .SettingKey = _view.uiSettingKey.Text.Trim()

            .SettingDataType = [Enum].Parse(GetType(DeviceDataType), _view.uiSettingDataType.SelectedItem.ToString())
            .Description = _view.uiDescription.Text
            ' IsNumeric accepts decimals, and CInt rounds to even, so "2.5" stores 2 and "3.5"
            ' stores 4. A value beyond the Int32 range passes IsNumeric, but CInt then throws
            ' OverflowException, which WriteWorkObjectData catches. Non-numeric text stores -1,
            ' the same value ClearControls puts in the ID boxes.
            If IsNumeric(_view.uiDescriptionID.Text) Then
                .DescriptionID = CInt(_view.uiDescriptionID.Text)
            Else
                .DescriptionID = -1
            End If

            ' Compared after trimming, so the placeholder with surrounding spaces still counts as
            ' empty.
            If _view.uiHelpAreaShortDesc.Text.Trim = NO_HELP Then
                .HelpAreaShortDescription = ""
            Else
                .HelpAreaShortDescription = _view.uiHelpAreaShortDesc.Text
            End If
            If IsNumeric(_view.uiHelpAreaShortDescID.Text) Then
                .HelpAreaShortDescriptionID = CInt(_view.uiHelpAreaShortDescID.Text)
            Else
                .HelpAreaShortDescriptionID = -1
            End If

            If IsNumeric(_view.uiHelpFileID.Text) Then
                .HelpFileID = CInt(_view.uiHelpFileID.Text)
            Else
                .HelpFileID = -1
            End If

            'Element Attribute entry.
            Dim _elementAttributeValue As New Text.StringBuilder
            If _useElementAttributes Then 'Bypass general element attribute handling for specific control cases.
                'Iterate though the list and add all of the listed items.
                For Each element_item As String In _view.uiElementAttributesList.Items
                    ' A nonzero length converts to True, so a comma goes only between names: "Min"
                    ' and "Max" become "Min,Max".
                    If _elementAttributeValue.Length Then
                        _elementAttributeValue.Append(",")
                    End If
                    _elementAttributeValue.Append(element_item)
                Next 'element_item
            End If

            ' When there are no names, or the control type skips attributes, the sentinel "NA" is
            ' stored. WriteElementAttributes skips any attribute named "NA".
            If _elementAttributeValue.ToString.Length > 0 Then
                .ElementAttributeName = _elementAttributeValue.ToString()
            Else
                .ElementAttributeName = "NA"
                If _elementAttributeList IsNot Nothing Then
                    _elementAttributeList.Clear() 'Reset to empty list.  User can reload data in this instance.
                End If
            End If

            'Check for program data or a control-requested note.
            If _view.uiProgramList.Text.Trim = NO_PROGRAM_DATA Then
                ' The whole box text is kept as one array element.
                .ComboProgramData = {""}
            Else
                .ComboProgramData = {_view.uiProgramList.Text}
            End If
            If IsNumeric(_view.uiProgramListID.Text) Then
                .ComboProgramDataID = CInt(_view.uiProgramListID.Text)
            Else
                .ComboProgramDataID = -1
            End If


            'Check for comboDevice data.
            If _view.uiDeviceList.Text.Trim = NO_DEVICE_DATA Then
                .ComboDeviceData = {""}
            Else
                .ComboDeviceData = {_view.uiDeviceList.Text}
            End If


            .ReadAccess = _view.uiAccessRead.SelectedIndex
            .WriteAccess = _view.uiAccessWrite.SelectedIndex
            ' There is no IsNumeric guard here. Empty or non-numeric order text throws, and
            ' WriteWorkObjectData reports that as a failed save. ClearControls fills both boxes
            ' with numeric text so a new entry parses.
            .DownloadOrder = CInt(_view.uiDownloadOrder.Text)
            .UploadOrder = CInt(_view.uiUploadOrder.Text)
            .PrintSetting = _view.uiPrintSetting.Checked
            .CCField = _view.uiCCField.Text
        End With

    End Sub

    ''' <summary>
    ''' Update elementattribute field from information in the Numeric text fields.
    ''' </summary>
    ''' <remarks>This should be invoked upon 1) selecting a new element attribute
    ''' in the listbox control, 2) invoking the save command, or 3) Setting the 
    ''' name of the current selected attribute.</remarks>
    Private Sub UpdateElementAttribute()
        ' The numeric fields must hold text that CDbl can parse; an empty field throws
        ' InvalidCastException. Only the entry whose name matches the current attribute is
        ' updated.
        If _elementAttributeList IsNot Nothing Then
            If _currentElementAttribute IsNot Nothing Then
                For Each item As ElementAttribute In _elementAttributeList
                    With item
                        If .AttributeName = _currentElementAttribute.AttributeName Then
                            ' Due to selected index events, we only need to save off
                            ' required value to attributes list that is already created
                            ' with values from database.
                            .Increment = CDbl(_view.uiNumIncrement.Text)
                            .Maximum = CDbl(_view.uiNumMaximum.Text)
                            .Minimum = CDbl(_view.uiNumMinimum.Text)
                            .ZeroDisable = _view.uiNumZeroAllowed.Checked
                            Exit For
                        End If
                    End With
                Next 'item
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fill the SettingInfo fields so either a new one can be added
    ''' or the existing one can be updated.
    ''' </summary>
    Private Sub SetSettingInfoValues(ByVal settingGroup As Integer)
        With _settingInfo
            .Name = _view.uiSettingName.Text.Replace("#", CStr(settingGroup)).Trim
            ' The "#" in the setting name becomes the group index, and a group setting's data is
            ' the piece at that index. With name "Pickup#" and default "5,10,15", group 1 writes
            ' "Pickup1" = "10". Split always returns at least one piece, so index 0 exists even
            ' when the box is empty. Any other setting keeps the whole text, commas included.
            .Data = If(_workObject.IsGroupSetting, _view.uiDefaultValue.Text.Split(",")(settingGroup), _view.uiDefaultValue.Text)
        End With
    End Sub
    ''' <summary>
    ''' To avoid creating a tight binding to the controller, it is preferable to call
    ''' this by way of an interface IController (not currently implemented) or 
    ''' BaseController.
    ''' <seealso href="UpdateViewControls()"></seealso> 
    ''' </summary>
    Private Sub UpdateViewControls()

        ' Controller is Nothing when the editor was opened by ID or the ID was changed, so no view
        ' is refreshed then.
        If _dataObjInfo.Controller IsNot Nothing Then
            _dataObjInfo.Controller.UpdateViewControls()
        End If
    End Sub

    Private Sub ExecuteQuery(ByVal sql As String)
        ' Opens one connection per query and disposes it when the query ends.
        Using db As MainDatabase = New MainDatabase(_app.DatabaseFileNamenPath)
            db.ExecuteQuery(sql)
        End Using
    End Sub

    ''' <summary>
    ''' Refresh Element Attribute List in the user interface based
    ''' upon values contained in the _ElementAttributeList variable.
    ''' </summary>
    Private Sub LoadElementAttributeList()
        ' Cleared before the list is refilled, so a selection change raised by selecting index 0
        ' below finds no current attribute. The field values are then not copied into the wrong
        ' entry.
        Me._currentElementAttribute = Nothing
        _view.uiElementAttributesList.Items.Clear()
        If _elementAttributeList IsNot Nothing Then
            For Each element As ElementAttribute In _elementAttributeList
                _view.uiElementAttributesList.Items.Add(element.AttributeName)
            Next 'element
        End If

        If _view.uiElementAttributesList.Items.Count > 0 Then
            _view.uiElementAttributesList.SelectedIndex = 0
        End If

        _view.uiElementAttributesList.Enabled = True
    End Sub

    ''' <summary>
    ''' The result is that of the last write step that ran; an exception gives False.
    ''' </summary>
    Private Function SaveData(Optional ByVal isRTSetting As Boolean = False) As Boolean
        Dim saveSucceded As Boolean = True
        Try


            ' Must run first. SetWorkObjectValues inside it fills _workObject, and
            ' HasValidSettingItem below reads that object.
            If WriteWorkObjectData() Then
                saveSucceded = WriteElementAttributes()
            Else
                saveSucceded = False
            End If

            ' Setting data is written only after the earlier writes succeed and only for objects
            ' with a valid setting item. When it is written, its result becomes the return value.
            If saveSucceded AndAlso _workObject.HasValidSettingItem Then
                If isRTSetting Then
                    saveSucceded = WriteRTSettingData()
                Else
                    saveSucceded = WriteSettingData()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error saving data to database.", "Save Data Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            saveSucceded = False
        End Try
        Return saveSucceded
    End Function

    ''' <summary>
    ''' Write ObjectDefinitions data to database.  If update, update method called.  If Add, insert method called.
    ''' </summary>
    ''' <returns>False if unsucessful, true if saved.</returns>
    Private Function WriteWorkObjectData() As Boolean
        Dim sqlString As String = ""
        Dim updateSucceeded As Boolean = True

        Try
            'Create the workobject if necessary.
            SetWorkObjectValues()

            If _isUpdate Then
                sqlString = GetObjectDefinitionsUpdateSqlString()
            Else
                sqlString = GetObjectDefinitionsInsertSqlString()
            End If
            ExecuteQuery(sqlString)

        Catch ex As Exception
            MessageBox.Show(ex.Message & ControlChars.NewLine + ControlChars.NewLine + ex.StackTrace, "WriteWorkObjectData ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            log.Error(ex)
            updateSucceeded = False
        End Try
        Return updateSucceeded
    End Function

    ''' <summary>
    ''' Write setting data.  If no other setting of the same name exists, create one.
    ''' </summary>
    ''' <returns>False if error when updating.</returns>
    Private Function WriteSettingData() As Boolean
        Dim sqlString As String = ""
        Dim updateSucceeded As Boolean = True

        Try
            ' The number of comma-separated pieces in the default value sets how many setting
            ' groups are written. "5,10,15" gives groupOffset 2 and three passes, with j = 0, 1
            ' and 2.
            Dim groupOffset As Integer = _view.uiDefaultValue.Text.Split(",").Length - 1
            For j As Integer = 0 To groupOffset
                'Fill in values for Setting info

                SetSettingInfoValues(j)

                ' Update versus insert is chosen from the in-memory settings, not by querying the
                ' table, so DefaultSettings and SettingsFileData.Settings must hold the same
                ' names. The dictionary is updated after the query, so a later pass with the same
                ' name sees it.
                If _app.Dac.SettingsFileData.Settings.ContainsKey(_settingInfo.Name) Then
                    sqlString = GetDefaultSettingsUpdateSqlString()
                Else
                    sqlString = GetDefaultSettingsInsertSqlString()
                End If
                ExecuteQuery(sqlString)

                If _app.Dac.SettingsFileData.Settings.ContainsKey(_settingInfo.Name) Then
                    _app.Dac.SettingsFileData.Settings(_settingInfo.Name).Data = _settingInfo.Data
                Else
                    _app.Dac.SettingsFileData.Settings.Add(_settingInfo.Name, _settingInfo.Data)
                End If

                ' Refreshes the source view after each group.
                UpdateViewControls()

            Next 'groupOffset

        Catch ex As Exception
            MessageBox.Show(ex.Message & ControlChars.NewLine + ControlChars.NewLine + ex.StackTrace, "WriteSettingData ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            log.Error(ex)
            updateSucceeded = False
        End Try
        Return updateSucceeded
    End Function

    Private Function WriteRTSettingData() As Boolean
        Dim sqlString As String = ""
        Dim updateSucceeded As Boolean = True

        Try
            'Fill in values for Setting info

            SetSettingInfoValues(0)

            ' Same rule as for file settings: RTSettings decides between UPDATE and INSERT on
            ' DefaultRTSettings, and it is updated afterwards.
            If _app.Dac.RTSettings.ContainsKey(_settingInfo.Name) Then
                sqlString = GetDefaultRTSettingsUpdateSqlString()
            Else
                sqlString = GetDefaultRTSettingsInsertSqlString()
            End If
            ExecuteQuery(sqlString)

            If _app.Dac.RTSettings.ContainsKey(_settingInfo.Name) Then
                _app.Dac.RTSettings(_settingInfo.Name).Data = _settingInfo.Data
            Else
                _app.Dac.RTSettings.Add(_settingInfo.Name, _settingInfo.Data)
            End If

            UpdateViewControls()

        Catch ex As Exception
            MessageBox.Show(ex.Message + ControlChars.NewLine + ControlChars.NewLine + ex.StackTrace, "WriteSettingData ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            log.Error(ex)
            updateSucceeded = False
        End Try
        Return updateSucceeded
    End Function

    ''' <summary>
    ''' Write ElementAttributes data to Database.
    ''' </summary>
    ''' <returns>False if data is unsucessfully written, True otherwise.</returns>
    ''' <remarks>Original implementation wrote to database only the data that the user has intentionally changed at least once.</remarks>
    Private Function WriteElementAttributes() As Boolean
        Dim sqlString As String = ""
        Dim recordExists As Integer = 0
        Dim updateSucceeded As Boolean = True
        ' Copies the numeric fields into the selected attribute first, so values typed since the
        ' last selection change are included in the write.
        UpdateElementAttribute()
        If _elementAttributeList IsNot Nothing Then

            Try

                For Each item As ElementAttribute In _elementAttributeList

                    'Check to see if the item has already been added to the Database.

                    If item.AttributeName <> "NA" Then 'Bypass going to database if there is no element attribute name.
                        ' Existence is checked with a COUNT on a separate connection: 0 inserts,
                        ' anything else updates. Errors in this read are swallowed.
                        Using db As MainDatabase = New MainDatabase(_app.DatabaseFileNamenPath)

                            'Handle reading of data to see how many records have been found.
                            Try
                                ' Doubling single quotes keeps a name such as Ph'A a valid
                                ' literal: 'Ph''A'. Every SQL builder below uses the same
                                ' escaping.
                                sqlString = "select count(*) as numRecords from ElementAttributes where name = '" & Replace(item.AttributeName, "'", "''") & "'"

                                Using reader As IDataReader = db.ReadData(sqlString)

                                    ' Only the first row is read, since COUNT(*) returns exactly
                                    ' one row.
                                    While reader.Read
                                        recordExists = Convert.ToInt32(reader.Item("numRecords").ToString())
                                        Exit While

                                    End While     'reader.read - only one pass for clearing.
                                End Using 'While reader.read

                            Catch ex As Exception

                            End Try
                        End Using 'db

                        'Create if not found, otherwise, update.

                        If recordExists = 0 Then
                            sqlString = GetElementAttributesInsertSqlString(item)
                        Else
                            sqlString = GetElementAttributesUpdateSqlString(item)
                        End If

                        ExecuteQuery(sqlString)


                        ' Adds the attribute to the in-memory list so that
                        ' LoadElementAttributeSelection, called after a successful save, offers
                        ' it.
                        If Not _app.Dac.ScreenObjects.ElementAttributes.Contains(item) Then
                            _app.Dac.ScreenObjects.ElementAttributes.Add(item)
                        End If
                    End If

                Next 'item


            Catch ex As Exception
                MessageBox.Show(ex.Message & ControlChars.NewLine + ControlChars.NewLine + ex.StackTrace, "WriteElementAttributes ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                log.Error(ex)
                updateSucceeded = False
            End Try
        End If
        Return updateSucceeded
    End Function

    ''' <summary>
    ''' Handle Sql String generation for Default settings update
    ''' </summary>
    ''' <returns>SQL string</returns>
    ''' <remarks>Added for readability of 'save' code.</remarks>
    Private Function GetDefaultSettingsUpdateSqlString() As String
        Dim stb As New Text.StringBuilder
        With _settingInfo
            stb.Append("UPDATE DefaultSettings SET ")
            stb.Append("Data = '")
            stb.Append(Replace(.Data, "'", "''") & "'")
            stb.Append(" WHERE (SettingName = '" & Replace(.Name, "'", "''") & "')")
        End With 'SettingsInfo
        Return stb.ToString
    End Function

    ''' <summary>
    ''' Handle Sql String generation for Default settings Insertion
    ''' </summary>
    ''' <returns>SQL string</returns>
    ''' <remarks>Added for readability of 'save' code.</remarks>
    Private Function GetDefaultSettingsInsertSqlString() As String
        Dim stb As New Text.StringBuilder
        With _settingInfo
            stb.Append("INSERT INTO DefaultSettings ( ")
            stb.Append("SettingName, Data")
            stb.Append(" ) ")
            stb.Append(" VALUES ( ")
            stb.Append("'" & Replace(.Name, "'", "''") & "', ")
            stb.Append("'" & Replace(.Data, "'", "''") & "'")
            stb.Append(" )")
        End With 'SettingsInfo
        Return stb.ToString
    End Function

    ''' <summary>
    ''' Handle Sql String generation for Default settings update
    ''' </summary>
    ''' <returns>SQL string</returns>
    ''' <remarks>Added for readability of 'save' code.</remarks>
    Private Function GetDefaultRTSettingsUpdateSqlString() As String
        Dim stb As New Text.StringBuilder
        With _settingInfo
            stb.Append("UPDATE DefaultRTSettings SET ")
            stb.Append("Data = '")
            stb.Append(Replace(.Data, "'", "''") & "'")
            stb.Append(" WHERE (SettingName = '" & Replace(.Name, "'", "''") & "')")
        End With 'SettingsInfo
        Return stb.ToString
    End Function

    ''' <summary>
    ''' Handle Sql String generation for Default settings Insertion
    ''' </summary>
    ''' <returns>SQL string</returns>
    ''' <remarks>Added for readability of 'save' code.</remarks>
    Private Function GetDefaultRTSettingsInsertSqlString() As String
        Dim stb As New Text.StringBuilder
        With _settingInfo
            stb.Append("INSERT INTO DefaultRTSettings ( ")
            stb.Append("SettingName, Data")
            stb.Append(" ) ")
            stb.Append(" VALUES ( ")
            stb.Append("'" & Replace(.Name, "'", "''") & "', ")
            stb.Append("'" & Replace(.Data, "'", "''") & "'")
            stb.Append(" )")
        End With 'SettingsInfo
        Return stb.ToString
    End Function

    ''' <summary>
    ''' Handle Sql String generation for Workobject update
    ''' </summary>
    ''' <returns>SQL string</returns>
    ''' <remarks>Added for readability of 'save' code.</remarks>
    Private Function GetObjectDefinitionsUpdateSqlString() As String
        Dim stb As New Text.StringBuilder
        With _workObject
            stb.Append("UPDATE ObjectDefinitions SET ")
            stb.Append("ObjectType = " & CType(.ObjectType, Integer))
            stb.Append(", SettingName = '" & Replace(.SettingName, "'", "''") & "'")
            stb.Append(", SettingKey = '" & Replace(.SettingKey, "'", "''") & "'")
            stb.Append(", SettingDataType = " & CType(.SettingDataType, Integer))
            stb.Append(", ElementAttribute = '" & Replace(.ElementAttributeName, "'", "''") & "'")
            stb.Append(", HelpAreaShortDescription = '" & Replace(.HelpAreaShortDescription, "'", "''") & "'")
            stb.Append(", HelpAreaShortDescriptionID = " & (.HelpAreaShortDescriptionID).ToString)
            stb.Append(", HelpFileID = " & (.HelpFileID).ToString)
            stb.Append(", ComboProgramData = '" & Replace(.RawComboProgramData, "'", "''") & "'")
            stb.Append(", ComboProgramDataID = " & (.ComboProgramDataID).ToString)
            stb.Append(", ComboDeviceData = '" & Replace(.RawComboDeviceData, "'", "''") & "'")
            stb.Append(", ControlSpecificData = '" & Replace(.ControlSpecificData, "'", "''") & "'")
            stb.Append(", Description = '" & Replace(.Description, "'", "''") & "'")
            stb.Append(", DescriptionID = " & (.DescriptionID).ToString)
            ' FullDescription and its ID are written from Description and DescriptionID. The
            ' FullDescription boxes on the form are never read back.
            stb.Append(", FullDescription = '" & Replace(.Description, "'", "''") & "'")
            stb.Append(", FullDescriptionID = " & (.DescriptionID).ToString)
            stb.Append(", ReadAccess = " & CType(.ReadAccess, Integer))
            stb.Append(", WriteAccess = " & CType(.WriteAccess, Integer))
            stb.Append(", CCField = '" & Replace(.CCField, "'", "''") & "'")
            stb.Append(", UploadOrder = " & (.UploadOrder).ToString)
            stb.Append(", DownloadOrder = " & (.DownloadOrder).ToString)
            ' Stored as 1 or 0.
            stb.Append(", PrintSetting = " & CStr(IIf(.PrintSetting, 1, 0)))
            ' Matches on ObjectID, which SetWorkObjectValues leaves unchanged during an update.
            stb.Append(" WHERE (ObjectID = '" & Replace(.ObjectID, "'", "''") & "')")
        End With 'SettingsInfo
        Return stb.ToString
    End Function

    ''' <summary>
    ''' Handle Sql String generation for Workobject Insertion
    ''' </summary>
    ''' <returns>SQL string</returns>
    ''' <remarks>Added for readability of 'save' code.</remarks>
    Private Function GetObjectDefinitionsInsertSqlString() As String
        Dim stb As New Text.StringBuilder
        With _workObject
            stb.Append("INSERT INTO ObjectDefinitions ( ")
            stb.Append("ObjectID, ObjectType, SettingName, SettingKey, SettingDataType, ")
            stb.Append("ElementAttribute, ")
            stb.Append("HelpAreaShortDescription, HelpAreaShortDescriptionID, HelpFileID, ")
            stb.Append("ComboProgramData, ComboProgramDataID, ComboDeviceData, ControlSpecificData, ")
            stb.Append("Description, DescriptionID, ")
            stb.Append("FullDescription, FullDescriptionID,")
            ' The values below must follow this column order. DownloadOrder comes before
            ' UploadOrder here, while the UPDATE sets UploadOrder first.
            stb.Append("ReadAccess, WriteAccess, CCField, DownloadOrder, UploadOrder")
            stb.Append(", PrintSetting")
            stb.Append(" ) ")
            stb.Append(" VALUES ( ")
            stb.Append("'" & Replace(.ObjectID, "'", "''") & "', ")
            stb.Append(CType(.ObjectType, Integer).ToString & ", ")
            stb.Append("'" & Replace(.SettingName, "'", "''") & "', ")
            stb.Append("'" & Replace(.SettingKey, "'", "''") & "', ")
            stb.Append(CType(.SettingDataType, Integer).ToString & ", ")
            stb.Append("'" & Replace(.ElementAttributeName, "'", "''") & "', ")
            stb.Append("'" & Replace(.HelpAreaShortDescription, "'", "''") & "', ")
            stb.Append((.HelpAreaShortDescriptionID).ToString & ", ")
            stb.Append((.HelpFileID).ToString & ", ")
            stb.Append("'" & Replace(.RawComboProgramData, "'", "''") & "', ")
            stb.Append((.ComboProgramDataID).ToString & ", ")
            stb.Append("'" & Replace(.RawComboDeviceData, "'", "''") & "', ")
            stb.Append("'" & Replace(.ControlSpecificData, "'", "''") & "', ")
            stb.Append("'" & Replace(.Description, "'", "''") & "', ")
            stb.Append((.DescriptionID).ToString & ", ")
            stb.Append("'" & Replace(.Description, "'", "''") & "', ")
            stb.Append((.DescriptionID).ToString & ", ")
            stb.Append(CType(.ReadAccess, Integer).ToString & ", ")
            stb.Append(CType(.WriteAccess, Integer).ToString & ", ")
            stb.Append("'" & Replace(.CCField, "'", "''") & "', ")
            stb.Append((.DownloadOrder).ToString & ", ")
            stb.Append((.UploadOrder).ToString & ", ")
            stb.Append(CStr(IIf(.PrintSetting, 1, 0)))
            stb.Append(" )")
        End With 'SettingsInfo
        Return stb.ToString
    End Function

    ''' <summary>
    ''' Handle Sql String generation for ElementAttributes Insertion
    ''' </summary>
    ''' <returns>SQL string</returns>
    ''' <remarks>Added for readability of 'save' code.</remarks>
    Private Function GetElementAttributesInsertSqlString(ByRef _elementAttribute As ElementAttribute) As String
        'Do insert
        Dim stb As New Text.StringBuilder
        With _elementAttribute
            stb.Append("INSERT into ElementAttributes (Name, Minimum, Maximum, Increment, ZeroDisable)")
            stb.Append(" values ('" & Replace(.AttributeName, "'", "''") & "', ")
            ' Numbers are written as quoted text using Double.ToString with the current culture,
            ' so the decimal separator follows the machine's regional settings.
            stb.Append("'" & Replace(.Minimum.ToString, "'", "''") & "', ")
            stb.Append("'" & Replace(.Maximum.ToString, "'", "''") & "', ")
            stb.Append("'" & Replace(.Increment.ToString, "'", "''") & "', ")
            ' Zero disable may need to be fixed in future.
            stb.Append("'" & .ZeroDisable & "')")
        End With
        Return stb.ToString
    End Function

    ''' <summary>
    ''' Handle Sql String generation for ElementAttributes update
    ''' </summary>
    ''' <returns>SQL string</returns>
    ''' <remarks>Added for readability of 'save' code.</remarks>
    Private Function GetElementAttributesUpdateSqlString(ByRef _elementAttribute As ElementAttribute) As String
        Dim stb As New Text.StringBuilder
        With _elementAttribute
            stb.Append("UPDATE ElementAttributes set ")
            stb.Append("Minimum = '" & Replace(.Minimum.ToString, "'", "''") & "', ")
            stb.Append("Maximum = '" & Replace(.Maximum.ToString, "'", "''") & "', ")
            stb.Append("Increment = '" & Replace(.Increment.ToString, "'", "''") & "', ")
            stb.Append("ZeroDisable = '" & .ZeroDisable & "' ")
            stb.Append("Where (Name = '" & Replace(.AttributeName, "'", "''") & "') ")
        End With
        Return stb.ToString
    End Function

#End Region 'Database I/O

#Region "Testing Area"

    ''' <summary>
    ''' Test button has been called.  Implement any desired functionality here.
    ''' </summary>
    Public Sub TestButton_Click()
        'Test MeterView Loading.
        Dim objInfo As String() = _view.uiObjectID.Text.Split(":")
        Dim v As BaseMeterView = _app.CreateMeterView(objInfo(0))
        If objInfo.Length > 1 Then
            v.ViewNameSuffix = objInfo(1)
        End If
        For Each ctrl As Control In _app.GetControls(objInfo(0), True)
        Next 'ctrl
    End Sub

#End Region 'Testing Area

End Class 'ObjectEditorController
