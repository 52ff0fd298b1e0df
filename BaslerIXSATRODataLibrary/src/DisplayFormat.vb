''' <summary>
''' Represents the display format definitions for display ranges and processing functions.
''' </summary>
Public Class DisplayFormat

    ' Name of the display format
    Public Property Name As String

    ' Description of the display format.  This is the Dev Studio description for the display format.
    Public Property Description As String

    ' Platform encoding of the display format.  The C-Code C format decode to be performed with the display format is stored here.
    Public Property PlatformEncoding As String

End Class
