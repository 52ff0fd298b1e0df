Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Drives the general summary screen: the setting group LEDs, read from the settings group
''' selection settings.
''' </summary>
Public Class GeneralSummaryController
    Inherits BaseSummaryController

    Private _view As GeneralSummary

    Public Const SGVIEWNAME As String = "SettingsGroupView"
    Public Const SGMODENAME As String = "Mode"
    Public Const SGMONITORNAME As String = "SG#Monitor"
    Public Const SGSWITCHTIMENAME As String = "SG#SwitchTime"
    Public Const SGSWITCHTHRESHOLDNAME As String = "SG#SwitchThreshold"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = DirectCast(Me.View, GeneralSummary)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Group 0 has no selection settings; groups 1 to 3 have an LED each.
    ''' </summary>
    Protected Overrides Sub SetLEDS()
        With _view
            SetSGCSummaryState(1, .uiSettingGroup1LED, .uiGroup1Text, .uiGroup1Monitor, .uiToolTip, App)
            SetSGCSummaryState(2, .uiSettingGroup2LED, .uiGroup2Text, .uiGroup2Monitor, .uiToolTip, App)
            SetSGCSummaryState(3, .uiSettingGroup3LED, .uiGroup3Text, .uiGroup3Monitor, .uiToolTip, App)
        End With
    End Sub

    ''' <summary>
    ''' Sets one settings group's LED, type label and monitor label. Mode "0" shows Good and any
    ''' other mode TestMode. Monitor 0 is Manual, monitors 1-4 and 9 are always Dynamic, and any
    ''' other monitor depends on the switch time and threshold.
    ''' </summary>
    Public Shared Sub SetSGCSummaryState(ByVal groupNumber As Integer, ByVal led As SummaryLEDAndLabel, ByVal typeLabel As BaslerResizingLabel, _
        ByVal monitorLabel As BaslerResizingLabel, ByVal toolTipControl As ToolTip, ByVal app As IApplication)

        led.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Off
        typeLabel.Text = ""
        monitorLabel.Text = ""
        toolTipControl.SetToolTip(typeLabel, "")
        toolTipControl.SetToolTip(monitorLabel, "")

        Dim mode As String = app.GetSettingValue(app.GetScreenObject(SGVIEWNAME, SGMODENAME, "").SettingName)
        ' "#" is the group number: group 2 reads "SG2Monitor".
        Dim monitorObject = app.GetScreenObject(SGVIEWNAME, SGMONITORNAME.Replace("#", groupNumber.ToString()), "")
        Dim monitorItem As Integer = CInt(app.GetSettingValue(monitorObject.SettingName))
        Dim goodOrTest = If(mode = "0", SummaryLEDState.SummaryLEDStates.Good, SummaryLEDState.SummaryLEDStates.TestMode)

        If monitorItem = 0 Then
            If mode <> "0" Then
                led.SummaryLEDState = SummaryLEDState.SummaryLEDStates.TestMode
                typeLabel.Text = "Manual"
            End If
            Exit Sub
        End If

        If Not {1, 2, 3, 4, 9}.Contains(monitorItem) Then
            Dim threshold = app.GetSettingValue(app.GetScreenObject(SGVIEWNAME, SGSWITCHTHRESHOLDNAME.Replace("#", groupNumber.ToString()), "").SettingName)
            Dim time = app.GetSettingValue(app.GetScreenObject(SGVIEWNAME, SGSWITCHTIMENAME.Replace("#", groupNumber.ToString()), "").SettingName)
            ' No time and no threshold: no labels, and Disabled only when mode is not "0".
            If time = "0" AndAlso threshold = "0" Then
                If mode <> "0" Then led.SummaryLEDState = SummaryLEDState.SummaryLEDStates.Disabled
                Exit Sub
            End If
            ' A time with no threshold is Cold Load Pickup.
            If threshold = "0" Then
                led.SummaryLEDState = goodOrTest
                typeLabel.Text = "CLP"
                toolTipControl.SetToolTip(typeLabel, "Cold Load Pickup")
                monitorLabel.Text = GetSGShortDesciption(monitorItem)
                toolTipControl.SetToolTip(monitorLabel, app.GetComboProgramString(monitorObject, False))
                Exit Sub
            End If
        End If

        led.SummaryLEDState = goodOrTest
        typeLabel.Text = "Dynamic"
        monitorLabel.Text = GetSGShortDesciption(monitorItem)
        toolTipControl.SetToolTip(monitorLabel, app.GetComboProgramString(monitorObject, False))
    End Sub

    ''' <summary>
    ''' Numbers outside 1-9 give "**ERROR**".
    ''' </summary>
    Private Shared Function GetSGShortDesciption(ByVal monitorItem As Integer) As String
        Select Case monitorItem
            Case 1 To 4
                Return "79" & monitorItem.ToString()
            Case 5
                Return "IG"
            Case 6
                Return "IP"
            Case 7
                Return "IN"
            Case 8
                Return "IQ"
            Case 9
                Return "60FL"
            Case Else
                Return "**ERROR**"
        End Select
    End Function

End Class
