' Configures a report view by turning the view's name suffix into a report title, a report key and
' related options, which are passed to the base class's SetReportSettings. Initialize stores the
' application as IDGC2020 before base initialization, so later overrides can query the device.
' Before a download, the system table key is allowed only when the LSM remote module is enabled
' and active. The DTP and DTA views are disabled when real-time settings report no DTC support.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class ReportController
    Inherits Basler.IXSATRO.ScreenLibrary.ReportController

    Private _dgc2020 As IDGC2020
    Public Shared ReadOnly Property ACTIVE_DTC_NAME As String
        Get
            Return MLString.ml_string(1239, "Active DTC Codes")
        End Get
    End Property
    Public Shared ReadOnly Property PREVIOUS_DTC_NAME As String
        Get
            Return MLString.ml_string(1240, "Previously Active DTC Codes")
        End Get
    End Property
    Public Shared ReadOnly Property MDEC_NAME As String
        Get
            Return MLString.ml_string(1241, "MDEC Fault Codes")
        End Get
    End Property
    Public Shared ReadOnly Property EVENT_LOG_NAME As String
        Get
            Return MLString.ml_string(1242, "Event Log")
        End Get
    End Property

    ''' <summary>
    ''' Create a new instance of this controller class
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' This is assigned before MyBase.Initialize so _dgc2020 is already set when later
        ' overrides read it. CType throws if app does not implement IDGC2020.
        _dgc2020 = CType(app, IDGC2020)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub InitReportSettings(viewNameSuffix As String)
        ' Any suffix not listed here sets no report settings in this override.
        Select Case viewNameSuffix
            Case "DTP"
                SetReportSettings(PREVIOUS_DTC_NAME, "14745604", True, "34078785", True)
            Case "DTA"
                SetReportSettings(ACTIVE_DTC_NAME, "14745603", True, "34078784", True)
            Case "MDC"
                SetReportSettings(MDEC_NAME, "14745602", False, "")
            Case "EVL"
                SetReportSettings(EVENT_LOG_NAME, App.CommonKeys.SoeReadAll, True, "36175872", True, True, True, "37486596")
            Case "ST"
                ' ST and STF share the same title, key and options. Only ST also passes this
                ' two-element index array as the last argument.
                Dim lsmRuntimeMemoryIndexes As Integer() = {10, 13}
                SetReportSettings(MLString.ml_string(2192, "System Table"), "14745606", False, Nothing, True, True, False, "", "8585217", "1", 1000, lsmRuntimeMemoryIndexes)
            Case "STF"
                SetReportSettings(MLString.ml_string(2192, "System Table"), "14745606", False, Nothing, True, True, False, "", "8585217", "1", 1000)
        End Select
    End Sub

    Protected Overrides Function PreDownloadCheck(reportKey As String) As Boolean
        ' Every key other than the system table key passes the check. An exception is logged and
        ' blocks the download by returning False.
        Dim retVal As Boolean = True
        Try
            Dim dgcApp As IDGC2020 = CType(App, IDGC2020)
            Select Case (reportKey)
                Case "14745606"   'E10006 Hex,  SystemTable 
                    retVal = dgcApp.IsRMEnabledAndActive(AppRules.RemoteModules.LSM)
            End Select
        Catch ex As Exception
            Log.Error(ex)
            retVal = False
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Only the DTC dialogs are disabled if DTCs are not supported.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Dim retVal As Boolean
        Select Case Me.View.ViewNameSuffix
            Case "DTP", "DTA"
                ' The value is inverted: the function is disabled (True) when DtcSupport returns
                ' False for the real-time settings collection.
                retVal = Not _dgc2020.DtcSupport(SettingsCollection.SettingCollectionTypeEnum.RealTime)
            Case Else
                retVal = MyBase.FunctionDisabledCheck()
        End Select
        Return retVal
    End Function

End Class
