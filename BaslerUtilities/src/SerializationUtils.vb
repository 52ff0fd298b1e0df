Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Keeps an object graph in a file with the binary formatter, optionally gzip-compressed.
''' Every object in the graph must be serializable.
''' </summary>
Public Class SerializationUtils

    Public Shared Sub Serialize(ByVal fileName As String, ByVal data As Object, Optional ByVal compress As Boolean = False)
        Using file As FileStream = IO.File.Create(fileName)
            If compress Then
                Using zip As New GZipStream(file, CompressionMode.Compress)
                    Call New BinaryFormatter().Serialize(zip, data)
                End Using
            Else
                Call New BinaryFormatter().Serialize(file, data)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' compress must be what the file was written with.
    ''' </summary>
    Public Shared Function Deserialize(ByVal fileName As String, Optional ByVal compress As Boolean = False) As Object
        Using file As FileStream = IO.File.OpenRead(fileName)
            If compress Then
                Using zip As New GZipStream(file, CompressionMode.Decompress)
                    Return New BinaryFormatter().Deserialize(zip)
                End Using
            End If
            Return New BinaryFormatter().Deserialize(file)
        End Using
    End Function

End Class
