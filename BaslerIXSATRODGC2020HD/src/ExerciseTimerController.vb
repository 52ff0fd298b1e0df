Imports Basler.IXSATRO.MainLibrary

Public Class ExerciseTimerController
    Inherits AppController

    ''' <summary>
    ''' This is the union of every mode list. Disabling it first means controls enabled for a
    ''' previously selected mode never stay enabled after a switch.
    ''' </summary>
    Private ReadOnly _allControls() As String = {"RunWithLoad", _
                                                 "StartHours", _
                                                 "StartMinutes", _
                                                 "PeriodHours", _
                                                 "PeriodMinutes", _
                                                 "StartDayOfWeek", _
                                                 "StartDayOfMonth", _
                                                 "WeekOfMonth"}

    Private ReadOnly _dailyControls() As String = {"RunWithLoad", _
                                 "StartHours", _
                                 "StartMinutes", _
                                 "PeriodHours", _
                                 "PeriodMinutes"}

    Private ReadOnly _weeklyControls() As String = {"RunWithLoad", _
                                 "StartHours", _
                                 "StartMinutes", _
                                 "PeriodHours", _
                                 "PeriodMinutes", _
                                 "StartDayOfWeek"}

    Private ReadOnly _monthlyControls() As String = {"RunWithLoad", _
                                 "StartHours", _
                                 "StartMinutes", _
                                 "PeriodHours", _
                                 "PeriodMinutes", _
                                 "StartDayOfMonth"}

    Private ReadOnly _weekdayOfMonthControls() As String = {"RunWithLoad", _
                                 "StartHours", _
                                 "StartMinutes", _
                                 "PeriodHours", _
                                 "PeriodMinutes", _
                                 "StartDayOfWeek", _
                                 "WeekOfMonth"}

    ''' <summary>
    ''' The order must match the item indexes of the Mode selector, because CheckMode casts the
    ''' selected index straight to this enum: index 0 is Disable and index 2 is Weekly.
    ''' </summary>
    Private Enum GenExerciserMode
        Disable
        Daily
        Weekly
        Monthly
        WeekdayOfMonth
    End Enum


    Public Sub New()
        MyBase.New()

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.ExerciseTimer)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    Private Sub ExerciseTimerController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("Mode", AddressOf CheckMode)
    End Sub

    Private Sub CheckMode()
        ' For example, index 4 becomes WeekdayOfMonth, which enables the seven controls in
        ' _weekdayOfMonthControls, every schedule control except StartDayOfMonth.
        Dim mode As GenExerciserMode = GetSelectedIndex("Mode")
        SetEnabled(_allControls, False)
        Select Case mode
            Case GenExerciserMode.Daily
                SetEnabled(_dailyControls, True)
            Case GenExerciserMode.Weekly
                SetEnabled(_weeklyControls, True)
            Case GenExerciserMode.Monthly
                SetEnabled(_monthlyControls, True)
            Case GenExerciserMode.WeekdayOfMonth
                SetEnabled(_weekdayOfMonthControls, True)

        End Select


    End Sub

End Class
