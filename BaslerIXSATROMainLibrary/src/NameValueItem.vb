''' <summary>
''' a collection of strings for two similar but matching lists. 
''' </summary>
''' <remarks>
''' Used by combo boxes as one item, where name is the description text, 
''' and value may also be strings (like true or false); or values 
''' that might need to be converted on the fly. Other places use this, too, not just combos.
''' </remarks>
Public Class NameValueItem
    ''' <summary>
    ''' Name is the text shown and Value is what is stored or sent. Both are plain strings, so any
    ''' conversion is up to the user of the item.
    ''' </summary>
    Private _name As String
    Private _value As String

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return _value
        End Get
        Set(ByVal value As String)
            _value = value
        End Set
    End Property

    Public Sub New(ByVal name As String, ByVal value As String)
        Me.Name = name
        Me.Value = value
    End Sub

End Class
