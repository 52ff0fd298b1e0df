''' <summary>
''' Shows a modal dialog with one tab per available device plugin, and fills each tab's
''' ConfigOptions control only when that tab is first shown. Callers must use the ShowDialog
''' overload that takes a Domain, because LoadTabs and every later step read _app. Settings being
''' edited are clones kept in _options, so closing without OK leaves ApplicationOptions unchanged.
''' On OK, the selected tab index and every clone are copied back into ApplicationOptions.
''' </summary>
Friend Class ConfigurationView

#Region "Private Member Variables"

    Private _app As Domain
    ''' <summary>
    ''' Keyed by device type (the tab text). An entry exists only for tabs that have been shown, and
    ''' only those entries are written back on OK.
    ''' </summary>
    Private ReadOnly _options As New Dictionary(Of String, AppOptions.DeviceSettings)

    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("IXSATROPlusLoaderTool.ConfigurationView")

#End Region

#Region "Constructor"

    Public Sub New()
        'This call is required by the windows form designer.
        InitializeComponent()
        Me.Icon = My.Resources.BaslerIcon_2013
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Sets _app before LoadTabs runs, since LoadTabs builds the tabs from _app.AvailablePlugins.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window, _
                                         ByVal app As Domain) As System.Windows.Forms.DialogResult
        Me._app = app

        LoadTabs()
        Return MyBase.ShowDialog(owner)
    End Function

    Private Sub LoadTabs()

        Try
            ' Detached while pages are added. Adding pages can change the selection, and the
            ' handler would then look up a ConfigOptions control that is only added in the second
            ' loop.
            RemoveHandler uiTabControl.SelectedPageChanged, New DevExpress.XtraTab.TabPageChangedEventHandler(AddressOf uiTabControl_SelectedPageChanged)

            uiTabControl.BeginUpdate()

            'Create the tab pages, but not their content.
            For Each plugin In _app.AvailablePlugins.PluginItems

                uiTabControl.TabPages.Add(New DevExpress.XtraTab.XtraTabPage With {.Text = plugin.DeviceName})
            Next

            'Create the UserControl to display the configuration for that DeviceType.
            For Each tabPage As DevExpress.XtraTab.XtraTabPage In uiTabControl.TabPages

                ' This name is the key InitializeConfigurationControl uses to find the control
                ' again. For tab text "X" it is "XOptions".
                Dim optionsName As String = String.Format("{0}Options", tabPage.Text)

                tabPage.Controls.Add(New ConfigOptions With {.Name = optionsName, .Dock = DockStyle.Fill})

            Next
        Finally
            uiTabControl.EndUpdate()
        End Try

        AddHandler uiTabControl.SelectedPageChanged, New DevExpress.XtraTab.TabPageChangedEventHandler(AddressOf uiTabControl_SelectedPageChanged)

        If uiTabControl.TabPages.Count > 0 Then 'There is at least 1 configurable device.

            ' Persisted by uiOK_Click. A stale value, such as 5 when only 3 tabs exist, falls back
            ' to 0.
            Dim pageIndex As Integer = _app.ApplicationOptions.LastDeviceConfiguredTypeIndex

            'Persisted value is not defined.  Reset to first item.
            If pageIndex < 0 OrElse pageIndex >= uiTabControl.TabPages.Count Then
                pageIndex = 0
            End If

            uiTabControl.SelectedTabPageIndex = pageIndex

            ' Called directly because assigning an index that is already selected raises no
            ' SelectedPageChanged. Running it twice is harmless, since the second run reuses the
            ' clone in _options.
            InitializeConfigurationControl(uiTabControl.TabPages(pageIndex))
        End If
    End Sub

    ''' <summary>
    ''' Matches the tab text to a plugin and reuses its active instance, or creates an on-demand
    ''' instance and registers it. It then clones that device's settings on the first visit only and
    ''' passes them, with the device domain's ProgramData, to the tab's control.
    ''' </summary>
    Private Sub InitializeConfigurationControl(ByVal page As DevExpress.XtraTab.XtraTabPage)

        Using log.VerboseCall()

            Dim deviceType As String = page.Text
            log.VerboseFormat("deviceType: {0}", deviceType)

            Dim pluginItem As Basler.IXSATRO.MainShellLibrary.PluginCollection.PluginItem = _app.AvailablePlugins(deviceType)
            If pluginItem IsNot Nothing Then

                Dim startupMethods = From comp As Basler.IXSATRO.MainShellLibrary.Interfaces.IDevicePlugin In _app.ActivePlugins.Items.Cast(Of Object)() _
                                     Where (comp.Name = deviceType) Select comp

                ' An active item that is not a BaseStartup makes DirectCast throw
                ' InvalidCastException. No match gives Nothing.
                Dim startupMethod = DirectCast(startupMethods.FirstOrDefault(), Basler.IXSATRO.MainShellLibrary.BaseStartup)
                If startupMethod Is Nothing Then
                    'No Need For Compatability Check.  Checked Previous.
                    startupMethod = DirectCast(Basler.IXSATRO.MainShellLibrary.ShellPlugins.CreateInstance(pluginItem, Basler.IXSATRO.MainShellLibrary.ShellPlugins.PluginType.OnDemand), Basler.IXSATRO.MainShellLibrary.BaseStartup)

                    If startupMethod IsNot Nothing Then
                        ' Registered so later visits to this tab reuse the same instance instead
                        ' of creating another.
                        _app.ActivePlugins.Add(deviceType, startupMethod)
                    End If
                End If

                If startupMethod Is Nothing Then Return

                Dim deviceDomain = startupMethod.CreateDomain()

                Dim appOptions As AppOptions.DeviceSettings = Nothing
                ' Cloning only on the first visit keeps unsaved edits when the user switches away
                ' and back.
                If Not _options.TryGetValue(deviceType, appOptions) Then
                    appOptions = _app.ApplicationOptions(deviceType).Clone
                    _options(deviceType) = appOptions
                End If

                DirectCast(page.Controls(String.Format("{0}Options", deviceType)), ConfigOptions).Initialize(deviceDomain.ProgramData, appOptions)
            End If
        End Using
    End Sub

    Private Sub ConfigurationView_Disposed(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles Me.Disposed

        ' The handler is attached with AddHandler rather than Handles, so it has to be detached by
        ' hand.
        RemoveHandler uiTabControl.SelectedPageChanged, New DevExpress.XtraTab.TabPageChangedEventHandler(AddressOf uiTabControl_SelectedPageChanged)
    End Sub

    Private Sub uiTabControl_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs)

        Using log.VerboseCall()

            InitializeConfigurationControl(e.Page)
        End Using
    End Sub

    Private Sub uiOK_Click(ByVal sender As Object, ByVal e As EventArgs) _
       Handles uiOK.Click

        'Persist
        _app.ApplicationOptions.LastDeviceConfiguredTypeIndex = uiTabControl.SelectedTabPageIndex

        ' Device types whose tab was never shown keep their existing settings. The values are
        ' cloned again so ApplicationOptions does not share objects with the dialog's working
        ' copies.
        For Each [option] In _options
            _app.ApplicationOptions([option].Key) = [option].Value.Clone
        Next

        ' Setting DialogResult closes the modal dialog and makes ShowDialog return OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

#End Region

End Class
