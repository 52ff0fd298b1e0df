''' <summary>
''' Create a class to hold the list of properties displayed in the UI
''' </summary>
''' <remarks></remarks>
Public Class LogicLibraryUserSetting
	''' <summary>
	''' Each of the five fields is read and written only through its matching property, with no
	''' validation or conversion. SettingName and SettingValue each have a separate display
	''' counterpart, so the shown text can differ from the stored name and value.
	''' </summary>
	Private _IsComboBoxString As Boolean
	Private _SettingName As String
	Private _SettingNameDisplay As String
	Private _SettingValue As String
	Private _SettingValueDisplay As String

	''' <summary>
	''' Leaves every field at its default (Nothing for the strings, False for IsComboBoxString).
	''' Callers fill the object through the properties.
	''' </summary>
	Public Sub New()
	End Sub
	Public Property IsComboBoxString() As Boolean
		Get
			Return _IsComboBoxString
		End Get
		Set(ByVal value As Boolean)
			_IsComboBoxString = value
		End Set
	End Property

	Public Property SettingName() As String
		Get
			Return _SettingName
		End Get
		Set(ByVal value As String)
			_SettingName = value
		End Set
	End Property

	Public Property SettingNameDisplay() As String
		Get
			Return _SettingNameDisplay
		End Get
		Set(ByVal value As String)
			_SettingNameDisplay = value
		End Set
	End Property

	Public Property SettingValue() As String
		Get
			Return _SettingValue
		End Get
		Set(ByVal value As String)
			_SettingValue = value
		End Set
	End Property

	Public Property SettingValueDisplay() As String
		Get
			Return _SettingValueDisplay
		End Get
		Set(ByVal value As String)
			_SettingValueDisplay = value
		End Set
	End Property
End Class
