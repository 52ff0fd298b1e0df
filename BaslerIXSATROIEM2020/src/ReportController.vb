' Adapts the shared report screen to this device: the view name suffix selects which report is
' configured, and the report titles come from localized shared properties. Initialize keeps the
' application as IIEM2020, which FunctionDisabledCheck later reads to disable the DTC reports when
' DTC support is off. PreDownloadCheck lets the system table download only when the LSM remote
' module is enabled and active, and it fails the check on any exception.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary

Public Class ReportController
    Inherits IXSATRO.ScreenLibrary.ReportController

#Region "Properties"
    ''' <summary>
    ''' These are properties rather than constants, so each read calls ml_string for the current
    ''' language, passing the English text along with the string ID.
    ''' </summary>
    Public Shared ReadOnly Property ACTIVE_DTC_NAME() As String
        Get
            Return MLString.ml_string(1239, "Active DTC Codes")
        End Get
    End Property

    Public Shared ReadOnly Property PREVIOUS_DTC_NAME() As String
        Get
            Return MLString.ml_string(1240, "Previously Active DTC Codes")
        End Get
    End Property

    Public Shared ReadOnly Property MDEC_NAME() As String
        Get
            Return MLString.ml_string(1241, "MDEC Fault Codes")
        End Get
    End Property
    Public Shared ReadOnly Property EVENT_LOG_NAME() As String
        Get
            Return MLString.ml_string(1242, "Event Log")
        End Get
    End Property
#End Region

#Region "Member Variables"
    Private _iem2020 As IIEM2020
#End Region

#Region "Functions"

#Region "Constructor and Init"
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String,
                                       ByVal viewText As String)
        ' The cast runs before MyBase.Initialize and throws InvalidCastException if app does not
        ' implement IIEM2020.
        Me._iem2020 = CType(app, IIEM2020)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

    Protected Overrides Sub InitReportSettings(ByVal viewNameSuffix As String)
        ' A suffix that matches no case applies no report settings at all.
        Select Case viewNameSuffix
            Case "DTP"
                MyBase.SetReportSettings(PREVIOUS_DTC_NAME, "14745604", True, "34078785", True,
                                         True, False, "", "", "", 0, Nothing, False, ISecurity.AccessLevels.Operator, 0,
                                         True, MainLibrary.Report.ExportFileTypes.Csv, -1)
            Case "DTA"
                MyBase.SetReportSettings(ACTIVE_DTC_NAME, "14745603", True, "34078784", True,
                                         True, False, "", "", "", 0, Nothing, False, ISecurity.AccessLevels.Operator, 0,
                                         True, MainLibrary.Report.ExportFileTypes.Csv, -1)

            Case "MDC"
                MyBase.SetReportSettings(MDEC_NAME, "14745602", False, "", True,
                                         True, False, "", "", "", 0, Nothing, False, ISecurity.AccessLevels.Operator, 0,
                                         True, MainLibrary.Report.ExportFileTypes.Csv, -1)
            Case "EVL"
                MyBase.SetReportSettings(EVENT_LOG_NAME, Me.App.CommonKeys.SoeReadAll, True, "36175872", True,
                                         True, True, "37486596", "", "", 0, Nothing, False,
                                         ISecurity.AccessLevels.Operator, 0, True, MainLibrary.Report.ExportFileTypes.Csv, -1)

            Case "ST"
                Dim maxRecords As Integer = 10
                ' This builds a one-element array holding 10, not an array of ten elements. ST is
                ' the only case that passes an index list; STF is otherwise identical.
                Dim indexList As Integer() = New Integer() {maxRecords}
                MyBase.SetReportSettings(MLString.ml_string(2192, "System Table"), "14745606", False, Nothing,
                                         True, True, False, "", "8585217", "1", 1000, indexList, False,
                                         ISecurity.AccessLevels.Operator, 0, True, MainLibrary.Report.ExportFileTypes.Csv, -1)

            Case "STF"
                MyBase.SetReportSettings(MLString.ml_string(2192, "System Table"), "14745606", False, Nothing,
                                         True, True, False, "", "8585217", "1", 1000, Nothing, False,
                                         ISecurity.AccessLevels.Operator, 0, True, MainLibrary.Report.ExportFileTypes.Csv, -1)
        End Select
    End Sub

    Protected Overrides Function PreDownloadCheck(ByVal reportKey As String) As Boolean
        ' Starts as True, so every report key except the system table passes without further
        ' checks.
        Dim returnVal As Boolean = True
        Try
            Dim app As IIEM2020 = CType(Me.App, IIEM2020)
            Select Case reportKey
                Case "14745606" 'System Table
                    ' For "14745606", the download is allowed only if the LSM remote module is
                    ' both enabled and active.
                    returnVal = app.IsRMEnabledAndActive(AppRules.RemoteModules.LSM)
            End Select
        Catch ex As Exception
            ' A failure in the cast or in the module query is logged and reported as a failed
            ' check.
            Me.Log.Error(ex)
            returnVal = False
        End Try
        Return returnVal
    End Function

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Dim returnVal As Boolean

        Select Case Me.View.ViewNameSuffix
            Case "DTP", "DTA"
                ' DTP and DTA are disabled when the active settings show no DTC support. This
                ' depends on _iem2020 having been set in Initialize.
                returnVal = Not _iem2020.DtcSupport(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)
            Case Else
                returnVal = MyBase.FunctionDisabledCheck()
        End Select

        Return returnVal
    End Function

#End Region

End Class
