' Adds printing of the target list box to a meter screen. For a BaslerMeterListBox,
' GetCustomPrintControlItems calls GetPrintDataForTargetList, which polls the device for target
' codes until it reads 0. Each code is mapped to a description, and the results become an "Active
' Targets" header plus one item each. All other controls fall through to BaseMeterController.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterTargetsController
    Inherits BaseMeterController

#Region "Methods"
#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function IsControlPrintable( _
            ByVal ctl As System.Windows.Forms.Control) _
            As Boolean
        ' Every BaslerMeterListBox is treated as printable, which routes it into
        ' GetCustomPrintControlItems.
        If TypeOf ctl Is BaslerMeterListBox Then
            Return True
        Else
            Return MyBase.IsControlPrintable(ctl)
        End If
    End Function

    Public Overrides Function GetCustomPrintControlItems(ByVal ctl As System.Windows.Forms.Control) As MainLibrary.Report.ControlItem()
        If TypeOf ctl Is BaslerMeterListBox Then
            Dim lb As BaslerMeterListBox = CType(ctl, BaslerMeterListBox)
            Dim data() As String = GetPrintDataForTargetList(lb)
            Dim controlItems As New List(Of Report.ControlItem)
            ' When no targets are found, Nothing is returned and no header is produced.
            If data Is Nothing Then
                Return Nothing
            End If

            controlItems.Add(New Report.ControlItem(lb.Parent.Text, _
                                                    "Active Targets", True, _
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

    Private Function GetPrintDataForTargetList(ByVal lb As BaslerMeterListBox) As String()

        Dim descs As New List(Of String)

        ' The screen object is looked up in the Alarms setting collection, the same collection the
        ' alarms screen uses.
        Dim objdata As ScreenObjectCollection.ScreenObjectItem = Me.App.GetScreenObject(Me.View, lb, SettingsCollection.SettingCollectionTypeEnum.Alarms)
        Dim comboDeviceData() As String = objdata.ComboDeviceData
        Dim comboProgramData() As String = objdata.ComboProgramData

        ' The loop rereads the same setting key and stops only when a read returns 0. Each nonzero
        ' read adds at most one description.
        Do
            Dim tmpString As New ArrayList
            tmpString.Add(objdata.SettingKey)
            Dim data() As Communications.SendDataEventArgs.DeviceData = Me.App.ReadDataFromDevice(tmpString, objdata.Description)
            If CInt(data(0).Value) = 0 Then
                Exit Do
            Else

                ' The two combo arrays are parallel. If ComboDeviceData is {"1","4"} and the
                ' device returns "4", the description comes from ComboProgramData(1). An unmatched
                ' code is skipped and polling goes on.
                For i As Int32 = 0 To comboDeviceData.Length - 1

                    Dim value As String = comboDeviceData(i)
                    If data(0).Value = value Then

                        Dim desc As String = comboProgramData(i)
                        desc = GetDescFromSettingNameRef(desc)
                        descs.Add(desc)
                        Exit For
                    End If
                Next
            End If
        Loop

        ' An empty result becomes Nothing, which the caller checks before building report items.
        If descs.Count = 0 Then
            Return Nothing
        Else
            Return descs.ToArray
        End If
    End Function
#End Region
#End Region

End Class
