' Adds printing of the alarm list box to the inherited alarms screen and ties the logic alarm to a
' device setting. When a report asks about a BaslerMeterListBox, GetCustomPrintControlItems calls
' GetPrintDataForAlarmList. That method polls the device for alarm codes and turns each code into
' a description. The result becomes one header item followed by one item per alarm. Other controls
' go to the base controller unchanged.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterAlarmsController
    Inherits ScreenLibrary.MeterAlarmsController
#Region "Methods"
#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' Every BaslerMeterListBox is reported printable, so the report will call
    ''' GetCustomPrintControlItems for it.
    ''' </summary>
    Public Overrides Function IsControlPrintable( _
            ByVal ctl As System.Windows.Forms.Control) _
            As Boolean
        If TypeOf ctl Is BaslerMeterListBox Then
            Return True
        Else
            Return MyBase.IsControlPrintable(ctl)
        End If
    End Function

    Public Overrides Function GetCustomPrintControlItems(ByVal ctl As System.Windows.Forms.Control) As MainLibrary.Report.ControlItem()
        If TypeOf ctl Is BaslerMeterListBox Then
            Dim lb As BaslerMeterListBox = CType(ctl, BaslerMeterListBox)
            Dim data() As String = Me.GetPrintDataForAlarmList(lb)
            Dim controlItems As New List(Of Report.ControlItem)
            ' With no alarms there is no header either, because Nothing is returned instead of an
            ' empty array.
            If data Is Nothing Then
                Return Nothing
            End If

            ' The header takes its caption from the list's parent container, and data.Length tells
            ' the report how many ListBoxItem entries follow it.
            controlItems.Add(New Report.ControlItem(lb.Parent.Text, _
                                                    "Active Alarms", True, _
                                                    Report.ControlType.ListBox, data.Length, 1))

            For Each item As String In data
                controlItems.Add(New Report.ControlItem(String.Empty, item, _
                                                        True, Report.ControlType.ListBoxItem, -1, -1))
            Next

            Return controlItems.ToArray

        Else
            Return MyBase.GetCustomPrintControlItems(ctl)
        End If
    End Function

    Private Function GetPrintDataForAlarmList(ByVal lb As BaslerMeterListBox) As String()

        Dim descs As New List(Of String)
        Dim objdata As ScreenObjectCollection.ScreenObjectItem = Me.App.GetScreenObject(Me.View, lb, SettingsCollection.SettingCollectionTypeEnum.Alarms)
        Dim comboDeviceData() As String = objdata.ComboDeviceData
        Dim comboProgramData() As String = objdata.ComboProgramData

        ' Each pass reads the same setting key again, and the loop ends only when a read returns
        ' 0. Stopping therefore depends on the device answering 0 at some point.
        Do
            Dim tmpString As New ArrayList
            tmpString.Add(objdata.SettingKey)
            Dim data() As Communications.SendDataEventArgs.DeviceData = Me.App.ReadDataFromDevice(tmpString, objdata.Description)
            If CInt(data(0).Value) = 0 Then
                Exit Do
            Else

                ' ComboDeviceData and ComboProgramData are parallel arrays. If ComboDeviceData is
                ' {"3","7"} and the read returns "7", index 1 matches and the description resolved
                ' from ComboProgramData(1) is added. A code that matches no entry adds nothing,
                ' and polling goes on.
                For i As Int32 = 0 To comboDeviceData.Length - 1

                    Dim value As String = comboDeviceData(i)
                    If data(0).Value = value Then

                        Dim desc As String = comboProgramData(i)
                        desc = Me.GetDescFromSettingNameRef(desc)
                        descs.Add(desc)
                        Exit For
                    End If
                Next
            End If
        Loop

        If descs.Count = 0 Then
            Return Nothing
        Else
            Return descs.ToArray
        End If
    End Function
#End Region

#Region "Properties"
    Protected Overrides ReadOnly Property SupportsLogicAlarm() As Boolean
        Get
            ' The comparison is inclusive: a Logic CCValue of 9 gives False and 10 gives True.
            If Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Logic).CCValue >= 10 Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property
#End Region
End Class
