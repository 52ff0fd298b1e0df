' Sets up two log reports picked by view suffix: "SOE" becomes the event log and "SL" the security
' log. Each uses its own pair of setting keys, a required access level and CSV export. Any other
' suffix leaves the base settings untouched. The security log is not refreshed when a connection
' is created, while other suffixes keep the base behaviour.
Option Strict On
Option Explicit On

Imports Basler.IXSATRO.MainLibrary

Public Class ReportController
    Inherits Basler.IXSATRO.ScreenLibrary.ReportController

    ''' <summary>
    ''' Shadows the base class's shared name; used here as the report title.
    ''' </summary>
    Public Shared Shadows ReadOnly Property EVENT_LOG_NAME As String
        Get
            Return "Event Log"
        End Get
    End Property
    Public Shared Shadows ReadOnly Property SECURITY_LOG_NAME As String
        Get
            Return "Security Log"
        End Get
    End Property

    Protected Overrides Sub InitReportSettings(ByVal viewNameSuffix As String)

        Select Case viewNameSuffix
            Case "SOE"
                ' Differs from the security log in access level, Diagnostics rather than
                ' Administrator, and in the other numeric arguments.
                SetReportSettings(EVENT_LOG_NAME, "401000001", True, "401000006", True, True, False, _
                                  String.Empty, String.Empty, String.Empty, 0, Nothing, False, Basler.DeviceLibrary.ISecurity.AccessLevels.Diagnostics, 0, True, _
                                  Report.ExportFileTypes.CSV, 2)

            Case "SL"
                SetReportSettings(SECURITY_LOG_NAME, "600200000", True, "600200001", True, True, False, _
                                  String.Empty, String.Empty, String.Empty, 0, Nothing, True, Basler.DeviceLibrary.ISecurity.AccessLevels.Administrator, 3, True, _
                                  Report.ExportFileTypes.CSV, -1)

        End Select

    End Sub

    Protected Overrides Function RefreshOnConnectionCreated(ByVal viewNameSuffix As String) As Boolean
        Select Case viewNameSuffix
            ' The security log is excluded from refresh on a new connection; every other suffix
            ' defers to the base class.
            Case "SL"
                Return False
            Case Else
                Return MyBase.RefreshOnConnectionCreated(viewNameSuffix)
        End Select
    End Function

End Class
