Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Relabels the online-count meter to match the operating mode.
''' </summary>
Public Class MeterNLSController
    Inherits BaseMeterController

#Region "Methods"

    ''' <summary>
    ''' This event is fired when the generator 
    '''	mode is changed on the system configuration screen.  
    ''' It refreshes all the LED and meter controls to its
    '''	proper modes and states.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MeterGeneratorController_ControlsUpdated() Handles Me.ControlsUpdated
        ' Only Generator and Motor relabel the meter. Any other mode keeps its last description.
        Select Case CType(CInt(App.GetRTSettingValue("SystemConfig.OperatingMode")), IDECS_250.OperatingGroupMode)
            Case IDECS_250.OperatingGroupMode.Generator
                ' The control keeps the key NLSStatusNumGen in motor mode, and only its visible
                ' text changes.
                DirectCast(AutoGenView.ControlTable.Item("NLSStatusNumGen"), CustomControls.BaslerMeterValue).Description = MLString.ml_string(8675, "Generators Online")
            Case IDECS_250.OperatingGroupMode.Motor
                DirectCast(AutoGenView.ControlTable.Item("NLSStatusNumGen"), CustomControls.BaslerMeterValue).Description = MLString.ml_string(8863, "Motors Online")
        End Select
    End Sub

#End Region

End Class
