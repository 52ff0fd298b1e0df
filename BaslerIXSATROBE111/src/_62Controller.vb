Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class _62Controller
    Inherits BaseSettingsController

#Region "Enumerations"
    ''' <summary>
    ''' The values are compared as the mode selection's integer value through CInt; only Disabled
    ''' (0) and Latched (6) are referenced below.
    ''' </summary>
    Private Enum Mode
        Disabled = 0
        PickupDropout = 1
        OneShotNonRetrig = 2
        OneShotRetrig = 3
        Oscillator = 4
        IntergratingTimer = 5
        Latched = 6
    End Enum
#End Region

#Region "Construction and Initialization"
    Public Sub New()
        MyBase.New()

    End Sub

    Private Sub _43SetupController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("62_1TimerMode", AddressOf _62_1ModeChanged)
        AddRule("62_2TimerMode", AddressOf _62_2ModeChanged)
        AddRule("62_3TimerMode", AddressOf _62_3ModeChanged)
        AddRule("62_4TimerMode", AddressOf _62_4ModeChanged)
        AddRule("62_5TimerMode", AddressOf _62_5ModeChanged)
        AddRule("62_6TimerMode", AddressOf _62_6ModeChanged)
        AddRule("62_7TimerMode", AddressOf _62_7ModeChanged)
        AddRule("62_8TimerMode", AddressOf _62_8ModeChanged)
    End Sub
#End Region

#Region "Control Functions"
    ''' <summary>
    ''' Timer1 is tied to the single value 0. Timer2 is tied to the string set {"0", "6"}, so
    ''' Latched is treated like Disabled for Timer2 but not for Timer1.
    ''' </summary>
    Private Sub _62_1ModeChanged()
        SetEnabledDependency("62_1TimerMode", CInt(Mode.Disabled), "62_1TimerTimer1")
        SetEnabledDependency("62_1TimerMode", {CInt(Mode.Disabled).ToString, CInt(Mode.Latched).ToString}, "62_1TimerTimer2")
    End Sub

    ''' <summary>
    ''' Same pairing as timer 1, applied to timer 2's controls.
    ''' </summary>
    Private Sub _62_2ModeChanged()
        SetEnabledDependency("62_2TimerMode", CInt(Mode.Disabled), "62_2TimerTimer1")
        SetEnabledDependency("62_2TimerMode", {CInt(Mode.Disabled).ToString, CInt(Mode.Latched).ToString}, "62_2TimerTimer2")
    End Sub

    ''' <summary>
    ''' Same pairing as timer 1, for timer 3.
    ''' </summary>
    Private Sub _62_3ModeChanged()
        SetEnabledDependency("62_3TimerMode", CInt(Mode.Disabled), "62_3TimerTimer1")
        SetEnabledDependency("62_3TimerMode", {CInt(Mode.Disabled).ToString, CInt(Mode.Latched).ToString}, "62_3TimerTimer2")
    End Sub

    ''' <summary>
    ''' Same pairing as timer 1, for timer 4.
    ''' </summary>
    Private Sub _62_4ModeChanged()
        SetEnabledDependency("62_4TimerMode", CInt(Mode.Disabled), "62_4TimerTimer1")
        SetEnabledDependency("62_4TimerMode", {CInt(Mode.Disabled).ToString, CInt(Mode.Latched).ToString}, "62_4TimerTimer2")
    End Sub

    ''' <summary>
    ''' Same pairing as timer 1, for timer 5.
    ''' </summary>
    Private Sub _62_5ModeChanged()
        SetEnabledDependency("62_5TimerMode", CInt(Mode.Disabled), "62_5TimerTimer1")
        SetEnabledDependency("62_5TimerMode", {CInt(Mode.Disabled).ToString, CInt(Mode.Latched).ToString}, "62_5TimerTimer2")
    End Sub

    ''' <summary>
    ''' Same pairing as timer 1, for timer 6.
    ''' </summary>
    Private Sub _62_6ModeChanged()
        SetEnabledDependency("62_6TimerMode", CInt(Mode.Disabled), "62_6TimerTimer1")
        SetEnabledDependency("62_6TimerMode", {CInt(Mode.Disabled).ToString, CInt(Mode.Latched).ToString}, "62_6TimerTimer2")
    End Sub

    ''' <summary>
    ''' Same pairing as timer 1, for timer 7.
    ''' </summary>
    Private Sub _62_7ModeChanged()
        SetEnabledDependency("62_7TimerMode", CInt(Mode.Disabled), "62_7TimerTimer1")
        SetEnabledDependency("62_7TimerMode", {CInt(Mode.Disabled).ToString, CInt(Mode.Latched).ToString}, "62_7TimerTimer2")
    End Sub

    ''' <summary>
    ''' Same pairing as timer 1, for timer 8, the last registered rule.
    ''' </summary>
    Private Sub _62_8ModeChanged()
        SetEnabledDependency("62_8TimerMode", CInt(Mode.Disabled), "62_8TimerTimer1")
        SetEnabledDependency("62_8TimerMode", {CInt(Mode.Disabled).ToString, CInt(Mode.Latched).ToString}, "62_8TimerTimer2")
    End Sub

#End Region


End Class
