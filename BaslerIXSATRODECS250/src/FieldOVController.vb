Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary.SettingDisplayFunctions

Public Class FieldOVController
    Inherits AppController

    Private _app As IRegulation

    Public Sub New()
        MyBase.New()
    End Sub
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _app = CType(app, IRegulation)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#Region " Screen details "


#Region " Event handlers "

    Private Sub _FieldOVController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
        AddRule("SecondaryMode", AddressOf SecondaryModeChanged)

        InitPrimaryConversions()


    End Sub

#End Region
#End Region


#Region " New Conversions "
    ''' <summary>
    ''' Adds a new conversion handlers to selected controls
    ''' </summary>
    Private Sub InitPrimaryConversions()
        AddPUDisplayUnit(New String() {"PrimaryPickup", "SecondaryPickup"}, AddressOf PerUnitVoltageConversion)
    End Sub

    ''' <summary>
    ''' Converts voltage as needed
    ''' </summary>
    ''' <param name="controlName">Control name</param>
    ''' <param name="e">Holds conversion information</param>
    ''' <returns>double</returns>
    ''' <remarks>This method is passed into an ISpecialDisplayUnit
    ''' object that controls which controls get converted to and from pu, when,  
    ''' and how.</remarks>
    Private Function PerUnitVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim basevalue As Double = _app.GetRatedVoltage(IRegulation.RatingType.Continuous)
        Return PerUnitConversion_PrimaryBase(e.Value, basevalue, e.Undo)
    End Function

#End Region

End Class
