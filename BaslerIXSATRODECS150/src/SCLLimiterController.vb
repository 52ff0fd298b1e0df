Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class SCLLimiterController
  Inherits AppController

#Region "Class Variable Declarations"

  Private _app As IRegulation

#End Region

#Region "Initialization/Dispose Functions"

  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    _app = app
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Private Sub SCLLimiterController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    InitPrimaryConversions()
  End Sub

#End Region

#Region "Setting Validation Functions"

  Private Sub InitPrimaryConversions()
    AddPUDisplayUnit(New String() {
      "PanelPrimaryHighLevel", "PanelPrimaryLowLevel",
      "PanelSecondaryHighLevel", "PanelSecondaryLowLevel"
    },
                     AddressOf PerUnitCurrentConversion)
  End Sub

  Private Function PerUnitCurrentConversion(controlName As String, e As SpecialConversionEventArgs) As Double
    Dim ratedcurrent As Double = _app.GetRatedCurrent(IRegulation.RatingType.Generator)
    ' e.Undo is passed through unchanged, leaving the direction of conversion to
    ' PerUnitConversion_PrimaryBase.
    Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedcurrent, e.Undo)
  End Function

#End Region

End Class
