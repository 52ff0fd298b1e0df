' Shows the device clock on a meter screen, trims the printed time and date values, and opens
' MeterClockEditor from the view's Edit event. While the editor is open, the real-time service is
' paused. The service's previous pause state is put back afterwards, even if the edit fails. The
' editor is one instance kept for the life of the controller. It is initialized again before each
' opening with the displayed date and time.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class MeterClockController
    Inherits BaseMeterController

    Private WithEvents _view As MeterClock

    Private _dialogIsOpen As Boolean = False
    Private _editor As New MeterClockEditor


    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = DirectCast(View, MeterClock)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Public Overrides Function GetCustomPrintData(ByVal ctl As System.Windows.Forms.Control) As String
        Dim ctlThisMeterView As Basler.IXSATRO.CustomControls.BaslerMeterValue
        Select Case ctl.Name
            Case "uiTime"
                ctlThisMeterView = CType(ctl, Basler.IXSATRO.CustomControls.BaslerMeterValue)
                ' Only the first 8 characters are printed, for example "13:45:07" from a longer
                ' value. Values of 8 characters or fewer fall through to the base printing.
                If ctlThisMeterView.Value.Length > 8 Then
                    'we only want the time
                    Return ctlThisMeterView.Value.Substring(0, 8)
                End If
            Case "uiDate"
                ctlThisMeterView = CType(ctl, Basler.IXSATRO.CustomControls.BaslerMeterValue)
                ' Likewise, the date keeps its first 10 characters, and shorter values use the
                ' base printing.
                If ctlThisMeterView.Value.Length > 10 Then
                    'we only want the day and date
                    Return ctlThisMeterView.Value.Substring(0, 10)
                End If
        End Select
        'every other control uses to print function
        Return MyBase.GetCustomPrintData(ctl)
    End Function


    Private Sub Edit_Click() Handles _view.Edit_Click
        ' The current pause state is saved so the restore after the outer Try runs on success and
        ' on a caught error alike. This also keeps an already-paused service paused.
        Dim servicePaused As Boolean = App.ServiceManager.PauseRealTimeService
        Try
            App.ServiceManager.PauseRealTimeService = True

            Dim local As Date = Nothing
            Dim device As Date = Nothing

            Try
                local = Date.Parse(_view.uiDate.Value)
                device = Date.Parse(_view.uiTime.Value)
            Catch ex As Exception
                ' If either displayed value does not parse, both fall back to a fixed date, so the
                ' editor still opens.
                local = New Date(2006, 1, 1)
                device = New Date(2006, 1, 1, 0, 0, 0)
            End Try

            _editor.Initialize(local, device, App)
            If _dialogIsOpen Then
                _editor.Focus()
            Else
                _dialogIsOpen = True
                _editor.ShowDialog(_view)
                _dialogIsOpen = False
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
        App.ServiceManager.PauseRealTimeService = servicePaused
    End Sub

End Class
