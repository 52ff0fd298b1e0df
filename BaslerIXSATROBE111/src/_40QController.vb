Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Screen controller for the 40Q function. It derives straight from AppController and gets its
''' disabled state from the domain's function-disabled info.
''' </summary>
Public Class _40QController
    Inherits AppController

#Region "Variables"
    Private _conversionApp As IConversionHelpers
    Private _ctApp As ICtApp
    Private _app As Domain
    Private _fdInfo As Domain.FunctionDisabledInfo 'set during FunctionDisabledCheck()

#End Region 'Variables

#Region "Enumerations"

    Private Enum PickupAttribute
        _5A
        _1A
    End Enum

#End Region 'Enumerations

#Region "Methods"

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _app = app
        _conversionApp = app
        _ctApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Specifies to the base class how to display the "Function Disabled" message when this module is disabled.
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        'note: _fdInfo is set during FunctionDisabledCheck()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    ''' <summary>
    ''' Specifies to the base class how to determine if this module is disabled.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Stored so DisplayFunctionDisabledMessage can use it. That means this check must run
        ' before the message is shown.
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum._40Q, "", SettingsCollection.SettingCollectionTypeEnum.Active)

        Return _fdInfo.IsDisabled
    End Function

    Private Sub _40QController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        ' Only Pickup is converted, and it is shown as reactive power scaled down from the
        ' power conversion.
        AddSpecialAltDisplayUnit("Pickup",
                                 AddressOf PrimaryReactivePowerConversion,
                                  ProgramData.SecondaryUnitFormat,
                                  ProgramData.PrimaryUnitFormat)
    End Sub

    Private Enum CTSource
        CT1
        CT2
    End Enum


    ''' <summary>
    ''' Displays the Secondary value for the control as the Primary unit.
    ''' </summary>
    Private Function PrimaryPowerConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        ' Uses the same CT choice as the 32 screen: PhaseCurrSource value 1 selects IB, and
        ' anything else selects IA.
        Dim primaryVTRatio As Double = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.VT1A)
        Dim primaryCTRatio As Double
        If Convert.ToInt32(App.GetSettingValue("Bus1.PhaseCurrSource")) = 1 Then
            primaryCTRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IB)
        Else
            primaryCTRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IA)
        End If
        Return SettingDisplayFunctions.PrimaryPowerConversion(e.Value, primaryCTRatio, primaryVTRatio, e.Undo)
    End Function

    ''' <summary>
    ''' The forward direction divides the power conversion's result by 1000, so 2500 is shown as
    ''' 2.5. Undo multiplies by 1000 to reverse that scaling.
    ''' </summary>
    Private Function PrimaryReactivePowerConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return PrimaryPowerConversion(controlName, e) * 1000
        End If

        Return PrimaryPowerConversion(controlName, e) / 1000
    End Function

#End Region 'Methods

End Class
