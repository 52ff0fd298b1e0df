''' <summary>
''' Holds an ordered list of logic data items, each carrying a PLC code string, its validity flag,
''' an integer CC value, an error message ID, an optional picture as bytes and a Friend-only group
''' number. Add builds an item from its arguments, appends it and increments the group counter, so
''' NumberOfGroups always equals Count. Add leaves LogicPicFile as Nothing unless it is later set on
''' the item. Item reads by zero-based index and rethrows failures with the index in the message and
''' the original exception as the inner exception. WriteLogicSettings reads the items through Count
''' and Item and stores each position, not GroupNumber, as the group.
''' </summary>
<Serializable> Public Class LogicDataCollection

#Region " Constructors "

    Public Sub New()
        _list = New List(Of LogicDataItem)
    End Sub

#End Region 'Constructors

#Region " Properties "

    Public ReadOnly Property Count() As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As LogicDataItem
        Get
            Try
                Return _list.Item(index)
            Catch ex As Exception
                Throw New Exception(String.Format("Error retrieving index '{0}' from the list.", Format(index, "##0")), ex)
            End Try
        End Get
    End Property

    Public ReadOnly Property NumberOfGroups() As Integer
        Get
            Return _numberOfGroups
        End Get
    End Property

#End Region 'Properties

#Region " Methods "

    Public Sub Add(ByVal groupNumber As Integer, ByVal plcCode As String, ByVal plcCodeValid As Boolean, ByVal logicPLCCodeCCValue As Integer, ByVal errorMessageID As Integer)
        Dim logicItem As LogicDataItem

        logicItem = New LogicDataItem
        With logicItem
            .GroupNumber = groupNumber
            .PLCCode = plcCode
            .PLCCodeValid = plcCodeValid
            .LogicPLCCodeCCValue = logicPLCCodeCCValue
            .ErrorMessageID = errorMessageID
        End With

        _list.Add(logicItem)
        _numberOfGroups += 1
        logicItem = Nothing
    End Sub

#End Region 'Methods

#Region " Nested Types "

    <Serializable> Public Class LogicDataItem

#Region " Constructors "

        Public Sub New()
        End Sub

#End Region 'Constructors

#Region " Properties "

        Friend Property GroupNumber() As Integer
            Get
                Return _groupNumber
            End Get
            Set(ByVal value As Integer)
                _groupNumber = value
            End Set
        End Property

        Public Property ErrorMessageID() As Integer
            Get
                Return _errorMessageID
            End Get
            Set(ByVal value As Integer)
                _errorMessageID = value
            End Set
        End Property

        Public Property PLCCode() As String
            Get
                Return _plcCode
            End Get
            Set(ByVal value As String)
                _plcCode = value
            End Set
        End Property

        Public Property PLCCodeValid() As Boolean
            Get
                Return _plcCodeValid
            End Get
            Set(ByVal value As Boolean)
                _plcCodeValid = value
            End Set
        End Property

        Public Property LogicPLCCodeCCValue() As Integer
            Get
                Return _logicPLCCodeCCValue
            End Get
            Set(ByVal value As Integer)
                _logicPLCCodeCCValue = value
            End Set
        End Property

        Public Property LogicPicFile() As Byte()
            Get
                Return _logicPicFile
            End Get
            Set(ByVal value As Byte())
                _logicPicFile = value
            End Set
        End Property

#End Region 'Properties

#Region " Fields "

        Private _groupNumber As Integer
        Private _errorMessageID As Integer
        Private _plcCode As String
        Private _plcCodeValid As Boolean
        Private _logicPLCCodeCCValue As Integer
        Private _logicPicFile As Byte()

#End Region 'Fields

    End Class

#End Region 'Nested Types

#Region " Fields "

    Private _list As List(Of LogicDataItem)
    Private _numberOfGroups As Integer

#End Region 'Fields


End Class
