' Shows a summary of eight frequency protection elements, each with an LED and a mode label.
' SetupForm hides elements 5 to 8 when the style disables them, and SetLEDS fills every element
' through Set81. Set81 passes "_81View" and the element number to the shared SetLED and
' SetModeLabel helpers, and Get81ModeShortDesciption supplies the mode text.
Imports Basler.IXSATRO.MainLibrary

Public Class FrequencyProtectionSummaryController
    Inherits BaseSummaryController
    Public Const _81VIEWNAME As String = "_81View"
    Private _view As FrequencyProtectionSummary

    Protected Overloads Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The typed view is stored before the base initialization runs, so SetLEDS and SetupForm
        ' can use its named controls through _view.
        _view = CType(View, FrequencyProtectionSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetLEDS()

        ' One Try covers all eight calls, so an exception is logged and the elements after the
        ' failing one are left unset.
        Try
            With _view
            
                'Set 81 LEDS
                Set81(.ui81_1LED, .ui81_1Mode, .uiToolTip, "1", App)
                Set81(.ui81_2LED, .ui81_2Mode, .uiToolTip, "2", App)
                Set81(.ui81_3LED, .ui81_3Mode, .uiToolTip, "3", App)
                Set81(.ui81_4LED, .ui81_4Mode, .uiToolTip, "4", App)
                Set81(.ui81_5LED, .ui81_5Mode, .uiToolTip, "5", App)
                Set81(.ui81_6LED, .ui81_6Mode, .uiToolTip, "6", App)
                Set81(.ui81_7LED, .ui81_7Mode, .uiToolTip, "7", App)
                Set81(.ui81_8LED, .ui81_8Mode, .uiToolTip, "8", App)

            End With

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub
    Protected Overrides Sub SetupForm()
        ' Starts False and is ORed with each element's visibility below, so the second mode column
        ' label shows if any of 81-5 to 81-8 shows. With only 81-6 enabled it ends True, and with
        ' none enabled it stays False.
        Dim show81ModeColumn As Boolean = False
        Dim showSetting As Boolean

        'Hide or show 81_5 - 81_8
        showSetting = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FrequencyProtection, "81-5")
        show81ModeColumn = showSetting Or show81ModeColumn
        _view.ui81_5LED.Visible = showSetting
        _view.ui81_5Mode.Visible = showSetting
        showSetting = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FrequencyProtection, "81-6")
        show81ModeColumn = showSetting Or show81ModeColumn
        _view.ui81_6LED.Visible = showSetting
        _view.ui81_6Mode.Visible = showSetting
        showSetting = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FrequencyProtection, "81-7")
        show81ModeColumn = showSetting Or show81ModeColumn
        _view.ui81_7LED.Visible = showSetting
        _view.ui81_7Mode.Visible = showSetting
        showSetting = Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FrequencyProtection, "81-8")
        show81ModeColumn = showSetting Or show81ModeColumn
        _view.ui81_8LED.Visible = showSetting
        _view.ui81_8Mode.Visible = showSetting

        _view.ui81Mode2Label.Visible = show81ModeColumn
    End Sub

    ''' <summary>
    ''' SetLEDS passes the element number as text ("1" to "8") in viewNamesuffix. The LED is set
    ''' from the "Mode" and "Pickup" settings with AnyCheck, and the label from "Mode" only.
    ''' </summary>
    Public Shared Sub Set81(ByVal led As CustomControls.SummaryLEDAndLabel, ByVal modeLabel As CustomControls.BaslerResizingLabel, ByVal toolTipControl As ToolTip,
                            ByVal viewNamesuffix As String, ByVal app As IApplication)
        SetLED(led, _81VIEWNAME, viewNamesuffix, "Mode", "Pickup", app, CheckingType.AnyCheck)
        SetModeLabel(modeLabel, toolTipControl, _81VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get81ModeShortDesciption)
    End Sub

    ''' <summary>
    ''' "0" gives "~", and "1" to "5" give localized texts with the shown English as fallback. Any
    ''' other value, including non-numeric text, gives "**ERROR**".
    ''' </summary>
    Private Shared Function Get81ModeShortDesciption(ByVal settingValue As String) As String
        Dim shortDesc As String = "**ERROR**"
        Select Case settingValue
            Case "0"
                shortDesc = "~"
            Case "1"
                shortDesc = MLString.ml_string(4418, "Over")
            Case "2"
                shortDesc = MLString.ml_string(4419, "Under")
            Case "3"
                shortDesc = MLString.ml_string(4420, "ROC")
            Case "4"
                shortDesc = MLString.ml_string(4421, "Pos ROC")
            Case "5"
                shortDesc = MLString.ml_string(4422, "Neg ROC")
            Case Else
                shortDesc = "**ERROR**"
        End Select
        Return shortDesc
    End Function
End Class
