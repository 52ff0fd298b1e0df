Public Class RemAnalogInputsSummary
    ''' <summary>
    ''' Child controls stay Nothing until InitializeComponent runs, so add setup after it.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
