' Whenever a control whose name ends in "TimeOfDayPeriod" changes selection, its sibling mode,
' start and stop controls are enabled or disabled to suit the chosen period. Sibling names are
' built from the period control's name prefix.
Imports Basler.IXSATRO.MainLibrary

Public Class TimeOfDayController
    Inherits BaseSettingsController

    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As System.EventArgs)

        Dim ctl As Control = CType(sender, Control)

        If ctl.Name.EndsWith("TimeOfDayPeriod") Then
            ' The prefix is always the first three characters, e.g. "T01TimeOfDayPeriod" gives
            ' "T01StartHour" and "T01StopMinute".
            Dim name As String = ctl.Name.Substring(0, 3)
            TimeOfDayPeriodChanged(name & "TimeOfDayPeriod", name & "TimeOfDayMode", name & "StartDayOfMonth", name & "StartDayOfWeek", name & "StartHour", name & "StartMinute", name & "StopDayOfMonth", name & "StopDayOfWeek", name & "StopHour", name & "StopMinute")

        End If

    End Sub
    Private Sub TimeOfDayPeriodChanged(ByVal timeofDayPeriodCtl As String, ByVal timeOfDayModeCtl As String, ByVal startDayOfMonthCtl As String, ByVal startDayOfWeekCtl As String, ByVal startHourCtl As String, ByVal startMinuteCtl As String, ByVal stopDayOfMonthCtl As String, ByVal stopDayOfWeekCtl As String, ByVal stopHourCtl As String, ByVal stopMinuteCtl As String)

        ' The selected index is cast straight to the enum, so the list order must match Disabled,
        ' Monthly, Weekly, Daily; index 2 means Weekly.
        Dim todPeriod As TimeOfDayPeriod = CType(GetSelectedIndex(timeofDayPeriodCtl), TimeOfDayPeriod)

        SetEnabled(timeOfDayModeCtl, todPeriod <> TimeOfDayPeriod.Disabled)

        TimeOfDayPeriodChanged(todPeriod, startDayOfMonthCtl, startDayOfWeekCtl, startHourCtl, startMinuteCtl)
        TimeOfDayPeriodChanged(todPeriod, stopDayOfMonthCtl, stopDayOfWeekCtl, stopHourCtl, stopMinuteCtl)

    End Sub
    ''' <summary>
    ''' Hour and minute stay enabled for any period but Disabled, day of week only for Weekly, day
    ''' of month only for Monthly; Daily leaves both day controls disabled.
    ''' </summary>
    Private Sub TimeOfDayPeriodChanged(ByVal todPeriod As TimeOfDayPeriod, ByVal dayOfMonthCtl As String, ByVal dayOfWeekCtl As String, ByVal hourCtl As String, ByVal minuteCtl As String)


        SetEnabled(minuteCtl, todPeriod <> TimeOfDayPeriod.Disabled)

        SetEnabled(hourCtl, todPeriod <> TimeOfDayPeriod.Disabled)

        SetEnabled(dayOfWeekCtl, todPeriod = TimeOfDayPeriod.Weekly)

        SetEnabled(dayOfMonthCtl, todPeriod = TimeOfDayPeriod.Monthly)

    End Sub
    Private Enum TimeOfDayPeriod
        Disabled = 0
        Monthly = 1
        Weekly = 2
        Daily = 3
    End Enum

End Class
