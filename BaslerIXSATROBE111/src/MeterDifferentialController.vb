' Treats differential metering as disabled whenever FDApp reports the Differential function
' disabled by style for the requested settings type; all other behaviour comes from
' BaseMeterController.
Imports Basler.IXSATRO.MainLibrary

Public Class MeterDifferentialController
    Inherits MainLibrary.BaseMeterController

#Region " Public Methods "

#End Region

#Region " Protected Methods "

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return Me.FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Differential, "", dataType)
    End Function

#End Region

#Region " Private Methods "

#End Region

End Class
