''' <summary>
''' Helper class to aggregate the data assocated with each PLC code
''' </summary>
''' <remarks></remarks>
Public Class LogicPLCCodeDataItem
	''' <summary>
	''' The four fields are plain storage behind the properties below. Nothing checks that
	''' PLCCodeValid matches PLCCode, or that the value and option fit the code.
	''' </summary>
	Private _PLCCode As String
	Private _PLCCodeValid As Boolean
	Private _LogicPLCCodeCCValue As Integer
	Private _LogicPLCCodeApplicationOption As String

	''' <summary>
	''' Fields start as Nothing, False and 0 until the properties are set.
	''' </summary>
	Public Sub New()
	End Sub
	Public Property PLCCode() As String
		Get
			Return _PLCCode
		End Get
		Set(ByVal value As String)
			_PLCCode = value
		End Set
	End Property

	Public Property PLCCodeValid() As Boolean
		Get
			Return _PLCCodeValid
		End Get
		Set(ByVal value As Boolean)
			_PLCCodeValid = value
		End Set
	End Property

	Public Property LogicPLCCodeCCValue() As Integer
		Get
			Return _LogicPLCCodeCCValue
		End Get
		Set(ByVal value As Integer)
			_LogicPLCCodeCCValue = value
		End Set
	End Property

	Public Property LogicPLCCodeApplicationOption() As String
		Get
			Return _LogicPLCCodeApplicationOption
		End Get
		Set(ByVal value As String)
			_LogicPLCCodeApplicationOption = value
		End Set
	End Property
End Class
