''' <summary>
''' Adapts the base 24 controller. Initialize stores the application as Domain before base
''' initialization, and InitializePrimaryConversions connects the base PrimaryVoltageConversion to
''' the uiITPickup, uiDTPickup1, uiDTPickup2 and uiAlarmThreshold controls. Function-disabled
''' handling is split across two overrides that share the _fdInfo field. FunctionDisabledCheck asks
''' the application with function list value 2 and an empty string, stores the result and reports
''' whether it is disabled. DisplayFunctionDisabledMessage passes that stored info back to the
''' application. So the check must run before the message, or the message call gets Nothing or stale
''' info.
''' </summary>
Public Class _24Controller
    Inherits ScreenLibrary._24Controller

#Region "Fields"

    Private _app As Domain
    Private _fdInfo As Domain.FunctionDisabledInfo

#End Region

#Region "Methods"

#Region "Init"

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _app = DirectCast(app, Domain)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub InitializePrimaryConversions()
        MyBase.AddSpecialAltDisplayUnit(_view.uiITPickup,
                                        AddressOf PrimaryVoltageConversion,
                                        ProgramData.SecondaryUnitFormat,
                                        ProgramData.PrimaryUnitFormat)

        MyBase.AddSpecialAltDisplayUnit(_view.uiDTPickup1,
                                        AddressOf PrimaryVoltageConversion,
                                        ProgramData.SecondaryUnitFormat,
                                        ProgramData.PrimaryUnitFormat)
        MyBase.AddSpecialAltDisplayUnit(_view.uiDTPickup2,
                                        AddressOf PrimaryVoltageConversion,
                                        ProgramData.SecondaryUnitFormat,
                                        ProgramData.PrimaryUnitFormat)
        MyBase.AddSpecialAltDisplayUnit(_view.uiAlarmThreshold,
                                        AddressOf PrimaryVoltageConversion,
                                        ProgramData.SecondaryUnitFormat,
                                        ProgramData.PrimaryUnitFormat)

    End Sub

#End Region

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        _fdInfo = _app.GetFunctionDisabledType(CType(2, MainLibrary.FunctionListEnum), "")
        Return _fdInfo.IsDisabled()
    End Function

#End Region


End Class
