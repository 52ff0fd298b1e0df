''' <summary>
''' Holds only constants; the public constructor just creates an empty instance.
''' </summary>
Public Class ProgramNames
	Public Const IXSATRO_NAME As String = "IXSATROPlus"
	Public Const IXSATRO_DISPLAYNAME As String = IXSATRO_NAME & ChrW(174) 'Registered trademark
	Public Const BEST61850_NAME As String = "BEST61850"

	'No members. Just constants. 
	Public Sub New()
	End Sub
End Class
