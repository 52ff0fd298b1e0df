Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class FieldOVController
    Inherits AppController

    Private _app As IRegulation

#Region " Methods "

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast throws if the application does not implement IRegulation.
        _app = CType(app, IRegulation)

        Call MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Private Sub _FieldOVController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        'Add hidden rules so curve will be updated when necessary
        AddRule("PrimaryMode", AddressOf PrimaryModeChanged)
        AddRule("SecondaryMode", AddressOf SecondaryModeChanged)

        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        AddPUDisplayUnit(New String() {"PrimaryPickup", "SecondaryPickup"}, AddressOf PerUnitVoltageConversion)
    End Sub

    Private Function PerUnitVoltageConversion(ByVal controlName As String, _
                                           ByVal e As SpecialConversionEventArgs) As Double

        ' The base is the rated field voltage. e.Undo reverses the direction of the conversion.
        Dim voltageBase As Double = _app.GetRatedVoltage(IRegulation.RatingType.Field)
        Dim primaryValue As Double = SettingDisplayFunctions.PerUnitConversion_PrimaryBase(e.Value, _
                                                                                           voltageBase, _
                                                                                           e.Undo)
        Return primaryValue
    End Function

#End Region


    Protected Sub Me_InitViewUpdate() Handles Me.InitViewUpdated

        Dim primaryGrp As Control = View.ControlTable("Primary")
        Dim secondaryGrp As Control = View.ControlTable("Secondary")

        Me.AlignTops(secondaryGrp, primaryGrp)

    End Sub
End Class
