''' <summary>
''' Append-only list of device range entries, each holding display text, a new CC value kept as a
''' string, and a flag for whether it came from an upgrade file. Add builds a DeviceRangeInfoItem
''' and appends it to the private list, and Item reads by zero-based position. Nothing here exposes
''' a count, removal or enumeration.
''' </summary>
Public Class DeviceRangeInfoCollection
    Private ReadOnly _list As New List(Of DeviceRangeInfoItem)

#Region "Property Procedures"
    Public ReadOnly Property Item(ByVal index As Integer) As DeviceRangeInfoItem
        Get
            ' An invalid index becomes a plain Exception whose message shows the index through the
            ' "##0" format, and the original exception is dropped.
            Try
                Return _list.Item(index)
            Catch ex As Exception
                Throw New Exception(String.Format(MLString.ml_string(33, "Index '{0}' does not exist."), Format(index, "##0")))
            End Try
        End Get
    End Property
#End Region


#Region "Methods"
    ''' <summary>
    ''' CCValue is stored as text without parsing, and entries are never merged, so adding the same
    ''' range twice gives two entries.
    ''' </summary>
    Public Sub Add(ByVal deviceRangeDisplay As String, ByVal CCValue As String, ByVal fromUpgradeFile As Boolean)
        Dim toAdd As New DeviceRangeInfoItem

        With toAdd
            .DeviceRangeDisplay = deviceRangeDisplay
            .NewCCValue = CCValue
            .FromUpgradeFile = fromUpgradeFile
        End With

        _list.Add(toAdd)
        toAdd = Nothing
    End Sub
#End Region


#Region "Data Structures"
    Public Class DeviceRangeInfoItem
        Private _DeviceRangeDisplay As String
        Private _FromUpgradeFile As Boolean
        Private _NewCCValue As String

#Region "Property Procedures"
        Public Property DeviceRangeDisplay() As String
            Get
                Return _DeviceRangeDisplay
            End Get
            Set(ByVal value As String)
                _DeviceRangeDisplay = value
            End Set
        End Property

        Public Property FromUpgradeFile() As Boolean
            Get
                Return _FromUpgradeFile
            End Get
            Set(ByVal value As Boolean)
                _FromUpgradeFile = value
            End Set
        End Property

        Public Sub New()
            DeviceRangeDisplay = String.Empty
            FromUpgradeFile = False
            NewCCValue = String.Empty
        End Sub

        Public Property NewCCValue() As String
            Get
                Return _NewCCValue
            End Get
            Set(ByVal value As String)
                _NewCCValue = value
            End Set
        End Property
#End Region


    End Class
#End Region

End Class
