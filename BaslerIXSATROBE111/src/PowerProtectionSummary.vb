''' <summary>
''' Inherits BaseSettingsView via its designer partial; InitializeComponent builds every control.
''' </summary>
Public Class PowerProtectionSummary

#Region "Public Methods"
    ''' <summary>
    ''' Constructor for a PowerProtectionSummary view.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region
End Class
