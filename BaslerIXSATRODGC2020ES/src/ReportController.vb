Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Report controller that picks the report settings for the device from the view name suffix.
''' </summary>
Public Class ReportController
    Inherits Basler.IXSATRO.ScreenLibrary.ReportController
    Private _dgc2020es As IDGC2020ES

#Region " Properties "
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

#Region " Constructor "

    Public Sub New()
    End Sub

#End Region

#Region " Initialization and Destruction "
    ''' <summary>
    ''' Initializes this object to act as a controller for the user control that was passed into it
    ''' </summary>
    ''' <param name="app">The application object that this controller will reference most often.</param>
    ''' <param name="viewNameSuffix">The suffix used by this view to determine the id that's used to identify this view's configuration data (menu name, icon, etc.)</param>
    ''' <param name="viewText">The text displayed on this controls view</param>
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The cast must come before the base call and throws if app does not implement IDGC2020ES.
        ' FunctionDisabledCheck depends on this field.
        _dgc2020es = CType(app, IDGC2020ES)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region " Protected Functions "
    ''' <summary>
    ''' An unknown suffix leaves the report settings unset.
    ''' </summary>
    Protected Overrides Sub InitReportSettings(ByVal viewNameSuffix As String)
        Select Case viewNameSuffix
            Case "DTP"
                SetReportSettings(PREVIOUS_DTC_NAME, "14745604", True, "34078785", True, True)
            Case "DTA"
                SetReportSettings(ACTIVE_DTC_NAME, "14745603", True, "34078784", True, True)
            Case "MDC"
                SetReportSettings(MDEC_NAME, "14745602", False, "", True, True)
            Case "EVL"
                SetReportSettings(EVENT_LOG_NAME, App.CommonKeys.SoeReadAll, True, "36175872", True, True, True, "37486596")
            Case "ST"
                ' "ST" and "STF" share every setting except the two-element array holding 10 and
                ' 13, which only "ST" passes.
                Dim Arr(1) As Integer
                Arr(0) = 10
                Arr(1) = 13
                SetReportSettings("System Table", "14745606", False, Nothing, True, True, False, "", "8585217", "1", 1000, Arr)
            Case "STF"
                SetReportSettings("System Table", "14745606", False, Nothing, True, True, False, "", "8585217", "1", 1000)
        End Select
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Select Case View.ViewNameSuffix
            ' Both DTC reports are disabled when the active settings lack DTC support; other views
            ' use the base check.
            Case "DTP", "DTA"
                Return Not _dgc2020es.DtcSupport(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection)
            Case Else
                Return MyBase.FunctionDisabledCheck()
        End Select
    End Function
#End Region

End Class
