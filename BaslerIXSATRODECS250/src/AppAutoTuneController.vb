' Adapts the shared auto-tune screen to the device's operating group. Label20 and the voltage
' graph title use motor wording when OperatingGroup is Motor and generator wording otherwise. The
' Te result and its label are hidden when the field selection is shunt.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class AppAutoTuneController

    Inherits AutoTuneController

    Private _app As IDECS_250
    Private WithEvents _view As AutoTuneView

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' The view and device are cast before the base Initialize, and the text updates run after
        ' it.
        _view = CType(View, AutoTuneView)
        _app = CType(app, IDECS_250)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        UpdateControlText()

        UpdateTe()

    End Sub

    Private Sub UpdateControlText()
        If _app.OperatingGroup = IDECS_250.OperatingGroupMode.Motor Then
            _view.Label20.Text = ml_string(8847, "Motor (T'do)")
        Else
            _view.Label20.Text = ml_string(50, "Generator (T'do)")
        End If
    End Sub

    ''' <summary>
    ''' This only hides the controls. Nothing here shows them again, so a later change away from
    ''' shunt leaves them hidden.
    ''' </summary>
    Private Sub UpdateTe()
        If CType(App, IRegulation).FieldSelection = IRegulation.FieldType.Shunt Then
            _view.uiResultsTe.Hide()
            _view.uiResultsTeLabel.Hide()
        End If
    End Sub

    Public Overrides Function GetGenVGraphTitle() As String
        If _app.OperatingGroup = IDECS_250.OperatingGroupMode.Motor Then
            Return ml_string(8704, "Motor Voltage")
        Else
            Return ml_string(145, "Generator Voltage")
        End If
    End Function
    
End Class
