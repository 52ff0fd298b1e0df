' Shows the fast overvoltage and fast undervoltage controls only in diagnostics mode or when the
' active settings' application option is "Z", rechecking this on every controls update.
Imports Basler.IXSATRO.MainLibrary

Public Class PviGridMonitorController
    Inherits AppController

    Private Sub PviGridMonitorController_ControlsUpdated() Handles MyBase.ControlsUpdated

        Dim SeperateUnderAndOverVolt As Boolean = Pcs250.DiagnosticsMode OrElse _
                    (App.ApplicationOption(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveSettings) = "Z")

        Me.View.ControlTable("FastOvervolt").Visible = SeperateUnderAndOverVolt
        Me.View.ControlTable("FastUndervolt").Visible = SeperateUnderAndOverVolt

    End Sub


End Class
