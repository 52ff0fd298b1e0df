' Holds the data for one logic input/output entry: a point name, a description, a diagram-object
' string and a flag that says whether the description came from the user. The constructor fixes
' those four values and the properties expose them read-only. Only EnabledStatus can change
' afterwards.
Imports Basler.IXSATRO.LogicLibrary2.LogicHelpers

Friend Class LogicIOTreeNodeData
#Region "Event and property processing"

	Private ReadOnly _description As String

	Public ReadOnly Property Description() As String
		Get
			Return _description
		End Get
	End Property

	Private ReadOnly _goDiagramObject As String

	Public ReadOnly Property GoDiagramObject() As String
		Get
			Return _goDiagramObject
		End Get
	End Property

	''' <summary>
	''' This is the only mutable value. The constructor never assigns it, so it holds the enum's
	''' zero value until a caller sets it.
	''' </summary>
	Private _EnabledStatus As EnabledStatusEnum

	Public Property EnabledStatus() As EnabledStatusEnum
		Get
			Return _EnabledStatus
		End Get
		Set(ByVal value As EnabledStatusEnum)
			_EnabledStatus = value
		End Set
	End Property

	Private ReadOnly _pointName As String

	Public ReadOnly Property PointName() As String
		Get
			Return _pointName
		End Get
	End Property

	Private ReadOnly _hasUserDescription As Boolean

	Public ReadOnly Property HasUserDescription() As Boolean
		Get
			Return _hasUserDescription
		End Get
	End Property

#End Region

#Region "Construction"

	''' <summary>
	''' Takes the four values as given, with no checks. Null or empty strings are stored unchanged
	''' and are returned by the properties.
	''' </summary>
	Public Sub New(ByVal pointName As String, ByVal description As String, ByVal goDiagramObject As String, ByVal hasUserDescription As Boolean)
		_pointName = pointName
		_description = description
		_goDiagramObject = goDiagramObject
		_hasUserDescription = hasUserDescription
	End Sub
#End Region

End Class
