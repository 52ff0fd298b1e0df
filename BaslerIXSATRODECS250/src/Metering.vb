Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DeviceLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DECS_250.ParameterConverters
Imports Basler.DECS250.Library
Imports Basler.IXSATRO.LogicLibrary2

''' <Click for summary="Overview">
''' Summary: Overview VMInputScreen Controller collects update from VMInputView.
''' </Summary>
Public Class VMController
    Inherits AppController

    Private _vmApp As ISynchronizerApp
    Private _bandDefaultMin As String = Nothing

    Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' Set before the base initialization and the control update, because the
        ' ControlsUpdated handler reads _vmApp.
        _vmApp = CType(app, ISynchronizerApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        MyBase.UpdateAllControls()
    End Sub

    ' need the handler below in order to respond to updates from the view.
    Private Sub VMControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The band's minimum is raised to the sync voltage window only when the synchronizer
        ' function is allowed by the style number and auto-sync is on.
        Dim VMBand As NumericTextBoxAndLabel = CType(View.ControlTable("Band"), NumericTextBoxAndLabel)
        ' Only a value of exactly 1 counts as auto-sync enabled; any other value takes the
        ' False path.
        Dim autoSync As Integer = CInt(_vmApp.GetSynchEnable())
        If Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F34_SYNCHRONIZER, "", SettingsCollection.SettingCollectionTypeEnum.Default) And autoSync = 1 Then
            SetMinMax(VMBand, True)
        Else
            ' With False, SetMinMax restores the band minimum held before it was raised.
            SetMinMax(VMBand, False)
        End If

        ' Change Auto GenToBusPT label based on operating group
        Select Case Decs250.OperatingGroup
            ' Operating groups other than Generator and Motor leave the caption as it was.
            Case IDECS_250.OperatingGroupMode.Generator
                CType(AutoGenView.ControlTable("GentoBusPT"), NumericTextBoxAndLabel).Description = ML_String(5088, "Gen to Bus PT Match Level")
            Case IDECS_250.OperatingGroupMode.Motor
                CType(AutoGenView.ControlTable("GentoBusPT"), NumericTextBoxAndLabel).Description = ML_String(8713, "Motor to Bus PT Match Level")
        End Select

    End Sub

    Private Sub SetMinMax(ByRef VMBand As NumericTextBoxAndLabel, autoSync As Boolean)
        If (autoSync) Then
            If _bandDefaultMin Is Nothing Then _bandDefaultMin = VMBand.DeviceNumMin
            ' DeviceNumMin takes a string, so the window value is converted with CStr.
            VMBand.DeviceNumMin = CStr(_vmApp.GetSyncVoltageWindow())
        ElseIf _bandDefaultMin IsNot Nothing Then
            VMBand.DeviceNumMin = _bandDefaultMin
            _bandDefaultMin = Nothing
        End If
    End Sub

End Class

''' <Click for summary="Overview">
''' Summary: Overview _24InputScreen Controller collects update from _24InputView.
''' </Summary>
Public Class _24Controller
    Inherits AppController

    Sub New()
        MyBase.New()
    End Sub

    Private Sub _24Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("Mode", AddressOf ModeChanged)
    End Sub

End Class

''' <Click for summary="Overview">
''' Summary: Overview _25InputScreen Controller collects update from _25InputView.
''' </Summary>
Public Class _25Controller
    Inherits AppController

    Sub New()
        MyBase.New()
    End Sub

    Private Sub _25Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        'AutoGen Generated Sync Screen Code
        AddRule("Mode", AddressOf ModeChanged)
        'End AutoGen Generated Sync Screen Code
    End Sub

    ' need the handler below in order to respond to updates from the view.
    Private Sub SyncSettingsController_ControlsUpdated() Handles MyBase.ControlsUpdated
        ' Change Auto GenF>BusF label based on operating group
        Select Case Decs250.OperatingGroup
            Case IDECS_250.OperatingGroupMode.Generator
                AutoGenView.ControlTable("GenF>BusF").Text = ML_String(7916, "Gen Freq > Bus Freq")
            Case IDECS_250.OperatingGroupMode.Motor
                AutoGenView.ControlTable("GenF>BusF").Text = ML_String(8603, "Motor Freq > Bus Freq")
        End Select
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Returns True when the current style number disables the sync-check (25) function.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.F25_SYNCHRONISM_CHECK, "", SettingsCollection.SettingCollectionTypeEnum.Default)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim DisabledMessage As String = ML_String(7926, "This function is disabled by the current style number.")
        View.ShowFunctionDisabledMessage(DisabledMessage, "", True)
    End Sub

End Class

''' <Click for summary="Overview">
''' Summary: Overview TrendingConfigScreen Controller collects update from TrendingConfigView.
''' </Summary>
Public Class TrendingConfigController
    Inherits BaseSettingsController

    Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ' need the handler below in order to respond to updates from the view.
    Private Sub TrendingConfigController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CustomizeParams()
    End Sub

    'remove ProgrammaableDiagnostics from the groups if not in testtmode
    Private Sub CustomizeParams()
        ' Any exception ends the loop silently. Combos already processed keep their removals.
        Try
            If Not App.ProgramData.InTestMode Then
                For idx As Integer = 1 To 6
                    ' Combos are looked up by the names TrendingParamsParam1 to
                    ' TrendingParamsParam6. A missing or mistyped control throws, and the
                    ' remaining combos are skipped.
                    Dim TrendingCombo As BaslerComboBoxAndLabel = CType(AutoGenView.ControlTable("TrendingParamsParam" & idx.ToString), BaslerComboBoxAndLabel)

                    'No prog diagnos can be included
                    For i As Integer = 1 To 6
                        ' Each of the six combos loses ProgrammableDiagnostic1 to
                        ' ProgrammableDiagnostic6, so diagnostics cannot be chosen for
                        ' trending outside test mode.
                        TrendingCombo.Items.Remove("ProgrammableDiagnostic" & i.ToString)
                    Next
                Next
            End If

        Catch ex As Exception
            'Do nothing with error
        End Try
    End Sub

End Class
