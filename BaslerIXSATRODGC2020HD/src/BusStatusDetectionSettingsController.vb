' Shows bus status detection settings for the generator or for one of two buses, choosing which
' from the view's name suffix. The AutoGenControlsAdded handler stores that choice in _viewType
' and sets up per-unit display on the single- and three-phase voltage and frequency controls.
' ControlsUpdated, GetSourceConfigurationForControl and FunctionDisabledCheck all read _viewType
' afterwards. Until that handler runs, or when the suffix is not Gen, Bus1 or Bus2, _viewType
' stays Unknown. In that state no title is set, the source is Unknown and the function is never
' reported disabled.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class BusStatusDetectionSettingsController
    Inherits AppController

    ''' <summary>
    ''' Unknown is the starting value and is kept for any suffix other than Gen, Bus1 or Bus2.
    ''' </summary>
    Private Enum viewType
        [Unknown]
        Gen
        Bus1
        Bus2
    End Enum

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Fields"

    Private _viewType As viewType = viewType.Unknown
    ''' <summary>
    ''' The 1P and 3P arrays each use one conversion per quantity. The voltage arrays, dead
    ''' threshold included, use rated volts with six decimals, and the frequency arrays use rated
    ''' frequency with four.
    ''' </summary>
    Private freqControls1P() As String = {"Bus1PStableOverFreqDropout", "Bus1PStableOverFreqPickup", _
        "Bus1PStableUnderFreqDropout", "Bus1PStableUnderFreqPickup"}
    Private voltControls1P() As String = {"Bus1PStableOverVoltDropout", "Bus1PStableOverVoltPickup", _
        "Bus1PStableUnderVoltDropout", "Bus1PStableUnderVoltPickup", "Bus1PConditionDeadThreshold"}

    Private freqControls3P() As String = {"Bus3PStableOverFreqDropout", "Bus3PStableOverFreqPickup", _
        "Bus3PStableUnderFreqDropout", "Bus3PStableUnderFreqPickup"}
    Private voltControls3P() As String = {"Bus3PStableOverVoltDropout", "Bus3PStableOverVoltPickup", _
        "Bus3PStableUnderVoltDropout", "Bus3PStableUnderVoltPickup", "Bus3PConditionDeadThreshold"}

#End Region

#Region "Methods"

    Private Sub BusStatusDetectionSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        'determine config
        Select Case View.ViewNameSuffix
            Case "Gen"
                Me._viewType = viewType.Gen
            Case "Bus1"
                Me._viewType = viewType.Bus1
            Case "Bus2"
                Me._viewType = viewType.Bus2
        End Select

        'set up per unit display on fields
        SetupPerUnitControls(voltControls1P, AddressOf PerUnitHelper.RatedVoltsConversion, "#0.000000")
        SetupPerUnitControls(freqControls1P, AddressOf PerUnitHelper.RatedFrequencyConversion, "#0.0000")
        SetupPerUnitControls(voltControls3P, AddressOf PerUnitHelper.RatedVoltsConversion, "#0.000000")
        SetupPerUnitControls(freqControls3P, AddressOf PerUnitHelper.RatedFrequencyConversion, "#0.0000")

    End Sub

    Private Sub BusStatusDetectionSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        ' Any exception is logged, and the statements after the one that threw, including the
        ' title, are skipped.
        Try
            'Frequence scaling
            View.ControlTable("Bus1PStableScaleFreqPanelScaleFactor").Enabled = Plugin.IsLowLineEnabled
            View.ControlTable("Bus3PStableScaleFreqPanelScaleFactor").Enabled = Plugin.IsLowLineEnabled

            'set title
            Dim conditionDetection As String = MLString.ml_string(11486, "Condition Detection") ' "Condition Detection"

            ' The title is the setting value for the view's key, a space, then the localized text.
            ' For example, setting value "A" and text "B" give "A B". An Unknown view leaves the
            ' title unchanged.
            Select Case Me._viewType
                Case viewType.Bus1
                    CType(Me.AutoGenView.ControlTable("Title"), System.Windows.Forms.Label).Text = _
                    String.Format("{0} {1}", App.GetSettingValueByKey("600330001"), conditionDetection)
                Case viewType.Bus2
                    CType(Me.AutoGenView.ControlTable("Title"), System.Windows.Forms.Label).Text = _
                    String.Format("{0} {1}", App.GetSettingValueByKey("600330002"), conditionDetection)
                Case viewType.Gen
                    CType(Me.AutoGenView.ControlTable("Title"), System.Windows.Forms.Label).Text = _
                    String.Format("{0} {1}", App.GetSettingValueByKey("600330000"), conditionDetection)
            End Select

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    Protected Overrides Function GetSourceConfigurationForControl(ByVal currentControlName As String) As IDGC2020HD.SourceConfiguration

        Select Case Me._viewType
            Case viewType.Bus1
                Return IDGC2020HD.SourceConfiguration.Bus1
            Case viewType.Bus2
                Return IDGC2020HD.SourceConfiguration.Bus2
            Case viewType.Gen
                Return IDGC2020HD.SourceConfiguration.Generator
            Case Else
                Return IDGC2020HD.SourceConfiguration.Unknown
        End Select

    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Me.View.ShowFunctionDisabledMessage(AppController.GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' True only for a Bus2 view whose bus input style is Basic, so Gen and Bus1 views are
        ' never disabled by this check.
        Return Me._viewType = viewType.Bus2 AndAlso Plugin.BusInputStyle = IDGC2020HD.BusInputs.Basic
    End Function

#End Region

End Class
