' Drives the loader's MainForm and ConfigurationView on a real message loop. Each test saves
' entries or options through one Domain over the store from SettingsStoreTests, opens the window
' or view on that store, and checks what the DevExpress grid or the options hold. Buttons that
' open dialogs block in a modal loop, so a Timer polls Application.OpenForms, fills the dialog's
' controls by name and presses OK from inside that loop. Controls are located by their Name
' strings, so renaming them on the forms breaks these tests.
Imports System.IO

''' <summary>
''' The loader's main window (under Xvfb) as the program shows it: it reads the saved entries when it
''' loads, and the grid's find box finds entries by bar code.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' The tests rely on each NewDomain call reaching the same store, so a Domain saved here is
    ''' read back by the next one.
    ''' </summary>
    Private ReadOnly _store As New SettingsStoreTests()

    Public Sub Dispose() Implements IDisposable.Dispose
        _store.Dispose()
    End Sub

    ''' <summary>
    ''' This is a depth-first search that returns the first TextBox at any depth, which these tests
    ''' take to be the grid's find box. A TextBox earlier in the control tree would be found
    ''' instead.
    ''' </summary>
    Private Shared Function FindTextBox(parent As Control) As TextBox
        For Each child As Control In parent.Controls
            Dim box = TryCast(child, TextBox)
            If box IsNot Nothing Then Return box
            box = FindTextBox(child)
            If box IsNot Nothing Then Return box
        Next
        Return Nothing
    End Function

    Private Shared Function Grid(form As MainForm) As DevExpress.XtraGrid.GridControl
        Return DirectCast(form.Controls.Find("uiAvailableGrid", True).Single(), DevExpress.XtraGrid.GridControl)
    End Function

    Private Shared Function View(form As MainForm) As DevExpress.XtraGrid.Views.Grid.GridView
        Return DirectCast(Grid(form).MainView, DevExpress.XtraGrid.Views.Grid.GridView)
    End Function

    ''' <summary>
    ''' Each row is focused in turn and its BarCode read from the focused row. Sorting the codes
    ''' makes the result independent of grid order, and the last row stays focused.
    ''' </summary>
    Private Shared Function ShownBarCodes(form As MainForm) As List(Of String)
        Dim view = MainFormTests.View(form)
        Dim codes As New List(Of String)
        For handle As Integer = 0 To view.RowCount - 1
            view.FocusedRowHandle = handle
            codes.Add(CStr(view.GetFocusedRowCellValue("BarCode")))
        Next
        codes.Sort()
        Return codes
    End Function

    <Fact>
    Public Sub FindShowsTheEntriesWhoseBarCodeHoldsTheText()
        Dim saved As Domain = _store.NewDomain()
        saved.SettingFiles.AddNew(saved, SettingsStoreTests.Entry("Load Share Module", "LSM-001", "Gen set 1", "/data", "one.bstx"))
        saved.SettingFiles.AddNew(saved, SettingsStoreTests.Entry("Load Share Module", "lsm-002", "Gen set 2", "/data", "two.bstx"))
        saved.SettingFiles.AddNew(saved, SettingsStoreTests.Entry("RTD Module", "RTD-9", "LSM spare", "/data", "three.bstx"))
        saved.SaveSettings()

        Using form As New MainForm(_store.NewDomain())
            form.Show()
            Application.DoEvents()
            ' OrderBy and List.Sort both use the default string comparer, so the expected and
            ' shown lists sort alike whatever the case of the codes.
            Assert.Equal({"LSM-001", "RTD-9", "lsm-002"}.OrderBy(Function(s) s).ToList(), ShownBarCodes(form))

            ' Case and surrounding blanks do not matter; the description is not searched.
            FindTextBox(Grid(form)).Text = " Lsm-00 "
            ' The loop pumps messages for up to 5 seconds until two rows remain, giving the find
            ' text time to take effect. On timeout the next assert shows what the grid still
            ' holds.
            Dim until As Date = Date.Now.AddSeconds(5)
            While View(form).RowCount <> 2 AndAlso Date.Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            ' RTD-9 drops out even though its description contains LSM, and lsm-002 stays despite
            ' its lower case.
            Assert.Equal({"LSM-001", "lsm-002"}.OrderBy(Function(s) s).ToList(), ShownBarCodes(form))
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Add Device on the main window made as the program makes it (MainForm sets the DevExpress default
    ''' font, which every editor of the dialog then starts with): the accepted entry shows in the grid.
    ''' The file box is filled as its browse button fills it, without the file dialog.
    ''' </summary>
    <Fact>
    Public Sub AddDeviceShowsTheNewEntryInTheGrid()
        Dim app As Domain = _store.NewDomain()
        ' Plug-ins are loaded from the folder of the test assembly, so the device types offered
        ' come from plug-ins placed beside the tests.
        app.AvailablePlugins = Basler.IXSATRO.MainShellLibrary.ShellPlugins.FindPlugins(Path.GetDirectoryName(GetType(MainFormTests).Assembly.Location), 1)

        ' Clicking Add Device blocks until its dialog closes. This timer ticks inside that modal
        ' loop, fills the dialog and presses OK.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.OfType(Of DeviceOptionsDialog)().FirstOrDefault()
                ' The dialog may not be open or visible yet, in which case the tick returns and
                ' the next one tries again.
                If dialog Is Nothing OrElse Not dialog.Visible Then Return
                ' The timer stops before it touches the dialog, so a later tick cannot fill or
                ' confirm a second time.
                timer.Stop()
                dialog.Controls.Find("uiFile", True).Single().Text = "/data/one.bstx"
                dialog.Controls.Find("uiName", True).Single().Text = "Gen set 1"
                ' uiDevice is selected by its text, which must equal a loaded plug-in's device
                ' name.
                DirectCast(dialog.Controls.Find("uiDevice", True).Single(), DevExpress.XtraEditors.ComboBoxEdit).SelectedItem = "Load Share Module"
                dialog.Controls.Find("uiBarcode", True).Single().Text = "LSM-001"
                DirectCast(dialog.Controls.Find("uiOkButton", True).Single(), Button).PerformClick()
            End Sub
        Using form As New MainForm(app)
            form.Show()
            Application.DoEvents()
            timer.Start()
            ' PerformClick returns only after the dialog has closed, so the grid can be read right
            ' after it.
            DirectCast(form.Controls.Find("uiAddDevice", True).Single(), Button).PerformClick()
            timer.Dispose()
            Assert.Equal({"LSM-001"}.ToList(), ShownBarCodes(form))
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Configure (per-device options) with the plug-ins of bin/: the device's tab edits a copy of its
    ''' options, and OK stores them for the device.
    ''' </summary>
    <Fact>
    Public Sub ConfigureStoresTheOptionsEditedOnTheDevicesTab()
        Dim app As Domain = _store.NewDomain()
        app.AvailablePlugins = Basler.IXSATRO.MainShellLibrary.ShellPlugins.FindPlugins(Path.GetDirectoryName(GetType(MainFormTests).Assembly.Location), 1)
        ' Initialize builds the per-device options from the loaded plug-ins before one is looked
        ' up by device name.
        app.ApplicationOptions.Initialize(app.AvailablePlugins)
        Dim device As String = "Load Share Module"
        ' FindIndex gives the device's position in PluginItems, or -1 if no plug-in has that name.
        app.ApplicationOptions.LastDeviceConfiguredTypeIndex = app.AvailablePlugins.PluginItems.FindIndex(Function(p) p.DeviceName = device)
        ' This precondition checks that fresh options start at AlwaysPrompt, so Ethernet
        ' afterwards can only come from the edit.
        Assert.Equal(AppOptions.ConnectionMethod.AlwaysPrompt, app.ApplicationOptions(device).DefaultConnectionMethod)

        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                Dim view = Application.OpenForms.OfType(Of ConfigurationView)().FirstOrDefault()
                If view Is Nothing OrElse Not view.Visible Then Return
                timer.Stop()
                ' The device's tab is found by the name device & "Options", and its editors are
                ' then found by name within that tab.
                Dim page As Control = view.Controls.Find(device & "Options", True).Single()
                DirectCast(page.Controls.Find("uiEthernetDirect", True).Single(), RadioButton).Checked = True
                DirectCast(page.Controls.Find("uiSaveAfterUploadEnable", True).Single(), DevExpress.XtraEditors.CheckEdit).Checked = True
                DirectCast(view.Controls.Find("uiOK", True).Single(), Button).PerformClick()
            End Sub
        timer.Start()
        Using view As New ConfigurationView()
            ' ShowDialog takes the Domain and returns once the timer has pressed OK.
            Assert.Equal(DialogResult.OK, view.ShowDialog(Nothing, app))
        End Using
        timer.Dispose()

        ' These values are read from app after the view is disposed, so they show what OK wrote
        ' back for the device.
        Assert.Equal(AppOptions.ConnectionMethod.Ethernet, app.ApplicationOptions(device).DefaultConnectionMethod)
        Assert.True(app.ApplicationOptions(device).SaveAfterUploadEnabled)
    End Sub

    ''' <summary>
    ''' Configure for a device that offers serial and modem, whose saved default is Modem: OK with no edit
    ''' keeps Modem.
    ''' </summary>
    <Fact>
    Public Sub ConfigureKeepsASavedModemDefault()
        Dim app As Domain = _store.NewDomain()
        app.AvailablePlugins = Basler.IXSATRO.MainShellLibrary.ShellPlugins.FindPlugins(Path.GetDirectoryName(GetType(MainFormTests).Assembly.Location), 1)
        app.ApplicationOptions.Initialize(app.AvailablePlugins)
        Dim device As String = "DGC-2020HD"
        app.ApplicationOptions.LastDeviceConfiguredTypeIndex = app.AvailablePlugins.PluginItems.FindIndex(Function(p) p.DeviceName = device)
        ' Modem is set as the saved default before the view opens.
        app.ApplicationOptions(device).DefaultConnectionMethod = AppOptions.ConnectionMethod.Modem

        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                Dim view = Application.OpenForms.OfType(Of ConfigurationView)().FirstOrDefault()
                If view Is Nothing OrElse Not view.Visible Then Return
                timer.Stop()
                ' OK is pressed without touching any editor, so any change could only come from
                ' how the view loads and stores the options.
                DirectCast(view.Controls.Find("uiOK", True).Single(), Button).PerformClick()
            End Sub
        timer.Start()
        Using view As New ConfigurationView()
            Assert.Equal(DialogResult.OK, view.ShowDialog(Nothing, app))
        End Using
        timer.Dispose()

        ' The saved Modem default is expected to survive an OK with no edits.
        Assert.Equal(AppOptions.ConnectionMethod.Modem, app.ApplicationOptions(device).DefaultConnectionMethod)
    End Sub

End Class
