Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary

Public Class PrealarmSettingsController
    Inherits AppController

#Region "Private Types"

    Private Enum UnitsDisplayUnits
        English
        Metric
    End Enum

    Private Enum BatteryVoltageRanges
        _12V
        _24V
    End Enum
    Private Enum LowCoolTempRanges
        F
        C
    End Enum

#End Region

#Region "Private Data"

    Private _cem As ICEM
    Private _aem As IAEM
    Private _dgc2020 As IDGC2020
    ''' <summary>
    ''' These are the battery threshold controls that are given battery-voltage per-unit conversion.
    ''' Only the first two of them are re-validated when the controls are updated.
    ''' </summary>
    Private _bvoltControls() As String = _
        {"LoBattVoltThreshold", _
         "WeakBattVoltThreshold", _
         "HiBattVoltThreshold"}

#End Region

#Region "Initialization"

    Public Sub New()
        MyBase.new()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, _
                                       ByVal viewNameSuffix As String, _
                                       ByVal viewText As String)
        ' All three casts are made on the same application object, and they are done before
        ' MyBase.Initialize so that the fields are set before any base initialization runs.
        _dgc2020 = CType(app, IDGC2020)
        _aem = CType(app, IAEM)
        _cem = CType(app, ICEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Private Methods"

    Private Sub ValidateControl(ByVal ctlName As String)

        'Cast the control to the proper type and set the CancelEventArgs
        Dim ctrl As NumericTextBoxAndLabel = CType(Me.AutoGenView.ControlTable(ctlName), NumericTextBoxAndLabel)
        ' Cancel starts as False, so only ValidateData can mark the entry as invalid.
        Dim e As New CancelEventArgs()

        'Validate
        ctrl.ValidateData(e)

        'Cancel the event if necessary, show the error message and select
        'the offending control if data is invalid
        If e.Cancel Then
            Me.ShowErrorTypeMessage(ctrl)
            ' Focus is moved to the offending control so the user can correct it straight away.
            ctrl.Control.Select()
        End If
    End Sub

    Private Sub CheckEcuSupport()
        Me.SetEnabled(New String() {"EcuComsFail", "LoCoolLvl"}, _
            Dgc2020.EcuSupport(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Sub

    Private Sub CheckDtcSupport()
        Me.SetEnabled("ActiveDTC", Dgc2020.DtcSupport(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Sub

    Private Sub CheckFuelLevelFunction()
        Dim enable As Boolean = Dgc2020.FuelLevelFunction = IDGC2020.FuelLevelFunctions.Fuel_Level
        Me.SetEnabled(New String() {"HiFuelLvl", "LoFuelLvl"}, enable)
    End Sub

    Private Sub CheckNFPALevl()
        ' The low coolant temperature alarm is editable only when the NFPA level is the 2015
        ' collection.
        Me.SetEnabled("LoCoolTemp", Dgc2020.NfpaLevel = IDGC2020.NfpaLevels._2015_collection)
    End Sub

    Private Sub CheckLowLineScaleFactors()
        Me.SetEnabled(New String() {"KwOverLoad1ScaleFactor", "KwOverLoad2ScaleFactor", "KwOverLoad3ScaleFactor"}, Dgc2020.IsLowLineEnabled(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Sub

    Private Sub CheckLoadSharing()
        Me.SetEnabled(New String() {"LsmComsFail", "IntergensetComsFail", "IdMissing", "IdRepeat", "AvrOutputLimit", "GovOutputLimit"}, Dgc2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Sub

    Private Sub CheckCem()
        ' The CEM and AEM checks use the fields cast in Initialize, while the other checks use the
        ' inherited Dgc2020 accessor.
        Me.SetEnabled("CemComsFail", _cem.CemEnabled(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Sub

    Private Sub CheckAem()
        Me.SetEnabled("AemComsFail", _aem.AemEnabled(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Sub

#Region "Breaker Enable Monitoring Rules"

    Private Sub CheckBreakerCloseFailure()
        Dim closeEnable As BaslerRadioControl = CType(Me.View.ControlTable("BreakerCloseFailEnable"), BaslerRadioControl)
        ' The Basler radio control is cast to RadioButton, so it must derive from it, and its
        ' Checked state alone decides whether the monitor setting is editable.
        Me.SetEnabled("BreakerCloseFailMonitor", CType(closeEnable, Windows.Forms.RadioButton).Checked)
    End Sub

    Private Sub CheckBreakerOpenMonitor()
        Dim openEnable As BaslerRadioControl = CType(Me.View.ControlTable("BreakerOpenFailEnable"), BaslerRadioControl)
        Me.SetEnabled("BreakerOpenFailMonitor", CType(openEnable, Windows.Forms.RadioButton).Checked)
    End Sub

#End Region

#End Region

#Region "Overriden Methods"

    Private Sub PrealarmSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' The thresholds are displayed per unit; the conversion callback scales them by the 12 V
        ' or 24 V system setting.
        Me.SetupPerUnitControls(_bvoltControls, AddressOf PerUnitHelper.BatteryVoltageConversion, PU_VOLT_DISPLAY_FORMAT)

        'Add the breaker enable monitoring rules
        Me.AddRule("BreakerCloseFail", AddressOf CheckBreakerCloseFailure)
        ' Each rule is keyed by a control name and reruns its check method so the monitor field
        ' follows its enable selection.
        Me.AddRule("BreakerOpenFail", AddressOf CheckBreakerOpenMonitor)

    End Sub

    Private Sub PrealarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        'Validate controls with limits
        Me.ValidateControl("LoBattVoltThreshold")
        ' Only these two thresholds are validated. An invalid one shows an error and takes focus
        ' before the enabled states below are refreshed.
        Me.ValidateControl("WeakBattVoltThreshold")

        'Check ECU Support
        Me.CheckEcuSupport()

        'Checks to see if Active DTC Select is visible
        Me.CheckDtcSupport()

        'Check the NFPA Level
        Me.CheckNFPALevl()

        'Check Fuel Level Function
        Me.CheckFuelLevelFunction()

        'LowLine Scale Factors
        Me.CheckLowLineScaleFactors()

        'Load Sharing
        Me.CheckLoadSharing()

        'Check CEM
        Me.CheckCem()

        'Check AEM
        Me.CheckAem()

    End Sub

#End Region

End Class
