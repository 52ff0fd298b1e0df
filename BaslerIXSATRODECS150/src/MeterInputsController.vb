Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
''' <summary>
''' Metering view for contact input states. It is blocked while the device runs on USB power only.
''' </summary>
Public Class MeterInputsController
    Inherits BaseMeterInputsGenController

    Private _idecs150 As IDECS_150 
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Set before MyBase.Initialize so the field is ready if the base calls
        ' FunctionDisabledCheck during initialization. CType throws InvalidCastException if app
        ' does not implement IDECS_150.
        _idecs150 = CType(app, IDECS_150)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
    ''' <summary>
    ''' Do any special formatting after auto generated controls have been added.
    ''' <para></para>
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub MeterInputsController_AutoGenControlsAdded()
        ' Control names are one-based and the bit index is zero-based. For example, inputNum 0
        ' fills "Input1" with InputBits(0). InputBits must hold at least NumInputs entries or the
        ' index throws.
        For inputNum As Integer = 0 To IoGenApp.NumInputs - 1
            SetActiveColorToRed(String.Format("Input{0}", inputNum + 1))
            CType(AutoGenView.ControlTable(String.Format("Input{0}", inputNum + 1)), BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.InputBits.ToArray()(inputNum)
        Next
    End Sub

    ''' <summary>
    ''' Set the description for an input. The description may be updated.
    ''' </summary>
    ''' <param name="inputNum">Zero based input number</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)
        SetDescription(String.Format("Input{0}", inputNum + 1), inputNum)
    End Sub

    ''' <summary>
    ''' Return true if function should be disabled (do not show View)
    ''' </summary>
    ''' <returns>True or False</returns>
    ''' <remarks>Override to decide under what condition(s) a function should be disabled (don't show View).
    ''' </remarks>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingCollectionTypeEnum) As Boolean
        ' dataType is ignored. Only USB power mode decides.
        Return _idecs150.DeviceInUsbPowerMode
    End Function

    ''' <summary>
    ''' When a View is disabled, this is the message that gets displayed. 
    ''' </summary>
    ''' <remarks>Override to set the message.</remarks>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim message As String = MLString.ml_string(7929, "This metering view is disabled due to the device in usb power only mode.")
        View.ShowFunctionDisabledMessage(message, "", False)
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As System.Collections.Generic.IList(Of String))
        ' Labels are added only when keys is a List(Of String). Any other IList is passed to the
        ' base unchanged.
        If TypeOf (keys) Is List(Of String) Then
            Dim appkeys As List(Of String) = CType(keys, List(Of String))
            appkeys.AddRange(AppCommonKeys.InputLabels)
        End If
        MyBase.RegisterAdditionalKeys(keys)
    End Sub
End Class
