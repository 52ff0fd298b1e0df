''' <summary>
''' Represents display range values and attributes from the display range data table.
''' </summary>
Public Class DisplayRangeAttribute

    Public Property Group As String
    Public Property Name As String
    Public Property MinimumValue As Double
    Public Property MinimumInclusive As Boolean
    Public Property MaximumValue As Double
    Public Property MaximumInclusive As Boolean

    Public Property OutOfRange As Boolean

    Public Property DisplayFormats As String

    Public Property Unit As Unit

    Public Property IxsatroEncoding As String

    ''' <summary>
    ''' Comes from Unit.GetAdder; when Unit is Nothing the getter reaches End Get without a Return,
    ''' so it yields the Double default of 0.
    ''' </summary>
    Public ReadOnly Property ConversionAdder As Double
        Get
            If Not Unit Is Nothing Then
                Return Unit.GetAdder
            End If
        End Get
    End Property

    ''' <summary>
    ''' Comes from Unit.GetMultiplier; as with the adder, a missing Unit makes this return 0, so
    ''' callers get 0 rather than an exception.
    ''' </summary>
    Public ReadOnly Property ConversionMultiplier As Double
        Get
            If Not Unit Is Nothing Then
                Return Unit.GetMultiplier
            End If
        End Get
    End Property

End Class
