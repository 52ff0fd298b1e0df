' Loads screen view definitions from database tables into a dictionary keyed by view name, each
' view holding its controls, its name=value properties and its resizing rules. LoadAutoGenViews is
' the entry point: it clears the previous state, loads composites and meter grids, reads every
' resizing rule grouped by view, and then builds one view per row of the views table. Rules must
' be loaded before the views, because GetViewResizingRules reads the ResizingRules dictionary
' filled in that earlier step. AutoGenContainer holds the size limits and flags for a container,
' and AutoGenLayoutControl pairs a control with its placement flags.
Imports System.Windows.Forms
Imports Basler.Utilities
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

<Serializable()> _
Public Class AutoGenViewCollection
  Inherits Dictionary(Of String, AutoGenView)

  ''' <summary>
  ''' Rules grouped by view name. Each load replaces this dictionary as a whole, and every view
  ''' keeps a reference to its own collection from it.
  ''' </summary>
  Public Property ResizingRules As New Dictionary(Of String, ResizingRulesCollection)
  Friend Property CompositeCollection As New AutoGenCompositeCollection
  Friend Property MeterGridCollection As New AutoGenMeterGridCollection

  Friend Sub AddView(viewName As String, controlCollection As AutoGenControlCollection, viewType As String, xMax As Integer, yMax As Integer, isHorizontalAlignment As Boolean, viewResizingRules As ResizingRulesCollection)
    Dim viewKey As String = viewName
    ' ResizingRules is Nothing when the view has no rules, which replaces the empty collection the
    ' view would otherwise start with.
    Dim newView As New AutoGenView With {.ViewName = viewName, .Controls = controlCollection, .ViewType = viewType, .XMax = xMax, .YMax = yMax, .IsHorinzontalAlignment = isHorizontalAlignment, .ResizingRules = viewResizingRules}
    ' Dictionary.Add throws on a duplicate key, so a view name repeated in the table stops
    ' loading, and the views already added are kept.
    Me.Add(viewKey, newView)
  End Sub

  Public Function GetAutoGenView(viewName As String) As AutoGenView
    Dim theView As AutoGenView = Nothing

    ' An unknown name gives Nothing; a Nothing name makes the dictionary throw
    ' ArgumentNullException.
    If Not Me.TryGetValue(viewName, theView) = True Then
      Return Nothing
    End If

    Return theView
  End Function

  Public Sub LoadAutoGenViews(mainDatabase As MainDatabase, databaseStrings As IDatabaseStrings)
    ' Clearing first means that if a later load step throws, the rules are left empty rather than
    ' holding the previous load's data.
    ResizingRules.Clear()
    'clear out the last set of controls and views
    Me.Clear()
    'load the composite list
    CompositeCollection.LoadAutoGenComposites(mainDatabase, databaseStrings)
    MeterGridCollection.LoadAutoGenMeterGrids(mainDatabase, databaseStrings)
    'Load all resizing rules
    Me.ResizingRules = LoadAllResizingRules(mainDatabase, databaseStrings)

    Dim readCmd As String = mainDatabase.ReadAllDataFromTableCommand("AutoGenViews")
    Using reader As IDataReader = mainDatabase.ReadData(readCmd)
      While reader.Read()
        Dim viewName As String = reader("ViewName").ToString()
        Dim viewStyle As String = reader("ViewStyle").ToString()
        ' CInt and CBool throw InvalidCastException on a DBNull column, so these three columns
        ' must be filled in for every row.
        Dim xMax As Integer = CInt(reader("X_Max"))
        Dim yMax As Integer = CInt(reader("Y_Max"))
        Dim isHorizontal As Boolean = CBool(reader("IsHorizontalAlignment"))

        'create the control collection
        Dim controlCollection As AutoGenControlCollection = LoadAutoGenControls(mainDatabase, databaseStrings, viewName)

        'Retreive resizing rules for the current view and assign them the new AutoGenView.
        Dim viewResizingRules = GetViewResizingRules(viewName)
        Me.AddView(viewName, controlCollection, viewStyle, xMax, yMax, isHorizontal, viewResizingRules)
        ' The view is read back after it is added so its Properties list can be filled from the
        ' same row.
        Dim view = Me.Item(viewName)

        ' A null column becomes empty and adds nothing.
        ' The text is "name=value" pairs joined by commas, e.g. "A=1, B=2".
        Dim props As String = reader("Properties").ToString()
        If (Not String.IsNullOrWhiteSpace(props)) Then
          Dim listOfProps As String() = props.Split(","c)
          For Each strProp As String In listOfProps
            ' For "A=1, B=2", the second piece " B=2" is trimmed to "B" and "2". A piece with no
            ' "=" makes splitString(1) throw, and any text after a second "=" is dropped.
            Dim splitString = strProp.Split("="c)
            view.Properties.Add(New AutoGenProperty(splitString(0).Trim(), splitString(1).Trim()))
          Next
        End If
      End While
    End Using
  End Sub

  Private Shared Function LoadAutoGenControls(mainDatabase As MainDatabase, databaseStrings As IDatabaseStrings, viewName As String) As AutoGenControlCollection
    Dim controlCollection As New AutoGenControlCollection

    'first load all the controls that belong to the specific view
    Dim where As String = String.Format("ViewName = '{0}'", If(viewName, String.Empty).Replace("'", "''"))
    Dim readCmd As String = mainDatabase.ReadAllDataFromTableWhereCommand("AutoGenControls", where)
    Using reader As IDataReader = mainDatabase.ReadData(readCmd)
      While reader.Read()
        Dim controlName As String = reader("ControlName").ToString()
        Dim controlType As String = reader("ControlType").ToString()
        Dim tabOrder As Integer = CInt(reader("Taborder"))
        Dim controlText As String
        Dim controlTextID As Integer = CInt(reader("ControlTextID"))
        ' A negative ID means the row carries its own text; a zero or positive ID looks up the
        ' multilingual string table instead.
        If controlTextID < 0 Then
          controlText = reader("ControlText").ToString().ReplaceAscii()
        Else
          controlText = databaseStrings.GetMLString(controlTextID).ReplaceAscii()
        End If
        Dim controlLnth As String = reader("ControlLength").ToString()
        ' Enum.Parse ignores case here and also accepts numeric text; a name that matches no
        ' member throws ArgumentException.
        Dim length As AutoGenControl.CtlLength = CType(CInt([Enum].Parse(GetType(AutoGenControl.CtlLength), controlLnth, True)), AutoGenControl.CtlLength)
        Dim propStrg As String = reader("Properties").ToString()
        Dim props As New List(Of AutoGenProperty)
        ' Only an empty string skips parsing; the pairs are split the same way as view properties.
        If propStrg <> String.Empty Then
          Dim temp As String() = propStrg.Split(","c)
          For Each itm As String In temp
            Dim split = itm.Split("="c)
            props.Add(New AutoGenProperty(split(0).Trim(), split(1).Trim()))
          Next
        End If
        controlCollection.Add(controlName, tabOrder, controlType, controlText, length, props)
      End While

    End Using
    Return controlCollection
  End Function

  'Loads the resizing rules corresponding to a particular viewName
  Private Function LoadResizingRules(mainDatabase As MainDatabase, databaseStrings As IDatabaseStrings, viewName As String) As ResizingRulesCollection
    Dim rules As New ResizingRulesCollection()

    Dim where As String = String.Format("ViewName = '{0}'", If(viewName, String.Empty).Replace("'", "''"))
    Dim readCmd As String = mainDatabase.ReadAllDataFromTableWhereCommand("ResizingRules", where)
    Using reader As IDataReader = mainDatabase.ReadData(readCmd)
      While reader.Read()
        Dim ruleOrder As Int32 = CInt(reader("RuleOrder"))
        Dim ruleName As String = reader("RuleName").ToString.Trim()
        ' Spaces are removed before splitting, so "A, B" becomes {"A","B"}, and an empty column
        ' gives one empty name.
        Dim namesOfControls = reader("ControlNames").ToString.Replace(" ", "").Split(","c)
        Dim dependentControlName As String = reader("DependentControlName").ToString.Trim()
        Dim gapSize As Integer = CInt(reader("GapSize"))
        rules.Add(viewName, ruleOrder, ruleName, namesOfControls, dependentControlName, gapSize)
      End While
    End Using
    Return rules
  End Function

  'Loads all resizing rules into the dictionary by the view name
  Private Function LoadAllResizingRules(mainDatabase As MainDatabase, databaseStrings As IDatabaseStrings) As Dictionary(Of String, ResizingRulesCollection)
    Dim rules As New Dictionary(Of String, ResizingRulesCollection)
    ' Sorting by ViewName and then RuleOrder keeps each view's rows next to each other and in rule
    ' order, which the grouping loop below needs.
    Dim readCmd As String = mainDatabase.ReadAllDataFromTableOrderedCommand("ResizingRules", "ViewName, RuleOrder")

    Using reader As IDataReader = mainDatabase.ReadData(readCmd)
      Dim prevViewName As String = String.Empty
      Dim numberOfRules As Integer = 0
      Dim prevRules As New ResizingRulesCollection
      While reader.Read()
        Dim ruleOrder As Int32 = CInt(reader("RuleOrder"))
        Dim ruleName As String = reader("RuleName").ToString.Trim()
        Dim namesOfControls = reader("ControlNames").ToString.Replace(" ", "").Split(","c)
        Dim dependentControlName As String = reader("DependentControlName").ToString.Trim()
        Dim gapSize As Integer = CInt(reader("GapSize"))
        Dim viewName = reader("ViewName").ToString.Trim()


        ' A group is stored when the view name changes. For rows V1, V1, V2: on the third row, V1
        ' is stored with two rules and a new collection starts. The numberOfRules check stops an
        ' empty group from being stored before the first row.
        If numberOfRules <> 0 And prevViewName <> viewName Then
          rules.Add(prevViewName, prevRules)
          prevRules = New ResizingRulesCollection
        End If

        prevRules.Add(viewName, ruleOrder, ruleName, namesOfControls, dependentControlName, gapSize)
        prevViewName = viewName
        numberOfRules += 1
      End While

      ' Stores the last group, which no name change triggers; no rows leaves the dictionary empty.
      If numberOfRules <> 0 Then
        rules.Add(prevViewName, prevRules)
      End If

    End Using
    Return rules

  End Function


  'Retreives the dictionary of ordered resizing rules for the given view name
  Public Function GetViewResizingRules(viewName As String) As ResizingRulesCollection
    ' Both an unknown name and any exception, such as a Nothing key, return Nothing, so callers
    ' must check for Nothing.
    Try
      Dim viewRules As ResizingRulesCollection = Nothing
      If ResizingRules.TryGetValue(viewName, viewRules) Then
        Return viewRules
      Else
        Return Nothing
      End If
    Catch ex As Exception

    End Try

    Return Nothing
  End Function


  <Serializable()> _
  Public Class AutoGenView
    Private _controls As AutoGenControlCollection = New AutoGenControlCollection()
    Private _resizingRules As New ResizingRulesCollection

    Public Property ViewName As String
    Public Property ViewType As String
    Public Property XMax As Integer
    Public Property YMax As Integer
    Public Property IsHorinzontalAlignment As Boolean
    ''' <summary>
    ''' Filled only after the view is added, from the Properties column of its row.
    ''' </summary>
    Friend Property Properties As New List(Of AutoGenProperty)

    Friend Property Controls As AutoGenControlCollection
      Get
        Return _controls
      End Get
      Set(value As AutoGenControlCollection)
        _controls = value
      End Set
    End Property

    Public Property ResizingRules As ResizingRulesCollection
      Get
        Return _resizingRules
      End Get
      Set(value As ResizingRulesCollection)
        _resizingRules = value
      End Set
    End Property
  End Class

End Class

Public Class AutoGenContainer
  Public ReadOnly Property HasLayout As Boolean
  Public ReadOnly Property IsHorizontal As Boolean
  Public ReadOnly Property IsResizing As Boolean
  Public ReadOnly Property IsPanel As Boolean
  Public MaxX As Integer
  Public MaxY As Integer
  Public ContainerName As String
  Public ParentControlName As String
  Public ControlName As String
  Public IsControlBreak As Boolean
  Public ControlBreakCount As Integer
  Public Sub New(ctrlName As String, ctrlParentName As String, nameOfContainer As String, maximumX As Integer, maximumY As Integer, ishorzFlag As Boolean, Optional compositeFlag As Boolean = False, Optional isresizeFlag As Boolean = False, Optional isPanelFlag As Boolean = False, Optional isCtlBreak As Boolean = False, Optional ctlBreakCount As Integer = 0)
    ' There is no layout only when both limits are non-positive. For (0, 300), HasLayout is True,
    ' MaxX becomes Integer.MaxValue, and MaxY stays 300.
    Me._HasLayout = Not (maximumX <= 0 And maximumY <= 0)
    ' A non-positive limit is treated as unbounded, so size comparisons against MaxX and MaxY
    ' never stop on that axis.
    Me.MaxX = If(maximumX <= 0, Integer.MaxValue, maximumX)
    Me.MaxY = If(maximumY <= 0, Integer.MaxValue, maximumY)
    Me._IsHorizontal = ishorzFlag
    Me._IsResizing = isresizeFlag
    Me._IsPanel = isPanelFlag
    ContainerName = nameOfContainer
    ParentControlName = ctrlParentName
    ControlName = ctrlName
    Me.IsControlBreak = isCtlBreak
    Me.ControlBreakCount = ctlBreakCount
  End Sub
End Class

''' <summary>
''' Holds one control with its column and the Root, IsFlowBreak and IsContainer flags; the fields
''' are public and have no defaults beyond the language's.
''' </summary>
Friend Class AutoGenLayoutControl
  Public Column As Integer
  Public Control As Control
  Public Root As Boolean
  Public IsFlowBreak As Boolean
  Public IsContainer As Boolean
End Class
