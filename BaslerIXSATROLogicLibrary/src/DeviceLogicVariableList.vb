' Holds the logic variables of a device, keyed by point name, and works out whether each one is
' enabled for the current PLC code. LoadDeviceLogicVariableList must run first, because it creates
' the dictionary that every other member reads; until then Count, Item, Add and the other lookups
' would hit a Nothing dictionary. Loading reads rows flagged as logic variables, resolves each
' description and stores every item as Enabled. EnableAllLogicVariables then sets each item's real
' status and hide flag from its range string. DeviceLogicVariableItem carries one row's values,
' and only SetEnabledStatus changes it after construction.
Imports Basler.IXSATRO.DataLibrary

<Serializable()> Public Class DeviceLogicVariableList
    ''' <summary>
    ''' Only read and written through DataDirty; nothing in this class sets it.
    ''' </summary>
    Private _dataDirty As Boolean
    Private _dictionary As Dictionary(Of String, DeviceLogicVariableItem)

#Region "public Methods"
    Public Property DataDirty() As Boolean
        Get
            Return _dataDirty
        End Get
        Set(ByVal Value As Boolean)
            _dataDirty = Value
        End Set
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _dictionary.Count
        End Get
    End Property

    ''' <summary>
    ''' Throws a formatted exception for an unknown name instead of the dictionary's own
    ''' KeyNotFoundException; callers can use LogicVariableSupported to test first.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pointName As String) As DeviceLogicVariableItem
        Get
            If _dictionary.ContainsKey(pointName) Then
                Return _dictionary(pointName)
            Else
                Throw New Exception(String.Format(ml_string(306, "PointName '{0}' does not exist."), pointName))
            End If
        End Get
    End Property

    Public ReadOnly Property LogicVariables() As ICollection
        Get
            ' Returns the dictionary's live values collection, so it reflects later adds and a
            ' later reload only if the caller reads the property again.
            Return _dictionary.Values
        End Get
    End Property

    Public Sub Add(ByVal pointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal userChangeableDescription As Boolean, ByVal logicPLCCodeCCRange As String, Optional ByVal enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum = LogicHelpers.LogicElementEnabledStatusEnum.Enabled)
        Dim item As New DeviceLogicVariableItem(pointName, binaryPointIndex, description, userChangeableDescription, logicPLCCodeCCRange, enabledStatus)
        ' A point name that is already present makes Dictionary.Add throw ArgumentException, so
        ' each point name can appear only once.
        _dictionary.Add(pointName, item)
        item = Nothing
    End Sub

    ''' <summary>
    ''' The range string has two reserved values. For example, "-1" gives Disabled but stays
    ''' visible, and "0" gives Disabled with hideItem True. Any other string is passed to
    ''' LogicHelpers.PLCCCIsIncludedInPLCCCRange with currentPLCCodeCC. A False result gives
    ''' DisabledByPLCCCValue, and a True result keeps Enabled.
    ''' </summary>
    Public Sub EnableAllLogicVariables(ByVal currentPLCCodeCC As Integer)
        Dim result As Boolean
        Dim status As LogicHelpers.LogicElementEnabledStatusEnum
        Dim hideItem As Boolean
        'set the enable statuses
        For Each logicVariable As DeviceLogicVariableItem In _dictionary.Values
            ' The status and the hide flag are reset for each item, so a value from the previous
            ' item never carries over.
            status = LogicHelpers.LogicElementEnabledStatusEnum.Enabled
            hideItem = False

            'handle the disabled inputs
            If logicVariable.LogicPLCCodeCCRange = "-1" Then
                status = LogicHelpers.LogicElementEnabledStatusEnum.Disabled
            ElseIf logicVariable.LogicPLCCodeCCRange = "0" Then
                status = LogicHelpers.LogicElementEnabledStatusEnum.Disabled
                hideItem = True
            Else
                'get the enabled status
                result = LogicHelpers.PLCCCIsIncludedInPLCCCRange(logicVariable.LogicPLCCodeCCRange, currentPLCCodeCC)

                'set the enable status code -1 - disabled, 0 - disabled and hide, 1 available, 2 - not available current plccc
                If Not result Then
                    status = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue
                End If
            End If
            ' The hide flag is always written, so an item hidden earlier becomes visible again
            ' when its range changes away from "0".
            logicVariable.SetEnabledStatus(status, hideItem)
        Next
    End Sub

    Public Sub LoadDeviceLogicVariableList(ByVal mainDatabase As MainDatabase, ByVal logicStrings As IDatabaseStrings)
        ' Builds a new dictionary on every call, which drops any items loaded before. If a row
        ' fails partway through, the items added before it stay in the new dictionary.
        _dictionary = New Dictionary(Of String, DeviceLogicVariableItem)

        With mainDatabase
            Try
                ' The filter keeps only rows whose IsLogicVariable column equals 'True'.
                Using datareader As IDataReader = .ReadData(.ReadAllDataFromTableWhereCommand("LogicInputsOutputs", "IsLogicVariable = 'True'"))
                    While datareader.Read
                        Dim pointName As String = datareader("PointName").ToString
                        ' CInt and CBool of the column text throw on empty or non-numeric values.
                        ' Such an error is caught below and rethrown inside the wrapping
                        ' exception.
                        Dim binaryPointIndex As Integer = CInt(datareader("BinaryPointIndex").ToString)
                        Dim logicPLCCodeCCRange As String = datareader("LogicPLCCodeCCRange").ToString
                        Dim description As String
                        'check the resource id
                        If CInt(datareader("DescriptionID").ToString) = -1 Then
                            description = datareader("Description").ToString
                        Else
                            description = logicStrings.GetMLString(CInt(datareader("DescriptionID").ToString))
                        End If
                        Dim userChangeableDescription As Boolean = CBool(datareader("UserChangeableDescription").ToString)
                        'add the logic input output
                        Add(pointName, binaryPointIndex, description, userChangeableDescription, logicPLCCodeCCRange, LogicHelpers.LogicElementEnabledStatusEnum.Enabled)
                    End While
                End Using
            Catch ex As Exception
                ' Wraps every load failure, including a duplicate point name from Add, and keeps
                ' the original as the inner exception.
                Throw New Exception(ml_string(319, "Error Loading Logic In Out Data"), ex)
            End Try
        End With

    End Sub

    Public Function LogicVariableSupported(ByVal pointName As String) As Boolean
        ' A Nothing pointName makes ContainsKey throw ArgumentNullException rather than return
        ' False.
        If _dictionary.ContainsKey(pointName) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region
#Region "DeviceLogicVariableITem"
    ''' <summary>
    ''' Holds one logic variable row. All fields except the status and the hide flag are fixed once
    ''' constructed.
    ''' </summary>
    <Serializable()> Public Class DeviceLogicVariableItem
        Private _binaryPointIndex As Integer = -1
        Private _description As String = String.Empty
        Private _enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum
        Private _hideTreeViewItem As Boolean
        Private _logicPLCCodeCCRange As String
        Private _pointName As String
        Private _userChangeableDescription As Boolean

        Public ReadOnly Property BinaryPointIndex() As Integer
            Get
                Return _binaryPointIndex
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return _description
            End Get
        End Property
        Public ReadOnly Property EnabledStatus() As LogicHelpers.LogicElementEnabledStatusEnum
            Get
                Return _enabledStatus
            End Get
        End Property
        Public ReadOnly Property HideTreeViewItem() As Boolean
            Get
                Return _hideTreeViewItem
            End Get
        End Property
        Public ReadOnly Property LogicPLCCodeCCRange() As String
            Get
                Return _logicPLCCodeCCRange
            End Get
        End Property
        Public ReadOnly Property PointName() As String
            Get
                Return _pointName
            End Get
        End Property
        Public ReadOnly Property UserChangeableDescription() As Boolean
            Get
                Return _userChangeableDescription
            End Get
        End Property
        'Public Methods
        Public Sub New(ByVal pointName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal userChangeableDescription As Boolean, ByVal logicPLCCodeCCRange As String, Optional ByVal enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum = LogicHelpers.LogicElementEnabledStatusEnum.Enabled)
            _pointName = pointName
            _binaryPointIndex = binaryPointIndex
            _description = description
            _userChangeableDescription = userChangeableDescription
            _logicPLCCodeCCRange = logicPLCCodeCCRange
            _enabledStatus = enabledStatus
        End Sub
        ''' <summary>
        ''' This constructor leaves BinaryPointIndex at -1, Description empty, LogicPLCCodeCCRange
        ''' Nothing, and UserChangeableDescription False.
        ''' </summary>
        Public Sub New(ByVal pointName As String, ByVal enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum)
            _pointName = pointName
            _enabledStatus = enabledStatus
        End Sub
        ''' <summary>
        ''' hideTreeViewItem defaults to False, so passing only a status also clears any earlier
        ''' hide flag.
        ''' </summary>
        Public Sub SetEnabledStatus(ByVal status As LogicHelpers.LogicElementEnabledStatusEnum, Optional ByVal hideTreeViewItem As Boolean = False)
            _enabledStatus = status
            _hideTreeViewItem = hideTreeViewItem
        End Sub
    End Class
#End Region
End Class
