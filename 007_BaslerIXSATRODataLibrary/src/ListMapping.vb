Imports System
''' <summary>
''' One entry of a named list; EnumValue is kept as text, not a number.
''' </summary>
Public Class ListMapping

    Public Property Name As String
    Public Property SortOrder As Integer
    Public Property Abbreviation As String
    Public Property EnumValue As String
    Public Property Description As String
    Public Property DescriptionID As Integer
    Public Property CCField As String

End Class
