Imports Basler.IXSATRO.MainLibrary

Public Class GenSeqController
    Inherits AppController

    ''' <summary>
    ''' Indexes of the sequencing Mode list.
    ''' </summary>
    Private Enum SequenceModes
        Disabled
        Enabled
    End Enum

#Region "Private Methods"

    Private Sub SetEnabledState()

        ' MaxGenStartTime, MaxGenStopTime and LastUnitShutdown depend on Mode relative to
        ' SequenceModes.Disabled.
        SetEnabledDependency(Not Dgc2020.LoadSharingEnabled(), "Mode", SequenceModes.Disabled, "MaxGenStartTime", "MaxGenStopTime", "LastUnitShutdown")
        ' Mode and SeqID can be edited only with load sharing enabled.
        SetEnabled(New String() {"Mode", "SeqID"}, Dgc2020.LoadSharingEnabled())

    End Sub

    Private Sub LoadShareController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' This runs again whenever Mode changes.
        AddRule("Mode", AddressOf SetEnabledState)
    End Sub

#End Region

End Class
