''' <summary>
''' Holds the program name constant used to build the settings file dialog filter.
''' </summary>
Public Class ProgramNames

#Region " Fields "

    Public Const IXSATRO_NAME As String = "IXSATROPlus"

#End Region 'Fields

End Class
