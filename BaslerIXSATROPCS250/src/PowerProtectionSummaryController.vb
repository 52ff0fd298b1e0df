' Drives the power protection summary screen covering the 32-1 and 32-2 elements and the 40Q and
' 40Z LEDs. SetupForm shows each control according to whether the active style enables its
' function, and hides the whole power group when none is enabled. SetLEDS then fills the two 32
' elements through the shared Set32. Set32 hands the "_32View" screen name, the element suffix and
' the Mode and Pickup setting names to the shared SetLED and SetModeLabel helpers.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary.FunctionListEnum
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class PowerProtectionSummaryController
    Inherits BaseSummaryController
    Private _view As PowerProtectionSummary

    Public Const _32VIEWNAME As String = "_32View"
    Public Const _32DIRECTIONNAME As String = "Direction"
    Public Const _40QVIEWNAME As String = "_40QView"
    Public Const _40ZVIEWNAME As String = "_40ZView"
    Public Const _40ZMHO1PICKUP As String = "Circle1VoltPickup"
    Public Const _40ZMHO2PICKUP As String = "Circle2VoltPickup"

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' Set before MyBase.Initialize, so _view is ready if the base initialization calls the
        ' overrides.
        _view = DirectCast(View, PowerProtectionSummary)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetupForm()
        With _view
            ' Made visible first on every call, so a group hidden by an earlier pass comes back as
            ' soon as one element is enabled.
            .uiPowerGroup.Visible = True
            ' Set by each element the style enables. The LEDs' Visible cannot be read back for the
            ' check: it stays False until the screen is shown.
            Dim anyShown As Boolean = False

            If FDApp.IsFunctionDisabledbyStyle(_32, "32-1", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) Then
                .ui32_1LED.Visible = False
                .ui32_1Mode.Visible = False
            Else
                .ui32_1LED.Visible = True
                .ui32_1Mode.Visible = True
                anyShown = True
            End If
            If FDApp.IsFunctionDisabledbyStyle(_32, "32-2", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) Then
                .ui32_2LED.Visible = False
                .ui32_2Mode.Visible = False
            Else
                .ui32_2LED.Visible = True
                .ui32_2Mode.Visible = True
                anyShown = True
            End If

            ' 40Q and 40Z are checked with an empty element name and have only an LED, with no
            ' mode label.
            If FDApp.IsFunctionDisabledbyStyle(_40Q, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) Then
                .ui40QLED.Visible = False
            Else
                .ui40QLED.Visible = True
                anyShown = True
            End If

            If FDApp.IsFunctionDisabledbyStyle(_40Z, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) Then
                .ui40ZLED.Visible = False
            Else
                .ui40ZLED.Visible = True
                anyShown = True
            End If

            ' The group is hidden only when 32-1, 32-2, 40Q and 40Z are all disabled.
            If Not anyShown Then
                .uiPowerGroup.Visible = False
            End If
        End With
    End Sub

    Protected Overrides Sub SetLEDS()
        'Power LEDs and labels
        Dim e As PowerProtectionSummary = _view
        ' Only the 32 elements are filled here; within this class the 40Q and 40Z LEDs only have
        ' their visibility set. An exception in 32-1 skips 32-2 and is logged.
        Try
            Set32(e.ui32_1LED, e.ui32_1Mode, e.uiToolTip, "1", App)
            Set32(e.ui32_2LED, e.ui32_2Mode, e.uiToolTip, "2", App)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared and parameter-driven like Set81; the suffix "1" or "2" selects the element within
    ''' "_32View".
    ''' </summary>
    Public Shared Sub Set32(ByVal led As SummaryLEDAndLabel, ByVal modeLabel As BaslerResizingLabel, toolTipControl As ToolTip, ByVal viewNamesuffix As String, app As IApplication)
        SetLED(led, _32VIEWNAME, viewNamesuffix, "Mode", "Pickup", app)
        SetModeLabel(modeLabel, toolTipControl, _32VIEWNAME, viewNamesuffix, "Mode", app, AddressOf Get32ModeShortDesciption)
    End Sub

    '[32 PROTECTION SHORT DESCRIPTION LABEL]
    '/*POWER PROTECTION SHORT DESCRIPTIONS*/
    Private Shared Function Get32ModeShortDesciption(ByVal settingValue As String) As String
        ' Turns a 32 Mode value into label text: 0 shows "~", 1 to 3 give "1 of 3" to "3 of 3", 4
        ' gives "Total", and any other value shows "**ERROR**".
        Dim retstring As String
        Select Case settingValue
            Case "0"
                retstring = "~"
            Case "1"
                retstring = "1 of 3"
            Case "2"
                retstring = "2 of 3"
            Case "3"
                retstring = "3 of 3"
            Case "4"
                retstring = "Total"
            Case Else
                retstring = "**ERROR**"
        End Select
        Return retstring
    End Function

    Private Shared Function Get32DirectionShortDesciption(ByVal settingValue As String) As String
        Dim retstring As String
        Select Case settingValue
            Case "0"
                retstring = "FOR"
            Case "1"
                retstring = "REV"
            Case Else
                retstring = "**ERROR**"
        End Select
        Return retstring
    End Function
End Class
