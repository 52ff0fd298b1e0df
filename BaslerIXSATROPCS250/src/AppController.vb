''' <summary>
''' The PCS-250 settings controller: a BaseSettingsController that also knows the PCS-250
''' application (Pcs250), for the screens that follow diagnostics mode.
''' </summary>
Public MustInherit Class AppController
    Inherits BaseSettingsController

    ''' <summary>The application as the PCS-250 interface (Nothing until App is set).</summary>
    Friend ReadOnly Property Pcs250() As IPCS_250
        Get
            Return TryCast(App, IPCS_250)
        End Get
    End Property

    ''' <summary>Shows and enables the named controls of the view only in diagnostics mode.</summary>
    Protected Sub RefreshDiagnosticsControls(ByVal view As BaseView, ByVal controlNames() As String)
        Pcs250.RefreshDiagnosticsControls(view, controlNames)
    End Sub

End Class
