Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports DevExpress.XtraTreeList
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

''' <summary>
''' Shows GridRules rows in a tree grid where each cell is a combo of GetComboNames(0). Edits are
''' sent to the device through GridRules.
''' </summary>
Public MustInherit Class GridSettingsController
 Inherits BaseSettingsController

#Region "To Be Overriden"
 Protected MustOverride ReadOnly Property GridRules As GridSettingsRules
#End Region

 Private _eventTable As DataTable
 Private WithEvents _view As GridSettingsView

 Protected _title As String
 Protected _nameColumnHeaderText As String

 Private Sub GridSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
  _view = DirectCast(View, GridSettingsView)
  _view.uiGridViewTitle.Text = GridRules.GetGridViewName
  _eventTable = New DataTable("Table")
  LoadEventTable()
 End Sub

 Private Sub GridSettingsController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
  RefreshData()
 End Sub

 ''' <summary>
 ''' Some settings may not be available depending on CCVersion
 ''' </summary>
 Private Sub RefreshData()
  ' When the active CC value differs from the one the rules were set up for, the alarm rules are
  ' rebuilt. The table is recreated because its columns depend on the rules.
  If GridRules.SetCC <> App.ActiveCCData().CCValue Then

   ''Something has changed so we need to reinitialize the object
   DirectCast(App, IAlarmListApp).InitializeAlarmRules()

   'Dispose the current data table and add a new one
   _eventTable.Dispose()
   _eventTable = New DataTable("Table")
   LoadEventTable()

  End If

  'First, clear any existing entries 
  _eventTable.Clear()

  'Set up the rules for the current selected group.
  GridRules.SetupGridCollection(App.StyleNumber(), App.ActiveCCData())

  'now fill the table again
  AddRows()

 End Sub

 ''' <summary>
 ''' Create a datatable to hold all the connection information 
 ''' </summary>
 Private Sub LoadEventTable()
  ' Column order is the read-only name, then NumberOfColumns grid columns, then Index and Parent.
  ' AddRows relies on this; with 3 grid columns, Index is 4 and Parent is 5.
  AddColumn(GridRules.FirstColumnName)
  _eventTable.Columns(GridRules.FirstColumnName).ReadOnly = True

  'Be sure we give two more columns for index and parent, in addition to the grid's columns
  For i = 0 To GridRules.NumberOfColumns - 1
   AddColumn(GridRules.ColumnName(i))
  Next

  AddColumn("Index")
  AddColumn("Parent")

  With _view.BaslerDataTree1
   'Set the datasource and data fields.
   .DataSource = _eventTable
   ' A row whose Parent equals another row's Index is shown beneath that row.
   .KeyFieldName = "Index"
   .ParentFieldName = "Parent"
   .PopulateColumns()

   'Setup the ComboBox
   Dim cboReset As DevExpress.XtraEditors.Repository.RepositoryItemComboBox = New RepositoryItemComboBox()
   cboReset.Name = "ComboEdit"
   cboReset.AutoHeight = False
   cboReset.CloseUpKey = New KeyShortcut(System.Windows.Forms.Keys.Space)
   ' The user can only pick from the list, not type free text.
   cboReset.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor

   Dim names As String() = GridRules.GetComboNames(0)

   .RepositoryItems.Add(cboReset)
   For i = 0 To names.Length - 1
    cboReset.Items.Add(names(i))
   Next

   'Set the ComboEdit
   For i = 1 To .Columns.Count - 1
    ' Starts at 1 so the name column gets no combo editor.
    .Columns(i).ColumnEdit = cboReset
   Next
  End With
 End Sub

 ''' <summary>
 ''' Add a column to the event table
 ''' </summary>
 ''' <param name="columnName"></param>
 ''' <remarks></remarks>
 Private Sub AddColumn(ByVal columnName As String)
  With _eventTable.Columns.Add()
   .ColumnName = columnName
   ' Every column holds strings, including Index and Parent.
   .DataType = Type.GetType("System.String")
  End With
 End Sub

 ''' <summary>
 ''' Add a row to the event table
 ''' </summary>
 Private Sub AddRows()
  For i As Integer = 0 To GridRules.NumberOfRows - 1
   ''Add one to efficiently add index and parent values
   Dim row(GridRules.NumberOfColumns + 2) As Object
   Dim rowDesc As String = GridRules.RowDescription(i)
   rowDesc = GetDescFromSettingNameRef(rowDesc)

   row(0) = rowDesc

   'Set the printer name
   Dim setting As String = GridRules.GetRowSettingName(i)

   ''We need to add a special column to access MetaTag for the BitTable 
   Dim metTagBPIColumn As Integer = GridRules.ColumnBPI(i)
   ' Only rows with ColumnBPI of 0 or more carry a setting; other rows get just name, index and
   ' parent.
   If metTagBPIColumn >= 0 Then

    Dim strSetting As String = App.GetSettingValue(setting)

    ' An empty setting leaves the grid cells blank.
    If strSetting <> "" Then
     ' The setting is a comma-separated list of indexes into the combo names. For example, "0,2"
     ' fills columns 1 and 2 with names 0 and 2. Each entry must be an integer within that list.
     Dim printers As String() = strSetting.Split(CChar(","))
     Dim printerType As String() = GridRules.GetComboNames(0)

     'Convert each printer type to a string
     For j As Integer = 0 To printers.Length - 1
      row(j + 1) = printerType(CInt(printers(j)))
     Next
    End If

    ' Column is Index, Column is Parent
    row(GridRules.NumberOfColumns + 1) = GridRules.GetIndex(i)
    row(GridRules.NumberOfColumns + 2) = GridRules.GetParent(i)

   Else 'Where OSB is (ColumnBPI <0) that means a Unit and not a Setting

    Dim nCol As Integer = GridRules.NumberOfColumns
    row(nCol + 1) = GridRules.GetIndex(i)
    row(nCol + 2) = GridRules.GetParent(i)
   End If
   _eventTable.Rows.Add(row)
  Next

  ' Automatically resize column names
  With _view.BaslerDataTree1
   .ExpandAll()
   .BestFitColumns()
   ' Sorting is off so rows keep the GridRules order.
   .AllowSorting = False
   .AllowUserToResizeRows = False

   'Don't allow the user to resize the treelist 
   .Columns.TreeList.OptionsBehavior.ResizeNodes = False

   'alternate colors per row
   .Columns.TreeList.OptionsView.EnableAppearanceEvenRow = True

   '#343017 adjust grids on entering the screen to use the width that is available
   .Columns.TreeList.OptionsView.AutoWidth = True

  End With
 End Sub

 Private Function CreateDataGridComboBoxColumn(ByVal headerText As String, ByVal columnType As Integer, ByVal width As Integer) As DataGridViewComboBoxColumn
  Dim dgCbo As New System.Windows.Forms.DataGridViewComboBoxColumn()
  dgCbo.DataSource = New System.Collections.ArrayList(GridRules.GetColumnOptions(columnType))
  dgCbo.DisplayMember = ("Name")
  dgCbo.ValueMember = ("Value")
  dgCbo.HeaderText = headerText
  dgCbo.Width = width
  dgCbo.DataPropertyName = headerText


  Return dgCbo
 End Function


 Private Sub Grid_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles _view.CellValueChanged
  Try
   Dim treelist As BaslerDataTree = _view.BaslerDataTree1

   ' Column 0 is the name, so grid column numbers passed to GridRules are AbsoluteIndex - 1.
   If e.Column.AbsoluteIndex >= 1 Then
    ' find the selected printer index
    Dim printerIndex As Integer = 0
    Dim names As String() = GridRules.GetComboNames(0)
    For index As Integer = 0 To names.Length - 1
     If e.Value.Equals(names(index)) Then
      printerIndex = index
      Exit For
     End If
    Next
    ' Node Id is used as the GridRules row number, as ShowEditor also does.
    Dim nodeId As Integer = e.Node.Id
    GridRules.SendAndSaveEventData(nodeId, e.Column.AbsoluteIndex - 1, printerIndex, AddressOf SaveAndSendDataToDevice)
   End If
  Catch ex As Exception
   Log.Error(ex)
  End Try
 End Sub

 Private Sub Grid_DataError(sender As Object, e As InvalidNodeExceptionEventArgs) Handles _view.DataError
  'Report which node out of range
  e.Node.Tag = True
 End Sub

 Private Sub _view_ShowEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _view.ShowEditor
  Dim bdg As BaslerDataTree = CType(sender, BaslerDataTree)


  ' If we are trying to edit readonly cells, prevent the box from jumping up
  If bdg.FocusedColumn.FieldName = "Alarm Name" OrElse bdg.FocusedColumn.FieldName = "Target Name" OrElse
    GridRules.ColumnBPI(bdg.FocusedNode.Id) = -1 Then
   ' Name columns and rows with ColumnBPI -1 never open an editor.
   e.Cancel = True
  End If
 End Sub

End Class
