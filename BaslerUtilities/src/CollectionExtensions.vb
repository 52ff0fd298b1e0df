Imports System.Runtime.CompilerServices
Imports System.Linq

''' <summary>
''' extention of the vb.net collection
''' </summary>
Public Module CollectionExtensions

    ''' <summary>
    ''' Returns a range of elements of type T
    ''' </summary>
    ''' <typeparam name="T">Collection type</typeparam>
    ''' <param name="source">The list of T's</param>
    ''' <param name="start">Start position in the collection, zero based offset</param>
    ''' <param name="count">Number of elements to return, starting from start</param>
    ''' <returns>A collection of T's, </returns>
    <Extension()>
    Public Function GetRange(Of T)(source As IEnumerable(Of T), start As Integer, count As Integer) As IEnumerable(Of T)

        If start > source.Count Then
            Throw New ArgumentException(MLString.ml_string(193, "Offset and length were out of bounds for the array or count is greater than the number of elements from index to the end of the source collection"))
        End If

        If start + count > source.Count Then
            Throw New ArgumentException(MLString.ml_string(193, "Offset and length were out of bounds for the array or count is greater than the number of elements from index to the end of the source collection"))
        End If

        Return source.Skip(start).Take(count)
    End Function

End Module
