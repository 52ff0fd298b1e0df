''' <summary>
''' Builds the object by running InitializeComponent as soon as it is constructed.
''' </summary>
Public Class MeterPower

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
