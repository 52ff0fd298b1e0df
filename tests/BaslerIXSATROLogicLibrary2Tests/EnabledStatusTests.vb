Imports Basler.IXSATRO.LogicLibrary2.DeviceData

''' <summary>The statuses a plug-in's logic rules give the device's logic points.</summary>
Public Class EnabledStatusTests

    ''' <summary>CCValue_Required leaves the status the PLC code CC range gave; other statuses replace it.</summary>
    <Fact>
    Public Sub CCValueRequired_KeepsTheStatusFromTheCCRange()
        Using device As New LogicTestDevice()
            Dim variables As DeviceLogicVariables = device.Controller.DeviceData.DeviceLogicVariables

            ' IN1's range is "0+": below it the point is out of range, at 1 it is enabled.
            variables.EnableAllLogicVariables(-1)
            variables("IN1").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.CCValue_Required)
            Assert.Equal(LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue, variables("IN1").EnabledStatus)

            variables.EnableAllLogicVariables(1)
            variables("IN1").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.CCValue_Required)
            Assert.Equal(LogicHelpers.EnabledStatusEnum.Enabled, variables("IN1").EnabledStatus)

            variables("IN1").SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Visible_Disabled)
            Assert.Equal(LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings, variables("IN1").EnabledStatus)
        End Using
    End Sub

End Class
