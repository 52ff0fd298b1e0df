Option Strict On
Option Explicit On 
Imports System.Windows.Forms
Namespace LogicCompilerOrg2020
''' <summary>
''' Holds LinksLevelStructure objects. Items are reached only through item(index), which casts each
''' stored element back to LinksLevelStructure.
''' </summary>
Public Class LinkCollection
    Inherits CollectionBase

    Public Sub Add(ByVal node As LinksLevelStructure)
        'When a new links level object is created, add it to the collection.
        List.Add(node)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is an item at the supplied index.
        If index > Count - 1 Or index < 0 Then
            ' An out-of-range index only shows this message and leaves the list as it was; the
            ' caller gets no exception.
            MessageBox.Show(MLString.ml_string(396, "Bad index for Link removal."))
        Else
            'If item found, remove it from the List.
            List.RemoveAt(index)
        End If
    End Sub

    Public Function item(ByVal index As Integer) As LinksLevelStructure
        ' Return a reference to this node which is used when accessing elements in the collection by an index.
        Dim node As LinksLevelStructure
        ' An index outside the list throws here, unlike Remove.
        node = CType(List.Item(index), LinksLevelStructure)
        Return node
    End Function

    Public Sub Reset()
        ' Clear the collection.
        List.Clear()
    End Sub


End Class

Public Class LinksLevelStructure
    ''' <summary>
    ''' Both lists are untyped ArrayLists, so element types are only checked where items are cast on
    ''' read.
    ''' </summary>
    Public nodeDetails As New ArrayList

    Public linksList As New ArrayList
End Class

Public Class NodeDetails
    Public nodeType As String
    Public layerNumber As New ArrayList
    Public inputPorts As New ArrayList
    Public outputPorts As New ArrayList
    Public outputPortPartIDs As New ArrayList
End Class

Public Class LinksStructure
    Public nodeLevel As Integer
    Public portNumber As Integer
    Public partId As Integer

    Public inputBPI As Integer
End Class
End Namespace
