' Controls the 50BF settings screen. It registers primary-unit conversions for the phase and
' ground pickups, ties the screen's disabled state to the style, and enables the timer and pickup
' groups only while the mode is not Disable. Pickups show in primary amperes, scaled by the
' matching CT ratio, only when ThresholdDisplayMode is "1" and the mode is not Disable; otherwise
' they use the secondary unit format.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class _50BFController
  Inherits ProtectionController

  Protected Enum Modes
    Disable
    Enable
  End Enum

  Private Enum PickupAttribute
    _5A
    _1A
    SEF
  End Enum

  Private _ctApp As ICtApp
  Private _conversionApp As IConversionHelpers
  Private _view As _50BFView

#Region "Initialization"
  ''' <summary>
  ''' The casts throw if app does not implement ICtApp and IConversionHelpers.
  ''' InitPrimaryConversions reads _view, so the view cast must come before it, and both happen
  ''' before the base initialization.
  ''' </summary>
  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    _ctApp = CType(app, ICtApp)
    _conversionApp = CType(app, IConversionHelpers)
    _view = CType(Me.View, _50BFView)
    Me.InitPrimaryConversions()
    MyBase.Initialize(app, viewNameSuffix, viewText)

    _view.uiTitle.Text = viewText
  End Sub
#End Region

#Region "Configuration State Rules"
#Region "Disabled Function Rules"
  ''' <summary>
  ''' Uses the MAIN settings collection, whereas the summary screen checks SHARED.
  ''' </summary>
  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Volt_50BF, "", SettingsCollection.SettingCollectionTypeEnum.MAIN)
  End Function
#End Region

#Region "Mode Changed Rules"
  ''' <summary>
  ''' Index 0 means Disable. The mode panel is enabled in both states so the mode can be switched
  ''' back, while the dependent groups and the gate image follow the mode.
  ''' </summary>
  Protected Overrides Sub ModeChanged()
    MyBase.ModeChanged()
    Dim _disable = GetSelectedIndex("Mode") = CInt(Modes.Disable)
    With _view
      .uiModePanel.Enabled = True
      UpdateCTSourceSelection()
      .uiControlTimeGroup.Enabled = Not _disable
      .uiDelayTimerGroup.Enabled = Not _disable
      .uiGroundPickupGroup.Enabled = Not _disable
      .uiPhasePickupGroup.Enabled = Not _disable
      If _disable = True Then
        .PictureboxGates.Image = CType(My.Resources.Disabled, System.Drawing.Image)
      Else
        .PictureboxGates.Image = CType(My.Resources.Enabled, System.Drawing.Image)
      End If
    End With
  End Sub
#End Region
#End Region

  Protected Overrides Function UseSpecialDisplayUnit(ctl As INumericControl) As Boolean
    Dim _thresholdDisplay As String = App.GetSettingValue("ThresholdDisplayMode")
    Dim _mode As Integer = GetSelectedIndex("Mode")

    ' Example: ThresholdDisplayMode "1" with mode Enable gives the primary format and True. "1"
    ' with Disable, or any other display mode, gives the secondary format and False.
    If _thresholdDisplay = "1" AndAlso _mode <> CInt(Modes.Disable) Then
      ctl.UnitFormat = ProgramData.PrimaryUnitFormat
      Return True
    Else
      ctl.UnitFormat = ProgramData.SecondaryUnitFormat
      Return False
    End If
  End Function

#Region "Display Unit Conversion"
  Private Sub InitPrimaryConversions()
    AddSpecialDisplayUnit(_view.uiPhasePickup, "A", AddressOf PrimaryCurrentConversion)
    AddSpecialDisplayUnit(_view.uiGroundPickup, "A", AddressOf PrimaryCurrentConversion)
  End Sub

  ''' <summary>
  ''' Chooses the CT ratio by control name, phase or ground; any other name keeps a ratio of 1.
  ''' e.Undo is passed through unchanged to the shared conversion.
  ''' </summary>
  Private Function PrimaryCurrentConversion(controlName As String, e As SpecialConversionEventArgs) As Double
    Dim _ratio As Double = 1
    If controlName = "uiPhasePickup" Then
      _ratio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Phase)
    ElseIf controlName = "uiGroundPickup" Then
      _ratio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Ground)
    End If
    Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, _ratio, e.Undo)
  End Function

  ''' <summary>
  ''' The CT source control is disabled in every mode, since ModeChanged calls this on each change.
  ''' </summary>
  Private Sub UpdateCTSourceSelection()
    SetEnabled(_view.uiSource.Name, False)
  End Sub
#End Region

End Class
