''' <summary>
''' Current Protection Summary screen for the PCS-250 device.
''' </summary>
Public Class CurrentProtectionSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of the <see cref="CurrentProtectionSummary"/> view 
    ''' associated with a PCS-250 device.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

End Class
