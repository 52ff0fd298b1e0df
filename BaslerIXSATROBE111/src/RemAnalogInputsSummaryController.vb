' Summary panel for eight remote analog inputs. Each slot's LED and mode label are filled from the
' Mode setting of the matching analog input protection view. The whole group is shown only when
' the RTD and TC function is enabled and at least one RTD module is switched on. SetAnalog is
' shared and takes the application as a parameter, so it needs no instance.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class RemAnalogInputsSummaryController
    Inherits BaseSummaryController

    Private _view As RemAnalogInputsSummary

    ''' <summary>
    ''' View name passed, together with the suffixes "1" to "8", to SetLED and SetModeLabel to
    ''' select each input's settings.
    ''' </summary>
    Public Const _ANALOGINPUTVIEWNAME As String = "AnalogInputProtView"

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _view = DirectCast(MyBase.View, RemAnalogInputsSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()

        Try

            With _view
                ' The suffixes "1" to "8" pick the input. An exception from any call is logged and
                ' leaves the remaining slots unset.
                SetAnalog(.uiANALOG_1LED, .uiANALOG_1Mode, .uiToolTip, "1", App)
                SetAnalog(.uiANALOG_2LED, .uiANALOG_2Mode, .uiToolTip, "2", App)
                SetAnalog(.uiANALOG_3LED, .uiANALOG_3Mode, .uiToolTip, "3", App)
                SetAnalog(.uiANALOG_4LED, .uiANALOG_4Mode, .uiToolTip, "4", App)
                SetAnalog(.uiANALOG_5LED, .uiANALOG_5Mode, .uiToolTip, "5", App)
                SetAnalog(.uiANALOG_6LED, .uiANALOG_6Mode, .uiToolTip, "6", App)
                SetAnalog(.uiANALOG_7LED, .uiANALOG_7Mode, .uiToolTip, "7", App)
                SetAnalog(.uiANALOG_8LED, .uiANALOG_8Mode, .uiToolTip, "8", App)
            End With
        Catch ex As Exception
            Log.Error(ex)
        End Try


    End Sub

    Protected Overrides Sub SetupForm()
        Dim domainApp As Domain = DirectCast(App, Domain)

        ' A module counts as switched on when its setting is anything other than "0".
        Dim enableRTD As Boolean = (App.GetSettingValueByKey(AppCommonKeys.RTDModule1Enabled) <> "0") OrElse (App.GetSettingValueByKey(AppCommonKeys.RTDModule2Enabled) <> "0")

        Dim rtdFunctionDisabled As Boolean = domainApp.GetFunctionDisabledType(IXSATRO.MainLibrary.FunctionListEnum.RTDandTCFunctionality, "").IsEnabled
        ' Whenever the function's IsEnabled is False, the group is hidden regardless of the module
        ' settings.
        _view.uiRemAnalogInputsGroup.Visible = If(rtdFunctionDisabled = False, False, enableRTD)

    End Sub

    Public Shared Sub SetAnalog(led As SummaryLEDAndLabel, modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, viewNamesuffix As String, app As IApplication)
        BaseSummaryController.SetLED(led, _ANALOGINPUTVIEWNAME, viewNamesuffix, "Mode", "", app, BaseSummaryController.CheckingType.NoCheck)
        BaseSummaryController.SetModeLabel(modeLabel, toolTipControl, _ANALOGINPUTVIEWNAME, viewNamesuffix, "Mode", app, AddressOf GetAnalogModeShortDesciption)
    End Sub

    Private Shared Function GetAnalogModeShortDesciption(ByVal settingValue As String) As String

        ' Code 0 shows a tilde rather than text, and unknown codes show **ERROR** instead of
        ' throwing.
        Select Case settingValue
            Case "0" 'Off
                Return "~"
            Case "1" 'Over
                Return MLString.ml_string(4418, "Over")
            Case "2" 'Under
                Return MLString.ml_string(4419, "Under")
            Case Else
                Return "**ERROR**"
        End Select

    End Function

End Class
