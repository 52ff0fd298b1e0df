Imports Basler.IXSATRO.LogicLibrary.LogicCompilerOrg2020.PathRepository

Namespace LogicCompilerOrg2020

    ''' <summary>
    ''' Typed list of recorded paths, in the order StopPath stored them.
    ''' </summary>
    Public Class PathsStore
        Inherits CollectionBase

        Public _myFileHandler As FileHandler
        Public Sub Add(ByVal aPath As SinglePath)
            List.Add(aPath)
        End Sub

        Default Public Property Item(ByVal index As Integer) As SinglePath
            Get
                Dim aPath As SinglePath
                Try
                    ' An index out of range does not throw. It is logged and an empty, incomplete
                    ' path is returned; the log call needs _myFileHandler to be set.
                    aPath = CType(List.Item(index), SinglePath)
                Catch ex As Exception
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Paths Store over reach! Asked to get item # " & index.ToString & " although there are only " & List.Count.ToString & " items.")
                    aPath = New SinglePath
                    aPath.CompletePath = False
                    aPath.TotalSteps = 0
                End Try
                Return aPath
            End Get
            Set(ByVal value As SinglePath)
                List.Item(index) = value
            End Set
        End Property

        Public Sub Remove(ByVal index As Integer)
            ' Check to see if there is an item at the supplied index.
            If index > Count - 1 Or index < 0 Then
                ' If no item exists, a messagebox is shown and the operation 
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
        Public Class SinglePath
            Public PathNumber As Integer
            Public TraverseNumber As Integer
            Public CompletePath As Boolean
            Public TotalSteps As Integer
            ''' <summary>
            ''' Maps the step number (Integer key from 0) to its PathStep; SortedList keeps the
            ''' steps in step order.
            ''' </summary>
            Public Steps As New SortedList
        End Class
    End Class
End Namespace
