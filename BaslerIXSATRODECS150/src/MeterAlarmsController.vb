' Supports the meter view that lists active alarms. It registers extra label keys and builds
' custom print items for the alarm list. When printing, GetCustomPrintControlItems handles a
' BaslerMeterListBox by calling GetPrintDataForAlarmList. That method reads the list's setting key
' from the device again and again, and maps each value it gets to a description, until the device
' reports 0. All other controls are passed to the base class.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class MeterAlarmsController
    Inherits AppMeterController

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As System.Collections.Generic.IList(Of String))
        ' These label groups are appended in this order before the base class adds its own keys.
        Array.ForEach(AppCommonKeys.ProgrammableAlarmLabels, Sub(key) keys.Add(key))
        Array.ForEach(AppCommonKeys.ConfigurableElementLabels, Sub(key) keys.Add(key))
        Array.ForEach(AppCommonKeys.ConfigProtectionLabels, Sub(key) keys.Add(key))
        Array.ForEach(AppCommonKeys.InputLabels, Sub(key) keys.Add(key))
        Array.ForEach(AppCommonKeys.OutputLabels, Sub(key) keys.Add(key))
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Public Overrides Function GetCustomPrintControlItems(ctl As System.Windows.Forms.Control) As MainLibrary.Report.ControlItem()
        Dim printControlItems() As MainLibrary.Report.ControlItem

        If TypeOf ctl Is BaslerMeterListBox Then
            Dim lb As BaslerMeterListBox = CType(ctl, BaslerMeterListBox)
            ' This is Nothing when no alarm was read, which leads to Nothing being returned
            ' instead of an empty item array.
            Dim printDataArray() As String = GetPrintDataForAlarmList(lb)    
            Dim printControlList As List(Of Report.ControlItem) = New List(Of Report.ControlItem)
            If printDataArray Is Nothing Then 
                printControlItems = Nothing
            Else
                ' The header item takes its group text from the list's parent container. It
                ' declares one row per alarm description and a single column.
                printControlList.Add(New MainLibrary.Report.ControlItem(lb.Parent.Text, "Active Alarms", "True", Report.ControlType.ListColumns, printDataArray.Length, 1))
                For Each item As String In printDataArray
                    ' Each description becomes one ListData row with an empty group text and -1
                    ' for both size arguments.
                    printControlList.Add(New MainLibrary.Report.ControlItem(String.Empty, item, "True", Report.ControlType.ListData, -1, -1))
                Next
                printControlItems = printControlList.ToArray()       
            End If
        Else
            printControlItems = MyBase.GetCustomPrintControlItems(ctl)
        End If
        Return printControlItems
    End Function

#Region "GetPrintDataForAlarmList"
    Private Function GetPrintDataForAlarmList(lb As BaslerMeterListBox) As String()
        Dim retVal As New List(Of String)
        ' The screen object supplies the setting key and description to read. It also supplies two
        ' parallel arrays: ComboDeviceData(i) is a raw device value and ComboProgramData(i) is its
        ' setting name reference.
        Dim ctlScreenObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, lb, DataLibrary.SettingsCollection.SettingCollectionTypeEnum.SETTINGS)
        Dim comboDeviceData() As String = ctlScreenObject.ComboDeviceData
        Dim comboProgramData() As String = ctlScreenObject.ComboProgramData

        ' The same key is read on every pass. The loop ends only when the returned value converts
        ' to 0, so it keeps going as long as the device keeps returning nonzero values.
        Do 
            Dim statusAndResetKey As New ArrayList(New String() {ctlScreenObject.SettingKey})
            Dim outputValue() As Communications.SendDataEventArgs.DeviceData
            outputValue = App.ReadDataFromDevice(statusAndResetKey, ctlScreenObject.Description)
            ' CInt throws if the device value is not numeric, so a non-numeric reply leaves the
            ' method by exception.
            If CInt(outputValue(0).Value) = 0 Then
                Exit Do
            End If
            For i As Integer = 0 To comboDeviceData.Length - 1
                Dim combDv As String = comboDeviceData(i)
                ' The match is a plain string comparison. For example, if ComboDeviceData is
                ' {"0","5","7"} and the device returns "5", then ComboProgramData(1) is looked up.
                ' A value with no match adds nothing, and the loop reads again.
                If outputValue(0).Value = combDv Then
                    Dim retStr As String = comboProgramData(i)
                    retStr = GetDescFromSettingNameRef(retStr)
                    retVal.Add(retStr)
                    Exit For
                End If
            Next
        Loop

        ' An empty result returns Nothing, which the caller turns into no print items.
        If retVal.Count = 0 Then
            Return Nothing
        Else
            Return retVal.ToArray
        End If
    End Function
#End Region

End Class
