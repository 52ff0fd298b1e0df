Imports System.Linq
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

''' <summary>
''' Enables or disables prealarm fields according to the device configuration: tie breaker, ECU and
''' DTC support, NFPA level, fuel level function and VRM 1.
''' </summary>
Public Class PrealarmSettingsController
    Inherits AppController

#Region " Fields "
    Private _cem As ICEMex
    Private _aem As IAEMex
    Private _vrm As IVRMex
    Private ReadOnly _battThresholdControls As String()


#End Region

#Region " Controller "

    Public Sub New()
        ' Create lists of controls in prealarm form
        _battThresholdControls = New String() {"HiBattVoltThreshold", "LoBattVoltThreshold", "WeakBattVoltThreshold"}
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Set Aem and Cem and Vrm Interfaces 
        _aem = DirectCast(app, IAEMex)
        ' DirectCast throws InvalidCastException unless app implements all three interfaces. The
        ' fields are set before the base initialization.
        _cem = DirectCast(app, ICEMex)
        _vrm = DirectCast(app, IVRMex)
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub


#End Region

#Region " Controller Functions "

    ''' <summary>
    ''' With a tie breaker configured, every listed field is disabled. Without one, the ECU, fuel,
    ''' NFPA and DTC conditions are applied again, so the result matches the individual checks.
    ''' </summary>
    Private Sub CheckBreakerConfig()
        SetEnabled(New String() {"IGenSetComsFail", "LoOilPres", "HiCoolTemp", "MaintInterval", _
                        "RDP"}, Not (Plugin.TieBreakerConfigured))
        SetEnabled(New String() {"EcuComsFail", "LoCoolLvl"}, _
                       Not (Plugin.TieBreakerConfigured) AndAlso Plugin.EcuSupport())
        SetEnabled(New String() {"HiFuelLvl", "LoFuelLvl"}, _
                       Not (Plugin.TieBreakerConfigured) AndAlso Plugin.FuelLevelFunction = IDGC2020HD.FuelLevelFunctions.Fuel_Level)
        SetEnabled("LoCoolTemp", _
                       Not (Plugin.TieBreakerConfigured) AndAlso Plugin.NfpaLevel = 0) ' NFPA level Off
        SetEnabled("ActiveDTC", _
                       Not (Plugin.TieBreakerConfigured) AndAlso Plugin.DtcSupport())

    End Sub

    Private Sub CheckDtcSupport()
        SetEnabled("ActiveDTC", Plugin.DtcSupport)
    End Sub

    Private Sub CheckEcuSupport()
        SetEnabled(New String() {"EcuComsFail", "LoCoolLvl"}, Plugin.EcuSupport)
    End Sub

    Private Sub CheckFuelLevelFunction()
        Dim enabled = (Plugin.FuelLevelFunction = IDGC2020HD.FuelLevelFunctions.Fuel_Level)
        SetEnabled(New String() {"HiFuelLvl", "LoFuelLvl"}, enabled)
    End Sub

    Private Sub CheckNFPALevl()
        SetEnabled("LoCoolTemp", Plugin.NfpaLevel = 0) ' NFPA level Off
    End Sub

    Private Sub CheckVRMSupport()
        ' Only disable the 10Hz undervoltage status flag if the VRM is not configured.
        ' The VRM Enable Disable function is handled in the LogicXML. If the VRM
        ' is not configured no further processing is done on the input thereby 
        ' creating a gap in the SOE entries. 
        SetEnabled("GenBelow10Hz", _vrm.VrmEnabled(IVRMex.VrmModules.Vrm1))
    End Sub

    ''' <summary>
    ''' Calls validate data for the passed control
    ''' </summary>
    ''' <param name="ctlName">string : name of the control</param>
    ''' <remarks>Sets the focus to the control in question if validation fails</remarks>
    Private Sub ValidateControl(ByVal ctlName As String)
        ' DirectCast throws if the named control is not a NumericTextBoxAndLabel.
        Dim ctl = DirectCast(AutoGenView.ControlTable(ctlName), NumericTextBoxAndLabel)
        Dim args = New System.ComponentModel.CancelEventArgs()

        ' Validate this value of the control
        ctl.ValidateData(args)

        ' If there was a problem...
        If args.Cancel = True Then
            ' Alert the user and the put focus on the control.
            ShowErrorTypeMessage(ctl)
            ' If both thresholds fail, focus ends on WeakBattVoltThreshold because it is validated
            ' second.
            ctl.Control.Select()
        End If
    End Sub

#End Region

#Region " Controller Events "

    ''' <summary>
    ''' The three battery thresholds get per-unit displays formatted to six decimals.
    ''' </summary>
    Private Sub PrealarmSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Set up per-unit displays
        SetupPerUnitControls(_battThresholdControls, AddressOf PerUnitHelper.BatteryVoltageConversion, "#0.000000")
    End Sub

    Private Sub PrealarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Try
            ' Make sure each value in the battery settings group are valid
            ValidateControl("LoBattVoltThreshold")
            ' CheckBreakerConfig runs after the single checks. It rewrites the same fields, so its
            ' result is the one left on screen.
            ValidateControl("WeakBattVoltThreshold")

            ' Validate if ECU is supported
            CheckEcuSupport()

            ' Validate if DTC is supported
            CheckDtcSupport()

            ' Validate NFPA level
            CheckNFPALevl()

            ' Validate Fuel Level Function
            CheckFuelLevelFunction()

            ' Validate Breaker Config
            CheckBreakerConfig()

            ' Validate VRM Support
            CheckVRMSupport()



        Catch ex As Exception
            ' Rethrows with the original stack trace.
            Throw
        End Try
    End Sub

#End Region

    Private Enum UnitsDisplayUnits
        English                 ' 0
        Metric                  ' 1
    End Enum

    Private Enum LowCoolTempRanges
        F
        C
    End Enum

End Class
