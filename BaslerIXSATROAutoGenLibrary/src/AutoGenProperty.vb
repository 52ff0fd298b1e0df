''' <summary>
''' Holds one name/value pair parsed from a control's Properties column, such as Min=0; both parts
''' are strings, already trimmed by the loader.
''' </summary>
<Serializable()> _
Public Class AutoGenProperty

	Private _Name As String
	Public Property Name() As String
		Get
			Return _Name
		End Get
		Set(ByVal value As String)
			_Name = value

		End Set
	End Property
	Private _Value As String
	Public Property Value() As String
		Get
			Return _Value
		End Get
		Set(ByVal value As String)
			_Value = value

		End Set
	End Property
    Public Sub New(ByVal pname As String, ByVal pvalue As String)
        Me.Name = pname
        Me.Value = pvalue
    End Sub
End Class
