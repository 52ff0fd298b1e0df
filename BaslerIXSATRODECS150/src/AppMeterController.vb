' Base controller for metering views that casts the application to IDECS_150 during Initialize,
' adds three fixed keys to the registered key list, and disables the view while the device is in
' USB power only mode, showing a localized message instead.
Imports System.Collections.Generic
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public MustInherit Class AppMeterController
    Inherits BaseMeterController

    Private _idecs150 As IDECS_150

    Friend ReadOnly Property IDECS150() As IDECS_150
        Get
            Return _idecs150
        End Get
    End Property

    Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal viewName As String, ByVal controllerName As String)
        _idecs150 = CType(app, IDECS_150)
        MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As IList(Of String))
        ' Appended before the base class adds its own keys.
        keys.Add("600230000")
        keys.Add("500000001")
        keys.Add("600390000")
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' The data type is ignored; the result depends solely on the device's power mode.
        Return _idecs150.DeviceInUsbPowerMode()
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim disabledMessage As String = MLString.ml_string(7929, "This metering view is disabled due to the device in usb power only mode.")
        View.ShowFunctionDisabledMessage(disabledMessage, "", False)
    End Sub
End Class
