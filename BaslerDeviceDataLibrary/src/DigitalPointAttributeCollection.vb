' Holds DigitalPointAttribute objects in a dictionary keyed by each attribute's Name. Add is the
' only way to create an entry, and the indexer only reads or replaces existing ones.
' DigitalPointCollection.DigitalPoint refers to one of these collections through its DPAttributes
' property.
Imports System.Collections

<Serializable()> Public Class DigitalPointAttributeCollection
    Inherits DictionaryBase
#Region " Types "
    <Serializable()> Public Class DigitalPointAttribute
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property
        Private _name As String
        Public Property Description() As String
            Get
                Return _desc
            End Get
            Set(ByVal value As String)
                _desc = value
            End Set
        End Property
        Private _desc As String
    End Class
#End Region
    ''' <summary>
    ''' Lookup and replacement both require the name to exist already. A missing name throws rather
    ''' than adding. On replacement the key stays as passed, even if the new value's Name differs.
    ''' </summary>
    Default Public Property Item(ByVal name As String) As DigitalPointAttribute
        Get
            If Dictionary.Contains(name) Then
                Return CType(Dictionary(name), DigitalPointAttribute)
            Else
                Throw New Exception(String.Format("Name '{0}' does not exist in DigitalPointAttributeCollection.", _
                                                   name))
            End If
        End Get

        Set(ByVal Value As DigitalPointAttribute)
            If Dictionary.Contains(name) Then
                Try
                    Dictionary(name) = Value
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                Throw New Exception(String.Format("Name '{0}' does not exist in DigitalPointAttributeCollection.", _
                                                   name))
            End If
        End Set
    End Property
    Public ReadOnly Property Items() As ICollection
        Get
            ' Values come from the underlying Hashtable, so enumeration order does not follow
            ' insertion order.
            Return Dictionary.Values
        End Get
    End Property
    ''' <summary>
    ''' The key is taken from attr.Name at the moment of adding, so renaming the attribute later
    ''' does not move its entry. A name already present makes Dictionary.Add throw.
    ''' </summary>
    Public Sub Add(ByVal attr As DigitalPointAttribute)
        Dictionary.Add(attr.Name, attr)
    End Sub
    Public Sub Add(ByVal name As String, _
                   ByVal description As String)
        Dim dpa As New DigitalPointAttribute
        With dpa
            .Name = name
            .Description = description
        End With
        Dictionary.Add(dpa.Name, dpa)
    End Sub
    Public Function ContainsKey(ByVal name As String) As Boolean
        If Dictionary.Contains(name) Then Return True
        Return False
    End Function
End Class
