Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary


Public Class AlarmSettingsView

#Region "Member Variables"

    Private _controller As BaseAlarmSettingsController

#End Region

#Region "Public Methods"

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        ' CType throws InvalidCastException unless the controller is a
        ' BaseAlarmSettingsController, so the typed field and the base Controller property always
        ' hold the same object.
        Me._controller = CType(controller, BaseAlarmSettingsController)
        Me.Controller = controller
    End Sub

#End Region


#Region "Event Handlers"

    ''' <summary>
    ''' A resize from any of the five groups sets the same flag, and the handler does not record
    ''' which group raised it.
    ''' </summary>
    Private Sub ContainerSizeChangedEvent() Handles uiAlarmGroup1.ContainerSizeChanged, uiAlarmGroup2.ContainerSizeChanged, _
    uiAlarmGroup3.ContainerSizeChanged, uiAlarmGroup4.ContainerSizeChanged, uiLoCoolLevelGroup.ContainerSizeChanged
        Me.ContainerSizeChanged = True
    End Sub

#End Region

End Class
