''' <summary>
''' Event data for a proposed spin change, carrying the original and new values and the increment,
''' with a Cancel flag a handler may set.
''' </summary>
Public Class SpinChangeValidatingEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Starts False, and only an explicit set by a handler makes it True.
    ''' </summary>
    Private _cancel As Boolean = False
    Private _originalValue As Double
    Private _newValue As Double
    Private _numIncrement As String

    Public Property Cancel() As Boolean
        Get
            Return _cancel
        End Get
        Set(ByVal Value As Boolean)
            _cancel = Value
        End Set
    End Property
    Public Property OriginalValue() As Double
        Get
            Return _originalValue
        End Get
        Set(ByVal Value As Double)
            _originalValue = Value
        End Set
    End Property
    Public Property NewValue() As Double
        Get
            Return _newValue
        End Get
        Set(ByVal Value As Double)
            _newValue = Value
        End Set
    End Property
    ''' <summary>
    ''' The increment is kept as text and stored without parsing.
    ''' </summary>
    Public Property NumIncrement() As String
        Get
            Return _numIncrement
        End Get
        Set(ByVal Value As String)
            _numIncrement = Value
        End Set
    End Property
End Class
