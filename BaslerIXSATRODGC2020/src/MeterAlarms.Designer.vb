<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterAlarms
    Inherits AppMeterView

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiLoOilPresPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiHiCoolTempPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLoCoolTempPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiKwOvrLoadPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiBattOverVoltPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLoBattVoltPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiWeakBattVoltPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiMaintDuePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiActvDtcPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiHiCoolTempAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLoOilPresAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiCoolTempSndrFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiOilPresSndrFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiGenVoltsLostSndrFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEcuComFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiEmStopAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiSndrFailAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEcuComFailAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLoFuelLevelPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLoFuelLevelAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiOverCrankAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiOverspeedAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui59TripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui27TripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui47TripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui51TripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiFuelSndrFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAlarmsContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents PreAlarmsContainer As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiSndrFailContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiGenProtectContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiEcuShtdnAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiMpuSndrFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiMnsBkrFailOpenPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiMnsBkrFailClosePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenBkrFailClosePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenBkrFailOpenPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenSyncFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiMnsSyncFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiHiFuelLevelPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents ui81OTripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui81UTripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEcuCoolLvlAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLowCoolLvlPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiTransFailAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiFuelLeakDetectAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBattChargerFailAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiFuelLeakDetectPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiBattChargerFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents ui127TripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui159TripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui151TripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui32Alm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui40Alm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiMpuFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiKwOvrLoad2PreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiKwOvrLoad3PreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLSMContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiLsmInterGenCommsFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLsmGovOutLimit As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLsmAvrOutLimit As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiCemContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiCemComsFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiCemDuplicate As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLsmDuplicate As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiIdRepeatPreAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiIdMissingPreAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAemContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiAemComsFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAemDuplicate As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiFilter1LeakPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiChecksumFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiFilter2LeakPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiCEMHWMismatch As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui251TripAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLsmComsFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ui78VectorJump As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiROCOFThreshold As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiHighExstTmpPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFRegenDisabledPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFRegenReqPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSerialFlashReadFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFInduceOverPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFSevInducePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFSootSevHiPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFPreSevInducePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFFluidLowPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFFluidEmptyPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFEngineDeratePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFSootHiPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFSootModHiPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiAutoRestrtAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiGlobalAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiUnexpectedAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
End Class
