Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' CANbus ECU screen for this device. It is disabled by the same style number rule as
''' CanbusSettingsController, and the two checks must stay alike so both screens agree.
''' </summary>
Public Class AppCanbusEcuController
    Inherits CanbusEcuController

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' In this application, the EngineSensing setting in the style number determines whether this function is enabled.
    ''' </summary>
    ''' <returns>True if function is disabled</returns>
    ''' <remarks></remarks>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Dim retVal As Boolean = False

        ' The value is trimmed before comparing. Only "A" disables the function.
        If App.GetSettingValue("StyleNumber.EngineSensing").Trim = "A" Then
            retVal = True
        End If

        Return retVal
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg As String
        msg = MLString.ml_string(5196, "This function is disabled by the current style number.")
        View.ShowFunctionDisabledMessage(msg, "", True)
    End Sub

End Class
