' Enables each remote module's address control, plus the CEM outputs or the LSM auxiliary input
' source, only when that module is enabled in the Working settings.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class RemoteSetupController
    Inherits AppController

    Public Sub New()
        MyBase.New()

    End Sub

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        ' Each rule is keyed to its module's control, so its enable method runs again when that
        ' selection changes.
        Me.AddRule("Aem", AddressOf SetAemEnabled)
        Me.AddRule("Cem", AddressOf SetCemEnabled)
        Me.AddRule("Lsm", AddressOf SetLsmEnabled)
    End Sub

    Private Sub SetAemEnabled()
        Me.SetEnabled("AemJ1939Addr", AEM.AemEnabled(SettingsCollection.SettingCollectionTypeEnum.Working))

    End Sub

    Private Sub SetCemEnabled()
        Me.SetEnabled(New String() {"CemJ1939Addr", "CemOutputs"}, _
            CEM.CemEnabled(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Sub

    Private Sub SetLsmEnabled()
        Me.SetEnabled(New String() {"LsmJ1939Addr", "LsmAuxInSrc"}, _
            Dgc2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Working))
    End Sub


End Class
