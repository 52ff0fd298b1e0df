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

    ''' <summary>The list this entry belongs to (its Name), as a device plug-in names it.</summary>
    Public ReadOnly Property ListGroup As String
        Get
            Return Name
        End Get
    End Property

    ''' <summary>The value the setting stores for this entry (its EnumValue).</summary>
    Public ReadOnly Property EDValue As String
        Get
            Return EnumValue
        End Get
    End Property

End Class
