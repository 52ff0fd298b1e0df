' Drives the 60FL settings screen, whose block checkboxes are enabled and labelled from the SE
' settings. Initialize stores the typed view and sets its title. Each ControlsUpdated event
' recomputes which blocks are enabled from the SE code and application option, then rewrites the
' labels. The labels list element numbers chosen by the application option and, for some options,
' single characters of the SE style number.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary

Public Class _60FLController
  Inherits BaseSettingsController
#Region "Declarations"
    ''' <summary>
    ''' Typed view, set in Initialize; both the update handler and the label routine dereference it.
    ''' </summary>
    Private _view As _60FLView
#End Region

#Region "Construction and Initialization"

    Public Sub New()
      MyBase.New()

    End Sub
    ''' <summary>
    ''' The view is cast and titled before MyBase.Initialize runs, so _view is already set when the
    ''' base setup proceeds.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = CType(View, _60FLView)
        _view.uiTitle.Text = viewText

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Control Enabling"
    ''' <summary>
    ''' Codes below 8 disable the impedance and power blocks and enable voltage control for every
    ''' option except "F". Codes of 8 or more always enable voltage control and enable the impedance
    ''' block if either the all21 or the Aux21 function is still allowed by style. The power block
    ''' is enabled only for options F, I, G and M; for example, code 10 with option "T" leaves it
    ''' disabled.
    ''' </summary>
    Private Sub _60FLController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim appOption As String = App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.SE)
        'Enable/disable blocks depending on 60FL code
        If CInt(App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.SE).CCValue) < 8 Then
            _view.uiBlockImpedance.Enabled = False
            _view.uiBlockVoltageControl.Enabled = (appOption <> "F")
            _view.uiBlockPowerPF.Enabled = False
        Else
            _view.uiBlockImpedance.Enabled = (Not FDApp.IsFunctionDisabledByStyle(FunctionListEnum.all21, "", SettingsCollection.SettingCollectionTypeEnum.SE)) OrElse (Not FDApp.IsFunctionDisabledByStyle(FunctionListEnum.Aux21, "", SettingsCollection.SettingCollectionTypeEnum.SE))
            _view.uiBlockVoltageControl.Enabled = True
            _view.uiBlockPowerPF.Enabled = appOption = "F" Or appOption = "I" Or appOption = "G" Or appOption = "M"
        End If

        ' Labels are rewritten on every update, whatever initializedState is.
        UpdateControlLabels()

    End Sub
    ''' <summary>
    ''' Sets control labels based on current application option
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateControlLabels()
        Dim appOption As String = App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.SE)

        'Update Block Labels
        Dim labelStr As String = ml_string(4230, "Block Impedance Elements{0}")
        ' Chars(18) and Chars(15) are zero-based positions in the style number. Because AndAlso is
        ' used, they are read only when the option matches, so a short style string throws only in
        ' those branches. ml_string supplies the localized format, and {0} receives the element
        ' list.
        If appOption = "G" Then
            _view.uiBlockImpedance.Text = String.Format(labelStr, " (21, 40Z)")
        ElseIf appOption = "I" AndAlso CStr(App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SE).Chars(18)) = "A" Then
            _view.uiBlockImpedance.Text = String.Format(labelStr, " (40Z)")
        ElseIf appOption = "T" AndAlso CStr(App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SE).Chars(15)) = "B" Then
            _view.uiBlockImpedance.Text = String.Format(labelStr, " (21)")
        ElseIf appOption = "F" AndAlso CStr(App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SE).Chars(15)) = "A" Then
            _view.uiBlockImpedance.Text = String.Format(labelStr, " (21)")
        Else
            _view.uiBlockImpedance.Text = String.Format(labelStr, "")
        End If

        ' Option "T" depends on style character 15: "B" adds 25 to the list. "M" and "T" without
        ' "B" show only 27 and 59, and any unlisted option gets the full list with 25A and 78V.
        labelStr = ml_string(4231, "Block Phase/V1 Voltage Elements{0}")
        If appOption = "M" Then
            _view.uiBlockPhase.Text = String.Format(labelStr, " (27, 59)")
        ElseIf appOption = "T" Then
            If CStr(App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SE).Chars(15)) = "B" Then
                _view.uiBlockPhase.Text = String.Format(labelStr, " (25, 27, 59)")
            Else
                _view.uiBlockPhase.Text = String.Format(labelStr, " (27, 59)")
            End If
        ElseIf appOption = "F" Then
            _view.uiBlockPhase.Text = String.Format(labelStr, " (25, 27, 59)")
        ElseIf appOption = "I" Then
            _view.uiBlockPhase.Text = String.Format(labelStr, " (25, 27, 59, 78V)")
        Else
            _view.uiBlockPhase.Text = String.Format(labelStr, " (25, 25A, 27, 59, 78V)")
        End If
        labelStr = ml_string(4232, "Block Power/Power Factor Elements {0}")
        If appOption = "T" Then
            _view.uiBlockPowerPF.Text = String.Format(labelStr, "")
        ElseIf appOption = "F" OrElse appOption = "I" OrElse appOption = "G" Then
            _view.uiBlockPowerPF.Text = String.Format(labelStr, " (32)")
        Else
            _view.uiBlockPowerPF.Text = String.Format(labelStr, " (32, 55)")
        End If

    End Sub


#End Region

End Class
