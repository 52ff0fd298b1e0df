' Loads a device's logic variables, the LogicInputsOutputs rows flagged IsLogicVariable, into a
' dictionary keyed by point name. Each description comes either from the row itself or from
' databaseStrings by ID. EnableAllLogicVariables later recomputes every variable's enabled status
' and tree-view flag from its LogicPLCCodeCCRange text and the current PLC code value, and it
' never changes the stored range. Lookups go through Item, which throws on unknown names, or
' LogicVariableSupported, which only tests membership.
Option Strict On
Option Explicit On

Imports System
Imports Basler.TracerX

Namespace DeviceData

  <Serializable()>
  Public Class DeviceLogicVariables
    <NonSerialized()> Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.DeviceLogicVariables")

#Region " Private Variables "

    ''' <summary>
    ''' Keyed by point name with the default case-sensitive comparer. A repeated point name in the
    ''' table aborts loading.
    ''' </summary>
    Private ReadOnly _logicVariables As Dictionary(Of String, DeviceLogicVariable)

#End Region

#Region " Properties "

    Public ReadOnly Property Count() As Integer
      Get
        Return _logicVariables.Count
      End Get
    End Property

    ''' <summary>
    ''' An unknown name throws a plain Exception; LogicVariableSupported tests for presence without
    ''' throwing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pointName As String) As DeviceLogicVariable
      Get
        If _logicVariables.ContainsKey(pointName) Then
          Return _logicVariables(pointName)
        Else
          Throw New Exception(String.Format("PointName '{0}' does not exist.", pointName))
        End If
      End Get
    End Property

    Public ReadOnly Property LogicVariables() As ICollection
      Get
        Return _logicVariables.Values
      End Get
    End Property

#End Region

#Region " Commands "

    Friend Sub New(ByVal mainDatabase As DataLibrary.MainDatabase, ByVal databaseStrings As DataLibrary.IDatabaseStrings)
      _logicVariables = New Dictionary(Of String, DeviceLogicVariable)

      Call LoadDeviceLogicVariables(mainDatabase, databaseStrings)

    End Sub

    ''' <summary>
    ''' Status starts as Enabled for every variable on every call, so each call fully replaces
    ''' earlier results. A range of "-1" gives Disabled with the flag False. A range of "0" gives
    ''' Disabled with the flag True. Any other text is checked against currentPLCCodeCC by
    ''' PLCCCIsIncludedInPLCCCRange and gives DisabledByPLCCodeCCValue when that check returns
    ''' False, otherwise Enabled. The matches are exact strings, so " 0" with a leading space falls
    ''' through to the range test.
    ''' </summary>
    Public Sub EnableAllLogicVariables(ByVal currentPLCCodeCC As Integer)
      For Each LogicVariable As DeviceLogicVariable In _logicVariables.Values
        Dim Status As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Enabled
        ' This value is passed to SetEnabledStatus as hideTreeViewItem, so True here sets
        ' HideTreeViewItem to True.
        Dim ItemViewVisible As Boolean = False

        If LogicVariable.LogicPLCCodeCCRange = "-1" Then
          Status = LogicHelpers.EnabledStatusEnum.Disabled
        ElseIf LogicVariable.LogicPLCCodeCCRange = "0" Then
          Status = LogicHelpers.EnabledStatusEnum.Disabled
          ItemViewVisible = True
        ElseIf Not LogicHelpers.PLCCCIsIncludedInPLCCCRange(LogicVariable.LogicPLCCodeCCRange, currentPLCCodeCC) Then
          Status = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
        End If
        LogicVariable.SetEnabledStatus(Status, ItemViewVisible)
      Next
    End Sub

    Public Function LogicVariableSupported(ByVal pointName As String) As Boolean
      If _logicVariables.ContainsKey(pointName) Then
        Return True
      End If
      Return False
    End Function

    ''' <summary>
    ''' Dictionary.Add throws on a repeated point name. LoadDeviceLogicVariables catches that and
    ''' rethrows it wrapped, which stops loading.
    ''' </summary>
    Private Sub Add(ByVal pointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal hasUserDescription As Boolean, ByVal logicPLCCodeCCRange As String, ByVal applicationField As String, Optional ByVal enabledStatus As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Enabled)
      Dim listItem As New DeviceLogicVariable(pointName, binaryPointIndex, description, hasUserDescription, logicPLCCodeCCRange, applicationField, enabledStatus)
      _logicVariables.Add(pointName, listItem)
    End Sub

    Private Sub LoadDeviceLogicVariables(ByVal mainDatabase As DataLibrary.MainDatabase, ByVal databaseStrings As DataLibrary.IDatabaseStrings)
      Try
        ' Only rows whose IsLogicVariable column equals the text 'True' are read.
        Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableWhereCommand("LogicInputsOutputs", "IsLogicVariable = 'True'"))
          While reader.Read()
            Dim pointName As String = reader("PointName").ToString
            Dim bpi As Integer = CInt(reader("BinaryPointIndex").ToString)
            Dim LogicPLCCodeCCRange As String = reader("LogicPLCCodeCCRange").ToString
            Dim ApplicationField As String = reader("ApplicationField").ToString

            Dim userDescription As String
            ' A negative DescriptionID means the row's own Description text is used. Any other ID
            ' is looked up, so -1 uses the row text and 42 uses GetMLString(42). A non-numeric ID
            ' throws and ends the load.
            If CType(reader("DescriptionID").ToString, Integer) < 0 Then
              userDescription = reader("Description").ToString
            Else
              userDescription = databaseStrings.GetMLString(CType(reader("DescriptionID").ToString, Integer))
            End If

            ' Set when the resolved description contains the literal marker "{LS_"; the match is
            ' case-sensitive.
            Dim hasUserDescription As Boolean = userDescription.Contains("{LS_")

            Call Add(pointName, bpi, userDescription, hasUserDescription, LogicPLCCodeCCRange, ApplicationField, LogicHelpers.EnabledStatusEnum.Enabled)
          End While
        End Using

      Catch e As Exception
        Throw New Exception("Error Loading Logic In Out Data", e)
      End Try
    End Sub

#End Region

    <Serializable()>
    Public Class DeviceLogicVariable

#Region " Properties "

      Private ReadOnly _applicationField As String = String.Empty
      Public ReadOnly Property ApplicationField() As String
        Get
          Return _applicationField
        End Get
      End Property

      ''' <summary>
      ''' These defaults remain for variables built with the two-argument constructor.
      ''' </summary>
      Private _binaryPointIndex As Integer = -1
      Public ReadOnly Property BinaryPointIndex() As Integer
        Get
          Return _binaryPointIndex
        End Get
      End Property

      Private _description As String = String.Empty
      Public ReadOnly Property Description() As String
        Get
          Return _description
        End Get
      End Property

      Private _enabledStatus As LogicHelpers.EnabledStatusEnum
      Public ReadOnly Property EnabledStatus() As LogicHelpers.EnabledStatusEnum
        Get
          Return _enabledStatus
        End Get
      End Property

      Private _hideTreeViewItem As Boolean
      Public ReadOnly Property HideTreeViewItem() As Boolean
        Get
          Return _hideTreeViewItem
        End Get
      End Property

      Private _logicPLCCodeCCRange As String
      Public ReadOnly Property LogicPLCCodeCCRange() As String
        Get
          Return _logicPLCCodeCCRange
        End Get
      End Property

      Private _pointName As String
      Public ReadOnly Property PointName() As String
        Get
          Return _pointName
        End Get
      End Property

      Private _hasUserDescription As Boolean
      Public ReadOnly Property HasUserDescription() As Boolean
        Get
          Return _hasUserDescription
        End Get
      End Property

#End Region

      Public Sub New(ByVal pointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal hasUserDescription As Boolean, ByVal logicPLCCodeCCRange As String, ByVal applicationField As String, Optional ByVal enabledStatus As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Enabled)
        _pointName = pointName
        _binaryPointIndex = binaryPointIndex
        _description = description
        _hasUserDescription = hasUserDescription
        _logicPLCCodeCCRange = logicPLCCodeCCRange
        _applicationField = applicationField
        _enabledStatus = enabledStatus
      End Sub

      ''' <summary>
      ''' Sets only the name and status. BinaryPointIndex stays -1, Description and ApplicationField
      ''' stay empty, HasUserDescription stays False, and LogicPLCCodeCCRange stays Nothing.
      ''' </summary>
      Public Sub New(ByVal pointName As String, ByVal enabledStatus As LogicHelpers.EnabledStatusEnum)
        _pointName = pointName
        _enabledStatus = enabledStatus
      End Sub

      ''' <summary>
      ''' CCValue_Required never replaces the stored status, but the hide flag is still overwritten
      ''' on every call and falls back to False when it is omitted.
      ''' </summary>
      Public Sub SetEnabledStatus(ByVal status As LogicHelpers.EnabledStatusEnum, Optional ByVal hideTreeViewItem As Boolean = False)
        If status <> LogicHelpers.EnabledStatusEnum.CCValue_Required Then _enabledStatus = status
        _hideTreeViewItem = hideTreeViewItem
      End Sub

    End Class

  End Class

End Namespace
