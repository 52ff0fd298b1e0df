' Extends the base _37Controller with a CT source selector and primary-unit display for current
' settings. Pickup and InhibitLevel share one conversion, which picks the CT ratio from the Source
' selection. UpdateCTSourceSelection enables Source only when Mode is active and the style chart
' reports more than one CT set.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class _37Controller
    Inherits ScreenLibrary._37Controller

#Region "Enumerations"

    Private Const CT_SOURCE As String = "Source"

#End Region 'Enumerations

#Region "Methods"

    ''' <summary>
    ''' Tells the base class that this screen has a Source control to manage.
    ''' </summary>
    Protected Overrides ReadOnly Property HasCTSourceControl() As Boolean
        Get
            Return True
        End Get
    End Property

    Private _conversionApp As IConversionHelpers

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _conversionApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub RefreshAltNumericControl(ctl As NumericTextBoxAndLabel)
        If Not GetSelectedIndex("Mode") = 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub

    Protected Overrides Sub UpdateCTSourceSelection()
        ' Mode at the first entry disables Source. Otherwise Source depends on whether the active
        ' CC value and style number allow multiple CT sets.
        If GetSelectedIndex("Mode") = 0 Then
            SetEnabled(CT_SOURCE, False)
        ElseIf BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData(SettingCollectionTypeEnum.Active).CCValue,
                                                          App.StyleNumber(SettingCollectionTypeEnum.Active)) Then
            SetEnabled(CT_SOURCE, True)
        Else
            SetEnabled(CT_SOURCE, False)
        End If
    End Sub

    Private Sub _37Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub InitPrimaryConversions()
        AddSpecialAltDisplayUnit(New String() {"Pickup", "InhibitLevel"},
                                 AddressOf PrimaryCurrentConversion,
                                 ProgramData.SecondaryUnitFormat,
                                 ProgramData.PrimaryUnitFormat)
    End Sub

    ''' <summary>
    ''' Displays the Secondary value for the control as the Primary unit.
    ''' </summary>
    Private Function PrimaryCurrentConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        Dim primaryRatio As Double = 1.0
        ' Source index 1 uses the IB ratio. Any other index, including -1 for no selection, uses
        ' IA.
        If Not GetSelectedIndex(CT_SOURCE) = 1 Then
            primaryRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IA)
        Else
            primaryRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IB)
        End If
        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, primaryRatio, e.Undo)
    End Function

#End Region 'Methods

End Class
