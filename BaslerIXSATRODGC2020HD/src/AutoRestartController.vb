Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class AutoRestartController
    Inherits AppController

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.AutoRestart)

    End Function

    ' Sends a message to the view if the FunctionDisabledCheck passes
    Protected Overrides Sub DisplayFunctionDisabledMessage()

        ' This screen reports the tie-breaker reason, not the device-settings message used by the
        ' other screens.
        View.ShowFunctionDisabledMessage(AppController.DisabledForTieBreakerMessage, String.Empty, True)

    End Sub

    ''' <summary>
    ''' This method will initialize the method for invoking anything specific to this
    ''' screen any time an event is raised in the regulation code. For example, the 
    ''' control points will all be enabled or disabled based on changes in the control
    ''' points.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AutoRestartController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        ' Registered once the generated controls exist, because the rule reads and sets those
        ' controls by name.
        AddRule("Enable", AddressOf CheckEnable)

    End Sub

    ''' <summary>
    ''' This sub will enable / disable the restart attempts and restart timeout controls
    ''' according to the enable selection
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckEnable()

        ' Restart attempts and restart timeout are editable only when Enable is Yes. Any other
        ' choice disables them.
        SetEnabled(New String() {"RestartAttempts", "RestartTimeout"}, _
                    GetSelectedIndex("Enable") = RestartEnableEnum.Yes)

    End Sub

End Class
