''' <summary>
''' Compares two <see cref="SortableFileInfo" /> objects and returns a value indicating 
''' whether one is less than, equal to, or greater than the other.
''' </summary>
''' <remarks>This comparer properly sorts S-X-X filenames.</remarks>
Public Class SortableFileInfoComparer
    Implements IComparer(Of SortableFileInfo)
    Implements IComparer

    ''' <summary>
    ''' Forwards to SortableFileInfo.CompareTo, so sorting through this comparer gives the same
    ''' order as sorting the items directly. A Nothing x throws NullReferenceException.
    ''' </summary>
    Public Function Compare(ByVal x As SortableFileInfo, ByVal y As SortableFileInfo) As Integer Implements System.Collections.Generic.IComparer(Of SortableFileInfo).Compare
        Dim value As Integer

        value = x.CompareTo(y)

        Return value

    End Function

    ''' <summary>
    ''' Non-generic overload for ArrayList.Sort and similar callers. CType throws
    ''' InvalidCastException when an argument is not a SortableFileInfo.
    ''' </summary>
    Public Function Compare1(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

        Dim value As Integer
        value = Compare(CType(x, SortableFileInfo), CType(y, SortableFileInfo))

        Return value

    End Function

End Class

''' <summary>
''' Represents the information for an individual file.  Supports comparing of 
''' descriptively named files (ex: S-33-09 001 - input data.pdf )
''' </summary>
''' <remarks></remarks>
Public Class SortableFileInfo
    Implements IComparable(Of SortableFileInfo)
    Implements IComparable

    Private _name As String

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property

    Public Function CompareTo(ByVal other As SortableFileInfo) As Integer Implements System.IComparable(Of SortableFileInfo).CompareTo
        Dim value As Integer

        ' The whole ordering comes from FileUtils.FileNameComparer. Both names are passed exactly
        ' as stored.
        value = FileUtils.FileNameComparer(_name, other.Name)

        Return value
    End Function

    Public Function CompareTo1(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim value As Integer
        value = CompareTo(CType(obj, SortableFileInfo))
        Return value
    End Function

End Class
