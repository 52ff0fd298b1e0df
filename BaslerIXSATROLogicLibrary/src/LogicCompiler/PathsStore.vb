' Holds the stored paths as an ordered, index-based collection of SinglePath objects built on
' CollectionBase. Reading an index that is out of range does not throw: it logs the request and
' hands back an empty path marked incomplete.
Namespace LogicCompiler


#Region " PathsRepository Class Declaration "
    Public Class PathsStore
        Inherits CollectionBase

        ''' <summary>
        ''' Log target used by Item when a read is out of range.
        ''' </summary>
        Public _myFileHandler As FileHandler


#Region " Private Properties "

#End Region 'Private Properties

#Region " Public Properties "
#End Region 'Public Properties

        ''' <summary>
        ''' One recorded path: its numbers, whether it counts as complete, and its steps in a
        ''' SortedList keyed by step number.
        ''' </summary>
        Public Class SinglePath
            Public PathNumber As Integer

            Public TraverseNumber As Integer

            Public CompletePath As Boolean

            ''' <summary>
            ''' Step count at the time the path was stopped; 0 for a placeholder path.
            ''' </summary>
            Public TotalSteps As Integer

            ''' <summary>
            ''' Keyed collection of pathsteps 
            ''' </summary>
            Public Steps As New SortedList

        End Class


        Default Public Property Item(ByVal index As Integer) As SinglePath
            Get
                ' Any failure, such as an index below 0 or at Count or above, yields a new path
                ' with CompletePath False and no steps instead of an exception.
                Try
                    Return CType(List.Item(index), SinglePath)
                Catch ex As Exception
                    _myFileHandler.WriteStuff(ICompilerFileHandler.Files.PathRepository, "Paths Store over reach! Asked to get item # " & index.ToString & " although there are only " & List.Count.ToString & " items.")
                    Dim _tempPath As New SinglePath
                    _tempPath.CompletePath = False
                    _tempPath.TotalSteps = 0
                    Return _tempPath
                End Try
            End Get

            Set(ByVal Value As SinglePath)
                List.Item(index) = Value  ' Replaces an item in the collection.

            End Set

        End Property


#Region " Public Methods "

        Public Sub Add(ByVal aPath As SinglePath)
            List.Add(aPath)
        End Sub

        ''' <summary>
        ''' An index outside 0 to Count - 1 shows a message box and leaves the list unchanged.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)
            ' Check to see if there is an object at the passed index.
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
            Else
                List.RemoveAt(index)
            End If
        End Sub

        Public Sub Reset()
            Me.List.Clear()
        End Sub

#End Region 'Public Methods

    End Class
#End Region 'PathsRepository Declaration

End Namespace
