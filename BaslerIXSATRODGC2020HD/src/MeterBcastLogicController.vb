Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
''' <summary> Component/View controller for the Broadcast Logic </summary>
Public Class MeterBcastLogicController
    Inherits AppMeterController

    ''' <summary> Components are constructed, Associate the status LEDs with their corresponding bits </summary>
    Private Sub MeterDistrLogicController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Control names pad the group number to three digits, but point names do not: groupNum 7
        ' binds "Group007Status" to "DISTRIBUTEDLOGICPOINTS_LOCAL_STATUS_7".
        For groupNum = 1 To 128
            SetLEDBitNumber($"Group{groupNum:D3}Status", App.Dac.BinaryPoints.GetBPI($"DISTRIBUTEDLOGICPOINTS_LOCAL_STATUS_{groupNum}"))
            SetLEDBitNumber($"Group{groupNum:D3}And", App.Dac.BinaryPoints.GetBPI($"DISTRIBUTEDLOGICPOINTS_AND_OUTPUT_{groupNum}"))
            SetLEDBitNumber($"Group{groupNum:D3}Or", App.Dac.BinaryPoints.GetBPI($"DISTRIBUTEDLOGICPOINTS_OR_OUTPUT_{groupNum}"))
            SetLEDBitNumber($"Group{groupNum:D3}ExactOne", App.Dac.BinaryPoints.GetBPI($"DISTRIBUTEDLOGICPOINTS_EXACTLY_ONE_OUTPUT_{groupNum}"))
        Next
    End Sub

    Private Sub MeterBcastLogicController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetProgrammableLabels()
    End Sub

    'meter these
    Public Overrides Sub RegisterAdditionalKeys(keys As Basler.IXSATRO.MainLibrary.RegisteredMeteringController.MeterKeys)

        Dim activeCCData = App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.rt)
        ' At a CC value of 2 or less, no label keys are added, and only the base class keys are
        ' registered.
        If activeCCData.CCValue > 2 Then
            Array.ForEach(AppCommonKeys.DistributedLogicPointsLabels, Sub(key As String)
                                                                          keys.Add(key, RegisteredMeteringController.MeteringPriority.Low)
                                                                      End Sub)
        End If
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    ''' <summary> Set the titles for the group boxes in this screen </summary>
    Private Sub SetProgrammableLabels()
        Dim labels = Plugin.DistributedLogicPointsLabels(SettingsCollection.SettingCollectionTypeEnum.rt)
        ' Labels are zero-based and groups are one-based, so labels(0) titles "Group001" and
        ' labels(4) titles "Group005".
        For i = 0 To labels.Length - 1
            SetProgrammableLabel($"Group{1 + i:D3}", labels(i))
        Next
    End Sub
    Private Sub SetProgrammableLabel(inputName As String, label As String)
        AutoGenView.ControlTable(inputName).Text = label
    End Sub
End Class
