''' <summary>
''' Replaces the base meter controller's disabled-function handling for differential metering. The
''' disable check asks FDApp whether DiffMetering is disabled by style for the given settings type.
''' The message shown then depends on an application option.
''' </summary>
Public Class MeterDiffMStyleController
    Inherits MainLibrary.BaseMeterController

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim appOption As String
        ' Valid comms mean the live-data option decides the message, otherwise the offline option
        ' does.
        If Me.App.ServiceManager.IsValidComms Then
            appOption = Me.App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.LiveData)
        Else
            appOption = Me.App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Offline)
        End If

        ' Only option "M" gets the style-number message; any other value falls back to the base
        ' class message.
        If appOption = "M" Then
            Dim strMessage As String = "This metering view is currently disabled by the current style number."
            View.ShowFunctionDisabledMessage(strMessage, Me.App.ProgramData.DeviceName, True)
        Else
            ' Use default behavior
            MyBase.DisplayFunctionDisabledMessage()
        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck _
        (ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return Me.FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.DiffMetering, "", dataType)
    End Function
End Class
