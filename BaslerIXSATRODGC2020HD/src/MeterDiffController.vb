' Shows the differential metering view only when the device style permits the differential
' function; otherwise it shows a message saying the function is disabled by style.
' FunctionDisabledCheck makes the decision and DisplayFunctionDisabledMessage shows the message.
Imports System.Windows.Forms

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities.BinaryUtils


Public Class MeterDiffController
    Inherits AppMeterController

    Sub New()
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Dim coll As Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum
        coll = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings
        ' Offline, the style check uses the file settings instead of the runtime settings.
        If Not App.IsConnected Then coll = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.FileSettings
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.DiffFunctionName, "", coll)
    End Function

End Class
