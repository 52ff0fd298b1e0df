' Adds a rule that, each time it runs, enables the demand start/stop settings only when load
' sharing is on in the working settings, and disables all four of them otherwise.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class DemandStartStopController
    Inherits AppController

#Region " Members "

#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub ExerciserControllerr_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddRule("Enable", AddressOf SetEnabledState)
    End Sub

#End Region

#Region " Control Updating "
    ''' <summary>
    ''' Enables or disables the demand start/stop settings depending on whether load sharing is enabled.
    ''' </summary>
    Private Sub SetEnabledState()
        If Dgc2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Working) Then
            SetEnabled("Enable", True)
            ' Start1, Start2 and Stop are tied to the Enable control's value through
            ' SetEnabledDependency, keyed on 0.
            SetEnabledDependency("Enable", 0, "Start1", "Start2", "Stop")
        Else
            SetEnabled({"Enable", "Start1", "Start2", "Stop"}, False)
        End If
    End Sub

#End Region

End Class
