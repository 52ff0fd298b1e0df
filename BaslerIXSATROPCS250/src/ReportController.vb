' Sets up the event log report: for the "SOE" view suffix it passes a fixed list of settings to
' SetReportSettings in the base report controller. Other suffixes are left unconfigured by this
' override.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary.Report
Imports Basler.DeviceLibrary


Public Class ReportController
    Inherits Basler.IXSATRO.ScreenLibrary.ReportController


    ''' <summary>
    ''' Shared so the report name can be used without an instance; the SOE settings below use it as
    ''' the report title.
    ''' </summary>
    Public Shared ReadOnly Property EVENT_LOG_NAME As String
        Get
            Return "Event Log"
        End Get
    End Property


#Region " Required Initializations "

    Protected Overrides Sub InitReportSettings(ByVal viewNameSuffix As String)

        ' Only the "SOE" suffix matches a case; any other suffix leaves this method without
        ' calling SetReportSettings.
        Select Case viewNameSuffix

            Case "SOE"

                SetReportSettings( _
                    EVENT_LOG_NAME _
                    , "401000001" _
                    , True _
                    , "401000006" _
                    , True _
                    , True _
                    , False _
                    , "" _
                    , "" _
                    , "" _
                    , 0 _
                    , Nothing _
                    , False _
                    , ISecurity.AccessLevels.Read _
                    , 0 _
                    , True _
                    , ExportFileTypes.Text _
                    , 2)

        End Select


    End Sub

#End Region


End Class
