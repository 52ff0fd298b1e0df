' Builds a differential check report on demand from the device's real-time setting values and can
' ask the device to produce a new one. A download request first checks the device's report-ready
' flag. It then gives derived classes a chance to cancel, builds a fresh DiffReport with a title
' and a common header section, lets derived classes append their own sections, and binds the
' result to the view. Derived classes supply the setting keys and header values through abstract
' properties.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public MustInherit Class BaseMeterDiffReportController
    Inherits BaseMeterController

    Private _diffReport As DiffReport
    Private _view As MeterDiffReportView

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' The view is cast only after base initialization, which is where View is set up. The two
        ' view events are wired here.
        _view = CType(View, MeterDiffReportView)
        AddHandler _view.DownloadReport, AddressOf DownloadReport
        AddHandler _view.TriggerReport, AddressOf TriggerReport
    End Sub

    Protected Sub New()
    End Sub

    Protected MustOverride ReadOnly Property ReportValidKey As String
    Protected MustOverride ReadOnly Property SettingsGroupKey As String
    Protected MustOverride ReadOnly Property TimeStampKey As String
    Protected MustOverride ReadOnly Property TriggerReportKey As String
    Protected MustOverride ReadOnly Property StationIDKey As String
    Protected MustOverride ReadOnly Property UserIDKey As String

    Protected ReadOnly Property AlarmText As String
        Get
            Return ml_string(8233, "ALARM")
        End Get
    End Property

    Protected ReadOnly Property OKText As String
        Get
            Return ml_string(24, "OK")
        End Get
    End Property

    Protected Overridable ReadOnly Property ReportTitle As String
        Get
            Return ml_string(8234, "DIFFERENTIAL CHECK RECORD")
        End Get
    End Property

    Private Sub DownloadReport(sender As Object, e As EventArgs)
        GenerateReport()
    End Sub

    Private Sub TriggerReport(sender As Object, e As EventArgs)
        ' Asks the device to produce a report by writing "1" to the derived class's trigger
        ' setting key.
        SaveAndSendDataToDevice("1", TriggerReportKey, False, True)
    End Sub

    Private Sub GenerateReport()
        ' The ready flag is converted to Boolean. If it is false, only a warning is shown and no
        ' report is built or bound.
        If Not CType(App.GetRTSettingValueByKey(ReportValidKey), Boolean) Then
            Dim message = ml_string(8235, "The Differential Report is not ready.")
            Dim title = ml_string(8236, "Differential Report")

            CustomMessageBoxController.ShowMessage(CType(View, ContainerControl), message, "", title,
            MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                False, True)

            Return
        End If

        ' Cancel starts as False, so the report is built unless an override of
        ' BeforeGenerateReport sets it.
        Dim e = New CancelEventArgs() With {.Cancel = False}
        BeforeGenerateReport(e)

        If e.Cancel Then Return

        ' A new report replaces any earlier one on each download. AddSection writes into
        ' _diffReport, so sections can only be added after this point.
        _diffReport = New DiffReport()
        _diffReport.SetTitle(ReportTitle)
        AddCommonInformationSection()
        AddSections()

        _view.BindReport(_diffReport)
    End Sub

    Protected Overridable Sub AddSections()
        ' Do nothing unless overridden in derived classes
    End Sub

    Protected Overridable Sub AddCommonInformationSection()
        ' The header table has two unnamed columns, caption and value, and ten rows. It is added
        ' with a 250-wide first column and no header row.
        Using dt = New DataTable With {.TableName = "Header"}
            dt.Columns.Add()
            dt.Columns.Add()
            dt.Rows.Add(ml_string(8237, "PRODUCT NAME"), App.GetRTSettingValueByKey(App.CommonKeys.ModelNum))
            dt.Rows.Add(ml_string(8238, "APPLICATION VERSION"), App.GetRTSettingValueByKey(App.CommonKeys.AppVersionInfo))
            dt.Rows.Add(ml_string(8239, "STATION ID"), App.GetRTSettingValueByKey(StationIDKey))
            dt.Rows.Add(ml_string(8240, "DEVICE ID"), DeviceName)
            dt.Rows.Add(ml_string(8241, "USER ID"), App.GetRTSettingValueByKey(UserIDKey))
            dt.Rows.Add(ml_string(8242, "IP"), IP_Address)
            dt.Rows.Add(ml_string(8243, "MODBUS ETHERNET"), Modbus_Address)
            dt.Rows.Add(ml_string(8244, "SETTINGS FILE NAME"), SettingsFileName)
            dt.Rows.Add(ml_string(8245, "REPORT DATE TIME"), TimeStamp)
            dt.Rows.Add(ml_string(8246, "ACTIVE GROUP"), ActiveSettingsGroup)
            AddSection(dt, 250, False)
        End Using
    End Sub

    Protected Overloads Sub AddSection(ByVal dt As System.Data.DataTable, Optional ByVal FirstColumnWidth As Integer = 150, Optional ByVal hasHeaders As Boolean = True)
        ' Column count and section name come from the table itself, so each DataTable needs a
        ' TableName before it is passed in.
        _diffReport.AddSection(New DiffReport.Section() With {
            .ColumnCount = dt.Columns.Count,
            .Name = dt.TableName,
            .Data = dt,
            .FirstColumnWidth = FirstColumnWidth,
            .HasHeaders = hasHeaders
        })
    End Sub

    Protected MustOverride ReadOnly Property ActiveSettingsGroup As String

    Protected MustOverride ReadOnly Property DeviceName As String

    Protected MustOverride ReadOnly Property Modbus_Address As String

    Protected MustOverride ReadOnly Property IP_Address As String

    Protected MustOverride ReadOnly Property TimeStamp As String

    Protected MustOverride ReadOnly Property SettingsFileName As String

    ''' <summary>
    ''' Set e.Cancel to True in an override to stop report generation before anything is built.
    ''' </summary>
    Protected Overridable Sub BeforeGenerateReport(e As System.ComponentModel.CancelEventArgs)
        ' Do nothing
    End Sub

End Class
