Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Report screen of the DECS-250: "STF" is the system table the diagnostics menu opens.
''' </summary>
Public Class ReportController
    Inherits IXSATRO.ScreenLibrary.ReportController

    ''' <summary>Key that reads the whole system table (defined in the device database).</summary>
    Public Const SYSTEM_TABLE_READ_KEY As String = "SystemTableReadAll"

    Protected Overrides Sub InitReportSettings(viewNameSuffix As String)
        Select Case viewNameSuffix
            Case "STF"
                SetReportSettings(MLString.ml_string(4479, "System Table"), SYSTEM_TABLE_READ_KEY, False, Nothing)
        End Select
    End Sub

End Class
