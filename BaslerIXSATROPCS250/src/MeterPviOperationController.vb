' Controls the power factor and auto-test controls on the PVI operation screen and supplies print
' captions for the power factor mode buttons. Initialize keeps the application as IPCS_250. On
' every ControlsUpdated, that reference decides through RefreshDiagnosticsControl whether the
' diagnostic controls are shown.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports System.Windows.Forms


Public Class MeterPviOperationController
    Inherits BaseMeterController


#Region " Required Initializations "

    ''' <summary>
    ''' Same object as the base App, cast once in Initialize so diagnostics members can be reached
    ''' without casting on every update.
    ''' </summary>
    Private _pcs_250 As IPCS_250


    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _pcs_250 = DirectCast(app, IPCS_250)
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    ''' <summary>
    ''' Gives the two power factor buttons fixed print captions; any other control uses the base
    ''' description.
    ''' </summary>
    Public Overrides Function GetCustomPrintDescription(ctl As Control) As String

        Dim Result = ""
        Select Case ctl.Name
            Case "PfModeOn"
                Result = "PF ON"
            Case "PfModeOff"
                Result = "PF OFF"
            Case Else
                Result = MyBase.GetCustomPrintDescription(ctl)
        End Select
        GetCustomPrintDescription = Result


    End Function

#End Region


#Region " Private Methods "

    Private Sub PviCurrentController_ControlsUpdated() Handles MyBase.ControlsUpdated
        ' Set visible flag on per-unit display.  Always visible if not in transformer mode
        Dim transformerMode As String = CType(App.StyleNumber(SCT.Active)(Position9), String)
        ' The second argument is true when diagnostics mode is on or that style character is "Z";
        ' otherwise it is false.
        _pcs_250.RefreshDiagnosticsControl(View.ControlTable("PfMode"), (_pcs_250.DiagnosticsMode) Or (transformerMode = "Z"))

        ' The auto-test control depends on diagnostics mode alone, not on the style number.
        _pcs_250.RefreshDiagnosticsControl(View.ControlTable("AutoTestMode"), _pcs_250.DiagnosticsMode)
    End Sub

#End Region




End Class
