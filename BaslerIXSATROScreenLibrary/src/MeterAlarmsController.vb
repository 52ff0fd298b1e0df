Public Class MeterAlarmsController
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterController

    Private _view As MeterAlarms

    ''' <summary>
    ''' Overridable so a derived controller can show the logic alarm group. Here it is always
    ''' hidden.
    ''' </summary>
    Protected Overridable ReadOnly Property SupportsLogicAlarm() As Boolean
        Get
            'AEM does not support a Logic Alarm within the Alarm document. Logic Alarms are a member of the Alarm Collection, and can only be edited within that collection.
            Return False
        End Get
    End Property

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _view is set before base initialization because GetControlState reads it.
        _view = DirectCast(View, MeterAlarms)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    ''' <summary>
    ''' Only the logic alarm group box is decided here. Every other control keeps the base
    ''' state.
    ''' </summary>
    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As Basler.IXSATRO.MainLibrary.BaseMeterController.ControlStateEnum
        If ctl Is _view.uiLogicAlarmsGroupBox Then
            If Me.SupportsLogicAlarm Then
                Return ControlStateEnum.Normal
            Else
                Return ControlStateEnum.Hidden
            End If
        Else
            Return MyBase.GetControlState(ctl)
        End If
    End Function

End Class
