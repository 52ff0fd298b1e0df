' Shows setting group status on the general summary page: each of three groups gets an LED state,
' a type label, a monitor label and tooltips. SetLEDS hands each group's controls to the shared
' SetSGCSummaryState. That method clears everything, then reads the shared mode setting plus the
' group's monitor, switch time and switch threshold settings, whose names come from the #
' templates. GetSGShortDesciption turns the monitor value into its short label.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports System.Windows.Forms

Public Class GeneralSummaryController
    Inherits BaseSummaryController

    Private _view As GeneralSummary

    Public Const SGVIEWNAME As String = "SettingsGroupView"
    Public Const SGMODENAME As String = "Mode"
    Public Const SGMONITORNAME As String = "SG#Monitor"
    Public Const SGSWITCHTIMENAME As String = "SG#SwitchTime"
    Public Const SGSWITCHTHRESHOLDNAME As String = "SG#SwitchThreshold"

#Region "Initialization Code"

    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' View must already be a GeneralSummary when Initialize runs; DirectCast throws otherwise.
        _view = DirectCast(Me.View, GeneralSummary)

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

#End Region

#Region "Overrides"

    Protected Overrides Sub SetLEDS()

        With _view
            SetSGCSummaryState(1, .uiSettingGroup1LED, _view.uiGroup1Text, .uiGroup1Monitor, _view.uiToolTip, App)

            SetSGCSummaryState(2, .uiSettingGroup2LED, _view.uiGroup2Text, .uiGroup2Monitor, _view.uiToolTip, App)

            SetSGCSummaryState(3, .uiSettingGroup3LED, _view.uiGroup3Text, .uiGroup3Monitor, _view.uiToolTip, App)
        End With

    End Sub

#End Region

    Public Shared Sub SetSGCSummaryState(ByVal groupNumber As Integer, _
        ByVal led As Basler.IXSATRO.CustomControls.SummaryLEDAndLabel, ByVal typeLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel, _
        ByVal monitorLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel, ByVal toolTipControl As System.Windows.Forms.ToolTip, _
        ByVal app As Basler.IXSATRO.MainLibrary.IApplication)

        Dim theItem As ScreenObjectCollection.ScreenObjectItem
        Dim mode As String
        Dim monitorItem As Integer
        Dim switchThreshold As Integer
        Dim switchTime As Integer

        ' Starting from Off with empty labels and tooltips ensures an early exit leaves nothing
        ' from a previous call.
        led.SummaryLEDState = (SummaryLEDState.SummaryLEDStates.Off)
        typeLabel.Text = ""
        monitorLabel.Text = ""
        toolTipControl.SetToolTip(typeLabel, "")
        toolTipControl.SetToolTip(monitorLabel, "")

        theItem = app.GetScreenObject(SGVIEWNAME, SGMODENAME, "")

        mode = app.GetSettingValue(theItem.SettingName)

        ' The # is replaced by the group number, so group 2 reads SG2Monitor. From here on theItem
        ' is the monitor item, which the tooltips below describe.
        theItem = app.GetScreenObject(SGVIEWNAME, SGMONITORNAME.Replace("#", groupNumber.ToString()), "")

        ' CInt throws if the stored value is not numeric.
        monitorItem = CInt(app.GetSettingValue(theItem.SettingName))

        ' With monitor 0 and mode "0", the group stays Off and blank; with any other mode it shows
        ' TestMode and "Manual".
        If monitorItem = 0 Then

            If mode <> "0" Then
                led.SummaryLEDState = (SummaryLEDState.SummaryLEDStates.TestMode)
                typeLabel.Text = "Manual"
            End If
        Else

            ' Monitor values 1 to 4 and 9 always show "Dynamic". In every lit branch, mode "0"
            ' gives Good and any other mode gives TestMode.
            If monitorItem = 1 Or monitorItem = 2 Or monitorItem = 3 Or monitorItem = 4 Or monitorItem = 9 Then
                If mode = "0" Then
                    led.SummaryLEDState = (SummaryLEDState.SummaryLEDStates.Good)
                Else
                    led.SummaryLEDState = (SummaryLEDState.SummaryLEDStates.TestMode)
                End If
                typeLabel.Text = "Dynamic"
                monitorLabel.Text = GetSGShortDesciption(monitorItem)
                toolTipControl.SetToolTip(monitorLabel, app.GetComboProgramString(theItem, False))
            Else

                ' App resolves to the parameter app here, because Visual Basic names are
                ' case-insensitive.
                Dim threshItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(SGVIEWNAME, SGSWITCHTHRESHOLDNAME.Replace("#", groupNumber.ToString()), "")

                Dim timeItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(SGVIEWNAME, SGSWITCHTIMENAME.Replace("#", groupNumber.ToString()), "")

                ' When time and threshold are both exactly "0", the labels stay empty: the LED
                ' stays Off with mode "0" and shows Disabled otherwise.
                If app.GetSettingValue(timeItem.SettingName) = "0" AndAlso _
                    app.GetSettingValue(threshItem.SettingName) = "0" Then
                    If mode <> "0" Then
                        led.SummaryLEDState = (SummaryLEDState.SummaryLEDStates.Disabled)
                    End If
                    Exit Sub
                End If

                ' A zero threshold with a nonzero time is cold load pickup. For example, group 1
                ' with monitor 6, time "5", threshold "0" and mode "0" gives Good, "CLP" and "IP".
                If app.GetSettingValue(threshItem.SettingName) = "0" Then
                    If mode = "0" Then
                        led.SummaryLEDState = (SummaryLEDState.SummaryLEDStates.Good)
                    Else
                        led.SummaryLEDState = (SummaryLEDState.SummaryLEDStates.TestMode)
                    End If
                    typeLabel.Text = "CLP"
                    toolTipControl.SetToolTip(typeLabel, "Cold Load Pickup")
                    monitorLabel.Text = GetSGShortDesciption(monitorItem)
                    toolTipControl.SetToolTip(monitorLabel, app.GetComboProgramString(theItem, False))
                Else
                    If mode = "0" Then
                        led.SummaryLEDState = (SummaryLEDState.SummaryLEDStates.Good)
                    Else
                        led.SummaryLEDState = (SummaryLEDState.SummaryLEDStates.TestMode)
                    End If
                    typeLabel.Text = "Dynamic"
                    monitorLabel.Text = GetSGShortDesciption(monitorItem)
                    toolTipControl.SetToolTip(monitorLabel, app.GetComboProgramString(theItem, False))
                End If
            End If

        End If

    End Sub

    Private Shared Function GetSGShortDesciption(ByVal monitorItem As Integer) As String
        ' Values 5 to 8 reach this function only through the threshold branch; any value above 9
        ' or below 0 produces "**ERROR**".
        Dim rtVal As String = "**ERROR**"

        Select Case monitorItem
            Case 1
                rtVal = "791"
            Case 2
                rtVal = "792"
            Case 3
                rtVal = "793"
            Case 4
                rtVal = "794"
            Case 5
                rtVal = "IG"
            Case 6
                rtVal = "IP"
            Case 7
                rtVal = "IN"
            Case 8
                rtVal = "IQ"
            Case 9
                rtVal = "60FL"
            Case Else
                rtVal = "**ERROR**"
        End Select

        Return rtVal

    End Function

End Class
