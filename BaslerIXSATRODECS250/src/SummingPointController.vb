Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

Public Class SummingPointController
    Inherits AppController

#Region " Member Variables "
    Private _app As IRegulation
#End Region

#Region " Methods "

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _app is assigned before the base Initialize runs, so it is already set when the base's
        ' setup proceeds.
        _app = CType(app, IRegulation)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub SummingPointController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        AddPUDisplayUnit(New String() {"PriOffLineHighLevel", "PriOffLineLowLevel", "SecOffLineHighLevel", "SecOffLineLowLevel", _
                                       "PriOnLineHighLevel", "PriOnLineMediumLevel", "PriOnLineLowLevel", "SecOnLineHighLevel", "SecOnLineMediumLevel", "SecOnLineLowLevel"}, _
                         AddressOf PerUnitCurrentConversion)
    End Sub

    Private Function PerUnitCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        ' Rated current is fetched on every call, so a changed rating takes effect on the next
        ' conversion; e.Undo is passed through unchanged.
        Dim rc As Double = _app.GetRatedCurrent(IRegulation.RatingType.Primary)
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, rc, e.Undo)
    End Function

#End Region

End Class
