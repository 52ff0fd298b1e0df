' AppController subclass whose disabled check returns FDApp's style-based answer for the
' _66_Motor_Starts_Deadtime function.
Imports Basler.IXSATRO
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class _66Controller
    Inherits AppController

	Protected Overrides Function FunctionDisabledCheck() As Boolean
		Return Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._66_Motor_Starts_Deadtime)
	End Function

End Class
