Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class SummingPointController
  Inherits AppController

#Region "Class Variable Declarations"

  Private _app As IRegulation

#End Region

#Region "Initialization/Dispose Functions"

  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    _app = app
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Private Sub SummingPointController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    InitPrimaryConversions()
  End Sub

#End Region

#Region "Setting Validation Functions"

  ''' <summary>
  ''' These ten level controls are shown per unit of rated current and converted back to primary
  ''' values when entered.
  ''' </summary>
  Private Sub InitPrimaryConversions()
    AddPUDisplayUnit(New String() {
            "PriOffLineHighLevel", "PriOffLineLowLevel",
            "SecOffLineHighLevel", "SecOffLineLowLevel",
            "PriOnLineHighLevel", "PriOnLineMediumLevel", "PriOnLineLowLevel",
            "SecOnLineHighLevel", "SecOnLineMediumLevel", "SecOnLineLowLevel"
          },
                       AddressOf PerUnitCurrentConversion)

  End Sub

  ''' <summary>
  ''' The base is the over-excitation rated current, not the PSS rating used on the SCL screen.
  ''' e.Undo is passed through, so one function serves both directions.
  ''' </summary>
  Private Function PerUnitCurrentConversion(controlName As String, e As SpecialConversionEventArgs) As Double
    Dim ratedcurrent As Double = _app.GetRatedCurrent(IRegulation.RatingType.Field)
    Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, ratedcurrent, e.Undo)
  End Function

#End Region

End Class
