' Loads the rows of the LogicComponents table into LogicComponent objects and keeps them in a
' dictionary keyed by upper-cased name, plus a list of the names in the order they were read. The
' constructor fills both once. EnableAllComponents must then run with the current PLCCodeCC value,
' because every component starts as Disabled until it does. Components named Pick Up Timer or Drop
' Out Timer go through CheckLogicTimerStatus. That method also stores a title version in the
' class, which GetLogicTimerClassName reads later to choose between the version 1 and version 2
' timer class names.
Imports System.Data
Imports Basler.IXSATRO.DataLibrary

Namespace DeviceData

    ''' <summary>
    ''' Represents a read-only list of the Logic Components related to BESTlogicPlus.
    ''' </summary>
    <Serializable()> _
    Public Class LogicComponents

#Region " Properties "

        ''' <summary>
        ''' Names keep their database casing and read order. A name is appended only after its
        ''' dictionary insert succeeds, so a duplicate never reaches this list.
        ''' </summary>
        Public ReadOnly Property ComponentOrder() As List(Of String)
            Get
                Return _componentOrder
            End Get
        End Property

        ''' <summary>
        ''' Returns a read-only list of the Logic Components.
        ''' </summary>
        Public ReadOnly Property Components() As ICollection
            Get
                ' Dictionary.Values is a live view of the dictionary, not a copy, and its
                ' enumeration order is not guaranteed to match ComponentOrder.
                Return _components.Values
            End Get
        End Property

        ''' <summary>
        ''' Holds 0 until EnableAllComponents reaches a timer component. After that it holds 1 or
        ''' the version parsed from the range string, or -1 when the timer's range did not match.
        ''' </summary>
        Public ReadOnly Property CurrentLogicTimerTitleVersion() As Integer
            Get
                Return _currentLogicTimerTitleVersion
            End Get
        End Property

        ''' <summary>
        ''' Returns a logic component object based off of the component name.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal componentName As String) As LogicComponent
            Get
                ' Keys are stored upper-cased, so any casing of a name finds the same entry. For
                ' example, "pick up timer" finds "Pick Up Timer". A missing name raises a plain
                ' Exception rather than returning Nothing.
                If _components.ContainsKey(componentName.ToUpper()) Then
                    Return _components(componentName.ToUpper())
                Else
                    Throw New Exception(String.Format("Logic Component '{0}' does not exist.", componentName))
                End If
            End Get
        End Property

#End Region

#Region " Private Variables "
        ''' <summary>
        ''' Keyed by Name.ToUpper(), so two rows whose names differ only in case collide when they
        ''' are added.
        ''' </summary>
        Private ReadOnly _components As Dictionary(Of String, LogicComponent)
        Private _componentOrder As List(Of String) = New List(Of String)
        ''' <summary>
        ''' Written only by CheckLogicTimerStatus and read by GetLogicTimerClassName.
        ''' </summary>
        Private _currentLogicTimerTitleVersion As Integer
#End Region

#Region " Public Subroutines and functions "

        ''' <summary>
        ''' Creates a list of the valid Logic Components given the current BESTLogicPlus version and part number.
        ''' </summary>
        ''' <param name="mainDatabase">Database object used to retrieve data from the database.</param>
        Friend Sub New(ByVal mainDatabase As MainDatabase)
            ' The dictionary must exist before loading, because Add writes straight into it.
            _components = New Dictionary(Of String, LogicComponent)
            LoadLogicComponents(mainDatabase)
        End Sub

        ''' <summary>
        ''' Returns a flag indicating of the component is in the list of Logic Components.
        ''' </summary>
        ''' <param name="componentName">The name of the component to look for.</param>
        Public Function Contains(ByVal componentName As String) As Boolean
            ' Uses the same upper-casing as the indexer, so both give the same answer for any
            ' casing of a name.
            If _components.ContainsKey(componentName.ToUpper()) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Recomputes the status of every component from scratch on each call, so calling it again
        ''' with another value replaces every earlier status. If both timers are present, each one
        ''' overwrites the title version, and the one visited last decides it.
        ''' </summary>
        Public Sub EnableAllComponents(ByVal currentPLCCodeCC As Integer)
            For Each component As LogicComponent In _components.Values
                Dim enabledStatus As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Enabled
                ' The literal "-1" disables a component outright and is never handed to the range
                ' check. A timer carrying "-1" therefore leaves the title version untouched.
                If component.LogicPLCCodeCCRange = "-1" Then
                    enabledStatus = LogicHelpers.EnabledStatusEnum.Disabled
                ElseIf component.Name = "Pick Up Timer" OrElse component.Name = "Drop Out Timer" Then
                    ' Timer names are compared exactly and case-sensitively here, unlike the
                    ' indexer lookup.
                    enabledStatus = CheckLogicTimerStatus(component, currentPLCCodeCC)
                Else
                    ' Any component whose range does not include the value gets
                    ' DisabledByPLCCodeCCValue, which is distinct from the plain Disabled used for
                    ' "-1".
                    If Not LogicHelpers.PLCCCIsIncludedInPLCCCRange(component.LogicPLCCodeCCRange, currentPLCCodeCC) Then
                        enabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
                    End If
                End If

                component.EnabledStatus = enabledStatus
            Next
        End Sub

        ''' <summary>
        ''' Returns an empty string for any other component name, and for a title version other than
        ''' 1 or 2. That includes 0 before EnableAllComponents has run, and -1 after a failed timer
        ''' match.
        ''' </summary>
        Friend Function GetLogicTimerClassName(ByVal componentName As String) As String
            Dim ret As String = String.Empty
            If componentName = "Pick Up Timer" Then
                If _currentLogicTimerTitleVersion = 1 Then
                    ret = "PickUpTimer"
                ElseIf _currentLogicTimerTitleVersion = 2 Then
                    ret = "PickUpTimer2"
                End If
            ElseIf componentName = "Drop Out Timer" Then
                If _currentLogicTimerTitleVersion = 1 Then
                    ret = "DropOutTimer"
                ElseIf _currentLogicTimerTitleVersion = 2 Then
                    ret = "DropOutTimer2"
                End If
            End If

            Return ret
        End Function

#End Region

#Region " Private Subroutines and functions "

        ''' <summary>
        ''' The dictionary insert comes first. A duplicate upper-cased name throws there, and that
        ''' exception reaches the Catch in LoadLogicComponents, which aborts the whole load.
        ''' </summary>
        Private Sub Add(ByVal component As LogicComponent)
            _components.Add(component.Name.ToUpper(), component)
            _componentOrder.Add(component.Name)
        End Sub

        ''' <summary>
        ''' Reads three range formats. The first is alternatives separated by "|", each optionally
        ''' followed by ";version". The second is a single "range;version". The third is a bare
        ''' range, which implies version 1. Every failure sets the title version to -1.
        ''' </summary>
        Private Function CheckLogicTimerStatus(ByVal component As LogicComponent, ByVal currentPLCCodeCC As Integer) As LogicHelpers.EnabledStatusEnum
            ' Resets the version first, so a matching alternative without a ";" suffix yields
            ' version 1 rather than a leftover value.
            _currentLogicTimerTitleVersion = 1
            Dim enabledStatus As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Enabled
            If component.LogicPLCCodeCCRange.Contains("|") Then
                Dim validVersion As Boolean = False
                Dim list() As String = component.LogicPLCCodeCCRange.Split("|"c)
                For jj As Integer = 0 To list.Length - 1
                    Dim versionArray() As String = list(jj).Split(";"c)

                    ' Only the part before ";" is passed to the range check. Any third ";" part is
                    ' ignored.
                    validVersion = LogicHelpers.PLCCCIsIncludedInPLCCCRange(versionArray(0), currentPLCCodeCC)
                    If validVersion Then
                        If versionArray.Length = 1 Then
                            _currentLogicTimerTitleVersion = 1
                        Else
                            ' The first matching alternative wins because of Exit For. For
                            ' example, with "R1;1|R2;2" and a value that matches only R2, the
                            ' version becomes 2. A non-numeric suffix makes CInt throw.
                            _currentLogicTimerTitleVersion = CInt(versionArray(1))
                        End If

                        Exit For
                    End If

                Next

                ' validVersion holds the result of the last alternative checked. It is False here
                ' only when no alternative matched.
                If Not validVersion Then
                    _currentLogicTimerTitleVersion = -1
                    enabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
                End If
            ElseIf component.LogicPLCCodeCCRange.Contains(";") Then
                ' Index 1 is read only when the range matched, so a string like "R;" reaches CInt
                ' with an empty string.
                Dim versionArray() As String = component.LogicPLCCodeCCRange.Split(";"c)
                If Not LogicHelpers.PLCCCIsIncludedInPLCCCRange(versionArray(0), currentPLCCodeCC) Then
                    _currentLogicTimerTitleVersion = -1
                    enabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
                Else
                    _currentLogicTimerTitleVersion = CInt(versionArray(1))
                End If
            Else
                ' With no separators the version stays at the 1 set at entry, unless the range
                ' fails.
                If Not LogicHelpers.PLCCCIsIncludedInPLCCCRange(component.LogicPLCCodeCCRange, currentPLCCodeCC) Then
                    _currentLogicTimerTitleVersion = -1
                    enabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
                End If
            End If


            Return enabledStatus
        End Function

        ''' <summary>
        ''' Loads the Logic Components based on the current BESTlogicPlus version and part number.
        ''' </summary>
        ''' <param name="mainDatabase">Database object used to retrieve the Components from the database.</param>
        Private Sub LoadLogicComponents(ByVal mainDatabase As MainDatabase)
            With mainDatabase
                Try
                    ' The table is read with the command ordered on the ID column, and that order
                    ' becomes ComponentOrder.
                    Using reader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicComponents", "ID"))
                        While reader.Read
                            Dim component As New LogicComponent(
                                reader("Component").ToString,
                                reader("ClassName").ToString,
                                reader("LogicPLCCodeCCRange").ToString
                            )

                            Add(component)
                        End While
                    End Using
                Catch ex As Exception
                    ' Any failure, including a missing column or a duplicate name, is rethrown as
                    ' one wrapped exception. Components added before the failure stay in the
                    ' dictionary.
                    Throw New Exception("Error Loading Logic Components", ex)
                End Try
            End With

        End Sub

#End Region

#Region " Structures "

        ''' <summary>
        ''' Represents an indivudual Logic Component.
        ''' </summary>
        <Serializable()> _
        Public Class LogicComponent

            ''' <summary>
            ''' The name of the logic component.
            ''' </summary>
            Public ReadOnly Property Name() As String
                Get
                    Return _name
                End Get
            End Property

            ''' <summary>
            ''' The name of the Logic Component's class.
            ''' </summary>
            Public ReadOnly Property ClassName() As String
                Get
                    Return _className
                End Get
            End Property

            ''' <summary>
            ''' Identifies if the component is enabled.
            ''' </summary>
            Public Property EnabledStatus() As LogicHelpers.EnabledStatusEnum
                Get
                    Return _EnabledStatus
                End Get
                Set(ByVal Value As LogicHelpers.EnabledStatusEnum)
                    _EnabledStatus = Value
                End Set
            End Property

            ''' <summary>
            ''' The raw range text from the LogicPLCCodeCCRange column. EnableAllComponents and
            ''' CheckLogicTimerStatus interpret it.
            ''' </summary>
            Public ReadOnly Property LogicPLCCodeCCRange() As String
                Get
                    Return _logicPLCCodeCCRange
                End Get
            End Property

            ''' <summary>
            ''' Creates a logic component object based on the parameters.
            ''' </summary>
            ''' <param name="name">The name of the component.</param>
            ''' <param name="className">The class name of the component.</param>
            ''' <param name="LogicPLCCodeCCRange">Identifies if the current application is too old to have this Logic Component enabled.</param>
            Friend Sub New(ByVal name As String, ByVal className As String, ByVal LogicPLCCodeCCRange As String)
                ' Every component starts Disabled, so statuses mean nothing until
                ' EnableAllComponents runs.
                EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled
                _name = name
                _className = className
                _logicPLCCodeCCRange = LogicPLCCodeCCRange
            End Sub

#Region "Private Fields"

            Private ReadOnly _name As String
            Private ReadOnly _className As String
            Private _EnabledStatus As LogicHelpers.EnabledStatusEnum
            Private ReadOnly _logicPLCCodeCCRange As String

#End Region

        End Class

#End Region
    End Class

End Namespace
