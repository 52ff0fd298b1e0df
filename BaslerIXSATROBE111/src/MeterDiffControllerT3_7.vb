' Differential meter screen that is enabled only for CC values from 3 through 7.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterDiffControllerT3_7
    Inherits BaseMeterController
#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Function Disabled"
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' Outside 3 to 7 the result is always True and the screen is disabled, so a value of 8
        ' disables it. Inside that range, the differential function's style check decides.
        Return If(App.ActiveCCData(dataType).CCValue >= 3 AndAlso App.ActiveCCData(dataType).CCValue <= 7, FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.DIFFERENTIAL_87, , dataType), True)
    End Function
#End Region
End Class
