' Gives the meter view a constructor that runs InitializeComponent on creation.
Partial Class AppMeterView

    ''' <summary>
    ''' Setup added here should follow InitializeComponent, which creates the view's controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
