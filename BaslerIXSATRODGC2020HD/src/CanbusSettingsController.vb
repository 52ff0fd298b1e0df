Imports Basler.IXSATRO.MainLibrary

Public Class CanbusSettingsController
    Inherits AppController

    ''' <summary>
    ''' Initializes the controller
    ''' </summary>
    ''' <param name="app">The app</param>
    ''' <param name="viewNameSuffix">The name of the screen</param>
    ''' <param name="viewText">The title</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' Rules are added before MyBase.Initialize runs.
        AddRule("Can1IfaceEnableDTC", AddressOf CheckDTCSupport)
        AddRule("Can1IfaceEnableECU", AddressOf CheckECUSupport)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' This method is called based on a 1 second timer after all of the ControlsUpdated
    ''' event subscribers have been notified, but before any connecting or reading has begun.
    ''' </summary>
    ''' <param name="initializedState">state initialized property</param>
    ''' <remarks></remarks>
    Private Sub CanbusSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckBreakerConfig()
    End Sub

    ''' <summary>
    ''' Disables the ECU and Diagnostic Settings tab if TB is configured
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckBreakerConfig()
        ' When a tie breaker is configured, the whole Can1 area is disabled.
        SetEnabled("Can1", Not Plugin.TieBreakerConfigured)
    End Sub

    ''' <summary>
    ''' Check DTC support
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckDTCSupport()
        ' SPN selection needs both ECU and DTC checked.
        SetEnabled("Can1IfaceSPN", GetChecked("Can1IfaceEnableECU") And GetChecked("Can1IfaceEnableDTC"))
    End Sub

    ''' <summary>
    ''' Check ECU support
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckECUSupport()
        Dim enable As Boolean = GetChecked("Can1IfaceEnableECU")
        SetEnabled(New String() {"Can1IfaceEnableDTC", "Can1EcuContactOutputSelect", "Can1EcuContactPulsing", "Can1EcuTime", "Can1IfaceAddress", "Can1IfaceSPN", _
                                 "Can1EngParaTransit", "Can1IfaceEngineECUAddress", "Can1CoolantTempSourceEcuOrDgcInput", "Can1OilPressureSourceEcuOrDgcInput"}, enable)

        If Not enable Then
            ' Clearing DTC when ECU support is off keeps a disabled DTC box from staying checked.
            SetValue(New String() {"Can1IfaceEnableDTC"}, 0, True)
        End If

        ' This call must run last: the list above enables Can1IfaceSPN whenever ECU is on, even
        ' with DTC unchecked, and this call corrects that.
        CheckDTCSupport()
    End Sub
End Class
