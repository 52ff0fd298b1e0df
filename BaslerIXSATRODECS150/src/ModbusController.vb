''' <summary>
''' Modbus settings screen. Its availability follows the device style for the Modbus function.
''' </summary>
Public Class ModbusController
    Inherits MainLibrary.BaseSettingsController

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Disabling the function based on style name or if left blank checks for function device data.
    ''' This needs to be overriden and added for each individual products screen.
    ''' </summary>
    ''' <returns>true or false</returns>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' A True result makes the base class treat the Modbus screen as disabled for this
        ' device.
        Return Me.FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Modbus, "")
    End Function

End Class
