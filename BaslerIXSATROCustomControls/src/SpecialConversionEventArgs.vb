''' <summary>
''' Immutable event data: the constructor fixes a value, an undo flag and a conversion type, and the
''' read-only properties only return them.
''' </summary>
Public Class SpecialConversionEventArgs
    Inherits EventArgs

    Private _value As Double
    Private _undo As Boolean
    Private _conversionType As SpecialConversionType

    Public ReadOnly Property Value() As Double
        Get
            Return _value
        End Get
    End Property
    Public ReadOnly Property Undo() As Boolean
        Get
            Return _undo
        End Get
    End Property
    Public ReadOnly Property ConversionType() As SpecialConversionType
        Get
            Return _conversionType
        End Get
    End Property
    ''' <summary>
    ''' The arguments are stored as given, with nothing checked or converted.
    ''' </summary>
    Public Sub New(ByVal value As Double, ByVal undo As Boolean, ByVal sctype As SpecialConversionType)
        _value = value
        _undo = undo
        _conversionType = sctype
    End Sub

End Class
