' Loads the logic views from the LogicViews table, in DisplayOrderID order, into a list of
' immutable LogicView records at construction and exposes them read-only. Names and descriptions
' come from translated strings when their ID is non-negative, otherwise from literal columns.
' Unlike the other loaders shown, a load failure is logged before being rethrown wrapped.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

Namespace DeviceData

    <Serializable> _
    Public Class LogicViews

        ''' <summary>
        ''' The field is NonSerialized and its initializer does not run on deserialization, so a
        ''' deserialized instance has no logger. It is only used while loading during construction.
        ''' </summary>
        <NonSerialized()> _
        Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.LogicLayers")

#Region "Member Variables"

        Private ReadOnly _logicViews As List(Of LogicView) 'logic data specific to the device as read from the current device file

#End Region

#Region "Properties"

        Public ReadOnly Property Views As ICollection
            Get
                ' Callers cannot add or remove views through the wrapper.
                Return _logicViews.AsReadOnly
            End Get
        End Property

#End Region

#Region "Public Methods"

        Friend Sub New(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
            _logicViews = New List(Of LogicView)
            LoadLogicViews(mainDatabase, databaseStrings)
        End Sub

#End Region

#Region "Private Methods"

        Private Sub LoadLogicViews(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
            Dim newView As LogicView
            Dim viewName As String
            Dim viewDescription As String

            With mainDatabase
                Try
                    'load records


                    Using reader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicViews", "DisplayOrderID"))

                        'read records
                        While reader.Read

                            'get name data
                            Dim stringID As Integer = CInt(reader("ViewNameID").ToString())
                            ' A negative ID means the literal column is used; otherwise
                            ' databaseStrings supplies the translated text.
                            If stringID < 0 Then
                                viewName = reader("ViewName").ToString
                            Else
                                viewName = databaseStrings.GetMLString(stringID)
                            End If

                            'get description
                            stringID = CInt(reader("ViewDescriptionID").ToString)
                            If stringID < 0 Then
                                viewDescription = reader("ViewDescription").ToString
                            Else
                                viewDescription = databaseStrings.GetMLString(stringID)
                            End If

                            'add new data record
                            newView = New LogicView(CInt(reader("ViewIDNumber").ToString()), CInt(reader("DisplayOrderID").ToString()), reader("ViewName").ToString, viewName, viewDescription, CType(reader("ViewType").ToString(), LogicViewType), CBool(reader("UserChangeableName").ToString()))
                            ' ViewIDNumber, DisplayOrderID and ViewType are converted as integers,
                            ' so ViewType must be stored as the enum member's number.
                            ' UserChangeableName goes through CBool, which accepts "True"/"False"
                            ' or a number. The raw ViewName column is kept alongside the resolved
                            ' display name.
                            _logicViews.Add(newView)

                        End While

                    End Using

                Catch ex As Exception
                    log.Error("Error loading logic views.")
                    log.Error(ex)
                    ' Rethrown after logging, with the original error as the inner exception.
                    Throw New Exception("Error loading logic views.", ex)
                End Try
            End With

        End Sub

#End Region

#Region "Internal Classes"

        ''' <summary>
        ''' Immutable record of one view. ViewName is the raw column and ViewDisplayName the
        ''' resolved text.
        ''' </summary>
        <Serializable()> _
        Public Class LogicView

            Private ReadOnly _viewIDNumber As Integer
            Private ReadOnly _viewDisplayOrderID As Integer
            Private ReadOnly _viewName As String
            Private ReadOnly _viewDisplayName As String
            Private ReadOnly _viewDescription As String
            Private ReadOnly _userChangeableName As Boolean
            Private ReadOnly _viewType As LogicViewType

            Public ReadOnly Property ViewIDNumber As Integer
                Get
                    Return _viewIDNumber
                End Get
            End Property

            Public ReadOnly Property ViewDisplayOrderID As Integer
                Get
                    Return _viewDisplayOrderID
                End Get
            End Property

            Public ReadOnly Property ViewName As String
                Get
                    Return _viewName
                End Get
            End Property

            Public ReadOnly Property ViewDisplayName As String
                Get
                    Return _viewDisplayName
                End Get
            End Property

            Public ReadOnly Property ViewDescription As String
                Get
                    Return _viewDescription
                End Get
            End Property

            Public ReadOnly Property UserChangeableName As Boolean
                Get
                    Return _userChangeableName
                End Get
            End Property

            Public ReadOnly Property ViewType As LogicViewType
                Get
                    Return _viewType
                End Get
            End Property

            Friend Sub New(ByVal viewIDNumber As Integer, ByVal viewDisplayOrderID As Integer, ByVal viewName As String, ByVal viewDisplayName As String, ByVal viewDescription As String, ByVal viewType As LogicViewType, ByVal userChangeableName As Boolean)
                _viewIDNumber = viewIDNumber
                _viewDisplayOrderID = viewDisplayOrderID
                _viewName = viewName
                _viewDisplayName = viewDisplayName
                _viewDescription = viewDescription
                _viewType = viewType
                _userChangeableName = userChangeableName
            End Sub

        End Class

        ''' <summary>
        ''' Members take the values 0 to 4 in declared order, and stored ViewType numbers are read
        ''' against that order. Inserting or reordering members would change the meaning of existing
        ''' data. The leading underscore is needed because an identifier cannot start with a digit.
        ''' </summary>
        Public Enum LogicViewType
            General
            PhysicalOutputs
            RemoteOutputs
            LCROutputs
            _61850Outputs
        End Enum

#End Region

    End Class

End Namespace
