Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

Public Class _62Controller
    Inherits BaseSettingsController

    ''' <summary>
    ''' Member values are compared with the mode's selected index in the rules below, so
    ''' renumbering a member changes which mode a rule matches.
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

    ''' <summary>
    ''' Bound through Handles MyBase.AutoGenControlsAdded, so the rules are registered only after
    ''' the base raises that event, whatever this method's own name says.
    ''' </summary>
    Private Sub _43SetupController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        ' The key passed to AddRule must match the mode control's name exactly, and each key is
        ' paired with the handler for the same element, e.g. "62_3TimerMode" goes with
        ' _62_3ModeChanged.
        AddRule("62_1TimerMode", AddressOf _62_1ModeChanged)
        AddRule("62_2TimerMode", AddressOf _62_2ModeChanged)
        AddRule("62_3TimerMode", AddressOf _62_3ModeChanged)
        AddRule("62_4TimerMode", AddressOf _62_4ModeChanged)
        AddRule("62_5TimerMode", AddressOf _62_5ModeChanged)
        AddRule("62_6TimerMode", AddressOf _62_6ModeChanged)
        AddRule("62_7TimerMode", AddressOf _62_7ModeChanged)
        AddRule("62_8TimerMode", AddressOf _62_8ModeChanged)

    End Sub

    ''' <summary>
    ''' Timer1 depends only on the Disabled mode, passed as its value 0. Timer2 depends on both
    ''' Disabled and Latched, passed as their values (the mode's index as text). The same pair of
    ''' rules repeats for elements 2 to 8.
    ''' </summary>
    Private Sub _62_1ModeChanged()
        ' CType(Mode.Disabled, Int32) yields 0, so this call uses the single integer value,
        ' whereas the next call passes text values.
        SetEnabledDependency("62_1TimerMode", CType(Mode.Disabled, Int32), "62_1TimerTimer1")
        ' The array comes out as {"0", "6"}, with Disabled being 0 and Latched being 6, so Timer2
        ' is tied to both of those selector values.
        SetEnabledDependency("62_1TimerMode", New String() {CInt(Mode.Disabled).ToString(), CInt(Mode.Latched).ToString()}, "62_1TimerTimer2")
    End Sub

    ''' <summary>
    ''' Same two rules as element 1; only the digit after "62_" changes, and all three names in a
    ''' call must share it.
    ''' </summary>
    Private Sub _62_2ModeChanged()
        SetEnabledDependency("62_2TimerMode", CType(Mode.Disabled, Int32), "62_2TimerTimer1")
        SetEnabledDependency("62_2TimerMode", New String() {CInt(Mode.Disabled).ToString(), CInt(Mode.Latched).ToString()}, "62_2TimerTimer2")
    End Sub

    Private Sub _62_3ModeChanged()
        SetEnabledDependency("62_3TimerMode", CType(Mode.Disabled, Int32), "62_3TimerTimer1")
        SetEnabledDependency("62_3TimerMode", New String() {CInt(Mode.Disabled).ToString(), CInt(Mode.Latched).ToString()}, "62_3TimerTimer2")
    End Sub

    Private Sub _62_4ModeChanged()
        SetEnabledDependency("62_4TimerMode", CType(Mode.Disabled, Int32), "62_4TimerTimer1")
        SetEnabledDependency("62_4TimerMode", New String() {CInt(Mode.Disabled).ToString(), CInt(Mode.Latched).ToString()}, "62_4TimerTimer2")
    End Sub

    Private Sub _62_5ModeChanged()
        SetEnabledDependency("62_5TimerMode", CType(Mode.Disabled, Int32), "62_5TimerTimer1")
        SetEnabledDependency("62_5TimerMode", New String() {CInt(Mode.Disabled).ToString(), CInt(Mode.Latched).ToString()}, "62_5TimerTimer2")
    End Sub

    Private Sub _62_6ModeChanged()
        SetEnabledDependency("62_6TimerMode", CType(Mode.Disabled, Int32), "62_6TimerTimer1")
        SetEnabledDependency("62_6TimerMode", New String() {CInt(Mode.Disabled).ToString(), CInt(Mode.Latched).ToString()}, "62_6TimerTimer2")
    End Sub

    Private Sub _62_7ModeChanged()
        SetEnabledDependency("62_7TimerMode", CType(Mode.Disabled, Int32), "62_7TimerTimer1")
        SetEnabledDependency("62_7TimerMode", New String() {CInt(Mode.Disabled).ToString(), CInt(Mode.Latched).ToString()}, "62_7TimerTimer2")
    End Sub

    ''' <summary>
    ''' The last element; a ninth element would need its own handler here and a matching AddRule
    ''' line above.
    ''' </summary>
    Private Sub _62_8ModeChanged()
        SetEnabledDependency("62_8TimerMode", CType(Mode.Disabled, Int32), "62_8TimerTimer1")
        SetEnabledDependency("62_8TimerMode", New String() {CInt(Mode.Disabled).ToString(), CInt(Mode.Latched).ToString()}, "62_8TimerTimer2")
    End Sub

End Class
