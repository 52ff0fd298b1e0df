Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Builds the settings and metering reports from the explorer trees: every printable screen is
''' opened off screen through its controller, its data collected by a ViewReportBuilder, and the
''' pages shown in a print preview or exported.
''' </summary>
Public Class TreeReportBuilder

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("MainLibrary.TreeReportBuilder")
    Private ReadOnly _app As IApplication

    Public Sub New(ByVal app As IApplication)
        _app = app
    End Sub

    ''' <summary>Shows the settings report of every printable settings screen in the print preview.</summary>
    Public Sub CreateSettingsReport()
        Dim header As String = String.Format("{0} {1}", _app.ProgramData.DeviceName, ml_string(4819, "Settings"))
        Dim report As New Report(_app, header)
        report.Initialize(CollectViewItems(TreeViewCollection.TreeViewLoadType.Settings, Nothing))
        Using preview As New SettingsPrintPreview
            preview.ShowPreview(report, TypeOf _app Is IDnpApp, TypeOf _app Is IModbusMappingApp)
        End Using
    End Sub

    ''' <summary>
    ''' Builds the metering report of the screens whose tree addresses are in filter (all printable
    ''' metering screens when filter is Nothing), then previews it (Print) or exports it to
    ''' fileName (Export; a save dialog asks for the name when it is empty).
    ''' </summary>
    Public Sub CreateMeteringReport(ByVal command As Report.Command, ByVal filter() As String, Optional ByVal fileName As String = "")
        Dim header As String = String.Format("{0} {1}", _app.ProgramData.DeviceName, ml_string(4820, "Metering"))
        Dim report As New Report(_app, header)
        report.Initialize(CollectViewItems(TreeViewCollection.TreeViewLoadType.Metering, filter))

        If command = Report.Command.Export Then
            If Not report.ExportToFile(_app.GetMRUPath(DeviceMRUList.KeyTypes.MiscellaneousFiles), If(fileName, String.Empty)) Then
                Throw New InvalidOperationException(ml_string(4674, "Failed to export metering."))
            End If
        Else
            report.RefreshReport()
            Using preview As New PrintPreview
                preview.ShowPreview(report.PrintingSystem)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the metering screens to report. Returns the checked tree addresses, or
    ''' the current filter when the dialog is cancelled.
    ''' </summary>
    Public Function GetMeteringFilter(ByVal currentFilter() As String, ByVal tree As TreeView) As String()
        Dim source As TreeView = tree
        If source Is Nothing Then source = BuildTree(_app.Dac.MeteringTreeView)
        If source.Nodes.Count = 0 Then Return currentFilter

        Using dialog As New MeteringSelectDialog
            dialog.InitTreeView(source, _app.Dac.MeteringTreeView, currentFilter, Nothing)
            If dialog.ShowDialog() = DialogResult.OK Then Return dialog.CheckedItems
        End Using
        Return currentFilter
    End Function

    Private Shared Function BuildTree(ByVal data As TreeViewCollection) As TreeView
        Dim tree As New TreeView
        For Each item As TreeViewCollection.TreeViewItem In data.Values
            Dim nodes As TreeNodeCollection = TreeViewHelpers.GetTreeNodeCollection(tree.Nodes, item.TreeAddress, 0)
            If nodes IsNot Nothing Then nodes.Add(item.TreeAddress, item.TreeNodeName).Tag = item.TreeAddress
        Next
        Return tree
    End Function

    ''' <summary>
    ''' One report page per printable screen (per setting group for screens that use groups), in
    ''' tree order. A screen prints when it is ready, printable, enabled for the active CC data and
    ''' application option, and (with a filter) listed in it.
    ''' </summary>
    Private Function CollectViewItems(ByVal loadType As TreeViewCollection.TreeViewLoadType, ByVal filter() As String) As IList(Of Report.ViewItem)
        Dim items As New List(Of Report.ViewItem)
        Dim tree As TreeViewCollection = If(loadType = TreeViewCollection.TreeViewLoadType.Metering, _app.Dac.MeteringTreeView, _app.Dac.SettingsTreeView)
        Dim dataType As SettingsCollection.SettingCollectionTypeEnum = If(loadType = TreeViewCollection.TreeViewLoadType.Metering,
            SettingsCollection.SettingCollectionTypeEnum.RealTime, SettingsCollection.SettingCollectionTypeEnum.Settings)
        Dim ccData As DeviceCCData = _app.ActiveCCData(dataType)
        Dim oldGroup As Integer = _app.SettingGroup

        Try
            For Each screen As TreeViewCollection.TreeViewItem In tree.Values
                If Not (screen.IsValidScreen AndAlso screen.IsScreenReady) Then Continue For
                If filter IsNot Nothing Then
                    If Array.IndexOf(filter, screen.TreeAddress) = -1 Then Continue For
                ElseIf Not (screen.PrintScreen AndAlso
                            _app.CustomAppRules.ApplicationOptionCheck(_app.ApplicationOption(dataType), screen.ApplicationField) AndAlso
                            (String.IsNullOrEmpty(screen.CCField) OrElse _app.CustomAppRules.CCIsIncludedInCCField(screen.CCField, ccData, ""))) Then
                    Continue For
                End If

                Dim parentDescription As String = ParentPath(tree, screen)
                Dim controller As BaseController = Nothing
                Try
                    _app.SettingGroup(False) = 0
                    controller = _app.CreateController(screen.ControllerName, loadType)
                    _app.InitializeController(screen.ViewNameSuffix, screen.TreeNodeName, screen.ViewName, screen.ControllerName, controller, loadType)
                    controller.View.Text = screen.TreeNodeName

                    If screen.UsesSettingGroups AndAlso _app.NUM_SETTING_GROUPS > 1 Then
                        For group As Integer = 0 To _app.NUM_SETTING_GROUPS - 1
                            _app.SettingGroup(False) = group
                            If group > 0 Then controller.UpdateViewControls()
                            items.Add(New ViewReportBuilder(_app, controller, parentDescription, group).ViewItem)
                        Next
                    Else
                        items.Add(New ViewReportBuilder(_app, controller, parentDescription).ViewItem)
                    End If
                Catch ex As Exception
                    log.Error(ex)
                Finally
                    If controller IsNot Nothing Then controller.Destroy()
                End Try
            Next
        Finally
            _app.SettingGroup(False) = oldGroup
        End Try
        Return items
    End Function

    Private Shared Function ParentPath(ByVal tree As TreeViewCollection, ByVal screen As TreeViewCollection.TreeViewItem) As String
        Dim names As New List(Of String)
        Dim address As String = screen.TreeAddress
        While address.Contains(".")
            address = address.Substring(0, address.LastIndexOf("."c))
            If tree.ContainsKey(address) Then names.Insert(0, tree.Item(address).TreeNodeName)
        End While
        Return String.Join(" | ", names)
    End Function

End Class
