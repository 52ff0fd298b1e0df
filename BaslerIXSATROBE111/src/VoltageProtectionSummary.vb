''' ****************************************************************************************************
''' <summary>
''' Voltage Protection Summary - BE1-11
''' </summary>
''' ****************************************************************************************************
Public Class VoltageProtectionSummary
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView
End Class
