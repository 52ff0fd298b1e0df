''' <summary>
''' Carries a device range's display text, an upgrade-file flag and a NewCCValue string; each
''' property simply stores and returns its backing field with no validation.
''' </summary>
Public Class DeviceRangeInfo
    ''' <summary>
    ''' Starts as String.Empty, so a caller that reads it without ever setting it gets an empty
    ''' string rather than Nothing.
    ''' </summary>
    Private _deviceRangeDisplay As String = String.Empty
    Private _fromUpgradeFile As Boolean = False
    Private _newCCValue As String = String.Empty
    Public Property DeviceRangeDisplay() As String
        Get
            Return _deviceRangeDisplay
        End Get
        Set(ByVal value As String)
            _deviceRangeDisplay = value
        End Set
    End Property
    Public Property FromUpgradeFile() As Boolean
        Get
            Return _fromUpgradeFile
        End Get
        Set(ByVal value As Boolean)
            _fromUpgradeFile = value
        End Set
    End Property
    Public Property NewCCValue() As String
        Get
            Return _newCCValue
        End Get
        Set(ByVal value As String)
            _newCCValue = value
        End Set
    End Property
End Class
