' Marks the anti-islanding screen disabled when the active settings' application option is "U"
' outside diagnostics mode, and supplies the message, naming the device, that is shown in that
' case.
Imports Basler.IXSATRO.MainLibrary

Public Class PviAntiIslandController
    Inherits AppController


    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg As String = "This function is not available in UL mode."
        Me.View.ShowFunctionDisabledMessage(msg, Me.App.ProgramData.DeviceName, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return Me.App.ApplicationOption(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveSettings) = "U" AndAlso Pcs250.DiagnosticsMode = False
    End Function

End Class
