' Runs the settings-group screen: the selection buttons force the relay into a group and are
' enabled only when the mode setting is not "0" and comms are valid. When the base adds the
' generated controls, each group button gets a confirmation prompt, and all buttons are widened to
' a common width. Printing reports the active group value through an override and leaves other
' controls to the base.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Public Class SettingGroupControlController
    Inherits BaseMeterController

    Private Const _setupViewName As String = "SettingsGroupView"


    Protected Overrides Sub SetCtlEnabledState_Handler(ctl As Control) Handles MyBase.SetCtlEnabledState
        'Do Nothing For Now
    End Sub

    ''' <summary>
    ''' Only the control named "ActiveSettingsGroup" is special-cased. The DirectCast assumes that
    ''' control is a BaslerMeterValue and throws otherwise.
    ''' </summary>
    Public Overrides Function GetCustomPrintData(ctl As Control) As String

        If ctl.Name = "ActiveSettingsGroup" Then
            Dim val As BaslerMeterValue = DirectCast(ctl, BaslerMeterValue)
            Return val.Value
        Else
            Return MyBase.GetCustomPrintData(ctl)
        End If
    End Function


    Public Overrides Function GetCustomPrintDescription(ctl As Control) As String
        If ctl.Name = "ActiveSettingsGroup" Then
            Return MLString.ml_string(4469, "Active Setting Group")
        Else
            Return MyBase.GetCustomPrintDescription(ctl)
        End If
    End Function

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        InitButton("LogicButton")
        InitButton("SG0Button")
        InitButton("SG1Button")
        InitButton("SG2Button")
        InitButton("SG3Button")
        ' LogicButton is excluded from InitButton but still included in the width equalization.
        SetToMaxWidth(New String() {"LogicButton", "SG0Button", "SG1Button", "SG2Button", "SG3Button"})
    End Sub


    Private Sub InitButton(controlName As String)
        ' Currently Logic Button does not need to be disabled adding return here.
        If controlName = "LogicButton" Then
            Return
        End If
        ' The generated control table must hold a BaslerButton under this name, or DirectCast
        ' throws.
        Dim theButton As BaslerButton = DirectCast(AutoGenView.ControlTable(controlName), BaslerButton)
        Dim msg As String = MLString.ml_string(4470, "Warning, this will override any automatic setting group selection and force the relay into a setting group.  Do you wish to proceed?")
        ' Move flatstyle out of setup file.  That information pertains more to look and feel instead of functionality.
        theButton.PromptOnClick = True
        theButton.PromptMessage = msg
        theButton.FlatStyle = Windows.Forms.FlatStyle.Standard
    End Sub
#Region "Event Handlers"

    ''' <summary>
    ''' Event occures every time the form becomes sychronized with the
    ''' reay at the form level
    ''' </summary>
    Private Sub SettingGroupControl_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim objID As String
        Dim settingName As String
        Dim btnEnabled As Boolean

        objID = ScreenUtils.GetObjectID(_setupViewName, "Mode", "", True, True)
        settingName = App.Dac.ScreenObjects(objID, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active)).SettingName
        ' The setting data is compared as text, so any value other than exactly "0" enables the
        ' buttons. The same five buttons, including LogicButton, are enabled or disabled together.
        btnEnabled = App.Dac.RTSettings(settingName).Data <> "0" And App.ServiceManager.IsValidComms()
        SetEnabled(New String() {"LogicButton", "SG0Button", "SG1Button", "SG2Button", "SG3Button"}, btnEnabled)


    End Sub
#End Region 'Event Handlers

End Class
