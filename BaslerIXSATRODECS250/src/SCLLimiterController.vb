Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' -----------------------------------------------------------------------------
''' <summary>
''' Controller class for the SCL limiter screen.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class SCLLimiterController
    Inherits AppController
    
    Private _app As IRegulation

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _app = CType(app, IRegulation)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub SCLLimiterController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        AddPUDisplayUnit(New String() {"PanelPrimaryHighLevel", "PanelPrimaryLowLevel", "PanelSecondaryHighLevel", "PanelSecondaryLowLevel"}, AddressOf PerUnitCurrentConversion)
    End Sub

    Private Function PerUnitCurrentConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        ' The rated current is fetched on every call rather than cached, so a changed rating
        ' applies to the next conversion.
        Dim MachineCurrent As Double = _app.GetRatedCurrent(IRegulation.RatingType.Generator)

        ' The raw value, the rated current and e.Undo are passed unchanged to the shared
        ' primary-base per-unit helper.
        Return SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, MachineCurrent, e.Undo)
    End Function
End Class
