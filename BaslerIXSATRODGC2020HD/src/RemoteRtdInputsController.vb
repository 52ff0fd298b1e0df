''' <summary>
''' Controls a remote RTD input page for one expansion module and requires the application to
''' implement IAEMex, otherwise Initialize throws a localized exception. Initialize compares the
''' first character of viewNameSuffix with the numeric values of the CEM module members to pick the
''' function enum that FunctionDisabledCheck uses. An unmatched character leaves that enum at its
''' default, and an empty suffix makes Substring throw. The function is set before the base
''' initialization runs. After each controls update on an enabled page, the input arming delay is
''' disabled whenever a tie breaker is configured.
''' </summary>
Public Class RemoteRtdInputsController
    Inherits AppController
#Region " Constructor, Initialization "
    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _aemApp = TryCast(app, IAEMex)
        If (_aemApp Is Nothing) Then
            Throw New Exception(ml_string(18242, "Operation not valid for this device."))
        End If

        ' To get the card number to use in the setting name(s), get the first char of the name suffix.
        Dim moduleText As String = viewNameSuffix.Substring(0, 1)
        If (moduleText = CInt(ICEMex.CemModules.Cem1).ToString) Then
            _function = MainLibrary.FunctionListEnum.RemoteRtdI06MCEM1_62
        ElseIf (moduleText = CInt(ICEMex.CemModules.Cem2).ToString) Then
            _function = MainLibrary.FunctionListEnum.RemoteRtdI06MCEM2_63
        ElseIf (moduleText = CInt(ICEMex.CemModules.Cem3).ToString) Then
            _function = MainLibrary.FunctionListEnum.RemoteRtdI06MCEM3_64
        ElseIf (moduleText = CInt(ICEMex.CemModules.Cem4).ToString) Then
            _function = MainLibrary.FunctionListEnum.RemoteRtdI06MCEM4_65
        End If

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region "Private Fields"
    Private _aemApp As IAEMex
    Private _function As MainLibrary.FunctionListEnum
#End Region

#Region "Overrides and Event Handlers"
    Private Sub RemoteAnalogInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        If (FunctionDisabledCheck() = False) Then
            SetEnabled("InputSetupArmingDelay", Not Plugin.TieBreakerConfigured)
        End If
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage)
    End Sub
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(_function)
    End Function
#End Region
End Class
