Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class SettingGroupControlController
    Inherits BaseMeterController


#Region " Member Declarations "

    Private Const _setupViewName As String = "SettingsGroupView"


#End Region


#Region " Public / Protected Methods "

    ''' <summary>
    ''' The body is empty, so this event never changes any control's enabled state or font on this
    ''' screen.
    ''' </summary>
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As Control) Handles MyBase.SetCtlEnabledState

        ' This controller limits the relay to making changes to a single setting group.
        'If this method is allowed to set fonts, then the font gets overwritten on every group change. 
        'So, for everything but the current setting group, we override the base implementation and return 
        'without setting up the fonts.


    End Sub

    Public Overrides Function GetCustomPrintData(ByVal ctl As Control) As String
        Select Case ctl.Name
            Case "ActiveSettingsGroup"
                ' The print data is the meter value exactly as displayed.
                Return DirectCast(ctl, BaslerMeterValue).Value
            Case Else
                Return MyBase.GetCustomPrintData(ctl)
        End Select
    End Function

    Public Overrides Function GetCustomPrintDescription(ByVal ctl As Control) As String
        Select Case ctl.Name
            Case "ActiveSettingsGroup"
                Return "Active Setting Group"
            Case Else
                Return MyBase.GetCustomPrintDescription(ctl)
        End Select
    End Function

#End Region


#Region " Private Methods "

    Private Sub _SettingGroupControlController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        InitButton("LogicButton")
        InitButton("SG0Button")
        InitButton("SG1Button")
        InitButton("SG2Button")
        InitButton("SG3Button")

        SetToMaxWidth( _
                "LogicButton" _
                , "SG0Button" _
                , "SG1Button" _
                , "SG2Button" _
                , "SG3Button" _
            )

    End Sub

    Private Sub InitButton(ByVal controlName As String)

        ' LogicButton gets no confirmation prompt and keeps its own flat style. It is still sized
        ' and enabled with the group buttons.
        If controlName = "LogicButton" Then Return

        Dim b = DirectCast(AutoGenView.ControlTable(controlName), BaslerButton)

        ' Forcing a group overrides automatic selection, so every group button confirms before
        ' sending.
        Const PromptMessage = "Warning, this will override any automatic setting group selection and force the relay into a setting group.  Do you wish to proceed?"

        b.PromptOnClick = True
        b.PromptMessage = PromptMessage
        b.FlatStyle = FlatStyle.Standard

    End Sub

    Private Sub SettingGroupControl_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        ' The relay mode is read from the "Mode" setting of the settings group view, resolved
        ' against the active connection data.
        Dim id = Basler.IXSATRO.MainLibrary.ScreenUtils.GetObjectID(_setupViewName, "Mode")
        Dim name = App.Dac.ScreenObjects(id, App.ActiveCCData).SettingName
        Dim relayMode As String = App.Dac.RTSettings(name).Data

        ' Disable group change buttons when relay is not in setting group mode
        ' Also disable if there is no communication.
        Dim brEnabled As Boolean = ((relayMode <> "0") And App.ServiceManager.IsValidComms())
        ' All five buttons share one state, so none can be used while the others are locked.
        SetEnabled("LogicButton", brEnabled)
        SetEnabled("SG0Button", brEnabled)
        SetEnabled("SG1Button", brEnabled)
        SetEnabled("SG2Button", brEnabled)
        SetEnabled("SG3Button", brEnabled)

    End Sub

#End Region


End Class
