' Drives a configurable protection element screen whose behaviour depends on what its two
' parameter combos select. Parameter 1's setting picks the per-unit conversion shown beside the
' four threshold controls and the source configuration reported for every control, and a rule on
' that combo relays out the screen. On each controls update, both parameter values are checked
' against their combo's device data and reset to the first entry if absent. Their scale factor and
' offset controls are then enabled unless a power factor quantity is selected, and the arming
' delay is disabled while a tie breaker is configured.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainLibrary.ScreenObjectCollection

Public Class ConfigProtectionController
    Inherits AppController

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Fields"

    ''' <summary>
    ''' These names are passed to SetupPerUnitControls and matched again in
    ''' BeginRefreshElementAttribute, so a threshold control gets per-unit handling only if it is
    ''' listed here.
    ''' </summary>
    Private ReadOnly _thresholdControls() As String = {"ElementThreshold1Threshold", "ElementThreshold2Threshold", _
                                                       "ElementThreshold3Threshold", "ElementThreshold4Threshold"}

    ''' <summary>
    ''' Parameter 1 alone decides the threshold conversion and the source configuration, while both
    ''' combos decide scale factor and offset enabling.
    ''' </summary>
    Private Const _setupParameterControl As String = "ElementSetupParameter1Selection"
    Private Const _setupParameter2Control As String = "ElementSetupParameter2Selection"

#End Region

#Region "Methods"

    Private Sub ConfigProtectionController_AutoGenControllsAdded() Handles MyBase.AutoGenControlsAdded

        ' Only the parameter 1 combo gets a rule. The conversion passed below is the one for
        ' parameter 1's setting at this moment and may be Nothing.
        AddRule(_setupParameterControl, AddressOf UpdateThresholds)

        'Set up threshold Per Unit Controls
        SetupPerUnitControls(_thresholdControls, GetThresholdConversion(), "#0.000000")

    End Sub

    ''' <summary>
    ''' Runs only for threshold controls. It re-reads the conversion from parameter 1's current
    ''' setting, so a new selection changes the per-unit display, and other controls are left
    ''' untouched.
    ''' </summary>
    Protected Sub ConfigProtectionController_BeginRefreshElementAttribute(ByVal ctl As INumericControl) Handles MyBase.BeginRefreshElementAttribute

        If (Array.IndexOf(_thresholdControls, ctl.ControlName) <> -1) Then

            ' The cast assumes each listed threshold control is a NumericTextBoxAndLabel, and any
            ' other type throws InvalidCastException here.
            Dim nud As NumericTextBoxAndLabel = CType(ctl, NumericTextBoxAndLabel)
            Dim convert As NumericDisplayUnitAttribute.SpecialConversionDelegate = GetThresholdConversion()

            ctl.SpecialAltDisplayUnit.ConversionMethod = convert

            ' A selection with no conversion, such as GenPF, gives Nothing and hides the
            ' alternate-unit box. GenHz gives RatedFrequencyConversion and shows the box.
            If Not convert Is Nothing Then
                nud.ShowAltUnitTextBox = True
            Else
                nud.ShowAltUnitTextBox = False
            End If

        End If

    End Sub

    Private Sub ConfigProtectionController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Parameter values are checked and possibly reset before the breaker check. The two steps
        ' act on separate controls.
        CheckAnalogParameter()
        CheckBreakerConfiguration()
    End Sub

    ''' <summary>
    ''' The control name is not used here: every control gets the source implied by parameter 1's
    ''' setting.
    ''' </summary>
    Protected Overrides Function GetSourceConfigurationForControl(ByVal currentControlName As String) As IDGC2020HD.SourceConfiguration

        Dim source As IDGC2020HD.SourceConfiguration = IDGC2020HD.SourceConfiguration.Unknown

        ' The screen object is found by the view's control name, the combo name and the view
        ' suffix, and its SettingName gives the setting read next.
        Dim SetupItem As ScreenObjectItem = App.GetScreenObject(CType(View, System.Windows.Forms.Control).Name, _
                                                                _setupParameterControl, _
                                                                View.ViewNameSuffix)

        ' Gen values map to Generator, Bus1 values to Bus1 and Bus2 values to Bus2. Any other
        ' value, such as BatteryVoltage, RPM or a system total, leaves Unknown.
        Select Case CType(App.GetSettingValue(SetupItem.SettingName), IDGC2020HD.ConfigProtectionParams)
            Case IDGC2020HD.ConfigProtectionParams.GenVab, IDGC2020HD.ConfigProtectionParams.GenVbc, _
                 IDGC2020HD.ConfigProtectionParams.GenVca, IDGC2020HD.ConfigProtectionParams.GenPF, _
                 IDGC2020HD.ConfigProtectionParams.GenPoskWH, IDGC2020HD.ConfigProtectionParams.GenNegkWh, _
                 IDGC2020HD.ConfigProtectionParams.GenVcn, IDGC2020HD.ConfigProtectionParams.GenVbn, _
                 IDGC2020HD.ConfigProtectionParams.GenVan, IDGC2020HD.ConfigProtectionParams.GenHz, _
                 IDGC2020HD.ConfigProtectionParams.GenIC, IDGC2020HD.ConfigProtectionParams.GenIB, _
                 IDGC2020HD.ConfigProtectionParams.GenIA, IDGC2020HD.ConfigProtectionParams.GenkVA_A, _
                 IDGC2020HD.ConfigProtectionParams.GenkVA_B, IDGC2020HD.ConfigProtectionParams.GenkVA_C, _
                 IDGC2020HD.ConfigProtectionParams.GenkVA_Tot, IDGC2020HD.ConfigProtectionParams.GenkVAR_A, _
                 IDGC2020HD.ConfigProtectionParams.GenkVAR_B, IDGC2020HD.ConfigProtectionParams.GenkVAR_C, _
                 IDGC2020HD.ConfigProtectionParams.GenkVAR_Tot, IDGC2020HD.ConfigProtectionParams.GenkWA, _
                 IDGC2020HD.ConfigProtectionParams.GenkWB, IDGC2020HD.ConfigProtectionParams.GenkWC, _
                 IDGC2020HD.ConfigProtectionParams.GenkWTot, IDGC2020HD.ConfigProtectionParams.GenIavg, _
                 IDGC2020HD.ConfigProtectionParams.GenVavgll, IDGC2020HD.ConfigProtectionParams.GenVavgln
                source = IDGC2020HD.SourceConfiguration.Generator
            Case IDGC2020HD.ConfigProtectionParams.Bus1Vab, IDGC2020HD.ConfigProtectionParams.Bus1Vbc, _
                 IDGC2020HD.ConfigProtectionParams.Bus1Vca, IDGC2020HD.ConfigProtectionParams.Bus1PF, _
                 IDGC2020HD.ConfigProtectionParams.Bus1PoskWH, IDGC2020HD.ConfigProtectionParams.Bus1NegkWh, _
                 IDGC2020HD.ConfigProtectionParams.Bus1Van, IDGC2020HD.ConfigProtectionParams.Bus1Vbn, _
                 IDGC2020HD.ConfigProtectionParams.Bus1Vcn, IDGC2020HD.ConfigProtectionParams.Bus1Hz, _
                 IDGC2020HD.ConfigProtectionParams.Bus1IA, IDGC2020HD.ConfigProtectionParams.Bus1IB, _
                 IDGC2020HD.ConfigProtectionParams.Bus1IC, IDGC2020HD.ConfigProtectionParams.Bus1kVA_A, _
                 IDGC2020HD.ConfigProtectionParams.Bus1kVA_B, IDGC2020HD.ConfigProtectionParams.Bus1kVA_C, _
                 IDGC2020HD.ConfigProtectionParams.Bus1kVA_Tot, IDGC2020HD.ConfigProtectionParams.Bus1kVAR_A, _
                 IDGC2020HD.ConfigProtectionParams.Bus1kVAR_B, IDGC2020HD.ConfigProtectionParams.Bus1kVAR_C, _
                 IDGC2020HD.ConfigProtectionParams.Bus1kVAR_Tot, IDGC2020HD.ConfigProtectionParams.Bus1kWA, _
                 IDGC2020HD.ConfigProtectionParams.Bus1kWB, IDGC2020HD.ConfigProtectionParams.Bus1kWC, _
                 IDGC2020HD.ConfigProtectionParams.Bus1kWTot, IDGC2020HD.ConfigProtectionParams.Bus1Iavg, _
                 IDGC2020HD.ConfigProtectionParams.Bus1Vavgll, IDGC2020HD.ConfigProtectionParams.Bus1Vavgln
                source = IDGC2020HD.SourceConfiguration.Bus1
            ' Bus2 power values are named Bus2kW_A through Bus2kW_Tot, unlike GenkWA and Bus1kWA.
            Case IDGC2020HD.ConfigProtectionParams.Bus2Vab, IDGC2020HD.ConfigProtectionParams.Bus2Vbc, _
                 IDGC2020HD.ConfigProtectionParams.Bus2Vca, IDGC2020HD.ConfigProtectionParams.Bus2PF, _
                 IDGC2020HD.ConfigProtectionParams.Bus2PoskWH, IDGC2020HD.ConfigProtectionParams.Bus2NegkWh, _
                 IDGC2020HD.ConfigProtectionParams.Bus2Van, IDGC2020HD.ConfigProtectionParams.Bus2Vbn, _
                 IDGC2020HD.ConfigProtectionParams.Bus2Vcn, IDGC2020HD.ConfigProtectionParams.Bus2Hz, _
                 IDGC2020HD.ConfigProtectionParams.Bus2IA, IDGC2020HD.ConfigProtectionParams.Bus2IB, _
                 IDGC2020HD.ConfigProtectionParams.Bus2IC, IDGC2020HD.ConfigProtectionParams.Bus2kVA_A, _
                 IDGC2020HD.ConfigProtectionParams.Bus2kVA_B, IDGC2020HD.ConfigProtectionParams.Bus2kVA_C, _
                 IDGC2020HD.ConfigProtectionParams.Bus2kVA_Tot, IDGC2020HD.ConfigProtectionParams.Bus2kVAR_A, _
                 IDGC2020HD.ConfigProtectionParams.Bus2kVAR_B, IDGC2020HD.ConfigProtectionParams.Bus2kVAR_C, _
                 IDGC2020HD.ConfigProtectionParams.Bus2kVAR_Tot, IDGC2020HD.ConfigProtectionParams.Bus2kW_A, _
                 IDGC2020HD.ConfigProtectionParams.Bus2kW_B, IDGC2020HD.ConfigProtectionParams.Bus2kW_C, _
                 IDGC2020HD.ConfigProtectionParams.Bus2kW_Tot, IDGC2020HD.ConfigProtectionParams.Bus2Iavg, _
                 IDGC2020HD.ConfigProtectionParams.Bus2Vavgll, IDGC2020HD.ConfigProtectionParams.Bus2Vavgln
                source = IDGC2020HD.SourceConfiguration.Bus2
        End Select

        Return source

    End Function

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The base handler runs first. The power factor check follows only for the two parameter
        ' combos, because any other sender leaves ctlName empty.
        MyBase.ControlSelectedIndexChanged(sender, e)

        Dim ctlName As String = String.Empty

        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case _setupParameterControl
                ctlName = _setupParameterControl
            Case _setupParameter2Control
                ctlName = _setupParameter2Control
        End Select

        If Not String.IsNullOrWhiteSpace(ctlName) Then
            CheckPowerFactorParameters(ctlName)
        End If

    End Sub

    Private Sub CheckAnalogParameter()

        Dim lst() As String = {_setupParameterControl, _setupParameter2Control}

        ' Parameter 1 is checked before parameter 2, and each is fully handled before the next.
        For Each ctlName As String In lst
            Dim intSettingValue As String = GetSettingValueFromMemory(ctlName)
            'check if combox.Items contains SevtVal
            Dim SetupItem As ScreenObjectItem = App.GetScreenObject(CType(View, System.Windows.Forms.Control).Name, _
                                                                ctlName, _
                                                                View.ViewNameSuffix)
            ' A value counts as listed when the combo's raw device data contains a comma followed
            ' by it. For example, value 7 is searched as ",7".
            If SetupItem.RawComboDeviceData.Contains((String.Format(",{0}", intSettingValue))) = False Then
                Dim cbo As System.Windows.Forms.Control = Nothing
                ' If the combo is missing from the control table, nothing is reset, but the power
                ' factor check below still runs.
                If View.ControlTable.TryGetValue(ctlName, cbo) AndAlso Not cbo Is Nothing Then
                    With CType(cbo, IComboBox)
                        ' An unlisted value is replaced by the combo's first item, and the setting
                        ' is written as 0 alongside it.
                        .SelectedIndex = 0
                    End With
                    SetValue(ctlName, 0.ToString, True, False)
                End If

            End If

            ' Runs for every parameter whether or not it was reset, so scale factor and offset
            ' enabling is redone on each update.
            CheckPowerFactorParameters(ctlName)

        Next

    End Sub

    Private Sub CheckBreakerConfiguration()

        Dim bBreaker = Plugin.TieBreakerConfigured()

        'Breaker tie is configured for delay, not enabled
        If bBreaker Then
            ' The arming delay is enabled exactly when TieBreakerConfigured returns False.
            View.ControlTable("ElementSetupArmingDelay").Enabled = False
        Else
            View.ControlTable("ElementSetupArmingDelay").Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Maps a parameter combo to its own scale factor and offset controls and enables them unless
    ''' the combo selects a power factor quantity. Any name other than the two combos changes
    ''' nothing.
    ''' </summary>
    Private Sub CheckPowerFactorParameters(ByVal ctlName As String)

        Dim fsName As String = String.Empty
        Dim lst() As String = Nothing

        Select Case ctlName
            Case _setupParameterControl
                fsName = _setupParameterControl
                lst = New String() {"ElementSetupParameter1ScaleFactor", _
                                    "ElementSetupParameter1Offset"}
            Case _setupParameter2Control
                fsName = _setupParameter2Control
                lst = New String() {"ElementSetupParameter2ScaleFactor", _
                                    "ElementSetupParameter2Offset"}
        End Select

        If Not String.IsNullOrWhiteSpace(fsName) Then

            Dim ParameterItem As ScreenObjectItem = App.GetScreenObject(CType(View, System.Windows.Forms.Control).Name, _
                                                                    fsName, _
                                                                    View.ViewNameSuffix)
            Dim enable As Boolean = True

            ' Reads the setting behind the combo's screen object rather than the combo's displayed
            ' item.
            Select Case CType(App.GetSettingValue(ParameterItem.SettingName), IDGC2020HD.ConfigProtectionParams)
                ' These seven power factor selections disable the pair. For example, parameter 2
                ' on SystemLoadTotalPF disables ElementSetupParameter2ScaleFactor and
                ' ElementSetupParameter2Offset, while GenHz enables them again.
                Case IDGC2020HD.ConfigProtectionParams.GenPF, IDGC2020HD.ConfigProtectionParams.Bus1PF, IDGC2020HD.ConfigProtectionParams.Bus2PF, _
                    IDGC2020HD.ConfigProtectionParams.SystemGroupTotalPF, IDGC2020HD.ConfigProtectionParams.SystemLoadTotalPF, _
                    IDGC2020HD.ConfigProtectionParams.SystemMainsTotalPF, IDGC2020HD.ConfigProtectionParams.PowerFactorSetpoint
                    enable = False
            End Select

            SetEnabled(lst, enable)

        End If

    End Sub

    ''' <summary>
    ''' Chooses the threshold conversion from parameter 1's setting, grouped by quantity whatever
    ''' the source. It is used at setup and again on each threshold refresh.
    ''' </summary>
    Private Function GetThresholdConversion() As Basler.IXSATRO.CustomControls.NumericDisplayUnitAttribute.SpecialConversionDelegate

        Dim ParameterItem As ScreenObjectItem = App.GetScreenObject(CType(View, System.Windows.Forms.Control).Name, _
                                                                    _setupParameterControl, _
                                                                    View.ViewNameSuffix)

        Dim convert As NumericDisplayUnitAttribute.SpecialConversionDelegate = Nothing

        ' A selection in no group, including every power factor value, returns Nothing, which
        ' leaves the thresholds with no alternate unit.
        Select Case CType(App.GetSettingValue(ParameterItem.SettingName), IDGC2020HD.ConfigProtectionParams)
            ' BatteryVoltage and RPM get conversions here but give an Unknown source in
            ' GetSourceConfigurationForControl.
            Case IDGC2020HD.ConfigProtectionParams.BatteryVoltage
                convert = AddressOf PerUnitHelper.BatteryVoltageConversion
            Case IDGC2020HD.ConfigProtectionParams.Bus1Hz, IDGC2020HD.ConfigProtectionParams.Bus2Hz, _
              IDGC2020HD.ConfigProtectionParams.GenHz
                convert = AddressOf PerUnitHelper.RatedFrequencyConversion
            Case IDGC2020HD.ConfigProtectionParams.GenIA, IDGC2020HD.ConfigProtectionParams.GenIB, _
                IDGC2020HD.ConfigProtectionParams.GenIC, IDGC2020HD.ConfigProtectionParams.GenIavg, _
                IDGC2020HD.ConfigProtectionParams.Bus1IA, IDGC2020HD.ConfigProtectionParams.Bus1IB, _
                IDGC2020HD.ConfigProtectionParams.Bus1IC, IDGC2020HD.ConfigProtectionParams.Bus1Iavg, _
                IDGC2020HD.ConfigProtectionParams.Bus2IA, IDGC2020HD.ConfigProtectionParams.Bus2IB, _
                IDGC2020HD.ConfigProtectionParams.Bus2IC, IDGC2020HD.ConfigProtectionParams.Bus2Iavg
                ' Phase and average currents of all three sources share one conversion. For
                ' example, Bus2IB gives RatedPhaseAmpsConversion.
                convert = AddressOf PerUnitHelper.RatedPhaseAmpsConversion
            Case IDGC2020HD.ConfigProtectionParams.GenkVA_A, IDGC2020HD.ConfigProtectionParams.GenkVA_B, _
                IDGC2020HD.ConfigProtectionParams.GenkVA_C, IDGC2020HD.ConfigProtectionParams.GenkVA_Tot, _
                IDGC2020HD.ConfigProtectionParams.Bus1kVA_A, IDGC2020HD.ConfigProtectionParams.Bus1kVA_B, _
                IDGC2020HD.ConfigProtectionParams.Bus1kVA_C, IDGC2020HD.ConfigProtectionParams.Bus1kVA_Tot, _
                IDGC2020HD.ConfigProtectionParams.Bus2kVA_A, IDGC2020HD.ConfigProtectionParams.Bus2kVA_B, _
                IDGC2020HD.ConfigProtectionParams.Bus2kVA_C, IDGC2020HD.ConfigProtectionParams.Bus2kVA_Tot
                convert = AddressOf PerUnitHelper.RatedKvaConversion
            Case IDGC2020HD.ConfigProtectionParams.GenkVAR_A, IDGC2020HD.ConfigProtectionParams.GenkVAR_B, _
                IDGC2020HD.ConfigProtectionParams.GenkVAR_C, IDGC2020HD.ConfigProtectionParams.GenkVAR_Tot, _
                IDGC2020HD.ConfigProtectionParams.Bus1kVAR_A, IDGC2020HD.ConfigProtectionParams.Bus1kVAR_B, _
                IDGC2020HD.ConfigProtectionParams.Bus1kVAR_C, IDGC2020HD.ConfigProtectionParams.Bus1kVAR_Tot, _
                IDGC2020HD.ConfigProtectionParams.Bus2kVAR_A, IDGC2020HD.ConfigProtectionParams.Bus2kVAR_B, _
                IDGC2020HD.ConfigProtectionParams.Bus2kVAR_C, IDGC2020HD.ConfigProtectionParams.Bus2kVAR_Tot
                convert = AddressOf PerUnitHelper.RatedKvarConversion
            Case IDGC2020HD.ConfigProtectionParams.GenkWA, IDGC2020HD.ConfigProtectionParams.GenkWB, _
                IDGC2020HD.ConfigProtectionParams.GenkWC, IDGC2020HD.ConfigProtectionParams.GenkWTot, _
                IDGC2020HD.ConfigProtectionParams.Bus1kWA, IDGC2020HD.ConfigProtectionParams.Bus1kWB, _
                IDGC2020HD.ConfigProtectionParams.Bus1kWC, IDGC2020HD.ConfigProtectionParams.Bus1kWTot, _
                IDGC2020HD.ConfigProtectionParams.Bus2kW_A, IDGC2020HD.ConfigProtectionParams.Bus2kW_B, _
                IDGC2020HD.ConfigProtectionParams.Bus2kW_C, IDGC2020HD.ConfigProtectionParams.Bus2kW_Tot
                convert = AddressOf PerUnitHelper.RatedKwConversion
            Case IDGC2020HD.ConfigProtectionParams.RPM
                convert = AddressOf PerUnitHelper.RatedRpmConversion
            ' The Vab, Vbc, Vca and Vavgll selections of all three sources use
            ' RatedVoltsConversion. The Van, Vbn, Vcn and Vavgln selections below use
            ' RatedVoltsLNConversion.
            Case IDGC2020HD.ConfigProtectionParams.Bus1Vab, IDGC2020HD.ConfigProtectionParams.Bus1Vbc, _
                IDGC2020HD.ConfigProtectionParams.Bus1Vca, IDGC2020HD.ConfigProtectionParams.Bus1Vavgll, _
                IDGC2020HD.ConfigProtectionParams.Bus2Vab, IDGC2020HD.ConfigProtectionParams.Bus2Vbc, _
                IDGC2020HD.ConfigProtectionParams.Bus2Vca, IDGC2020HD.ConfigProtectionParams.Bus2Vavgll, _
                IDGC2020HD.ConfigProtectionParams.GenVab, IDGC2020HD.ConfigProtectionParams.GenVbc, _
                IDGC2020HD.ConfigProtectionParams.GenVca, IDGC2020HD.ConfigProtectionParams.GenVavgll
                convert = AddressOf PerUnitHelper.RatedVoltsConversion
            Case IDGC2020HD.ConfigProtectionParams.Bus1Van, IDGC2020HD.ConfigProtectionParams.Bus1Vbn, _
                IDGC2020HD.ConfigProtectionParams.Bus1Vcn, IDGC2020HD.ConfigProtectionParams.Bus1Vavgln, _
                IDGC2020HD.ConfigProtectionParams.Bus2Van, IDGC2020HD.ConfigProtectionParams.Bus2Vbn, _
                IDGC2020HD.ConfigProtectionParams.Bus2Vcn, IDGC2020HD.ConfigProtectionParams.Bus2Vavgln, _
                IDGC2020HD.ConfigProtectionParams.GenVan, IDGC2020HD.ConfigProtectionParams.GenVbn, _
                IDGC2020HD.ConfigProtectionParams.GenVcn, IDGC2020HD.ConfigProtectionParams.GenVavgln
                convert = AddressOf PerUnitHelper.RatedVoltsLNConversion
        End Select

        Return convert

    End Function

    ''' <summary>
    ''' Only relays out the screen. The threshold conversion itself is chosen again in
    ''' BeginRefreshElementAttribute.
    ''' </summary>
    Private Sub UpdateThresholds()
        ResizeAndLayoutScreen()
    End Sub

#End Region

End Class
