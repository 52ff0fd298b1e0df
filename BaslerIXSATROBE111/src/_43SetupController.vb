' Ties each of five mode selectors (_43Mode, _143Mode, _243Mode, _343Mode, _443Mode) to a rule
' that sets the enabled state of its own name, off and on labels through SetEnabledDependency,
' passing 0 for every selector; the rules are registered only once the base class raises
' AutoGenControlsAdded.
Option Explicit On
Option Strict On
Imports Basler.IXSATRO.MainLibrary

Public Class _43SetupController : Inherits BaseSettingsController

    Public Sub New()

        MyBase.New()

    End Sub

    Private Enum Mode
        Disabled = 0
        Enabled = 1
    End Enum


    Private Sub _43SetupController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddRule("_43Mode", AddressOf _43ModeChanged)
        AddRule("_143Mode", AddressOf _143ModeChanged)
        AddRule("_243Mode", AddressOf _243ModeChanged)
        AddRule("_343Mode", AddressOf _343ModeChanged)
        AddRule("_443Mode", AddressOf _443ModeChanged)
    End Sub

    Private Sub _43ModeChanged()
        ' Each handler follows the same pattern, so adding a selector needs a new AddRule line
        ' plus a handler naming its three labels.
        SetEnabledDependency("_43Mode", 0, New String() {"_43NameLabel", "_43OffLabel", "_43OnLabel"})
    End Sub

    Private Sub _143ModeChanged()
        SetEnabledDependency("_143Mode", 0, New String() {"_143NameLabel", "_143OffLabel", "_143OnLabel"})
    End Sub

    Private Sub _243ModeChanged()
        SetEnabledDependency("_243Mode", 0, New String() {"_243NameLabel", "_243OffLabel", "_243OnLabel"})
    End Sub

    Private Sub _343ModeChanged()
        SetEnabledDependency("_343Mode", 0, New String() {"_343NameLabel", "_343OffLabel", "_343OnLabel"})
    End Sub

    Private Sub _443ModeChanged()
        SetEnabledDependency("_443Mode", 0, New String() {"_443NameLabel", "_443OffLabel", "_443OnLabel"})
    End Sub

End Class
