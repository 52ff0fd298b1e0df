' Runs the programmable protection element screen. It shows 8 elements, or 32 when the active CC
' value is above 2. That count is computed separately in AutoGenControlsAdded,
' RegisterAdditionalKeys and SetProgrammableLabels, and GetControlState hides elements 9 to 32
' under the matching condition, so all four must change together. Each element has Status, Alarm
' and PreAlarm containers, each holding four threshold LEDs. Labels are refreshed on every
' ControlsUpdated.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls


Public Class MeterConfigProtectionController
    Inherits AppMeterController

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Base Class Overridable Methods "

    Private Sub MeterConfigProtectionController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Try
            Dim numAlarms As Integer
            numAlarms = 8

            ' A CC value of 3 or more gives 32 elements; a value of 2 or less keeps 8.
            If App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active).CCValue > 2 Then
                numAlarms = 32
            End If

            For i As Integer = 1 To numAlarms
                ' Passes the threshold-1 bit point of element i, e.g.
                ' "CONFIGPROT3_CONFPROTTHRESH1TRIP". The container code derives thresholds 2 to 4
                ' from it.
                SetStatusBitNumbers(String.Format("Element{0}", i), App.Dac.BinaryPoints.GetBPI(String.Format("CONFIGPROT{0}_CONFPROTTHRESH1TRIP", i)))
                SetAlarmBitNumbers(String.Format("Element{0}", i), App.Dac.BinaryPoints.GetBPI(String.Format("CONFIGPROT{0}_CONFPROTTHRESH1ALARM", i)))
                SetPreAlarmBitNumbers(String.Format("Element{0}", i), App.Dac.BinaryPoints.GetBPI(String.Format("CONFIGPROT{0}_CONFPROTTHRESH1PREALARM", i)))
            Next

        Catch exception As Exception
            ' A failed lookup ends the loop, so later elements stay unbound, and the error is only
            ' logged.
            Log.Error(exception)
        End Try
    End Sub

    Private Sub MeterConfigProtectionController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetProgrammableLabels()
    End Sub

    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        Select Case ctl.Name
            Case "Element9", "Element10", "Element11", "Element12", "Element13", "Element14", "Element15", _
                 "Element16", "Element17", "Element18", "Element19", "Element20", "Element21", "Element22", "Element23", _
                 "Element24", "Element25", "Element26", "Element27", "Element28", "Element29", "Element30", "Element31", "Element32"
                ' Below 3, only 8 elements are bound, keyed and labeled, so the extra ones are
                ' hidden rather than shown empty.
                If App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active).CCValue < 3 Then
                    Return BaseMeterController.ControlStateEnum.Invisible
                Else
                    Return MyBase.GetControlState(ctl)
                End If

            Case Else
                Return MyBase.GetControlState(ctl)
        End Select
    End Function

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        Dim numAlarms As Integer
        numAlarms = 8

        If App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active).CCValue > 2 Then
            numAlarms = 32
        End If
        ' Zero-based indexes into the key arrays: label keys at High priority, parameter keys at
        ' Identification priority.
        For i As Integer = 0 To numAlarms - 1
            keys.Add(AppCommonKeys.ConfigProtectionLabels(i), RegisteredMeteringController.MeteringPriority.High)
            keys.Add(AppCommonKeys.ConfigProtectionParameters(i), RegisteredMeteringController.MeteringPriority.Identification)
        Next
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Private Sub SetStatusBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer)
        SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber)
    End Sub

    Private Sub SetAlarmBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer)
        SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, True)
    End Sub

    Private Sub SetPreAlarmBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer)
        SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, True)
    End Sub

    ''' <summary>
    ''' Threshold LEDs sit 4 bits apart from the threshold-1 bit: a start of 100 gives 100, 104, 108
    ''' and 112. Alarm and pre-alarm containers turn their LEDs red. An error here is logged inside
    ''' this method, so the caller still goes on to the next container.
    ''' </summary>
    Private Sub SetContainerBitNumbers(ByVal containerName As String, ByVal startingBitNumber As Integer, Optional ByVal isAlarm As Boolean = False)
        Try
            SetLEDBitNumber(String.Format("{0}Threshold1", containerName), startingBitNumber + 0)
            SetLEDBitNumber(String.Format("{0}Threshold2", containerName), startingBitNumber + 4)
            SetLEDBitNumber(String.Format("{0}Threshold3", containerName), startingBitNumber + 8)
            SetLEDBitNumber(String.Format("{0}Threshold4", containerName), startingBitNumber + 12)

            If isAlarm Then
                SetActiveColorToRed(String.Format("{0}Threshold1", containerName))
                SetActiveColorToRed(String.Format("{0}Threshold2", containerName))
                SetActiveColorToRed(String.Format("{0}Threshold3", containerName))
                SetActiveColorToRed(String.Format("{0}Threshold4", containerName))
            End If
        Catch exception As Exception
            Log.Error(exception)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the programmable element labels.
    ''' </summary>
    Protected Sub SetProgrammableLabels()

        ' Uses the same 8-or-32 count as the binding and key registration.
        Dim numAlarms As Integer
        numAlarms = 8

        If App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active).CCValue > 2 Then
            numAlarms = 32
        End If

        For i As Integer = 0 To numAlarms - 1
            ' Element1 gets label index 0 from the active configurable protection labels, and so
            ' on up to the count.
            SetProgrammableLabel(String.Format("Element{0}", 1 + i), Plugin.ConfigurableProtectionLabels(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)(i))
        Next
    End Sub

    Private Sub SetProgrammableLabel(ByVal inputName As String, ByVal label As String)
        AutoGenView.ControlTable(inputName).Text = label
    End Sub

#End Region

End Class
