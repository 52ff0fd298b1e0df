''' <summary>
''' Event data for a button press: which of three button kinds was pressed and an integer item
''' index, both plain read-write properties with no validation.
''' </summary>
Public Class LogicInfoEventArgs
    Inherits EventArgs
    Public Enum LogicInfoButtonType
        Info
        View
        [Select]
    End Enum

    Private _buttonType As LogicInfoButtonType
    Private _selectedItem As Integer

    Public Property ButtonType() As LogicInfoButtonType
        Get
            Return _buttonType
        End Get
        Set(ByVal Value As LogicInfoButtonType)
            _buttonType = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts at zero until set, and no range is checked.
    ''' </summary>
    Public Property SelectedItem() As Integer
        Get
            Return _selectedItem
        End Get
        Set(ByVal Value As Integer)
            _selectedItem = Value
        End Set
    End Property

End Class
