' Blocks the curve controller reset screen and shows a localized notice when the edited settings'
' style disables the curve controller function.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class CustomCurveControllerReset
	Inherits ScreenLibrary.CustomCurveControllerReset
	
	Protected Overrides Sub DisplayFunctionDisabledMessage()
		View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
	End Sub
	
	Protected Overrides Function FunctionDisabledCheck() As Boolean
		' The check reads the edited settings, not the settings currently on the device.
		Return FDApp.IsFunctionDisabledByStyle(FunctionListEnum.CurveControllerFunction, "", SettingsCollection.SettingCollectionTypeEnum.Edited)
	End Function
	
	Private Shared Function GetDisabledByStyleMessage() As String
		Return MLString.ml_string(5195, "This function is disabled by the current style number.")
	End Function
	
End Class
