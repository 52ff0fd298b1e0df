''' <summary>
''' Grid screen for the alarm list. Its rules come from the application, which must implement
''' IAlarmListApp.
''' </summary>
Public Class AlarmListSettingsController
    Inherits GridSettingsController

    Protected Overrides ReadOnly Property GridRules() As MainLibrary.GridSettingsRules
        Get
            Return CType(Me.App, MainLibrary.IAlarmListApp).AlarmRules
        End Get
    End Property
End Class
