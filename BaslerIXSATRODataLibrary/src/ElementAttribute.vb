' Holds the descriptive metadata of one named attribute, such as its group, data type, unit,
' optional limits and display ranges, and derives its number format from the first display range
' that carries an encoding.
#Region " Imports "

#End Region

Public Class ElementAttribute

#Region " Properties "

    Public Property Group As String
    Public Property AttributeName As String
    Public Property DataType As Utilities.DeviceDataType
    Public Property ConfigurationMembership As String
    Public Property Unit As Unit
    Public Property DisplayRangeAttributes As DisplayRangeAttribute()
    Public Property Maximum As Double?
    Public Property Minimum As Double?
    Public Property Increment As Double?
    Public Property ZeroDisable As Boolean
    Public Property CCField As String
    ''' <summary>The device value divided by this gives the shown value (ElementAttributes.DeviceScalingFactor; 1 when the table lacks it).</summary>
    Public Property DeviceScalingFactor As Integer = 1

    Public ReadOnly Property NumFormat As String
        Get
            ' VB's <> treats a Nothing encoding like an empty one, so such ranges are skipped too;
            ' a Nothing array makes the query throw.
            Dim encodedAttr As DisplayRangeAttribute = (From rangeAttr As DisplayRangeAttribute In DisplayRangeAttributes
                                                        Where rangeAttr.IxsatroEncoding <> String.Empty).FirstOrDefault
            If encodedAttr IsNot Nothing Then
                Return encodedAttr.IxsatroEncoding
            End If

            ' Reached when no range has an encoding, including when the array is empty.
            Return String.Empty
        End Get
    End Property

#End Region

#Region " Constructors "

#End Region

#Region " Methods "

#End Region

#Region " Event Handlers "

#End Region

End Class
