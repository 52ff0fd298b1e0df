' Drives the frequency protection summary screen for eight 81 elements. SetupForm shows or hides
' the LED and mode label of elements 5 to 8 according to the active style. SetLEDS fills all eight
' through the shared Set81. Set81 passes the "_81View" screen name, the element number as suffix
' and the Mode and Pickup setting names to the shared SetLED and SetModeLabel helpers, together
' with a function that turns the Mode value into short text.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary.FunctionListEnum

Public Class FrequencyProtectionSummaryController
    Inherits BaseSummaryController
    Public Const _81VIEWNAME As String = "_81View"

    Private _view As FrequencyProtectionSummary

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' _view is assigned before MyBase.Initialize, so it is already set if the base
        ' initialization reaches SetupForm or SetLEDS, both of which use it.
        _view = DirectCast(View, FrequencyProtectionSummary)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetupForm()
        ' Only elements 5 to 8 depend on the style here; elements 1 to 4 keep their existing
        ' visibility. Each LED and its mode label are shown or hidden together.
        If FDApp.IsFunctionDisabledbyStyle(_81, "81-5", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) Then
            _view.ui81_5LED.Visible = False
            _view.ui81_5Mode.Visible = False
        Else
            _view.ui81_5LED.Visible = True
            _view.ui81_5Mode.Visible = True
        End If
        If FDApp.IsFunctionDisabledbyStyle(_81, "81-6", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) Then
            _view.ui81_6LED.Visible = False
            _view.ui81_6Mode.Visible = False
        Else
            _view.ui81_6LED.Visible = True
            _view.ui81_6Mode.Visible = True
        End If
        If FDApp.IsFunctionDisabledbyStyle(_81, "81-7", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) Then
            _view.ui81_7LED.Visible = False
            _view.ui81_7Mode.Visible = False
        Else
            _view.ui81_7LED.Visible = True
            _view.ui81_7Mode.Visible = True
        End If

        If FDApp.IsFunctionDisabledbyStyle(_81, "81-8", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) Then
            _view.ui81_8LED.Visible = False
            _view.ui81_8Mode.Visible = False
        Else
            _view.ui81_8LED.Visible = True
            _view.ui81_8Mode.Visible = True
        End If
    End Sub

    Protected Overrides Sub SetLEDS()
        Dim e As FrequencyProtectionSummary = _view
        ' One Try covers all eight calls. If one element throws, say element 3, the exception is
        ' logged and elements 4 to 8 are left unset for this pass. Hidden elements are still
        ' updated.
        Try
            Set81(e.ui81_1LED, e.ui81_1Mode, e.uiToolTip, "1", App)
            Set81(e.ui81_2LED, e.ui81_2Mode, e.uiToolTip, "2", App)
            Set81(e.ui81_3LED, e.ui81_3Mode, e.uiToolTip, "3", App)
            Set81(e.ui81_4LED, e.ui81_4Mode, e.uiToolTip, "4", App)
            Set81(e.ui81_5LED, e.ui81_5Mode, e.uiToolTip, "5", App)
            Set81(e.ui81_6LED, e.ui81_6Mode, e.uiToolTip, "6", App)
            Set81(e.ui81_7LED, e.ui81_7Mode, e.uiToolTip, "7", App)
            Set81(e.ui81_8LED, e.ui81_8Mode, e.uiToolTip, "8", App)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared and fed everything through parameters, so it touches no instance state; the suffix
    ''' "1" to "8" picks the element within "_81View".
    ''' </summary>
    Public Shared Sub Set81(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, ByVal viewNamesuffix As String, app As IApplication)
        SetLED(led, _81VIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
        SetModeLabel(modeLabel, toolTipControl, _81VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get81ModeShortDesciption)
    End Sub

    '[81 PROTECTION SHORT DESCRIPTION LABEL]
    Private Shared Function Get81ModeShortDesciption(ByVal settingValue As String) As String
        ' Turns an 81 Mode setting value into label text. The codes follow the _81Mode order in
        ' ElementAttributesHelper, from 0 (disabled, shown as "~") to 5 (negative ROC). Anything
        ' else, including an empty string, shows "**ERROR**".
        Dim retstring As String = "**ERROR**"
        Select Case settingValue
            Case "0"
                retstring = "~"
            Case "1"
                retstring = "Over"
            Case "2"
                retstring = "Under"
            Case "3"
                retstring = "ROC"
            Case "4"
                retstring = "Pos ROC"
            Case "5"
                retstring = "Neg ROC"
            Case Else
                retstring = "**ERROR**"
        End Select
        Return retstring
    End Function
End Class
