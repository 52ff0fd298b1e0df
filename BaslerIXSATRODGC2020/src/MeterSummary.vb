Option Strict On

Public Class MeterSummary
    Inherits AppMeterView

    ''' <summary>
    ''' Parameterless constructor that delegates all component setup to InitializeComponent, once
    ''' per instance.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
