Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Bias Output Controller
''' </summary>
''' <remarks></remarks>
Public Class BiasOutputController
    Inherits AnalogParametersHelper

    Private ReadOnly _paramControls As String() = {"RangeParamMax", "RangeParamMin"}
    Private ReadOnly _voltageControls As String() = {"RangeVoltMin", "RangeVoltMax"}
    Private ReadOnly _currentControls As String() = {"RangeCurrMin", "RangeCurrMax"}
    Private ReadOnly _voltageCurrentControls As String() = {"RangeCurrMin", "RangeCurrMax", "RangeVoltMin", "RangeVoltMax"}
    Private ReadOnly _pwmControls As String() = {"RangePWMMin", "RangePWMMax"}
    Private Const _parameterControl As String = "Param"

    ''' <summary>
    ''' Determines the kind of Bias output
    ''' </summary>
    Private _localOutputType As LocalOutputType

    ''' <summary>
    ''' Initialize the view.
    ''' </summary>
    ''' <param name="app">The app.</param>
    ''' <param name="viewNameSuffix">The view name suffix.</param>
    ''' <param name="viewText">The view text.</param>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' The parameter control and its range controls are registered before MyBase.Initialize
        ' runs, as is the output type mapped below.
        SetParameters(_parameterControl, _paramControls)

        ' Any suffix other than "AVR" or "GOV" leaves _localOutputType at its default, AVR, the
        ' first enum member.
        Select Case viewNameSuffix
            Case "AVR"
                _localOutputType = LocalOutputType.AVR
            Case "GOV"
                _localOutputType = LocalOutputType.GOV
        End Select

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' This method is called based on a 1 second timer after all of the ControlsUpdated
    ''' event subscribers have been notified, but before any connecting or reading has begun.
    ''' </summary>
    ''' <param name="initializedState">state initialized property</param>
    ''' <remarks></remarks>
    Private Sub BiasOutputController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' These are the same checks as in ControlSelectedIndexChanged, so the enable states are
        ' right on first display, not only after the user changes a selection.
        CheckOutputType()

        CheckParamEnabled()
    End Sub

    ''' <summary>
    ''' Handles the change event of the unit controls
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        ' Enable states are updated before the base handler runs.
        CheckOutputType()

        CheckParamEnabled()

        MyBase.ControlSelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Enables or disables the provided control
    ''' </summary>
    ''' <returns>true if enabled, false if disabled</returns>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.BiasControl)
    End Function

    ''' <summary>
    ''' Displays a message box explaining why the controls are disabled
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    ''' <summary>
    ''' Enables or disables the controls based on the selected Output Type
    ''' </summary>
    Private Sub CheckOutputType()
        Dim pwmEnabled As Boolean = False
        ' Both pairs are re-enabled first; otherwise controls disabled for an earlier selection
        ' would stay disabled. Any index outside 0 to 2 leaves all four enabled.
        SetEnabled(_voltageCurrentControls, True)

        Select Case GetSelectedIndex("OutputType")
            Case 0 'Voltage
                SetEnabled(_currentControls, False)
            Case 1 'Current
                SetEnabled(_voltageControls, False)
            Case 2 'PWM
                SetEnabled(_voltageCurrentControls, False)
                pwmEnabled = True
        End Select

        ' PWM range controls change only on the governor screen; on the AVR screen they keep
        ' whatever state they had. Example: GOV with Voltage selected disables RangePWMMin and
        ' RangePWMMax.
        If (_localOutputType = LocalOutputType.GOV) Then
            SetEnabled(_pwmControls, pwmEnabled)
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the controls based on the selected Parameter
    ''' </summary>
    Private Sub CheckParamEnabled()
        ' This reads the stored setting value, not the control. When the parameter is itself the
        ' AVR, GOV or LS output, its min and max range controls are disabled.
        Select Case CType(CInt(GetSettingValueFromMemory(_parameterControl)), IDGC2020HD.ConfigProtectionParams)
            Case IDGC2020HD.ConfigProtectionParams.AVROutput, IDGC2020HD.ConfigProtectionParams.GOVOutput, _
                 IDGC2020HD.ConfigProtectionParams.LSOutput
                SetEnabled(_paramControls, False)
            Case Else
                SetEnabled(_paramControls, True)
        End Select

    End Sub

    ''' <summary>
    ''' Defines the kind of local port.
    ''' </summary>
    Private Enum LocalOutputType
        ''' <summary>
        ''' AVR port.
        ''' </summary>
        AVR
        ''' <summary>
        ''' Governor port.
        ''' </summary>
        GOV
    End Enum
End Class
