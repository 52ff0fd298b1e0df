Public Class BaslerMeterUnits
    Inherits BaslerLabel


#Region " Create Units Label "
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region " Associated label for descriptive text "
    Public Property DescriptionLabel() As BaslerLabel
        Get
            Return _descriptionLabel
        End Get
        Set(ByVal value As BaslerLabel)
            _descriptionLabel = value
            If value IsNot Nothing Then _descriptionLabel_AutoSizeChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' By default this is a new label with no parent. Assigning DescriptionLabel replaces the
    ''' WithEvents field, so the handler follows the new label.
    ''' </summary>
    Private WithEvents _descriptionLabel As New BaslerLabel
    ''' <summary>
    ''' This runs when the description label is assigned, when its AutoSize setting changes, and
    ''' on every move or resize.
    ''' </summary>
    Private Sub _descriptionLabel_AutoSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _descriptionLabel.AutoSizeChanged, _descriptionLabel.LocationChanged, _descriptionLabel.SizeChanged
        With _descriptionLabel
            ' This places the units flush right of the description on the same top. For example, a
            ' Left of 10 and a Width of 80 gives a Left of 90.
            Me.Left = .Left + .Width
            Me.Top = .Top
        End With
    End Sub
#End Region

End Class
