''' <summary>
''' Holds one set of graph display settings, covering timing, sizing, layout and the cursor and sync
''' toggles. A single constructor call fills them all, and they can be read or changed afterwards
''' through the properties.
''' </summary>
Public Class RTMUserDisplayOptions

#Region "Properties"
    Public Property HistoryDurationinMin() As Integer
    Public Property PollRateInMs() As Integer
    Public Property GraphHeight() As Integer
    Public Property AutoSizeEnabled() As Boolean
    Public Property LayoutType() As EnumLayoutType
    Public Property NumGraphsDisplayed() As Integer
    Public Property CursorsEnabled() As Boolean
    Public Property SyncGraphsEnabled() As Boolean

    Public Enum EnumLayoutType As Integer
        Stack = 0
        Tile2 = 1
        Tile3 = 2
        Mix = 3
    End Enum
#End Region

    Public Sub New(ByVal history As Integer, ByVal rate As Integer, ByVal height As Integer, ByVal autosize As Boolean, ByVal layout As Integer, ByVal count As Integer, ByVal cursors As Boolean, ByVal sync As Boolean)
        HistoryDurationinMin = history
        PollRateInMs = rate
        GraphHeight = height
        AutoSizeEnabled = autosize
        ' Integers 0 to 3 map to Stack, Tile2, Tile3 and Mix; CType keeps any other integer as an
        ' unnamed enum value.
        LayoutType = CType(layout, EnumLayoutType)
        NumGraphsDisplayed = count
        CursorsEnabled = cursors
        SyncGraphsEnabled = sync
    End Sub

End Class
