' Controls the remote contact output page for one CEM module. Initialize maps the view name suffix
' to a module and its function enum, and the controls-updated handler then uses both. When the
' function is not disabled by device style, outputs 19 through 24 are enabled only if that
' module's output style is _24. The application must implement ICEMex.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class RemoteContactOutputsController
    Inherits AppController
#Region " Constructor, Initialization "
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Throws a localized exception when the application lacks ICEMex. If the first suffix
    ''' character matches none of the four modules, _module stays Unknown.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _cemApp = TryCast(app, ICEMex)
        If (_cemApp Is Nothing) Then
            Throw New Exception(ml_string(18242, "Operation not valid for this device."))
        End If

        ' To get the sub number to use in the setting name(s), get the first char of the name suffix.
        Dim moduleText As String = viewNameSuffix.Substring(0, 1)
        If (moduleText = CInt(ICEMex.CemModules.Cem1).ToString) Then
            _function = FunctionListEnum.RemoteCntctOutCEM1_58
            _module = ICEMex.CemModules.Cem1
        ElseIf (moduleText = CInt(ICEMex.CemModules.Cem2).ToString) Then
            _function = FunctionListEnum.RemoteCntctOutCEM2_59
            _module = ICEMex.CemModules.Cem2
        ElseIf (moduleText = CInt(ICEMex.CemModules.Cem3).ToString) Then
            _function = FunctionListEnum.RemoteCntctOutCEM3_60
            _module = ICEMex.CemModules.Cem3
        ElseIf (moduleText = CInt(ICEMex.CemModules.Cem4).ToString) Then
            _function = FunctionListEnum.RemoteCntctOutCEM4_61
            _module = ICEMex.CemModules.Cem4
        End If

        ' The module and function are set before the base initialization runs.
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region "Private Fields"
    Private _cemApp As ICEMex = Nothing
    Private _outputControls() As String = {"Output19", "Output20", "Output21", "Output22", "Output23", _
                                           "Output24"}
    Private _function As FunctionListEnum
    Private _module As ICEMex.CemModules = ICEMex.CemModules.Unknown
#End Region

#Region " Overrides and Event Handlers "
    Private Sub RemoteContactOutputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        If (FunctionDisabledCheck() = False) Then
            ' Outputs are enabled when the output style is _24 and disabled for any other style,
            ' including for an Unknown module.
            SetEnabled(_outputControls, (_cemApp.GetCemOutputStyle(_module) = ICEMex.CEMOutputStyles._24))
        End If
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage)
    End Sub
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(_function, "")
    End Function
#End Region

End Class
