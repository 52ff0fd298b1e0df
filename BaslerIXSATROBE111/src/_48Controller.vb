' Reports the function as disabled exactly when the style rules disable _48 for the active
' settings; all else is inherited.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class _48Controller
    Inherits AppController

#Region "Methods"

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._48, "", SettingCollectionTypeEnum.Active)
    End Function

#End Region 'Methods

End Class
