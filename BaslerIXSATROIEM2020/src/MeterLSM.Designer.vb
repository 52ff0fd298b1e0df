Partial Class MeterLSM
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterLSM))
        Me.uiLSMContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
        Me.uiGlobalWarning = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiStackWarning = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiStackOverflow = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiCommsFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiChecksumFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiWatchdog2Fail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiWatchdog1Fail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiRamFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiDiagnosticFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiEthernetCommsFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiAnalogOutLimit = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiHwFailure = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiReset = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLSMContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiLSMContainer
        '
        Me.uiLSMContainer.Controls.Add(Me.uiGlobalWarning)
        Me.uiLSMContainer.Controls.Add(Me.uiStackWarning)
        Me.uiLSMContainer.Controls.Add(Me.uiStackOverflow)
        Me.uiLSMContainer.Controls.Add(Me.uiCommsFail)
        Me.uiLSMContainer.Controls.Add(Me.uiChecksumFail)
        Me.uiLSMContainer.Controls.Add(Me.uiWatchdog2Fail)
        Me.uiLSMContainer.Controls.Add(Me.uiWatchdog1Fail)
        Me.uiLSMContainer.Controls.Add(Me.uiRamFail)
        Me.uiLSMContainer.Controls.Add(Me.uiDiagnosticFail)
        Me.uiLSMContainer.Controls.Add(Me.uiEthernetCommsFail)
        Me.uiLSMContainer.Controls.Add(Me.uiAnalogOutLimit)
        Me.uiLSMContainer.Controls.Add(Me.uiHwFailure)
        Me.uiLSMContainer.Controls.Add(Me.uiReset)
        Me.uiLSMContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiLSMContainer, "uiLSMContainer")
        Me.uiLSMContainer.Name = "uiLSMContainer"
        Me.uiLSMContainer.TabStop = False
        '
        'uiGlobalWarning
        '
        Me.uiGlobalWarning.Bit = 12
        Me.uiGlobalWarning.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiGlobalWarning, "uiGlobalWarning")
        Me.uiGlobalWarning.EnergizedState = Nothing
        Me.uiGlobalWarning.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiGlobalWarning.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiGlobalWarning.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiGlobalWarning.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiGlobalWarning.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiGlobalWarning.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiGlobalWarning.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiGlobalWarning.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiGlobalWarning.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiGlobalWarning.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiGlobalWarning.Name = "uiGlobalWarning"
        Me.uiGlobalWarning.UseDescription = True
        '
        'uiStackWarning
        '
        Me.uiStackWarning.Bit = 11
        Me.uiStackWarning.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiStackWarning, "uiStackWarning")
        Me.uiStackWarning.EnergizedState = Nothing
        Me.uiStackWarning.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiStackWarning.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiStackWarning.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiStackWarning.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiStackWarning.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiStackWarning.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiStackWarning.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiStackWarning.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiStackWarning.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiStackWarning.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiStackWarning.Name = "uiStackWarning"
        Me.uiStackWarning.UseDescription = True
        '
        'uiStackOverflow
        '
        Me.uiStackOverflow.Bit = 10
        Me.uiStackOverflow.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiStackOverflow, "uiStackOverflow")
        Me.uiStackOverflow.EnergizedState = Nothing
        Me.uiStackOverflow.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiStackOverflow.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiStackOverflow.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiStackOverflow.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiStackOverflow.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiStackOverflow.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiStackOverflow.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiStackOverflow.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiStackOverflow.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiStackOverflow.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiStackOverflow.Name = "uiStackOverflow"
        Me.uiStackOverflow.UseDescription = True
        '
        'uiCommsFail
        '
        Me.uiCommsFail.Bit = 9
        Me.uiCommsFail.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiCommsFail, "uiCommsFail")
        Me.uiCommsFail.EnergizedState = Nothing
        Me.uiCommsFail.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiCommsFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiCommsFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiCommsFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiCommsFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiCommsFail.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiCommsFail.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiCommsFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiCommsFail.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiCommsFail.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiCommsFail.Name = "uiCommsFail"
        Me.uiCommsFail.UseDescription = True
        '
        'uiChecksumFail
        '
        Me.uiChecksumFail.Bit = 8
        Me.uiChecksumFail.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiChecksumFail, "uiChecksumFail")
        Me.uiChecksumFail.EnergizedState = Nothing
        Me.uiChecksumFail.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiChecksumFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiChecksumFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiChecksumFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiChecksumFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiChecksumFail.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiChecksumFail.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiChecksumFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiChecksumFail.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiChecksumFail.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiChecksumFail.Name = "uiChecksumFail"
        Me.uiChecksumFail.UseDescription = True
        '
        'uiWatchdog2Fail
        '
        Me.uiWatchdog2Fail.Bit = 7
        Me.uiWatchdog2Fail.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiWatchdog2Fail, "uiWatchdog2Fail")
        Me.uiWatchdog2Fail.EnergizedState = Nothing
        Me.uiWatchdog2Fail.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiWatchdog2Fail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiWatchdog2Fail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiWatchdog2Fail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiWatchdog2Fail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiWatchdog2Fail.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiWatchdog2Fail.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiWatchdog2Fail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiWatchdog2Fail.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiWatchdog2Fail.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiWatchdog2Fail.Name = "uiWatchdog2Fail"
        Me.uiWatchdog2Fail.UseDescription = True
        '
        'uiWatchdog1Fail
        '
        Me.uiWatchdog1Fail.Bit = 6
        Me.uiWatchdog1Fail.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiWatchdog1Fail, "uiWatchdog1Fail")
        Me.uiWatchdog1Fail.EnergizedState = Nothing
        Me.uiWatchdog1Fail.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiWatchdog1Fail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiWatchdog1Fail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiWatchdog1Fail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiWatchdog1Fail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiWatchdog1Fail.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiWatchdog1Fail.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiWatchdog1Fail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiWatchdog1Fail.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiWatchdog1Fail.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiWatchdog1Fail.Name = "uiWatchdog1Fail"
        Me.uiWatchdog1Fail.UseDescription = True
        '
        'uiRamFail
        '
        Me.uiRamFail.Bit = 5
        Me.uiRamFail.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiRamFail, "uiRamFail")
        Me.uiRamFail.EnergizedState = Nothing
        Me.uiRamFail.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiRamFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiRamFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiRamFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiRamFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiRamFail.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiRamFail.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiRamFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiRamFail.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiRamFail.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiRamFail.Name = "uiRamFail"
        Me.uiRamFail.UseDescription = True
        '
        'uiDiagnosticFail
        '
        Me.uiDiagnosticFail.Bit = 4
        Me.uiDiagnosticFail.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiDiagnosticFail, "uiDiagnosticFail")
        Me.uiDiagnosticFail.EnergizedState = Nothing
        Me.uiDiagnosticFail.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiDiagnosticFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiDiagnosticFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDiagnosticFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDiagnosticFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiDiagnosticFail.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiDiagnosticFail.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiDiagnosticFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiDiagnosticFail.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiDiagnosticFail.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiDiagnosticFail.Name = "uiDiagnosticFail"
        Me.uiDiagnosticFail.UseDescription = True
        '
        'uiEthernetCommsFail
        '
        Me.uiEthernetCommsFail.Bit = 3
        Me.uiEthernetCommsFail.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiEthernetCommsFail, "uiEthernetCommsFail")
        Me.uiEthernetCommsFail.EnergizedState = Nothing
        Me.uiEthernetCommsFail.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiEthernetCommsFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiEthernetCommsFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEthernetCommsFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEthernetCommsFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiEthernetCommsFail.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiEthernetCommsFail.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiEthernetCommsFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiEthernetCommsFail.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiEthernetCommsFail.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiEthernetCommsFail.Name = "uiEthernetCommsFail"
        Me.uiEthernetCommsFail.UseDescription = True
        '
        'uiAnalogOutLimit
        '
        Me.uiAnalogOutLimit.Bit = 2
        Me.uiAnalogOutLimit.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiAnalogOutLimit, "uiAnalogOutLimit")
        Me.uiAnalogOutLimit.EnergizedState = Nothing
        Me.uiAnalogOutLimit.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiAnalogOutLimit.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiAnalogOutLimit.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAnalogOutLimit.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAnalogOutLimit.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiAnalogOutLimit.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiAnalogOutLimit.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiAnalogOutLimit.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiAnalogOutLimit.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiAnalogOutLimit.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiAnalogOutLimit.Name = "uiAnalogOutLimit"
        Me.uiAnalogOutLimit.UseDescription = True
        '
        'uiHwFailure
        '
        Me.uiHwFailure.Bit = 1
        Me.uiHwFailure.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiHwFailure, "uiHwFailure")
        Me.uiHwFailure.EnergizedState = Nothing
        Me.uiHwFailure.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiHwFailure.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiHwFailure.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiHwFailure.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiHwFailure.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiHwFailure.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiHwFailure.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiHwFailure.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiHwFailure.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiHwFailure.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiHwFailure.Name = "uiHwFailure"
        Me.uiHwFailure.UseDescription = True
        '
        'uiReset
        '
        Me.uiReset.Bit = 0
        Me.uiReset.DeEnergizedState = Nothing
        resources.ApplyResources(Me.uiReset, "uiReset")
        Me.uiReset.EnergizedState = Nothing
        Me.uiReset.LEDState = Basler.IXSATRO.CustomControls.LEDState.Off
        Me.uiReset.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiReset.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiReset.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiReset.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiReset.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiReset.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiReset.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Nothing
        Me.uiReset.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiReset.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiReset.Name = "uiReset"
        Me.uiReset.UseDescription = True
        '
        'MeterLSM
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiLSMContainer)
        Me.Name = "MeterLSM"
        Me.uiLSMContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiLSMContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiReset As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiHwFailure As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEthernetCommsFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAnalogOutLimit As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiGlobalWarning As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiStackWarning As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiStackOverflow As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiCommsFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiChecksumFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiWatchdog2Fail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiWatchdog1Fail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiRamFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiDiagnosticFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel

End Class
