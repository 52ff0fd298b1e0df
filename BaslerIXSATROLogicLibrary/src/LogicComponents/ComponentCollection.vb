' Holds the catalogue of logic components, which are either loaded from the LogicComponents table
' or added one at a time, and decides which are enabled for a given PLC code CC value. Each item
' is stored twice: once in a dictionary keyed by its upper-cased name for case-insensitive lookup,
' and once by its original name in an insertion-ordered list. EnableAllElements must run before
' GetLogicTimerClassName, because only the timer check inside it sets the timer title version that
' the class-name lookup reads. LoadLogicComponents discards all previous items.
Imports System.Collections.Generic

Namespace LogicComponents

    <Serializable()> _
    Public Class ComponentCollection

#Region "Data Members"
        ''' <summary>
        ''' Keys are upper-cased names, so names that differ only in case collide; the values keep
        ''' the name exactly as it was given.
        ''' </summary>
        Private _dictionary As Dictionary(Of String, ComponentItem)
        ''' <summary>
        ''' Holds original-case names in the order they were added; for loaded data, that is the
        ''' order of the ID column.
        ''' </summary>
        Private _componentOrder As List(Of String)
        ''' <summary>
        ''' A value of 1 or 2 selects the timer class variant, and -1 means the last timer checked
        ''' was out of range; it stays 0 until EnableAllElements has evaluated a timer.
        ''' </summary>
        Private _currentLogicTimerTitleVersion As Integer
#End Region

#Region "Class Methods"

        Public Sub New()
            Me._dictionary = New Dictionary(Of String, ComponentItem)
            Me._componentOrder = New List(Of String)
        End Sub

#End Region

#Region "Class Properties"

        ''' <summary>
        ''' Returns the live list, so callers' edits change the collection's order;
        ''' LoadLogicComponents swaps in a new list, which leaves earlier references pointing at the
        ''' old one.
        ''' </summary>
        Public ReadOnly Property ComponentOrder() As List(Of String)
            Get
                Return _componentOrder
            End Get
        End Property

        ''' <summary>
        ''' A live view of the current dictionary's values, in dictionary enumeration order rather
        ''' than ComponentOrder; a view taken before LoadLogicComponents still refers to the
        ''' replaced dictionary.
        ''' </summary>
        Public ReadOnly Property Components() As ICollection
            Get
                Return _dictionary.Values
            End Get
        End Property

        Public ReadOnly Property CurrentLogicTimerTitleVersion() As Integer
            Get
                Return Me._currentLogicTimerTitleVersion
            End Get
        End Property

        ''' <summary>
        ''' Gets a handle to an existing logic component.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal componentName As String) As ComponentItem
            Get
                ' Lookup is case-insensitive, so "and gate" finds an item added as "AND Gate"; a
                ' Nothing name raises NullReferenceException from ToUpper.
                If Me._dictionary.ContainsKey(componentName.ToUpper) Then
                    Return CType(Me._dictionary.Item(componentName.ToUpper), ComponentItem)
                End If

                ' A missing name raises a general Exception with the localized message instead of
                ' returning Nothing.
                Throw New System.Exception(String.Format(MLString.ml_string(149, "Logic Component '{0}' does not exist."), componentName))
            End Get
        End Property

#End Region

#Region "Class Methods"

        Public Sub Add(ByVal logicComponent As ComponentItem)
            ' Dictionary.Add throws ArgumentException on a duplicate upper-cased name before the
            ' order list is touched, so the two containers stay in step.
            Me._dictionary.Add(logicComponent.Name.ToUpper, logicComponent)
            Me._componentOrder.Add(logicComponent.Name)
        End Sub

        Public Sub Add(ByVal componentName As String, ByVal className As String, ByVal logicPLCCodeCCRange As String)
            ' EnabledStatus keeps the enum's default value until EnableAllElements assigns it.
            Dim newItem As New ComponentItem() With { _
                .Name = componentName, _
                .ClassName = className, _
                .LogicPLCCodeCCRange = logicPLCCodeCCRange}
            Me.Add(newItem)
        End Sub

        Public Function Contains(ByVal componentName As String) As Boolean
            If Me._dictionary.ContainsKey(componentName.ToUpper) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Recomputes EnabledStatus for every item against currentPLCCodeCC. Each timer checked
        ''' overwrites _currentLogicTimerTitleVersion, so when both timers are present, the one
        ''' enumerated last decides the version.
        ''' </summary>
        Public Sub EnableAllElements(ByVal currentPLCCodeCC As Integer)
            Dim strLogicElementEnableStatus As LogicHelpers.LogicElementEnabledStatusEnum
            For Each comp As ComponentItem In _dictionary.Values
                strLogicElementEnableStatus = LogicHelpers.LogicElementEnabledStatusEnum.Enabled
                ' The literal range "-1" disables a component outright, and this test runs before
                ' any range test.
                If comp.LogicPLCCodeCCRange = "-1" Then
                    strLogicElementEnableStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled
                ElseIf comp.Name = "Pick Up Timer" OrElse comp.Name = "Drop Out Timer" Then
                    strLogicElementEnableStatus = CheckLogicTimerStatus(comp, currentPLCCodeCC)
                Else
                    ' Other components are disabled only when their range excludes the current
                    ' value; otherwise they stay Enabled.
                    If Not LogicHelpers.PLCCCIsIncludedInPLCCCRange(comp.LogicPLCCodeCCRange, _
                        currentPLCCodeCC) Then
                        strLogicElementEnableStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue
                    End If
                End If
                comp.EnabledStatus = strLogicElementEnableStatus
            Next
        End Sub

        ''' <summary>
        ''' Maps a timer name and the stored version to a class name; any other name, or a version
        ''' other than 1 or 2 (such as -1 or the initial 0), yields String.Empty.
        ''' </summary>
        Public Function GetLogicTimerClassName(ByVal componentName As String) As String
            Dim result As String = String.Empty
            If componentName = "Pick Up Timer" Then
                If Me._currentLogicTimerTitleVersion = 1 Then
                    result = "PickUpTimer"
                ElseIf Me._currentLogicTimerTitleVersion = 2 Then
                    result = "PickUpTimer2"
                End If
            ElseIf componentName = "Drop Out Timer" Then
                If Me._currentLogicTimerTitleVersion = 1 Then
                    result = "DropOutTimer"
                ElseIf Me._currentLogicTimerTitleVersion = 2 Then
                    result = "DropOutTimer2"
                End If
            End If
            Return result
        End Function

        Public Sub LoadLogicComponents(ByVal mainDatabase As DataLibrary.MainDatabase)
            ' New containers replace the old ones before reading, so a failure partway through
            ' leaves only the rows read so far.
            Me._dictionary = New Dictionary(Of String, ComponentItem)
            Me._componentOrder = New List(Of String)
            With mainDatabase
                Try
                    ' Rows arrive ordered by the ID column, which fixes the order of
                    ' ComponentOrder.
                    Using dataReader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicComponents", "ID"))
                        Do While dataReader.Read()
                            Dim newItem As New ComponentItem() With { _
                                .Name = dataReader("Component").ToString(), _
                                .ClassName = dataReader("ClassName").ToString(), _
                                .LogicPLCCodeCCRange = dataReader("LogicPLCCodeCCRange").ToString()}
                            Me.Add(newItem)
                        Loop
                    End Using
                Catch ex As Exception
                    ' Any failure, including a duplicate component name raised by Add, is
                    ' rewrapped with a localized message and the original exception as
                    ' InnerException.
                    Throw New Exception(MLString.ml_string(317, "Error Loading Logic Components"), ex)
                End Try
            End With
        End Sub

        ''' <summary>
        ''' Decides a timer's status from LogicPLCCodeCCRange and records its title version as a
        ''' side effect. The range is one or more '|'-separated alternatives, each either "range" or
        ''' "range;version".
        ''' </summary>
        Private Function CheckLogicTimerStatus(ByVal component As ComponentItem, _
            ByVal currentPLCCodeCC As Integer) As LogicHelpers.LogicElementEnabledStatusEnum
            ' Defaults to version 1, so an included range without a ';' part keeps this value.
            Me._currentLogicTimerTitleVersion = 1
            Dim componentCollectionPLCCodeCCValue As LogicHelpers.LogicElementEnabledStatusEnum
            componentCollectionPLCCodeCCValue = LogicHelpers.LogicElementEnabledStatusEnum.Enabled
            If component.LogicPLCCodeCCRange.Contains("|") Then
                ' If PLC Code CC Range contains a pipe ("|") then there are 2 different PLC Code CC ranges
                ' Split the PLC Code CC values into an array by pipes ("|")
                Dim plcCodeCCValues() As String = component.LogicPLCCodeCCRange.Split(New Char() {"|"c})
                Dim validComponent As Boolean
                validComponent = False

                ' The first alternative that includes currentPLCCodeCC wins; for example, with
                ' "R1|R2;2", a value outside R1 but inside R2 gives version 2.
                For ValueCounter As Integer = 0 To plcCodeCCValues.Length - 1
                    ' Split the current PLC Code CC range into it's values
                    Dim componentPLCCodeCCValues As String() = plcCodeCCValues(ValueCounter).Split(New Char() {";"c})
                    ' Check to see if the PLC Code CC range includes the Current PLC Code CC.
                    validComponent = LogicHelpers.PLCCCIsIncludedInPLCCCRange(componentPLCCodeCCValues(0), _
                        currentPLCCodeCC)
                    If validComponent = True Then
                        If componentPLCCodeCCValues.Length = 1 Then
                            Me._currentLogicTimerTitleVersion = 1
                        Else
                            ' CInt throws InvalidCastException if the text after ';' is not
                            ' numeric.
                            Me._currentLogicTimerTitleVersion = CInt(componentPLCCodeCCValues(1))
                        End If
                        Exit For
                    End If
                Next
                ' Check to see if the component is valid
                If validComponent = False Then
                    ' Components was not found "in included range"
                    Me._currentLogicTimerTitleVersion = -1
                    ' Reached only when no alternative matched, since the loop exits on the first
                    ' match; version -1 makes GetLogicTimerClassName return String.Empty.
                    componentCollectionPLCCodeCCValue = _
                        LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue
                End If
            ElseIf component.LogicPLCCodeCCRange.Contains(";") Then
                ' A single alternative with a version, e.g. "R;2": if the value is included the
                ' version becomes 2, and if excluded it becomes -1 with DisabledByPLCCCValue.
                Dim plcCodeCCValues() As String = component.LogicPLCCodeCCRange.Split(New Char() {";"c})
                If LogicHelpers.PLCCCIsIncludedInPLCCCRange(plcCodeCCValues(0), currentPLCCodeCC) = False Then
                    Me._currentLogicTimerTitleVersion = -1
                    componentCollectionPLCCodeCCValue = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue
                Else
                    Me._currentLogicTimerTitleVersion = CInt(plcCodeCCValues(1))
                End If
            Else
                ' With no separator, the version stays 1 when the value is included.
                If LogicHelpers.PLCCCIsIncludedInPLCCCRange(component.LogicPLCCodeCCRange, currentPLCCodeCC) = False Then
                    Me._currentLogicTimerTitleVersion = -1
                    componentCollectionPLCCodeCCValue = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue
                End If
            End If
            Return componentCollectionPLCCodeCCValue
        End Function

#End Region

#Region "Embedded Subclasses and Sub Structures"

        ''' <summary>
        ''' A plain data record for one component; after creation, EnabledStatus is the only member
        ''' the collection writes.
        ''' </summary>
        <Serializable()> _
        Public Class ComponentItem

#Region "Data Members"
            Private _name As String
            Private _className As String
            Private _enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum
            Private _logicPLCCodeCCRange As String
#End Region

#Region "Class Methods"
            Public Sub New()
            End Sub
#End Region

#Region "Class Properties"
            Public Property Name() As String
                Get
                    Return Me._name
                End Get
                Set(ByVal value As String)
                    Me._name = value
                End Set
            End Property

            Public Property ClassName() As String
                Get
                    Return Me._className
                End Get
                Set(ByVal value As String)
                    Me._className = value
                End Set
            End Property

            Public Property EnabledStatus() As LogicHelpers.LogicElementEnabledStatusEnum
                Get
                    Return Me._enabledStatus
                End Get
                Set(ByVal value As LogicHelpers.LogicElementEnabledStatusEnum)
                    Me._enabledStatus = value
                End Set
            End Property

            ''' <summary>
            ''' Either "-1", meaning always disabled, or a range string passed to
            ''' LogicHelpers.PLCCCIsIncludedInPLCCCRange; timers may add a ';version' suffix and '|'
            ''' alternatives.
            ''' </summary>
            Public Property LogicPLCCodeCCRange() As String
                Get
                    Return Me._logicPLCCodeCCRange
                End Get
                Set(ByVal value As String)
                    Me._logicPLCCodeCCRange = value
                End Set
            End Property
#End Region

        End Class

#End Region

    End Class

End Namespace
