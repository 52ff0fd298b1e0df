' Drives a screen where the user picks what to show in each of six plot slots. On first display it
' reads the rows of a database table, orders them into a flat tree with parent IDs, and binds that
' list to the view. After that, each update pass re-reads the six real-time monitor settings and
' recomputes every row's description, visibility and Plot1 to Plot6 flags.
' DeselectCurrentParameter takes the _busyFlag spin lock and leaves it held, and
' SelectNewParameter releases it in its Finally block, so the two must be called as a pair in that
' order. While the lock is held, update passes are skipped.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Threading
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary


Public Class AnalysisConfigurationController
  Inherits BaseMeterController

#Region " Names "

  ''' <summary>
  ''' Table whose rows supply the parameter tree; LoadFromDatabase reads every row of it.
  ''' </summary>
  Private Const TABLE_NAME As String = "RTMParmsTreeList"

  ''' <summary>
  ''' Setting names for the six plot slots, read together by GetSelectedParameters in this order,
  ''' which must match the order of the Parameters enum.
  ''' </summary>
  Private Const PARAMETER0_SETTING As String = "RealTimeMonitor.ParameterSelection0"
  Private Const PARAMETER1_SETTING As String = "RealTimeMonitor.ParameterSelection1"
  Private Const PARAMETER2_SETTING As String = "RealTimeMonitor.ParameterSelection2"
  Private Const PARAMETER3_SETTING As String = "RealTimeMonitor.ParameterSelection3"
  Private Const PARAMETER4_SETTING As String = "RealTimeMonitor.ParameterSelection4"
  Private Const PARAMETER5_SETTING As String = "RealTimeMonitor.ParameterSelection5"

#End Region

#Region " Declarations "

  ''' <summary>
  ''' Rows bound to the view through DataSource, in the order BuildTreeList adds them: roots, then
  ''' named children, then unnamed children.
  ''' </summary>
  Private _parameters As New BindingList(Of Parameter)()
  ''' <summary>
  ''' Raw table rows held only between LoadFromDatabase and BuildTreeList; BuildTreeList sets it to
  ''' Nothing afterwards.
  ''' </summary>
  Private _items As New List(Of ParameterItem)()

  ''' <summary>
  ''' Maps each plot slot to the EnumValue of the parameter plotted there; GetSelectedParameters
  ''' fills all six keys, and DeselectCurrentParameter indexes it without a check.
  ''' </summary>
  Private _selectedParms As Dictionary(Of Parameters, String) = New Dictionary(Of Parameters, String)

  ''' <summary>
  ''' Spin lock flag: 0 means free, 1 means a deselect/select pair is in progress.
  ''' </summary>
  Private _busyFlag As Integer = 0

#End Region

#Region " Properties "

  Friend ReadOnly Property DataSource As BindingList(Of Parameter)
    Get
      Return _parameters
    End Get
  End Property

#End Region

#Region " Methods"

  ''' <summary>
  ''' Clears the plot flag of the parameter currently stored for a slot (Parameter0 maps to Plot1,
  ''' through Parameter5 to Plot6) and leaves _busyFlag set to 1 for SelectNewParameter to clear.
  ''' </summary>
  Friend Sub DeselectCurrentParameter(ByVal parm As Parameters)

    ' Lock code block
    While Interlocked.CompareExchange(_busyFlag, 1, 0) <> 0
      ' Busy wait
    End While

    ' Looks up the row by the slot's previous selection in _selectedParms, not by the current
    ' flags; if no row has that EnumValue, nothing is cleared.
    Dim entry As Parameter = (From p In _parameters Where p.EnumValue = _selectedParms(parm)).FirstOrDefault()

    If entry IsNot Nothing Then
      Select Case parm
        Case Parameters.Parameter0
          entry.Plot1 = False
        Case Parameters.Parameter1
          entry.Plot2 = False
        Case Parameters.Parameter2
          entry.Plot3 = False
        Case Parameters.Parameter3
          entry.Plot4 = False
        Case Parameters.Parameter4
          entry.Plot5 = False
        Case Parameters.Parameter5
          entry.Plot6 = False
      End Select
    End If

  End Sub

  ''' <summary>
  ''' Decides grid column visibility by field name: for example, with 2 graphs configured, Plot3
  ''' returns False; with 3 graphs it returns True. Any field not listed, such as ID, returns False.
  ''' </summary>
  Friend Function IsColumnVisible(ByVal fieldName As String) As Boolean

    Dim result As Boolean = True

    Select Case fieldName
      Case "Description", "Plot1", "Plot2"
        ' Description, Plot1, Plot2 are always visible
        result = True
      Case "Plot3", "Plot4", "Plot5", "Plot6"
        ' Plot3, Plot4, Plot5, Plot6 visibility based on the number of graphs selected
        result = (CType(Me.App, IRTM).GetNumberOfGraphs > 2)
      Case Else
        result = False
    End Select

    Return result

  End Function

  ''' <summary>
  ''' Registers the meter keys polled for this screen, then calls the base class last.
  ''' </summary>
  Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)

    ' @@ IDT ID - 401900000 - Frequency, A
    keys.Add("401900000", RegisteredMeteringController.MeteringPriority.MedHi)
    ' @@ IDT ID - 401900001 - Frequency, B
    keys.Add("401900001", RegisteredMeteringController.MeteringPriority.MedHi)

    ' kW and kVAR keys are registered only for CC values above 2. For example, a CC value of 3
    ' adds them but not the Vrm1 RTD labels, which need a value above 5.
    If App.ActiveCCData.CCValue > 2 Then
      ' @@ IDT ID - 401900005 - kW A
      keys.Add("401900005", RegisteredMeteringController.MeteringPriority.MedHi)
      ' @@ IDT ID - 401900006 - kW B
      keys.Add("401900006", RegisteredMeteringController.MeteringPriority.MedHi)
      ' @@ IDT ID - 401900007 - kVAR A
      keys.Add("401900007", RegisteredMeteringController.MeteringPriority.MedHi)
      ' @@ IDT ID - 401900008 - kVAR B
      keys.Add("401900008", RegisteredMeteringController.MeteringPriority.MedHi)
    End If

    ' @@ IDT ID - 401900003 - Temperature Input
    keys.Add("401900003", RegisteredMeteringController.MeteringPriority.MedHi)

    ' @@ IDT ID - 401023000 - RealTimeMonitor.RealTimeMonitorSampleTime
    keys.Add(Me.App.GetSettingKey("RealTimeMonitor.RealTimeMonitorSampleTime"), RegisteredMeteringController.MeteringPriority.MedHi)

    ' Generic functionality to Register Keys used
    ' by Real Time Metering Screens based on the configuration
    ' of the GUI. This ensures that if Analog Inputs are locked
    ' out, we stop DM'ing out the meter codes

    Array.ForEach(AppCommonKeys.AnalogInputLabels, Sub(key) keys.Add(key))

    ' These label arrays come from AppCommonKeys and are registered with the single-argument Add
    ' overload.
    Array.ForEach(AppCommonKeys.AEM1InputLabels, Sub(key) keys.Add(key))
    Array.ForEach(AppCommonKeys.AEM2InputLabels, Sub(key) keys.Add(key))
    Array.ForEach(AppCommonKeys.AEM3InputLabels, Sub(key) keys.Add(key))
    Array.ForEach(AppCommonKeys.AEM4InputLabels, Sub(key) keys.Add(key))

    Array.ForEach(AppCommonKeys.AEM1RTDLabels,   Sub(key) keys.Add(key))
    Array.ForEach(AppCommonKeys.AEM2RTDLabels,   Sub(key) keys.Add(key))
    Array.ForEach(AppCommonKeys.AEM3RTDLabels,   Sub(key) keys.Add(key))
    Array.ForEach(AppCommonKeys.AEM4RTDLabels,   Sub(key) keys.Add(key))

    Array.ForEach(AppCommonKeys.AEM1ThermoLabels, Sub(key) keys.Add(key))
    Array.ForEach(AppCommonKeys.AEM2ThermoLabels, Sub(key) keys.Add(key))
    Array.ForEach(AppCommonKeys.AEM3ThermoLabels, Sub(key) keys.Add(key))
    Array.ForEach(AppCommonKeys.AEM4ThermoLabels, Sub(key) keys.Add(key))

    If App.ActiveCCData.CCValue > 5 Then
      Array.ForEach(AppCommonKeys.Vrm1RTDLabels, Sub(key) keys.Add(key))
    End If

    MyBase.RegisterAdditionalKeys(keys)
  End Sub

  ''' <summary>
  ''' Stores the new selection for a slot by reading which row now has that slot's plot flag set,
  ''' then moves the matching combo box to it. The Finally block always releases the lock taken by
  ''' DeselectCurrentParameter, even if this method throws.
  ''' </summary>
  Friend Sub SelectNewParameter(ByVal parm As Parameters, ByVal ctl As System.Windows.Forms.Control)

    Using Me.Log.VerboseCall()

      Try

        Select Case parm
          Case Parameters.Parameter0
            ' If several rows have the flag set, the first in list order wins; if none do,
            ' FirstOrDefault stores Nothing.
            _selectedParms(parm) = (From p In _parameters Where p.Plot1).Select(Function(entry) entry.EnumValue).FirstOrDefault()
          Case Parameters.Parameter1
            _selectedParms(parm) = (From p In _parameters Where p.Plot2).Select(Function(entry) entry.EnumValue).FirstOrDefault()
          Case Parameters.Parameter2
            _selectedParms(parm) = (From p In _parameters Where p.Plot3).Select(Function(entry) entry.EnumValue).FirstOrDefault()
          Case Parameters.Parameter3
            _selectedParms(parm) = (From p In _parameters Where p.Plot4).Select(Function(entry) entry.EnumValue).FirstOrDefault()
          Case Parameters.Parameter4
            _selectedParms(parm) = (From p In _parameters Where p.Plot5).Select(Function(entry) entry.EnumValue).FirstOrDefault()
          Case Parameters.Parameter5
            _selectedParms(parm) = (From p In _parameters Where p.Plot6).Select(Function(entry) entry.EnumValue).FirstOrDefault()
        End Select

        ' The screen object's ComboDeviceData holds the enum values in combo order, so the index
        ' of the match is the combo index to select.
        Dim so As ScreenObjectCollection.ScreenObjectItem = Me.App.GetScreenObject(Me.View, ctl, Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveSettingValues)

        If so IsNot Nothing Then
          ' When no entry matches, the combo keeps its current index.
          For index As Integer = 0 To so.ComboDeviceData.Length - 1
            If so.ComboDeviceData(index) = _selectedParms(parm) Then
              CType(ctl, CustomControls.BaslerComboBox).SelectedIndex = index
              Exit For
            End If
          Next
        End If

      Finally
        _busyFlag = 0
      End Try

    End Using

  End Sub

  ''' <summary>
  ''' Replaces _items with every row of the table, giving them IDs 1, 2, 3 and so on in read order;
  ''' these IDs become the Parameter IDs.
  ''' </summary>
  Private Sub LoadFromDatabase(ByVal databaseNameAndPath As String, ByVal databaseStrings As DataLibrary.IDatabaseStrings)

    Using mdb As New DataLibrary.MainDatabase(databaseNameAndPath)

      _items.Clear()

      Dim id As Integer = 0

      Using reader As IDataReader = mdb.ReadData(mdb.ReadAllDataFromTableCommand(TABLE_NAME))

        While reader.Read = True

          id += 1

          Dim sortOrder As Integer = CInt(reader("SortOrder"))
          Dim parentID As String = CStr(reader("ParentID"))
          Dim name As String = CStr(reader("Name"))
          Dim ccField As String = CStr(reader("CCField"))
          Dim appField As String = CStr(reader("ApplicationField"))
          Dim properties As String = CStr(reader("Properties"))
          Dim enumValue As String = CStr(reader("EnumValue"))
          Dim description As String = CStr(reader("Description"))
          Dim descriptionID As Integer = CInt(reader("DescriptionID"))

          ' A localized string replaces the stored description only when a strings source is given
          ' and DescriptionID is 0 or more; a negative ID keeps the table text.
          If databaseStrings IsNot Nothing Then

            If descriptionID >= 0 Then
              description = databaseStrings.GetMLString(descriptionID)
            End If

          End If

          Dim item As New ParameterItem()

          item.ID = id
          item.SortOrder = sortOrder
          item.ParentID = parentID
          item.Name = name
          item.Description = description
          item.DescriptionID = descriptionID
          item.EnumValue = enumValue
          item.CCField = ccField
          item.AppField = appField

          Me._items.Add(item)

        End While

      End Using

    End Using

    Me.Log.VerboseFormat("Loaded {0} rows", Me._items.Count)

  End Sub

  ''' <summary>
  ''' Builds _parameters in three passes so that a parent is already in the list when its children
  ''' need its ID.
  ''' </summary>
  Private Sub BuildTreeList()

    Dim ID As Integer = 0

    ' Pass 1: rows with a blank ParentID become roots with ParentID 0, sorted by SortOrder.
    For Each item In (From itm As ParameterItem In Me._items Where String.IsNullOrWhiteSpace(itm.ParentID) Order By itm.SortOrder Select itm)
      Me._parameters.Add(New Parameter() With {.ID = item.ID _
                                             , .ParentID = 0 _
                                             , .Name = item.Name _
                                             , .Description = GetDescFromSettingNameRef(item.Description) _
                                             , .OriginalDescription = item.Description _
                                             , .EnumValue = item.EnumValue _
                                             , .AppField = item.AppField _
                                             , .CCField = item.CCField _
                                             , .Visible = True _
                                             })
    Next

    ' Pass 2: named rows whose ParentID holds a parent's Name. GetParentID can only find parents
    ' already added, so a named parent that is itself a child and appears later in sort order
    ' resolves to 0.
    For Each item In (From itm As ParameterItem In Me._items Where Not String.IsNullOrWhiteSpace(itm.ParentID) AndAlso Not String.IsNullOrWhiteSpace(itm.Name) Order By itm.SortOrder Select itm)
      Me._parameters.Add(New Parameter() With {.ID = item.ID _
                                             , .ParentID = GetParentID(item) _
                                             , .Name = item.Name _
                                             , .Description = GetDescFromSettingNameRef(item.Description) _
                                             , .OriginalDescription = item.Description _
                                             , .EnumValue = item.EnumValue _
                                             , .AppField = item.AppField _
                                             , .CCField = item.CCField _
                                             , .Visible = True _
                                             })
    Next

    ' Pass 3 enumerates a copy because it adds to _parameters inside the loop, and enumerating a
    ' changing list throws. Unnamed rows attach to whichever root or named child has the Name
    ' given in their ParentID.
    For Each top In New List(Of Parameter)(Me._parameters)

      ID = top.ID

      For Each item In (From itm As ParameterItem In Me._items Where String.IsNullOrWhiteSpace(itm.Name) AndAlso itm.ParentID = top.Name Order By itm.SortOrder Select itm)
        Me._parameters.Add(New Parameter() With {.ID = item.ID _
                                               , .ParentID = ID _
                                               , .Description = GetDescFromSettingNameRef(item.Description) _
                                               , .OriginalDescription = item.Description _
                                               , .EnumValue = item.EnumValue _
                                               , .AppField = item.AppField _
                                               , .CCField = item.CCField _
                                               , .Visible = True _
                                               })
      Next ' item

    Next ' top

    ' After this, _items is Nothing, so LoadFromDatabase would fail on this instance unless the
    ' list is reassigned.
    Me._items.Clear()
    Me._items = Nothing

  End Sub

  ''' <summary>
  ''' Returns the ID of the first row whose Name equals the item's ParentID text, or 0 when none
  ''' matches, which is the same value roots carry.
  ''' </summary>
  Private Function GetParentID(ByVal parm As ParameterItem) As Integer
    Return (From p In _parameters Where p.Name = parm.ParentID Select p.ID).FirstOrDefault()
  End Function

  ''' <summary>
  ''' Fills _selectedParms from the six slot settings, pairing the array by position with the enum
  ''' values in numeric order (Parameter0 gets index 0, and so on).
  ''' </summary>
  Private Sub GetSelectedParameters()

    ' Get array of parameter's enum values
    Dim parm = DirectCast(App, BaseDomain).GetRTSettingValuesByName(New String() {PARAMETER0_SETTING, PARAMETER1_SETTING, PARAMETER2_SETTING,
                                                          PARAMETER3_SETTING, PARAMETER4_SETTING, PARAMETER5_SETTING})

    ' Iterate the found parameterEnumValues, updating the items in the dictionary per the retrieved values
    Dim idx As Integer = 0

    For Each t As Parameters In [Enum].GetValues(GetType(Parameters))

      _selectedParms(t) = parm(idx)
      idx += 1

    Next

  End Sub

  ''' <summary>
  ''' Recomputes every row from the current settings and returns True if any description, visibility
  ''' or plot flag changed, so callers refresh the view only on real changes.
  ''' </summary>
  Private Function UpdateParameters() As Boolean

    Dim settingsChanged As Boolean = False

    ' Get current selections
    Me.GetSelectedParameters()

    ' Visibility is judged against the RebuildSettingValues collection, for both the CC data and
    ' the breaker configuration check.
    Dim settingCollectionType As Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum = Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RebuildSettingValues

    Dim ccData As Basler.IXSATRO.DataLibrary.DeviceCCData = Me.App.ActiveCCData(settingCollectionType)

    ' Update the parameters to represent the findings
    For Each parm In _parameters

      ' The description is regenerated from the stored original text on each pass, so a change to
      ' a referenced setting updates the label.
      Dim oldDescription As String = GetDescFromSettingNameRef(parm.OriginalDescription)

      If Not parm.Description.Equals(oldDescription) Then
        parm.Description = oldDescription
        settingsChanged = True
      End If

      Dim oldVisible As Boolean = parm.Visible

      ' A row is visible only if its CCField accepts the active CC data and its AppField passes
      ' the breaker configuration check.
      parm.Visible = Me.App.CustomAppRules.CCIsIncludedInCCField(parm.CCField, ccData) _
                      AndAlso CType(Me.App, IDGC2020HD).Rules.BreakerConfigurationAppOptionCheck(parm.AppField, settingCollectionType)

      ' Update the settingsChanged flag to true only if it is false
      settingsChanged = settingsChanged OrElse (Not (oldVisible = parm.Visible))

      Dim old1 As Boolean = parm.Plot1
      Dim old2 As Boolean = parm.Plot2
      Dim old3 As Boolean = parm.Plot3
      Dim old4 As Boolean = parm.Plot4
      Dim old5 As Boolean = parm.Plot5
      Dim old6 As Boolean = parm.Plot6

      ' Each flag is true only for rows whose EnumValue equals the slot's setting. For example, if
      ' slot 0 holds "X", the row with EnumValue "X" gets Plot1 True and every other row False;
      ' rows sharing that value all get it.
      parm.Plot1 = (parm.EnumValue = _selectedParms(Parameters.Parameter0))
      parm.Plot2 = (parm.EnumValue = _selectedParms(Parameters.Parameter1))
      parm.Plot3 = (parm.EnumValue = _selectedParms(Parameters.Parameter2))
      parm.Plot4 = (parm.EnumValue = _selectedParms(Parameters.Parameter3))
      parm.Plot5 = (parm.EnumValue = _selectedParms(Parameters.Parameter4))
      parm.Plot6 = (parm.EnumValue = _selectedParms(Parameters.Parameter5))

      ' Update the settingsChanged flag to true only if it is false
      settingsChanged = settingsChanged OrElse (Not (old1 = parm.Plot1) OrElse
                                                 Not (old2 = parm.Plot2) OrElse
                                                 Not (old3 = parm.Plot3) OrElse
                                                 Not (old4 = parm.Plot4) OrElse
                                                 Not (old5 = parm.Plot5) OrElse
                                                 Not (old6 = parm.Plot6))

    Next

    Return settingsChanged

  End Function

#End Region

#Region " Events "

  ''' <summary>
  ''' The order matters: rows must be loaded before building, and UpdateParameters fills
  ''' _selectedParms and the flags before the view binds and before any deselect can index the
  ''' dictionary.
  ''' </summary>
  Private Sub AnalysisConfigurationController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

    Me.LoadFromDatabase(Me.App.DatabaseFileNamenPath, Me.App.DatabaseStrings)

    Me.BuildTreeList()

    Me.UpdateParameters()

    CType(Me.View, AnalysisConfigurationView).BindData()

  End Sub

  Private Sub AnalysisConfigurationController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated

    ' Skipped while a deselect/select pair holds the lock, so a refresh cannot overwrite plot
    ' flags midway through a change.
    If _busyFlag = 0 Then
      If Me.UpdateParameters() Then
        CType(Me.View, AnalysisConfigurationView).RefreshData()
      End If
    End If

  End Sub

#End Region

#Region " Enums and structs and classes "

  ''' <summary>
  ''' The six plot slots; their numeric order must match the order of the setting names passed in
  ''' GetSelectedParameters.
  ''' </summary>
  Friend Enum Parameters
    Parameter0
    Parameter1
    Parameter2
    Parameter3
    Parameter4
    Parameter5
  End Enum

  ''' <summary>
  ''' Row bound to the tree grid: ParentID is another row's ID, or 0 for a root. OriginalDescription
  ''' keeps the unresolved text that UpdateParameters resolves again.
  ''' </summary>
  Friend Class Parameter

    Public Property ID As Integer
    Public Property ParentID As Integer
    Public Property Name As String
    Public Property Description As String
    Public Property OriginalDescription As String
    Public Property EnumValue As String
    Public Property AppField As String
    Public Property CCField As String
    Public Property Visible As Boolean
    Public Property Plot1 As Boolean
    Public Property Plot2 As Boolean
    Public Property Plot3 As Boolean
    Public Property Plot4 As Boolean
    Public Property Plot5 As Boolean
    Public Property Plot6 As Boolean

  End Class

  ''' <summary>
  ''' Raw table row: ParentID here is the parent's Name as text, which BuildTreeList turns into a
  ''' numeric ID.
  ''' </summary>
  Private Class ParameterItem
    Public Property ID As Integer
    Public Property SortOrder As Integer

    Public Property ParentID As String
    Public Property Name As String
    Public Property Description As String
    Public Property DescriptionID As Integer

    Public Property EnumValue As String
    Public Property AppField As String
    Public Property CCField As String

  End Class

#End Region

End Class
