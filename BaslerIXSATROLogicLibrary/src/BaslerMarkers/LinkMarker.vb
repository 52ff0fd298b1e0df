' Serializable marker for a graph link, holding a list of feedback entries and a traversal count.
Imports System
Imports System.Collections
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts

Namespace BaslerMarkers

    <Serializable()> _
    Public Class LinkMarker : Inherits BaseMarker

        Private _feedback As ArrayList = New ArrayList
        Private _TraverseCount As Integer = 0

        Public Property Feedback() As ArrayList
            Get
                Return Me._feedback
            End Get
            Set(ByVal value As ArrayList)
                Me._feedback = value
            End Set
        End Property

        Public Property TraverseCount() As Integer
            Get
                Return Me._TraverseCount
            End Get
            Set(ByVal value As Integer)
                Me._TraverseCount = value
            End Set
        End Property

        ''' <summary>
        ''' Copies only Name; the copy gets its own new empty Feedback list and a TraverseCount of
        ''' zero rather than sharing this marker's state.
        ''' </summary>
        Public Function Clone() As LinkMarker

            Dim retMarker As New LinkMarker
            retMarker.Name = Name
            Return retMarker
        End Function

    End Class

End Namespace
