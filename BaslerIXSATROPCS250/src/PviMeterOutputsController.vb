' Extends the meter outputs screen so that each ControlsUpdated event refreshes every output's
' LED, label, state label and static label for the current diagnostics mode. Initialize stores the
' application as IPCS_250 before base initialisation runs. The update handler first moves itself
' onto the view's thread.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports System.Drawing
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary.CommandSetDataAdapters
Imports Basler.IXSATRO.Communications

Public Class PviMeterOutputsController
    Inherits MeterOutputsController

#Region " Class Variables "

    ''' <summary>
    ''' Set in Initialize, this is the application typed as IPCS_250 so the handler can make
    ''' diagnostics refresh calls.
    ''' </summary>
    Private _pcs_250 As IPCS_250
    Private Delegate Sub ControlsUpdateDelegate(ByVal initializedState As Boolean)

#End Region

#Region "Initialize"

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast throws if the application does not implement IPCS_250.
        _pcs_250 = CType(app, IPCS_250)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Event Handlers"
    Private Sub PviMeterOutputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Invoke re-runs this same handler synchronously on the view's thread, and the original
        ' call then exits without touching controls.
        If Me.View.InvokeRequired Then
            Me.View.Invoke(New ControlsUpdateDelegate(AddressOf PviMeterOutputsController_ControlsUpdated), initializedState)
            Exit Sub
        End If

        ' Starts at index 1, so element 0 of each array is skipped. The other three arrays must be
        ' at least as long as _leds.
        For i As Integer = 1 To _leds.Length - 1 Step 1
            _pcs_250.RefreshDiagnosticsControl(_leds(i), (_pcs_250.DiagnosticsMode), True)
            _pcs_250.RefreshDiagnosticsControl(_labels(i), (_pcs_250.DiagnosticsMode), True)
            _pcs_250.RefreshDiagnosticsControl(_stateLabels(i), (_pcs_250.DiagnosticsMode), True)
            _pcs_250.RefreshDiagnosticsControl(_staticLabels(i), (_pcs_250.DiagnosticsMode), True)
        Next
    End Sub

#End Region

End Class
