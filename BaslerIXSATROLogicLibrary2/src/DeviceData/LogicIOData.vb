' Loads the device's logic inputs and outputs from the LogicInputsOutputs table, ordered by
' TreeAddress, into a list of immutable LogicIOItem records at construction. Each row's node name
' and description are taken from translated strings or from literal columns, and both are checked
' for the "{LS_" marker. The list is exposed only through a read-only wrapper. Any failure while
' loading is rethrown wrapped, so the constructor returns no partly loaded instance.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

Namespace DeviceData

    <Serializable> _
    Public Class LogicIOData

        <NonSerialized()> _
        Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.LogicIOData")

#Region "Member Variables"

        ''' <summary>
        ''' Filled once by LoadLogicIOData during construction and not changed afterwards.
        ''' </summary>
        Private ReadOnly _logicIOData As List(Of LogicIOItem) 'logic data specific to the device as read from the current device file

#End Region

#Region "Properties"

        Public ReadOnly Property LogicIOItems As ICollection
            Get
                ' The wrapper stops callers from adding or removing items, but it still reflects
                ' the underlying list.
                Return _logicIOData.AsReadOnly
            End Get
        End Property

#End Region

#Region "Public Methods"

        Friend Sub New(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
            _logicIOData = New List(Of LogicIOItem)
            LoadLogicIOData(mainDatabase, databaseStrings)
        End Sub

#End Region

#Region "Private Methods"

        Private Sub LoadLogicIOData(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
            Dim newItem As LogicIOItem
            Dim treeNodeName As String
            Dim descriptionString As String

            With mainDatabase
                Try
                    'load records


                    Using reader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicInputsOutputs", "TreeAddress"))

                        'read records
                        While reader.Read

                            'get name data
                            Dim stringID As Integer = CInt(reader("TreeNodeNameID").ToString())
                            ' CInt on a non-numeric ID throws, and the Catch turns that into the
                            ' load error. A negative ID means the literal TreeNodeName column is
                            ' used; otherwise databaseStrings supplies the text.
                            If stringID < 0 Then
                                treeNodeName = reader("TreeNodeName").ToString
                            Else
                                treeNodeName = databaseStrings.GetMLString(stringID)
                            End If
                            Dim treeNodeHasUserlogicString As Boolean = treeNodeName.Contains("{LS_") 'used for string replacement

                            stringID = CInt(reader("DescriptionID").ToString)
                            ' The description follows the same rule: a negative ID means the
                            ' literal column, otherwise a translated string.
                            If stringID < 0 Then
                                descriptionString = reader("Description").ToString
                            Else
                                descriptionString = databaseStrings.GetMLString(stringID)
                            End If

                            Dim hasUserDescription As Boolean = descriptionString.Contains("{LS_") 'used for string replacement

                            'add new data record
                            newItem = New LogicIOItem(reader("TreeAddress").ToString, reader("TreeNodeName").ToString, treeNodeName, reader("PointName").ToString, reader("GoObjectName").ToString, reader("BinaryPointIndex").ToString, descriptionString, treeNodeHasUserlogicString, hasUserDescription, reader("IsLogicVariable").ToString())
                            ' The item keeps both the raw TreeNodeName column and the resolved
                            ' name as its display name. BinaryPointIndex and IsLogicVariable text
                            ' are converted implicitly to Integer and Boolean. IsLogicVariable may
                            ' therefore hold "True"/"False" or a number, where non-zero means
                            ' True.
                            _logicIOData.Add(newItem)

                        End While

                    End Using

                Catch ex As Exception
                    ' The original error is kept as the inner exception.
                    Throw New Exception("Logic Load Tree Data Error", ex)
                End Try
            End With

        End Sub

#End Region

#Region "Internal Classes"

        ''' <summary>
        ''' Immutable record of one input/output row, with every field set once by the constructor.
        ''' </summary>
        <Serializable()> _
        Public Class LogicIOItem

            Private ReadOnly _treeAddress As String
            Private ReadOnly _treeNodeName As String
            ''' <summary>
            ''' Resolved text, which may differ from the raw TreeNodeName column stored in
            ''' _treeNodeName.
            ''' </summary>
            Private ReadOnly _treeNodeDisplayName As String
            Private ReadOnly _pointName As String
            Private ReadOnly _goObjectName As String
            Private ReadOnly _binaryPointIndex As Integer
            Private ReadOnly _description As String
            Private ReadOnly _treeNodeHasUserLogicString As Boolean
            Private ReadOnly _hasUserDescription As Boolean
            Private ReadOnly _isLogicVariable As Boolean

            Public ReadOnly Property TreeAddress As String
                Get
                    Return _treeAddress
                End Get
            End Property

            Public ReadOnly Property TreeNodeName As String
                Get
                    Return _treeNodeName
                End Get
            End Property

            Public ReadOnly Property TreeNodeDisplayName As String
                Get
                    Return _treeNodeDisplayName
                End Get
            End Property

            Public ReadOnly Property PointName As String
                Get
                    Return _pointName
                End Get
            End Property

            Public ReadOnly Property GoObjectName As String
                Get
                    Return _goObjectName
                End Get
            End Property

            Public ReadOnly Property BinaryPointIndex As Integer
                Get
                    Return _binaryPointIndex
                End Get
            End Property

            Public ReadOnly Property Description As String
                Get
                    Return _description
                End Get
            End Property

            Public ReadOnly Property TreeNodeHasUserLogicString As Boolean
                Get
                    Return _treeNodeHasUserLogicString
                End Get
            End Property

            Public ReadOnly Property HasUserDescription As Boolean
                Get
                    Return _hasUserDescription
                End Get
            End Property

            Public ReadOnly Property IsLogicVariable As Boolean
                Get
                    Return _isLogicVariable
                End Get
            End Property

            Friend Sub New(ByVal treeAddress As String, ByVal treeNodeName As String, ByVal treeNodeDisplayName As String, ByVal pointName As String, ByVal goObjectName As String, ByVal binaryPointIndex As Integer, ByVal description As String, ByVal treeNodeHasUserLogicString As Boolean, ByVal hasUserDescription As Boolean, ByVal isLogicVariable As Boolean)
                _treeAddress = treeAddress
                _treeNodeName = treeNodeName
                _treeNodeDisplayName = treeNodeDisplayName
                _pointName = pointName
                _goObjectName = goObjectName
                _binaryPointIndex = binaryPointIndex
                _description = description
                _treeNodeHasUserLogicString = treeNodeHasUserLogicString
                _hasUserDescription = hasUserDescription
                _isLogicVariable = isLogicVariable
            End Sub

        End Class

#End Region

    End Class

End Namespace
