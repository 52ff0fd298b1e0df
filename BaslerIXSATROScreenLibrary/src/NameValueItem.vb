''' <summary>
''' Holds one name and its string value, both set by the constructor.
''' </summary>
Public Class NameValueItem
    Public Property Name() As String
    Public Property Value() As String

    Public Sub New(ByVal name As String, ByVal value As String)
        Me.Name = name
        Me.Value = value
    End Sub

End Class
