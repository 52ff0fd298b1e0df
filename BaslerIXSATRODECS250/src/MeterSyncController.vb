Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Sets the LED3, LED4 and LED5 labels to generator or motor wording so they match the
''' operating mode.
''' </summary>
Public Class MeterSyncController
	Inherits AppMeterController

#Region "Methods"

       ''' <summary>
       ''' This event will be fired when the generator 
       ''' mode is changed on the ture controls screen.  
       ''' It refreshes all the LED and meter controls to its
       ''' proper modes and states.
       ''' </summary>
       ''' <remarks></remarks>
       Private Sub MeterGeneratorController_ControlsUpdated() Handles Me.ControlsUpdated
           ' The mode setting is converted to an integer and then to the enum. Any mode other
           ' than Generator or Motor leaves the three labels as they were.
           Select Case CType(CInt(App.GetRTSettingValue("SystemConfig.OperatingMode")), IDECS_250.OperatingGroupMode)
               Case IDECS_250.OperatingGroupMode.Generator
                   ' Only the descriptions change. The same three controls are looked up in both
                   ' modes.
                   DirectCast(AutoGenView.ControlTable.Item("LED3"), CustomControls.BaslerLEDAndLabel).Description = MLString.ml_string(7614, "Gen Dead")
                   DirectCast(AutoGenView.ControlTable.Item("LED4"), CustomControls.BaslerLEDAndLabel).Description = MLString.ml_string(7613, "Gen Stable")
                   DirectCast(AutoGenView.ControlTable.Item("LED5"), CustomControls.BaslerLEDAndLabel).Description = MLString.ml_string(7612, "Gen Failed")
               Case IDECS_250.OperatingGroupMode.Motor
                   DirectCast(AutoGenView.ControlTable.Item("LED3"), CustomControls.BaslerLEDAndLabel).Description = MLString.ml_string(8681, "Motor Dead")
                   DirectCast(AutoGenView.ControlTable.Item("LED4"), CustomControls.BaslerLEDAndLabel).Description = MLString.ml_string(8614, "Motor Stable")
                   DirectCast(AutoGenView.ControlTable.Item("LED5"), CustomControls.BaslerLEDAndLabel).Description = MLString.ml_string(8682, "Motor Failed")
           End Select
	End Sub

#End Region

End Class
