Imports System
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Deep copy by a binary serialization round trip; every object in the graph must be serializable.
''' </summary>
Public Module CloneUtils
    ''' <summary>
    ''' Perform a deep copy of the object.
    ''' </summary>
    ''' <typeparam name="T">The type of object being copied.</typeparam>
    ''' <param name="source">The object instance to copy.</param>
    ''' <returns>The copied object.</returns>
    Public Function Clone(Of T)(source As T) As T
        ' Checks the declared type T, not the runtime type of source.
        If Not GetType(T).IsSerializable Then
            Throw New ArgumentException("The type must be serializable.", "source")
        End If

        ' Don't serialize a null object, simply return the default for that object
        If Object.ReferenceEquals(source, Nothing) Then Return DirectCast(Nothing, T)

        Dim formatter As IFormatter = New BinaryFormatter()
        Using stream As Stream = New MemoryStream()
            formatter.Serialize(stream, source)
            ' Rewind so Deserialize reads from the start of what was just written.
            stream.Seek(0, SeekOrigin.Begin)
            Clone = CType(formatter.Deserialize(stream), T)
        End Using
    End Function
End Module
