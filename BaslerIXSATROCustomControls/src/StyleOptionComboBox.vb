''' <summary>
''' A combo box that flags an unknown style option. Changing ContainsUnkownStyleOption raises
''' UnknownStyleOptionChanged, then sets the background to red when true or to the window color when
''' false.
''' </summary>
Public Class StyleOptionComboBox : Inherits BaslerComboBox

    Public Event UnknownStyleOptionChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Property ContainsHiddenStyleOption As Boolean
    Private _containsUnkownStyleOption As Boolean
    Public Property ContainsUnkownStyleOption As Boolean
        Get
            Return _containsUnkownStyleOption
        End Get
        Set(value As Boolean)
            ' Assigning the current value does nothing, so there is no repeated event or repaint.
            ' Handlers run before BackColor changes.
            If value <> _containsUnkownStyleOption Then
                _containsUnkownStyleOption = value
                RaiseEvent UnknownStyleOptionChanged(Me, New EventArgs)
                If _containsUnkownStyleOption Then
                    Me.BackColor = Color.Red
                Else
                    Me.BackColor = SystemColors.Window
                End If
            End If
        End Set
    End Property

    Private _OptionName As String
    Public Property OptionName As String
        Get
            Return _OptionName
        End Get
        Set(value As String)
            _OptionName = value
        End Set
    End Property
End Class
