' Shows status, alarm and pre-alarm LEDs for the remote inputs of one of four modules, Cem1 to
' Cem4, picked from the view name suffix in Initialize. Initialize stores the module and its
' function id. Key registration, the enabled check, LED bit binding and label lookup all switch on
' that stored module. When controls are added, the module's three bit lists are bound to the LEDs
' input by input and the alarm LEDs are turned red. On each update every LED description is set
' from the module's online input labels.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterRemoteInputsController
    Inherits AppMeterController


    Private _cemApp As ICEMex
    Private _cemModule As ICEMex.CemModules = ICEMex.CemModules.Unknown
    Private _function As FunctionListEnum

    Public Sub New()

    End Sub

    ''' <summary>
    ''' A suffix outside 1 to 4 leaves the module Unknown, so no module keys or bits are added
    ''' later, and _function keeps its default enum value.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _cemApp = CType(app, ICEMex)

        Select Case viewNameSuffix

            Case "1"
                _cemModule = ICEMex.CemModules.Cem1
                _function = FunctionListEnum.CEM1
            Case "2"
                _cemModule = ICEMex.CemModules.Cem2
                _function = FunctionListEnum.CEM2
            Case "3"
                _cemModule = ICEMex.CemModules.Cem3
                _function = FunctionListEnum.CEM3
            Case "4"
                _cemModule = ICEMex.CemModules.Cem4
                _function = FunctionListEnum.CEM4

        End Select

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)

    End Sub

    ''' <summary>
    ''' Checks the function id that Initialize picked from the suffix against the device style in
    ''' the online settings.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return FDApp.IsFunctionDisabledbyStyle(_function, "", SettingsCollection.SettingCollectionTypeEnum.Online)

    End Function

    ''' <summary>
    ''' Every control is hidden while the selected module is disabled in the online settings; the
    ''' base state applies only once the module is enabled.
    ''' </summary>
    Protected Overrides Function GetControlState(ByVal ctl As Windows.Forms.Control) As BaseMeterController.ControlStateEnum

        If Not _cemApp.CemEnabled(_cemModule, SettingsCollection.SettingCollectionTypeEnum.Online) Then
            Return BaseMeterController.ControlStateEnum.Hidden
        End If

        Return MyBase.GetControlState(ctl)

    End Function

    ''' <summary>
    ''' One key per module goes in at Normal priority, while that module's input label keys are
    ''' added at Low priority. An Unknown module adds neither.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)

        Select Case _cemModule

            Case ICEMex.CemModules.Cem1

                keys.Add("600740000", RegisteredMeteringController.MeteringPriority.Normal)
                Array.ForEach(AppCommonKeys.CEM1InputLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))

            Case ICEMex.CemModules.Cem2

                keys.Add("601740000", RegisteredMeteringController.MeteringPriority.Normal)
                Array.ForEach(AppCommonKeys.CEM2InputLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))

            Case ICEMex.CemModules.Cem3

                keys.Add("602740000", RegisteredMeteringController.MeteringPriority.Normal)
                Array.ForEach(AppCommonKeys.CEM3InputLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))

            Case ICEMex.CemModules.Cem4

                keys.Add("603740000", RegisteredMeteringController.MeteringPriority.Normal)
                Array.ForEach(AppCommonKeys.CEM4InputLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))

        End Select

        MyBase.RegisterAdditionalKeys(keys)

    End Sub

#Region " Private Methods "

    ''' <summary>
    ''' The three lists are indexed in parallel by input, so the alarm and pre-alarm lists must hold
    ''' at least as many bits as the status list. The status list's length sets how many inputs are
    ''' bound. For index 0, the LEDs StatusInput1, AlarmInput1 and PreAlarmInput1 get the first bit
    ''' of each list. With an Unknown module all lists stay empty and nothing is bound.
    ''' </summary>
    Protected Sub MeterRemoteInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        Dim statusBits As New List(Of Integer)
        Dim alarmBits As New List(Of Integer)
        Dim preAlarmBits As New List(Of Integer)

        Select Case _cemModule

            Case ICEMex.CemModules.Cem1

                statusBits.AddRange(AppCommonBinaryPoints.CEM1InputBits)
                alarmBits.AddRange(AppCommonBinaryPoints.CEM1InputAlarmBits)
                preAlarmBits.AddRange(AppCommonBinaryPoints.CEM1InputPreAlarmBits)

            Case ICEMex.CemModules.Cem2

                statusBits.AddRange(AppCommonBinaryPoints.CEM2InputBits)
                alarmBits.AddRange(AppCommonBinaryPoints.CEM2InputAlarmBits)
                preAlarmBits.AddRange(AppCommonBinaryPoints.CEM2InputPreAlarmBits)

            Case ICEMex.CemModules.Cem3

                statusBits.AddRange(AppCommonBinaryPoints.CEM3InputBits)
                alarmBits.AddRange(AppCommonBinaryPoints.CEM3InputAlarmBits)
                preAlarmBits.AddRange(AppCommonBinaryPoints.CEM3InputPreAlarmBits)

            Case ICEMex.CemModules.Cem4

                statusBits.AddRange(AppCommonBinaryPoints.CEM4InputBits)
                alarmBits.AddRange(AppCommonBinaryPoints.CEM4InputAlarmBits)
                preAlarmBits.AddRange(AppCommonBinaryPoints.CEM4InputPreAlarmBits)

        End Select

        For index As Integer = 0 To statusBits.Count - 1

            SetLEDBitNumber(String.Format("StatusInput{0}", index + 1), statusBits.Item(index))
            SetLEDBitNumber(String.Format("AlarmInput{0}", index + 1), alarmBits.Item(index))
            SetLEDBitNumber(String.Format("PreAlarmInput{0}", index + 1), preAlarmBits.Item(index))

            SetActiveColorToRed(String.Format("AlarmInput{0}", index + 1))
            SetActiveColorToRed(String.Format("PreAlarmInput{0}", index + 1))


        Next

        ' The lists hold copies of the module's bit array elements, so clearing them leaves those
        ' shared arrays untouched.
        statusBits.Clear()
        alarmBits.Clear()
        preAlarmBits.Clear()

    End Sub

    ''' <summary>
    ''' The label array is fetched once here for its length and again for each description in
    ''' SetDescription. The number of labels, not the number of LEDs, therefore decides how many
    ''' inputs are relabelled.
    ''' </summary>
    Private Sub MeterRemoteInputsController_ControlsUpdated() Handles MyBase.ControlsUpdated

        For Index = 0 To _cemApp.RemoteInputLabels(_cemModule, SettingsCollection.SettingCollectionTypeEnum.Online).Length - 1

            SetInputDescriptions(Index)

        Next

    End Sub

    ''' <summary>
    ''' For inputNum 2, the controls StatusInput3, AlarmInput3 and PreAlarmInput3 all get label
    ''' element 2.
    ''' </summary>
    Private Sub SetInputDescriptions(ByVal inputNum As Integer)

        ' The numbers in display strings are one based, our index is zero based.
        Dim index = inputNum + 1

        SetDescription(String.Format("StatusInput{0}", index), inputNum)
        SetDescription(String.Format("AlarmInput{0}", index), inputNum)
        SetDescription(String.Format("PreAlarmInput{0}", index), inputNum)

    End Sub

    ''' <summary>
    ''' Looks the control up by name, casts it to BaslerLEDAndLabel and sets its description to the
    ''' label at inputNum from the module's online label array.
    ''' </summary>
    Private Sub SetDescription(ByVal controlName As String, ByVal inputNum As Integer)

        CType(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel).Description = _cemApp.RemoteInputLabels(_cemModule, SettingsCollection.SettingCollectionTypeEnum.Online)(inputNum)

    End Sub

#End Region

End Class
