Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

''' <summary>
''' Metering view with a status LED and an alarm LED for each configurable element. It is blocked in
''' USB power only mode.
''' </summary>
Public Class MeterConfigElementsController
    Inherits BaseMeterConfigElementsController

    Private _plugin As IDECS_150

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _plugin = CType(app, IDECS_150)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Do any special formatting after auto generated controls have been added.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub MeterConfigElementsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Try
            ' Element numbers run from 1 here. Element i uses controls StatusElement{i} and
            ' AlarmElement{i}, and points CONFIGELEMENT{i}_OUTPUT and CONFIGELEMENT{i}_ALARM. The
            ' count follows ConfigurableElementLabels, so every label needs matching controls and
            ' points.
            For i As Integer = 1 To ConfigElement.ConfigurableElementLabels.Length
                ' Only the alarm LED gets the red active color. The status LED keeps its default
                ' scheme.
                SetActiveColorToRed(String.Format("AlarmElement{0}", i))

                CType(AutoGenView.ControlTable(String.Format("StatusElement{0}", i)), BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI(String.Format("CONFIGELEMENT{0}_OUTPUT", i))
                CType(AutoGenView.ControlTable(String.Format("AlarmElement{0}", i)), BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI(String.Format("CONFIGELEMENT{0}_ALARM", i))
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As System.Collections.Generic.IList(Of String))
        ' Labels are added only when keys is a List(Of String). Any other IList reaches the base
        ' unchanged.
        If TypeOf (keys) Is List(Of String) Then
            Dim appkeys As List(Of String) = CType(keys, List(Of String))
            appkeys.AddRange(AppCommonKeys.ConfigurableElementLabels)
        End If
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Protected Overrides Sub SetConfigurableElementDescription(ByVal elementNum As Integer)
        ' elementNum is zero-based. For example, elementNum 0 describes StatusElement1 and
        ' AlarmElement1, both from the SETTINGS collection.
        MyBase.SetDescription(String.Format("StatusElement{0}", elementNum + 1), elementNum, _plugin(SettingCollectionTypeEnum.SETTINGS))
        MyBase.SetDescription(String.Format("AlarmElement{0}", elementNum + 1), elementNum, _plugin(SettingCollectionTypeEnum.SETTINGS))
    End Sub


    ''' <summary>
    ''' Return true if function should be disabled (do not show View)
    ''' </summary>
    ''' <returns>True or False</returns>
    ''' <remarks>Override to decide under what condition(s) a function should be disabled (don't show View).
    ''' </remarks>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingCollectionTypeEnum) As Boolean
        ' dataType is ignored. Only USB power mode decides.
        Return _plugin.DeviceInUsbPowerMode
    End Function

    ''' <summary>
    ''' When a View is disabled, this is the message that gets displayed. 
    ''' </summary>
    ''' <remarks>Override to set the message.</remarks>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim message As String = MLString.ml_string(7929, "This metering view is disabled due to the device in usb power only mode.")
        View.ShowFunctionDisabledMessage(message, "", False)
    End Sub

End Class
