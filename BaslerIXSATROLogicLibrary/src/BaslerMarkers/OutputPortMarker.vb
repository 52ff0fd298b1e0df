Imports System
Imports System.Collections
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts

Namespace BaslerMarkers

    ''' <summary>
    ''' Marker for an output port. The traversal list and the feedback queue hold traversal state
    ''' that Clone does not copy.
    ''' </summary>
    <Serializable()> _
    Public Class OutputPortMarker : Inherits BasePortMarker

        Private _inLinkTraversals As ArrayList = New ArrayList
        Private _feedbackBPIs As New Queue

        Public Property InLinkTraversals() As ArrayList
            Get
                Return Me._inLinkTraversals
            End Get
            Set(ByVal value As ArrayList)
                Me._inLinkTraversals = value
            End Set
        End Property

        ' Single checking function
        '  July 2007a update because the ThisLinkNum check IS never saying it as true, so each port is successfully
        ' traversed does cause the bug. At the output port only if the parent node being positive, all output ports
        ' are checked, but the second time thru, the function fails since the port ID is already there, and again
        ' at the top of  HopToParent we see if all the output ports have been traversed and we do not send
        ' this parent node when really all output ports have NOT yet been traversed. If instead we remeber by 
        ' ThisLinkNum, we get the correct signal. BF Case 18086
        Public Function TraversedThisLinkNumberYet(ByVal ThisLinkNum As Integer) As Boolean

            ' If link NOT in LinktraversedList, then returns FALSE, but Adds the current link # in List
            Dim RetBool As Boolean = _inLinkTraversals.Contains(ThisLinkNum)
            ' Checking also records the link. The first call for a link number returns False and
            ' adds it; every later call with that number returns True. A call made only to look
            ' therefore changes the next result.
            If RetBool = False Then
                InLinkTraversals.Add(ThisLinkNum)
            End If
            Return RetBool
        End Function

        Public Property FeedbackBPIs() As Queue
            Get
                Return Me._feedbackBPIs
            End Get
            Set(ByVal value As Queue)
                Me._feedbackBPIs = value
            End Set
        End Property

        ''' <summary>
        ''' Copies the base port fields only. The clone starts with an empty traversal list and an
        ''' empty FeedbackBPIs queue.
        ''' </summary>
        Public Function Clone() As OutputPortMarker

            Dim retMarker As New OutputPortMarker
            retMarker.Name = Name
            retMarker.Position = Position
            retMarker.EntryPort = EntryPort
            retMarker.ExitPort = ExitPort
            retMarker.BinaryPointIndex = BinaryPointIndex
            Return retMarker
        End Function

    End Class
End Namespace
