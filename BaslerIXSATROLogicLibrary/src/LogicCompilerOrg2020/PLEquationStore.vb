' Keeps an ordered, index-addressed list of PLEquationItem entries on top of CollectionBase, where
' each entry pairs a box number and name with its own PLLevel. Add appends items. The default Item
' property reads or replaces an item by position. Remove deletes by position and Reset clears the
' list. A Remove with an out-of-range index shows a localized message box and leaves the list
' unchanged instead of throwing.
Namespace LogicCompilerOrg2020

    Public Class PLEquationStore
        Inherits CollectionBase

        Private Levels As New ArrayList

        ''' <summary>
        ''' Appends at the end with no duplicate check, so the same item can sit at several indexes.
        ''' </summary>
        Public Sub Add(ByVal aPLbox As PLEquationItem)
            List.Add(aPLbox)
        End Sub
        Public Sub Remove(ByVal index As Integer)
            ' Check to see if there is an item at the supplied index.
            If index > Count - 1 Or index < 0 Then
                ' If none exists, a messagebox is shown and the operation 
                ' is cancelled.
                System.Windows.Forms.MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
            Else
                ' Remove the item from the list.
                List.RemoveAt(index)
            End If
        End Sub
        Public Sub Reset()
            ' Clear the contents of the list.
            List.Clear()
        End Sub
        ''' <summary>
        ''' Each item builds its own PLLevel when created. The read-only property lets callers fill
        ''' that PLLevel but never swap it for another.
        ''' </summary>
        Public Class PLEquationItem
            Private _boxNumber As Integer
            Private _boxName As String
            Private _progLogicLevels As New PLLevel
            Public Property BoxNumber() As Integer
                Get
                    Return _boxNumber
                End Get
                Set(ByVal Value As Integer)
                    _boxNumber = Value
                End Set
            End Property
            Public Property BoxName() As String
                Get
                    Return _boxName
                End Get
                Set(ByVal Value As String)
                    _boxName = Value
                End Set
            End Property
            Public ReadOnly Property ProgLogicLevels() As PLLevel
                Get
                    Return _progLogicLevels
                End Get
            End Property
        End Class
        Default Public Property Item(ByVal index As Integer) As PLEquationItem
            Get
                Return CType(List.Item(index), PLEquationItem)
            End Get
            Set(ByVal Value As PLEquationItem)
                List.Item(index) = Value
            End Set
        End Property
    End Class
End Namespace
