''' <summary>
''' Parameter screen controller for the PSS that adds only the style-number lockout, reporting the
''' screen disabled when the PSS function is turned off by style and showing the matching message.
''' </summary>
Public Class PSSParaController
    Inherits AppController
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Fn38_PSS_Enable, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.NotSet)
    End Function
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg As String = MLString.ml_string(7926, "This function is disabled by the current style number.")
        View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub
End Class
