' Hosts the events window and drives developer tooling from it. It builds a testing menu from
' built-in entries plus the application's own list, routes toolbar clicks, and raises events for
' listeners to react to. It also answers the device editor's requests for the protocol and the
' real-time pause flag through the service manager. Its largest job is exporting tree views as PNG
' screenshots: it switches the UI culture, refreshes data, shows each view borderless, captures
' its screen pixels and restores the culture at the end. Initialize must run after the constructor
' and before the menu or the device editor is used.
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports System.Drawing.Imaging

Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities

Public Class EventsController
   Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.EventsController")

   Public Delegate Sub CheckForAvailableEventsEventHandler()
   Public Event CheckForAvailableEvents As CheckForAvailableEventsEventHandler
   Public Delegate Sub ShowRTServiceEventsEventHandler(ByVal state As Boolean)
   ''' <summary>
   ''' Raised only by ShowRealTimeEvents, which passes its argument through unchanged; listeners
   ''' decide what showing or hiding means.
   ''' </summary>
   Public Event ShowRTServiceEvents As ShowRTServiceEventsEventHandler
   Public Delegate Sub ShowTestSettingInfoEventHandler()
   ''' <summary>
   ''' Raised only by NotifyShowTestSettingInfo.
   ''' </summary>
   Public Event ShowTestSettingInfo As ShowTestSettingInfoEventHandler

   ''' <summary>
   ''' The view exists from construction, but its bar manager wiring and testing menu items are only
   ''' set up during Initialize.
   ''' </summary>
   Private WithEvents _view As New EventsView
   Private _app As IApplication
   ''' <summary>
   ''' Its GetProtocol, GetRealTimeServicePaused and UpdateRealTimeService events are handled by the
   ''' Handles methods at the end of the class. It stays Nothing until Initialize runs, so
   ''' ShowDeviceEditor needs Initialize first.
   ''' </summary>
   Private WithEvents _deviceEditor As DeviceEditorController

   Public ReadOnly Property App As IApplication
      Get
         Return _app
      End Get
   End Property

   Public ReadOnly Property View As EventsView
      Get
         Return _view
      End Get
   End Property

#Region " Basic "

   ''' <summary>
   ''' Only stores the application; nothing in the view is built until Initialize is called.
   ''' </summary>
   Public Sub New(ByVal app As IApplication)
      _app = app
   End Sub

   ''' <summary>
   ''' The view is initialized first so its bar manager and testing menu exist before
   ''' InitializeTestMenu adds items to them. The device editor receives the protocol held at this
   ''' moment, while GetProtocol later returns whatever protocol is current when the editor asks.
   ''' </summary>
   Public Sub Initialize()
      _view.Initialize(Me)
      InitializeTestMenu()
      _deviceEditor = New DeviceEditorController(_app.ServiceManager.BaseProtocol)

   End Sub

   Public Sub DatabaseEdit()
      ' The two-letter language code is compared, so any English culture, with or without a
      ' region such as en-US, passes.
      If System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName <> "en" Then
         MessageBox.Show("The currently selected language is not English so editing of the database has been disabled.", _
                         "Database Edit Error", _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Information)
         Return
      End If
      ' The editor is held only in a local variable, so this method keeps no reference to it once
      ' Initialize returns.
      Dim editor As New ObjectEditorController(_app)
      editor.Initialize(True, "") ' DatabaseEdit
   End Sub

   Public Sub MapControl()
      ' Uses the same two-letter English check and message as DatabaseEdit.
      If System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName <> "en" Then
         MessageBox.Show("The currently selected language is not English so editing of the database has been disabled.", _
                         "Database Edit Error", _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Information)
         Return
      End If

      ' The selector is disposed when the Using block ends. An editor is created only when the
      ' dialog returns OK, and it targets the view and screen control chosen in it.
      Using controlSelecter As New ControlSelecter
      controlSelecter.Initialize(_app)
      If controlSelecter.ShowDialog = DialogResult.OK Then
         Dim editor As New ObjectEditorController(_app)
         editor.Initialize(controlSelecter.SelectedView, controlSelecter.SelectedScreenControl, True) ' DatabaseEdit

      End If
      End Using
   End Sub

   ''' <summary>
   ''' Sends a notification when debug tool is pressed.
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub NotifyShowTestSettingInfo()
      RaiseEvent ShowTestSettingInfo()
   End Sub

   Public Sub PauseRealTimeService(ByVal state As Boolean)
      ' Sets DisableRealTimeService, which is a separate switch from the PauseRealTimeService
      ' property that the device editor handlers read and write.
      _app.ServiceManager.DisableRealTimeService = state
   End Sub

   Public Sub ShowRealTimeEvents(ByVal state As Boolean)
      RaiseEvent ShowRTServiceEvents(state)
   End Sub

#Region " View Management "

   Public Sub ShowView()
      _view.Show()
   End Sub

#End Region

#End Region

#Region " Testing Menu Items "

 ''' <summary>
 ''' One testing menu entry. It is also the element type of the application's TestMethods list, so
 ''' an application can supply extra entries that are set up the same way as the built-in ones.
 ''' </summary>
 Public class AppSpecificTest
     Public Name As String
     Public Test As ItemClickEventHandler
     Public UseCheckedMenuItem As Boolean
     Public InitialCheckState As Boolean

     ''' <summary>
     ''' initialCheckState is only used when useCheckedMenuItem is True; button entries ignore it.
     ''' </summary>
     Public Sub New(ByVal name As String, ByVal test As ItemClickEventHandler, ByVal useCheckedMenuItem As Boolean, Optional ByVal initialCheckState As Boolean = False)
         Me.Name = name
         Me.Test = test
         Me.UseCheckedMenuItem = useCheckedMenuItem
         Me.InitialCheckState = initialCheckState
     End Sub
 End Class

  ''' <summary>
  ''' Built-in entries are set up first and the application's entries after them, so the
  ''' application's items are added to the menu later.
  ''' </summary>
  Private Sub InitializeTestMenu()
     Dim tests As New List(Of AppSpecificTest)

     'Note: Don't want to internationalize test menu items.
     tests.Add(New AppSpecificTest("Send All Settings To Device", AddressOf SendAllCommand, False))
     tests.Add(New AppSpecificTest("Check Common Keys", AddressOf CommonKeysCommand, False))
     tests.Add(New AppSpecificTest("Read All Logic From Device", AddressOf ReadLogicCommand, False))
     tests.Add(New AppSpecificTest("Upload File", AddressOf UploadFileCommand, False))
     tests.Add(New AppSpecificTest("Upload Remote Module Firmware", AddressOf UploadRMFirmwareCommand, False))
     tests.Add(New AppSpecificTest("Download File", AddressOf DownloadFileCommand, False))
     tests.Add(New AppSpecificTest("Show RS232 Framing", AddressOf ShowRS232FramingCommand, True))
     tests.Add(New AppSpecificTest("Export All Views To PNG", AddressOf ExportAllViewsToPngCommand, False))
     tests.Add(New AppSpecificTest("Export All Views To PNG By Culture", AddressOf ExportAllViewsToPngCommandByCulture, False))
     tests.Add(New AppSpecificTest("Export One or More Meter View(s) To PNG", AddressOf ExportMeterViewToPNG, False))
     tests.Add(New AppSpecificTest("Export One or More Settings View(s) To PNG", AddressOf ExportSettingsViewToPNG, False))
     tests.Add(New AppSpecificTest("Interact with DefaultRT table in Grid form", AddressOf GridViewDefaultRT, False))

     SetupAppTests(tests)
     SetupAppTests(_app.TestMethods)
  End Sub

  ''' <summary>
  ''' A Nothing list is ignored. A checked entry becomes a check item, and any other entry becomes a
  ''' plain button.
  ''' </summary>
  Private Sub SetupAppTests(ByVal tests As List(Of AppSpecificTest))
     If tests Is Nothing Then Return
     For Each test As AppSpecificTest In tests
        Dim menuButton As BarItem
        If test.UseCheckedMenuItem Then
           Dim menuCheckItem = New BarCheckItem(_view.BarManager, test.InitialCheckState)
           menuCheckItem.Caption = test.Name
           menuButton = menuCheckItem
        Else
           menuButton = New BarButtonItem(_view.BarManager, test.Name)
        End If

        ' Each item gets a new id and is registered in the bar manager's Items before it is placed
        ' in the testing menu. The click handler is attached last, and it receives this item as
        ' e.Item.
        menuButton.Id = _view.BarManager.GetNewItemId()
        _view.BarManager.Items.Add(menuButton)
        _view.uiTestingMenu.AddItem(menuButton)
        AddHandler menuButton.ItemClick, test.Test

     Next
  End Sub

   Private Sub SendAllCommand(ByVal sender As Object, ByVal e As ItemClickEventArgs)
      ' A fresh request argument set is built for each click, so every run of this command is a
      ' separate request.
      Dim reqArgs As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(Nothing, True)
      ' Write to device
      If Not _app.ServiceManager.Protocol.EditAllSettings(reqArgs, _app.MainView, False) Then
         log.Info("Unable to send all settings to device.")
         CustomMessageBoxController.ShowMessage(_app.MainView, "Unable to send all settings to the device.", "", "Failed Writing All Settings", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
      End If

   End Sub

   Private Sub CommonKeysCommand(ByVal sender As Object, ByVal e As ItemClickEventArgs)
      _app.CheckCommonKeys()
   End Sub

   Private Sub ReadLogicCommand(ByVal sender As Object, ByVal e As ItemClickEventArgs)
      _app.ServiceManager.ReadAllLogic()
   End Sub

     Private Sub UploadFileCommand(ByVal sender As Object, ByVal e As ItemClickEventArgs)
         ' The three file commands go through the application's shell command processing with no
         ' argument, the same path a shell command would take.
         _app.ProcessShellCommand(ShellCommands.Command.TestUploadFile, Nothing)
     End Sub

     Private Sub UploadRMFirmwareCommand(ByVal sender As Object, ByVal e As ItemClickEventArgs)
         _app.ProcessShellCommand(ShellCommands.Command.TestUploadRMFirmware, Nothing)
     End Sub

     Private Sub DownloadFileCommand(ByVal sender As Object, ByVal e As ItemClickEventArgs)
         _app.ProcessShellCommand(ShellCommands.Command.CommDownloadFile, Nothing)
     End Sub

     Private Sub ShowRS232FramingCommand(ByVal sender As Object, ByVal e As ItemClickEventArgs)
         ' e.Item is cast to a check item, which holds only because this entry is registered with
         ' useCheckedMenuItem True. Checked already holds the toggled state when the handler runs.
         ' When there is no connection, the toggle is undone so the menu never shows framing as
         ' on.
         If _app.IsConnected Then
             Dim newFramingState As Boolean = DirectCast(e.Item, BarCheckItem).Checked
             _app.ServiceManager.Comm.Connection.ShowLLEvents = newFramingState
         Else
             DirectCast(e.Item, BarCheckItem).Checked = False
         End If

     End Sub

     ''' <summary>
     ''' Passing no cultures means a single English pass that writes into the Metering and Settings
     ''' folders directly, with no culture subfolder.
     ''' </summary>
     Private Sub ExportAllViewsToPngCommand(ByVal sender As Object, ByVal e As ItemClickEventArgs)
         ExportAllViewsToPngCommand()
     End Sub

     ''' <summary>
     ''' Creates the layout &lt;selected&gt;\&lt;DeviceName&gt; Screens\Metering\ and \Settings\.
     ''' For example, C:\Out with device X gives C:\Out\X Screens\Metering\. CreateDirectory does
     ''' nothing for folders that already exist. Metering views are exported before settings views,
     ''' and each pass does its own culture switching.
     ''' </summary>
     Private Sub ExportAllViewsToPngCommand(Optional cultures As String = "")
         Using directorybrowser As New FolderBrowserDialog

             If directorybrowser.ShowDialog() = DialogResult.OK Then
                 Dim mainDirectory As String = String.Format("{0}\{1} Screens", directorybrowser.SelectedPath, _app.ProgramData.DeviceName)
                 Dim metersubdirectory As String = mainDirectory & "\Metering\"
                 Dim settingssubdirectory As String = mainDirectory & "\Settings\"
                 System.IO.Directory.CreateDirectory(mainDirectory)
                 System.IO.Directory.CreateDirectory(metersubdirectory)
                 System.IO.Directory.CreateDirectory(settingssubdirectory)
                 ExportAllViewsToPng(TreeViewCollection.TreeViewLoadType.Metering, metersubdirectory, cultures)
                 ExportAllViewsToPng(TreeViewCollection.TreeViewLoadType.Settings, settingssubdirectory, cultures)
             End If
         End Using
     End Sub

     Private Sub ExportAllViewsToPngCommandByCulture(ByVal sender As Object, ByVal e As ItemClickEventArgs)

         ' Offers a default list. A cancel returns an empty string, and that case, like blank
         ' input, exports nothing.
         Dim cultures As String = InputBox("Enter the cultures to export separated by a comma (i.e. en,es,fr...)", "Enter Cultures", "en,es,fr,de,zh-CHS,da")

         If Not String.IsNullOrWhiteSpace(cultures) Then
             ExportAllViewsToPngCommand(cultures)
         End If

     End Sub

     ''' <summary>
     ''' Addresses are split on commas without trimming and compared exactly with TreeAddress. In
     ''' "0.00.01, 0.00.02" the second entry keeps its leading space, so it matches no address.
     ''' </summary>
     Private Sub ExportMeterViewToPNG(ByVal sender As Object, ByVal e As ItemClickEventArgs)

         Dim address As String = String.Empty

         address = InputBox("Enter meter tree addess(es) (i.e. 0.00.01,0.00.02 )", "Enter Address", "")

         If Not String.IsNullOrEmpty(address) Then
             Dim addressArray() As String = Split(address, ",")

             Using directorybrowser As New FolderBrowserDialog

                 If directorybrowser.ShowDialog() = DialogResult.OK Then
                     Dim mainDirectory As String = directorybrowser.SelectedPath & "\" & _app.ProgramData.DeviceName & " Screens\"

                     System.IO.Directory.CreateDirectory(mainDirectory)

                     ' An exception escaping the loop stops the remaining exports and is logged
                     ' and shown to the user.
                     Try

                         ' No culture is switched here, so views are captured in the current UI
                         ' culture and named by their current tree node names. An exception stops
                         ' the remaining matches.
                         For Each treeView As TreeViewCollection.TreeViewItem In _app.DAC.MeteringTreeView.Values
                             If addressArray.Contains(treeView.TreeAddress) Then
                                 System.IO.Directory.CreateDirectory(mainDirectory + "\Metering\")
                                 ExportViewToPng(treeView, TreeViewCollection.TreeViewLoadType.Metering, (mainDirectory + "\Metering\"))
                             End If
                         Next

                     Catch ex As Exception
                         log.Verbose("Failed to export the requested meter views to PNG. " & ex.Message)
                         MessageBox.Show(ex.Message & ControlChars.NewLine & "Unable to export the requested meter views to PNG.")
                     End Try
                 End If
             End Using
         End If
     End Sub

     Private Sub GridViewDefaultRT(ByVal sender As Object, ByVal e As ItemClickEventArgs)

         ' Only creates and initializes the debug controller; this class keeps no reference to it.
         Dim debugrtsettingscontroller As New DebugRTsettingsController(_app)
         debugrtsettingscontroller.Initialize()

     End Sub

     ''' <summary>
     ''' Mirrors ExportMeterViewToPNG, but walks the settings tree and writes into a Settings
     ''' subfolder.
     ''' </summary>
     Private Sub ExportSettingsViewToPNG(ByVal sender As Object, ByVal e As ItemClickEventArgs)
         Dim address As String = String.Empty

         address = InputBox("Enter setting tree addess(es) (i.e. 0.00.01,0.00.02 )", "Enter Address", "")

         If Not String.IsNullOrEmpty(address) Then
             Dim addressArray() As String = Split(address, ",")

             Using directorybrowser As New FolderBrowserDialog

                 If directorybrowser.ShowDialog() = DialogResult.OK Then
                     Dim mainDirectory As String = directorybrowser.SelectedPath & "\" & _app.ProgramData.DeviceName & " Screens\"

                     System.IO.Directory.CreateDirectory(mainDirectory)

                     Try
                         For Each treeView As TreeViewCollection.TreeViewItem In _app.DAC.SettingsTreeView.Values
                             If addressArray.Contains(treeView.TreeAddress) Then
                                 System.IO.Directory.CreateDirectory(mainDirectory + "\Settings\")
                                 ExportViewToPng(treeView, TreeViewCollection.TreeViewLoadType.Settings, (mainDirectory + "\Settings\"))
                             End If
                         Next
                     Catch ex As Exception
                         log.Verbose("Failed to export the requested settings views to PNG. " & ex.Message)
                         MessageBox.Show(ex.Message & ControlChars.NewLine & "Unable to export the requested settings views to PNG.")
                     End Try
                 End If
             End Using
         End If
     End Sub

     ''' <summary>
     ''' Exports the views to Png images.
     ''' </summary>
     ''' <param name="viewType">Determines if settings or meter views are used.</param>
     ''' <param name="saveDirectory">Where to save the image files.</param>
     ''' <param name="cultures">A List of cultures to save out. If null or empty will use the current culture.</param>
     ''' <remarks></remarks>
     Public Sub ExportAllViewsToPng(ByVal viewType As TreeViewCollection.TreeViewLoadType, ByVal saveDirectory As String, Optional ByVal cultures As String = "")
         ' Only the Settings and Metering load types select a tree to walk.
         Dim treeViewToIterate As System.Collections.Generic.IList(Of TreeViewCollection.TreeViewItem) = Nothing
         Select Case viewType
             Case TreeViewCollection.TreeViewLoadType.Settings
                 treeViewToIterate = _app.Dac.SettingsTreeView.Values
             Case TreeViewCollection.TreeViewLoadType.Metering
                 treeViewToIterate = _app.Dac.MeteringTreeView.Values
         End Select

         Dim isUseMainDirectory As Boolean = False
         ' For example, "en,es" gives {"en","es"}. Entries are not trimmed, so a space after a
         ' comma becomes part of the culture name.
         Dim cultureList As String() = If(String.IsNullOrWhiteSpace(cultures), {}, Split(cultures, ","))
         ' This branch runs only when no cultures were given.
         If cultureList.Length = 0 Then
             ' Read translated strings from English so that translators can reference
             ' the string that is displayed on a screen.
             cultureList = {"en"}
             isUseMainDirectory = True
         End If

         ' Dictionary containing the English translations that corresponds with each TreeViewItem.
         Dim englishTranslationDictionary As New Dictionary(Of String, String)

         ' Loop through each language and translate. The original UI culture is restored afterwards.
         Dim originalUICulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentUICulture
         ' The Finally block restores the culture and refreshes again even when an export throws,
         ' so the application is not left showing another language.
         Try
         For Each culture As String In cultureList

             ' Change Culture
             System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
             DirectCast(_app, BaseDomain).RefreshAutoGenDatabase()
             DirectCast(_app, BaseDomain).RefreshBaseDAC()

             For Each treeViewItem In treeViewToIterate

                 'Only save the repeatable views (-Z) for first line.
                 Dim isRepeatableView As Boolean = True

                 ' Items whose ApplicationField contains "-Z" are skipped, and only screen-ready
                 ' items are exported.
                 isRepeatableView = If(treeViewItem.ApplicationField.Contains("-Z"), False, True)

                 If treeViewItem.IsScreenReady And isRepeatableView Then
                     Dim englishScreen As String = ""
                     If culture = "en" Then
                         ' Add translation and save screen name
                         englishTranslationDictionary.Add(treeViewItem.TreeAddress, treeViewItem.TreeNodeName)
                         englishScreen = treeViewItem.TreeNodeName
                     Else
                         ' Get translation
                         Try
                             englishScreen = englishTranslationDictionary(treeViewItem.TreeAddress)
                         Catch ex As Exception

                         End Try

                     End If

                     ' Append culture to main directory
                     Dim saveAdditionalDirectory As String = If(isUseMainDirectory, saveDirectory, saveDirectory + culture)
                     System.IO.Directory.CreateDirectory(saveAdditionalDirectory)

                     ' Save all the screens
                     ExportViewToPng(treeViewItem, viewType, saveAdditionalDirectory & "\", englishScreen)
                 End If
             Next
         Next
         Finally
             System.Threading.Thread.CurrentThread.CurrentUICulture = originalUICulture
             DirectCast(_app, BaseDomain).RefreshAutoGenDatabase()
             DirectCast(_app, BaseDomain).RefreshBaseDAC()
         End Try
     End Sub

     ''' <summary>
     ''' Builds the view through the application's controller factory, shows it, lets it paint, and
     ''' copies its screen area into a PNG. The view and the controller are torn down after each
     ''' call, whether it succeeded or failed.
     ''' </summary>
     Private Sub ExportViewToPng(ByVal treeItem As TreeViewCollection.TreeViewItem, ByVal viewType As TreeViewCollection.TreeViewLoadType, ByVal saveDirectory As String, Optional ByVal overridefilename As String = "")
         ' Following code is covered by : BNC82176
         Dim treeNodeName As String = treeItem.TreeNodeName

         ' Find the view name to initiate
         Dim controller As BaseController = _app.CreateController(treeItem.ControllerName, viewType)
         Dim exportView As BaseView = Nothing
         ' For example, address "0.00.01" becomes "0_00_01" and is padded with underscores to 13
         ' characters: "0_00_01______". A node named "A/B" then gives "0_00_01______ AB.png".
         Dim fileName As String = treeItem.TreeAddress.Replace(".", "_").PadRight(13, "_"c)
         Dim exportFileName As String = If(overridefilename = "", treeItem.TreeNodeName, overridefilename)

         Try
             ' Removes characters that Windows does not allow in file names.
             fileName = fileName & " " & System.Text.RegularExpressions.Regex.Replace(exportFileName, "[?:\\/*""<>|]", "") & ".png"

             _app.InitializeController(treeItem.ViewNameSuffix, treeItem.TreeNodeName, treeItem.ViewName, treeItem.ControllerName, controller, viewType)

             exportView = controller.View
             exportView.ToolTipText = treeItem.TreeNodeFullPath
             exportView.Tag = treeItem.TreeAddress
             exportView.Text = treeNodeName
             exportView.TabText = treeNodeName
             exportView.Icon = View.Icon
             exportView.WorkspaceNameAdder = treeItem.WorkspaceNameAdder

             ' A borderless, auto-sized window placed at the screen origin makes the captured
             ' rectangle match the view's content without scrollbars.
             exportView.AutoScroll = False
             exportView.Location = Point.Empty
             exportView.StartPosition = FormStartPosition.Manual
             exportView.FormBorderStyle = FormBorderStyle.None
             exportView.AutoSize = True

             ' Open the view
             exportView.Show()
             controller.UpdateViewControls()

             ' Process the userinterface now
             For i As Integer = 0 To 4
                 Application.DoEvents()
                 System.Threading.Thread.Sleep(50)
             Next

             ' Capture screen
             Try
                 ' CopyFromScreen takes the pixels currently on screen, so anything covering that
                 ' area at the moment of capture ends up in the image.
                 Using screen As New Bitmap(exportView.Width, exportView.Height)
                     Using g As Graphics = Graphics.FromImage(screen)
                         g.CopyFromScreen(exportView.PointToScreen(Point.Empty), _
                                          Point.Empty, _
                                          exportView.Size)

                     End Using
                     screen.Save(saveDirectory + fileName, Imaging.ImageFormat.Png)
                 End Using
             Catch ex As Exception
                 log.Verbose("Failed to export screen " + exportView.Text + " to a PNG image.")
             End Try
             ' End BNC82176
         Catch e As Exception
             Dim message As String = e.Message + ControlChars.NewLine + _
             "Unable to export View To Png.  Filename is: " & _
             saveDirectory + fileName
             log.Verbose(message)

             MessageBox.Show(message)
         End Try
         ' This cleanup sits outside the Try, so it runs after either outcome; an exception thrown
         ' while closing or destroying propagates to the caller.
         If exportView IsNot Nothing Then exportView.Close()
         If controller IsNot Nothing Then controller.Destroy()

     End Sub

     Protected Sub ShowDeviceEditor()
         _deviceEditor.Initialize()
     End Sub

     Protected Friend Sub MainToolBar_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
         ' A Nothing Tag throws here. Tags other than "Clear" and "Device Console" are ignored.
         Select Case e.Item.Tag.ToString
             Case "Clear"
                 _view.uiTextOutput.Clear()

             Case "Device Console"
                 ShowDeviceEditor()

             Case Else

         End Select
     End Sub

#End Region

   ''' <summary>
   ''' Triggers a logoff.  Does not ask any questions.
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub Logout()
      ' The log-off is requested without any prompt, and the arguments are passed through as they
      ' are.
      _app.Security.RequestLogOff(False, False, "*EMPTY*")
   End Sub

   ''' <summary>
   ''' The device editor raises this with a ByRef argument, and the handler fills it with the
   ''' protocol current at the time of the call.
   ''' </summary>
   Public Sub GetProtocol(ByRef protocol As BaseBEProtocol) Handles _deviceEditor.GetProtocol
      protocol = _app.ServiceManager.BaseProtocol
   End Sub

   ''' <summary>
   ''' The editor reads the PauseRealTimeService flag through this handler, which is the same flag
   ''' UpdateRealTimeService writes.
   ''' </summary>
   Public Sub GetRealTimeServicePaused(ByRef realTimeServicePaused As Boolean) Handles _deviceEditor.GetRealTimeServicePaused
      realTimeServicePaused = _app.ServiceManager.PauseRealTimeService
   End Sub

   ''' <summary>
   ''' Writes the same PauseRealTimeService flag that GetRealTimeServicePaused reports, so the
   ''' editor sees its own change.
   ''' </summary>
   Public Sub UpdateRealTimeService(ByVal pause As Boolean) Handles _deviceEditor.UpdateRealTimeService
      _app.ServiceManager.PauseRealTimeService = pause
   End Sub


End Class
