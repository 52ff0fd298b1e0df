' Marks the mains meter as disabled when a real-time setting is zero, and shows the localized
' disabled message.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Imports System.Resources

Public Class MeterMainsController
    Inherits AppMeterController

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The setting stored under key "65561" is converted to an integer, and a value of 0 means
        ' the function is disabled.
        Return CInt(MyBase.App.GetRTSettingValueByKey("65561")) = 0
    End Function
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg As String = MLString.ml_string(5278, "This function is disabled.")
        Me.View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub
End Class
