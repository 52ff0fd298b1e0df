' Hosts the logic designer window. It docks three palettes, one document tab for each non-links
' logic layer, and a hidden PLC code layer. Toolbar commands go to the LogicDesignerController or
' to the GoView of the active layer tab. Optional diagnostic windows open and close in step with
' their check items. The Load handler must run before Initialize, because Load creates the palette
' controls that Initialize then wires to the diagram controller. The _isInitialized flag keeps the
' active-document handler idle until Initialize has built the layers and controllers.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.LogicViews
Imports Basler.TracerX
Imports Northwoods.Go
Imports DevExpress.XtraBars
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Config = Basler.ConfigSettings

Public Class LogicDesigner
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicDesigner")

#Region "Public properties"

    ''' <summary>
    ''' Each diagnostic window field is declared WithEvents. Assigning a new instance therefore
    ''' hooks its Closed event to ChildView_Closed automatically, and setting the field to Nothing
    ''' unhooks it.
    ''' </summary>
    Private WithEvents _beanCounterView As BeanCounterView

    Private WithEvents _hardwareOutputsView As HardwareOutputsView

    Private WithEvents _offPageTrackerView As OffPageTrackerView

    Private WithEvents _multiPortGatesView As MultiPortGatesView

    Private WithEvents _logicConstraintsView As LogicConstraintsView

    Private WithEvents _plcCodeDataView As PLCCodeDataView

    Private WithEvents _plcCodeVerificationView As PLCCodeVerificationView

    ''' <summary>
    ''' These three palettes are created in LogicDesigner_Load, not by the designer. They stay
    ''' Nothing until Load has run.
    ''' </summary>
    Friend WithEvents uiLogicIO As LogicTreeView
    Friend WithEvents uiLogicComponents As LogicGoPalette
    Friend WithEvents uiLogicElements As LogicGoPalette

    ''' <summary>
    ''' Holds the PLC code document added by AddPLCCodeLayer. It stays hidden until the test gesture
    ''' on the top bar dock reveals it.
    ''' </summary>
    Private _plcCodeTestLayer As WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' True if the object has been initialized
    ''' </summary>
    Friend ReadOnly Property IsInitialized As Boolean
        Get
            Return _isInitialized
        End Get
    End Property

    Friend ReadOnly Property BeanCounterView As BeanCounterView
        Get
            Return _beanCounterView
        End Get
    End Property

    Friend ReadOnly Property HardwareOutputsView As HardwareOutputsView
        Get
            Return _hardwareOutputsView
        End Get
    End Property

    Friend ReadOnly Property OffPageTrackerView As OffPageTrackerView
        Get
            Return _offPageTrackerView
        End Get
    End Property

    Friend ReadOnly Property MultiPortGatesView As MultiPortGatesView
        Get
            Return _multiPortGatesView
        End Get
    End Property

    Friend ReadOnly Property LogicConstraintsView As LogicConstraintsView
        Get
            Return _logicConstraintsView
        End Get
    End Property

    Friend ReadOnly Property PLCCodeDataView As PLCCodeDataView
        Get
            Return _plcCodeDataView
        End Get
    End Property

    Friend ReadOnly Property PLCCodeVerificationView As PLCCodeVerificationView
        Get
            Return _plcCodeVerificationView
        End Get
    End Property

#End Region

#Region " Class Members "

    ''' <summary>
    ''' The device logic rules that control what logic functions can be done in this view
    ''' </summary>
    ''' <remarks></remarks>
    Private _designerController As LogicDesignerController

    ''' <summary>
    ''' A reference to the GoDocument that is the logic.
    ''' </summary>
    ''' <remarks></remarks>
    Private _diagramController As LogicDiagramController

    ''' <summary>
    ''' True if the object has been initialized
    ''' </summary>
    ''' <remarks></remarks>
    Private _isInitialized As Boolean
#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Initialize the object
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub Initialize(ByVal designerController As LogicDesignerController)
        ' Initialize expects LogicDesigner_Load to have run already, since every palette call
        ' below dereferences controls created there.
        Using log.DebugCall()

            _designerController = designerController
            _diagramController = designerController.DiagramController

            'Disable the Print menu/toolbar button if there is no print
            If Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
                uiPrint.Enabled = False
            End If

            ' The palettes need the diagram controller before InitLogicTreeView or any component
            ' is added, because they read layers and device data through it.
            uiLogicIO.SetDiagramController(_diagramController)
            uiLogicIO.InitLogicTreeView()

            uiLogicComponents.SetDiagramController(_diagramController)
            uiLogicElements.SetDiagramController(_diagramController)

            ' Layer tabs are added before the PLC code layer, so the layer documents come first in
            ' the dock panel. The components must be in the palette before UpdateLogicGateSymbols,
            ' which walks the palette document.
            InitLogicLayerViews()
            AddPLCCodeLayer()
            InitLogicComponents()

            'Make sure to change the symbol type in the components that will be displayed
            'on the diagrams.
            UpdateLogicGateSymbols()

            uiViewLogicLibraryFiles.Enabled = _designerController.DeviceLogicRules.ViewLogicLibraryEnabled

            'Load device file data for the logic.
            _designerController.LoadLogicData(False)

            'Set the state of the Lock Status Symbol based on the user setting
            If Config.UserSettings.Get.LogicLibrary.LogicProtection.ShowLockSymbol Then
                _designerController.ShowHideLockStatusSymbol(True)
            End If

            ' Set before activating view 0 so the ActiveDocumentChanged handler, which returns
            ' early while this is False, does its full work for the first tab.
            _isInitialized = True

            'Always start out with the View 1 document active
            designerController.ActivateViewNumber(0)
            uiDockPanel.Visible = True

            Me.Refresh()
        End Using
    End Sub

#Region "Address ChildView Closed status"

    ''' <summary>
    ''' Closing any diagnostic window lands here, whether the user closes it or its check item is
    ''' cleared. The handler finds the window's kind from the sender's type, disposes it, clears its
    ''' field so the next check creates a fresh instance, and unchecks the matching menu item. The
    ''' verification view is hooked through FormClosed instead of Closed.
    ''' </summary>
    Private Sub ChildView_Closed(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles _beanCounterView.Closed, _hardwareOutputsView.Closed, _
        _offPageTrackerView.Closed, _multiPortGatesView.Closed, _
        _logicConstraintsView.Closed, _plcCodeDataView.Closed, _
        _plcCodeVerificationView.FormClosed

        ' Only the first matching type is handled. Exit Sub stops the later tests.
        If TypeOf sender Is BeanCounterView Then
            _beanCounterView.Dispose()
            _beanCounterView = Nothing
            uiBeanCounterView.Checked = False
            Exit Sub
        End If

        If TypeOf sender Is HardwareOutputsView Then
            _hardwareOutputsView.Dispose()
            _hardwareOutputsView = Nothing
            uiHardwareOutputView.Checked = False
            Exit Sub
        End If

        If TypeOf sender Is OffPageTrackerView Then
            _offPageTrackerView.Dispose()
            _offPageTrackerView = Nothing
            uiOffPageTrackerView.Checked = False
            Exit Sub
        End If

        If TypeOf sender Is MultiPortGatesView Then
            _multiPortGatesView.Dispose()
            _multiPortGatesView = Nothing
            uiMultiPortGatesView.Checked = False
            Exit Sub
        End If

        If TypeOf sender Is LogicConstraintsView Then
            _logicConstraintsView.Dispose()
            _logicConstraintsView = Nothing
            uiLogicConstraintsView.Checked = False
            Exit Sub
        End If

        If TypeOf sender Is PLCCodeDataView Then
            _plcCodeDataView.Dispose()
            _plcCodeDataView = Nothing
            uiPLCCodeDataView.Checked = False
            Exit Sub
        End If

        If TypeOf sender Is PLCCodeVerificationView Then
            _plcCodeVerificationView.Dispose()
            _plcCodeVerificationView = Nothing
            uiPLCCodeVerificationView.Checked = False
        End If
    End Sub

#End Region

#Region "Form/Control event handlers"

    ''' <summary>
    ''' Form load event handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LogicDesigner_Load(ByVal sender As Object, ByVal e As EventArgs) _
    Handles MyBase.Load
        ' Reads the screen DPI to scale diagrams against a 96 DPI baseline. For example, 144 DPI
        ' gives 144 / 96 = 1.5, and the fallback of 96 gives 1.0.
        Dim dpix As Double

        ' Disposed in Finally so the device context is released even when reading the DPI throws.
        Dim fmsrc As Graphics = Me.CreateGraphics()
        Try
            dpix = fmsrc.DpiX

            Dim dpiy As Double = fmsrc.DpiY
        Catch e1 As Exception
            dpix = 96
        Finally
            'Always release the graphics object
            fmsrc.Dispose()
        End Try

        ' The scale factor is set before the palettes are created below, so any objects they build
        ' can pick it up.
        DiagramScaler.SetScaleFactor(Convert.ToSingle(dpix / 96))

        ' The palettes are created here rather than in InitializeComponent. Each one is shown
        ' docked on the left, and the later ones stack as tabs beside the first.
        uiLogicIO = New LogicTreeView
        uiLogicComponents = New LogicGoPalette(False)
        ' The Boolean argument distinguishes the elements palette (True) from the components
        ' palette (False). InitLogicComponents fills only the components palette.
        uiLogicElements = New LogicGoPalette(True)

        uiDockPanel.DocumentStyle = DocumentStyle.DockingWindow
        uiLogicIO.Text = MLString.ml_string(356, "I/O")
        uiLogicIO.TabText = MLString.ml_string(356, "I/O")
        uiLogicIO.ToolTipText = MLString.ml_string(357, "Logic I/O Palette")

        uiLogicIO.Show(uiDockPanel, DockState.DockLeft)

        uiLogicComponents.Text = MLString.ml_string(358, "Components")
        uiLogicComponents.TabText = MLString.ml_string(358, "Components")
        uiLogicComponents.ToolTipText = MLString.ml_string(359, "Logic Components")

        uiLogicComponents.Show(uiDockPanel, DockState.DockLeft)

        uiLogicElements.Text = MLString.ml_string(360, "Elements")
        uiLogicElements.TabText = MLString.ml_string(360, "Elements")
        uiLogicElements.ToolTipText = MLString.ml_string(361, "Logic Function Elements")

        uiLogicElements.Show(uiDockPanel, DockState.DockLeft)
        ' Activates the first entry in the panel's content list, so a palette tab is selected when
        ' the form opens.
        uiDockPanel.Contents(0).DockHandler.Activate()

        ' The device-file BPI update command starts disabled. Nothing in this class enables it
        ' again.
        uiUpdateBPIDeviceFileData.Enabled = False
    End Sub

    Private Sub LogicDesigner_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        'Redo the busy panel to be centered in the form
        uiBusyPanel.Left = CInt((Me.ClientSize.Width - uiBusyPanel.Width) / 2)
        ' Centres the busy panel in the client area. For example, a client width of 800 and a
        ' panel width of 200 give Left = (800 - 200) / 2 = 300.
        uiBusyPanel.Top = CInt((Me.ClientSize.Height - uiBusyPanel.Height) / 2)
    End Sub


    ''' <summary>
    ''' Handles the DockPanel.ActiveContentChanged event assert that the active document
    ''' has changed.
    ''' </summary>
    ''' <param name="sender">The DockPanel object</param>
    ''' <param name="e">Empty event args object</param>
    ''' <remarks></remarks>
    Protected Sub uiDockPanel_ActiveDocumentChanged(ByVal sender As Object, _
                                              ByVal e As EventArgs) _
        Handles uiDockPanel.ActiveDocumentChanged

        ' Does nothing before Initialize finishes or when no document is active.
        If _isInitialized AndAlso uiDockPanel.ActiveDocument IsNot Nothing Then
            ' Every layer view is deactivated first. Only the newly active one is then
            ' reactivated, so at most one layer view is in the active state at a time.
            For Each dc As DockContent In uiDockPanel.Contents
                If TypeOf dc Is LogicLayerView Then
                    Dim layerView As LogicLayerView = DirectCast(dc, LogicLayerView)

                    'Make sure that all logic layer views are not set up as an active layer
                    'so that the links of disconnected gates are not being pulled
                    layerView.ViewDeActivated()
                End If
            Next

            ' Non-layer documents, such as the PLC code layer, leave every layer view deactivated
            ' and skip the palette and toolbar updates.
            If TypeOf uiDockPanel.ActiveDocument Is LogicLayerView Then
                Dim layerView As LogicLayerView = DirectCast(uiDockPanel.ActiveDocument, LogicLayerView)
                layerView.ViewActivated()

                If _isInitialized Then
                    ' The elements palette switches to the palette layer keyed by the view's
                    ' ViewIDNumber. The available elements therefore follow the active tab.
                    uiLogicElements.ActivatePaletteLayer(layerView.ViewIDNumber)

                    If _beanCounterView IsNot Nothing Then
                        ' An open bean counter window is refreshed for the newly active layer's
                        ' name.
                        _beanCounterView _
                            .UpdateView(_diagramController.GraphDoc.BeanCounter, _
                                        _diagramController.LogicLayers.ActiveLayerName)
                    End If

                    ' Adjust toolbar buttons
                    _designerController.EnableToolBarEditButtons(layerView.uiBaslerGoView)
                    ' Edit and undo button states are recomputed from the GoView of the newly
                    ' active layer.
                    _designerController.UpdateToolBarUndoButtons(layerView.uiBaslerGoView)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a drag carrying the string "Test" only when Shift and Control are held and both mouse
    ''' buttons are down. The top bar dock is the drop target that turns on test mode.
    ''' </summary>
    Private Sub uiMainStatus_ItemPress(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiMainStatus.ItemPress
        ' Drops must be allowed on the top bar dock before the drag begins, or the DragEnter and
        ' DragDrop handlers below never fire.
        Me.barDockControlTop.AllowDrop = True
        If (Control.ModifierKeys = (Keys.Shift Or Keys.Control)) AndAlso _
            (Control.MouseButtons = (MouseButtons.Left Or MouseButtons.Right)) Then
            Me.DoDragDrop("Test", DragDropEffects.Copy)
        End If
    End Sub

    Private Sub barDockControlTop_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles barDockControlTop.DragDrop
        'Shift (4) and Control (8) key states
        If (e.KeyState And 12) = 12 Then
            uiTestModeToolBar.Visible = True
            Me._plcCodeTestLayer.IsHidden = False
            OpenTestViews()
        End If
    End Sub

    Private Sub barDockControlTop_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles barDockControlTop.DragEnter
        Debug.WriteLine(e.KeyState)
        'Right mouse button (2), Shift (4) and Control (8) key states
        If (e.KeyState And 14) = 14 Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub uiFind_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiFind.ItemClick
        ' A failure in Find is logged and not shown to the user.
        Try
            _designerController.Find()
        Catch ex As Exception
            log.Error(ex)
        End Try

    End Sub

    Private Sub uiSave_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiSave.ItemClick
        'Save the logic to the settings file.
        _designerController.SaveToSettingsFile()
    End Sub

    Private Sub uiPrint_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiPrint.ItemClick
        'Ignore print request if there is no printer.
        If Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
            MessageBox.Show(
                MLString.ml_string(362, "There is no default printer installed."),
                MLString.ml_string(363, "Printing Error"),
                MessageBoxButtons.OK,
                MessageBoxIcon.Information
            )
            Exit Sub
        End If
        ' Printing applies only to tabs whose Tag contains "LogicView", which InitLogicLayerViews
        ' sets on each layer tab. Other documents fall through without any action.
        If CType(uiDockPanel.ActiveDocument, Control).Tag.ToString().IndexOf("LogicView") <> -1 Then
            ' Both flags are saved so the preview cannot leave the document marked modified or
            ' change how undo is recorded. The Finally block restores them even when the preview
            ' throws.
            Dim originalModifiedBit As Boolean = _diagramController.GraphDoc.IsModified
            Dim originalSkipsUndoManagerBit As Boolean = _diagramController.GraphDoc.SkipsUndoManager

            'The document cannot be modified or Preview zoom starts weird.
            _diagramController.GraphDoc.SkipsUndoManager = True

            Try
                Using printPreview As LogicPrintPreview = New LogicPrintPreview()
                    ' The preview is given the active view's document, so only the current layer's
                    ' document is printed.
                    printPreview.ShowPreview(Me.GetCurrentGoView().Document, _diagramController)
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, MLString.ml_string(363, "Printing Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                'Restore the skips undo manager bit
                _diagramController.GraphDoc.SkipsUndoManager = originalSkipsUndoManagerBit

                'Restore the original modified bit
                _diagramController.GraphDoc.IsModified = originalModifiedBit
            End Try
        End If
        Exit Sub
    End Sub

    Private Sub uiEditCut_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiEditCut.ItemClick
        'Let the active goview handle the cut event
        Dim activeView As GoView = Me.GetCurrentGoView()

        If (activeView IsNot Nothing) Then
            activeView.EditCut()
        End If
    End Sub

    Private Sub uiEditCopy_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiEditCopy.ItemClick
        'Let the active goview handle the copy event
        Dim activeView As GoView = Me.GetCurrentGoView()

        If (activeView IsNot Nothing) Then
            activeView.EditCopy()
        End If
    End Sub

    Private Sub uiEditPaste_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiEditPaste.ItemClick
        'Let the active goview handle the paste event
        Dim activeView As GoView = Me.GetCurrentGoView()

        If (activeView IsNot Nothing) Then
            activeView.EditPaste()
        End If
    End Sub

    Private Sub uiUndo_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiUndo.ItemClick
        'Let the active goview handle the undo event
        Dim activeView As GoView = Me.GetCurrentGoView()

        If (activeView IsNot Nothing) Then
            activeView.Undo()
        End If
    End Sub

    Private Sub uiRedo_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiRedo.ItemClick
        'Let the active goview handle the redo event
        Dim activeView As GoView = Me.GetCurrentGoView()

        If (activeView IsNot Nothing) Then
            activeView.Redo()
        End If
    End Sub

    Private Sub uiClear_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiClear.ItemClick
        'Ask the user if it is OK to clear the document.
        If MessageBox.Show(
            MLString.ml_string(364, "Are you sure you want to clear the current logic diagram?"),
            MLString.ml_string(365, "Clear Logic Diagram"),
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question) = DialogResult.Yes Then

            'Yes, clear the current document.
            _diagramController.GraphDoc = XMLLogicFileRoutines.CreateBlankDocument(_diagramController)
            ' Runs after GraphDoc is replaced, so the setup call sees both the blank document and
            ' the cleared names.
            _diagramController.LogicLayers.ClearUserLogicLayerNames()
            _designerController.SetupDiagramInLogicDesigner(False, True)

        End If
    End Sub

    Private Sub uiOpenLogicLibraryFile_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiOpenLogicLibraryFile.ItemClick
        _designerController.OpenLogicLibraryFile()
    End Sub

    Private Sub uiSaveLogicLibraryFile_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiSaveLogicLibraryFile.ItemClick
        _designerController.SaveToLogicLibraryFile()
    End Sub

    Private Sub uiViewLogicLibraryFiles_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiViewLogicLibraryFiles.ItemClick
        Dim Filename As String

        Filename = _designerController.DeviceLogicRules.GetLogicLibraryFileName
        ' An empty file name from the device rules means there is no library file to open, so
        ' nothing happens.
        If Filename <> String.Empty Then
            _designerController.OpenLogicLibraryFile(Filename)
        End If
    End Sub

    Private Sub uiProtectUnProtectLogic_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiProtectUnProtectLogic.ItemClick
        ' For a protected document, the stored password is compared with the one generated from an
        ' empty password and the document name. A match removes protection at once without a
        ' prompt. Otherwise a dialog asks for the password to remove it.
        If _diagramController.GraphDoc.LogicDocumentProtected Then
            If _diagramController.GraphDoc.LogicDocumentPassword = _
            LogicDocumentPassword.GenerateDocumentPassword(String.Empty, _diagramController.GraphDoc.Name) Then

                _diagramController.GraphDoc.LogicDocumentPassword = String.Empty
                _diagramController.GraphDoc.LogicDocumentProtected = False
            Else
                Dim pwdForm As LogicDocumentPassword = _
                    New LogicDocumentPassword(LogicDocumentPassword.PasswordMode.RemovePassword, _
                                              _diagramController.GraphDoc)
                pwdForm.ShowDialog()
                pwdForm.Dispose()
                pwdForm = Nothing
            End If
        Else
            ' An unprotected document opens the set-password dialog. Whether the dialog changed
            ' anything is left to the dialog and the document.
            Dim pwdForm As LogicDocumentPassword = _
                New LogicDocumentPassword(LogicDocumentPassword.PasswordMode.SetPassword, _
                                          _diagramController.GraphDoc)
            pwdForm.ShowDialog()
            pwdForm.Dispose()
            pwdForm = Nothing
        End If

        ' Update the toolbar and menu button state
        _designerController.UpdateToolBarButtonsState(Me.GetCurrentGoView)
        _designerController.SetupProtectUnprotectMenuState()
    End Sub

    Private Sub uiShowHideLockStatus_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiShowHideLockStatus.ItemClick
        'Change the ShowLock setting to the opposite of the current setting
        Dim setting As Boolean = Not Config.UserSettings.Get.LogicLibrary.LogicProtection.ShowLockSymbol

        Config.UserSettings.Get.LogicLibrary.LogicProtection.ShowLockSymbol = setting

        _designerController.ShowHideLockStatusSymbol(setting)
    End Sub

    Private Sub uiLogicOptions_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiLogicOptions.ItemClick
        Using optionsView As New UserOptionsView()
            ' Symbols are rebuilt only when the dialog was not cancelled and it reports that the
            ' gate symbol changed. The new type is read back from the user settings and cast to
            ' the LogicSymbolType enum.
            If optionsView.ShowDialog() <> DialogResult.Cancel AndAlso optionsView.LogicGateSymbolChanged Then
                'Use the newly selected logic gate symbol type
                _diagramController.LogicSymbolType = CType(Config.UserSettings.Get.LogicLibrary.LogicGates.SymbolType, LogicGate.LogicSymbolType)
                UpdateLogicGateSymbols()
            End If
        End Using
    End Sub

    Private Sub uiLogicSimulationMode_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles uiLogicSimulationMode.ItemClick
        ' The toggle button's pressed state is passed through, so pressing enables simulation mode
        ' and releasing disables it.
        _designerController.EnableSimulationMode(uiLogicSimulationMode.Down)
    End Sub

    Private Sub uiSaveTestXML_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiSaveTestXML.ItemClick
        _designerController.SaveTestXMLFile()
    End Sub

    Private Sub uiOpenTestXML_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiOpenTestXML.ItemClick
        _designerController.OpenTestXMLFile()
    End Sub

    Private Sub uiTestMode_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiTestMode.ItemClick
        ' Like simulation mode, the toggle's Down state selects enabling or disabling test mode.
        _designerController.EnableTestMode(uiTestMode.Down)
    End Sub

    Private Sub uiBeanCounterView_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiBeanCounterView.ItemClick
        ' Checking the item creates a new window and fills it with the document's bean counter for
        ' the active layer. Unchecking closes the window, and ChildView_Closed then disposes it
        ' and clears the field. The other diagnostic toggles below follow the same pattern.
        If uiBeanCounterView.Checked = True Then
            _beanCounterView = New BeanCounterView
            _beanCounterView.Show()
            _beanCounterView.UpdateView(_diagramController.GraphDoc.BeanCounter, _
                                        _diagramController.LogicLayers.ActiveLayerName)
        Else
            If _beanCounterView IsNot Nothing Then
                _beanCounterView.Close()
            End If
        End If
    End Sub

    Private Sub uiHardwareOutputView_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiHardwareOutputView.ItemClick
        If uiHardwareOutputView.Checked = True Then
            _hardwareOutputsView = New HardwareOutputsView
            _hardwareOutputsView.Show()
            ' The hardware outputs window is filled from the document's HardwareOutputs
            ' collection.
            _hardwareOutputsView.UpdateView(_diagramController.GraphDoc.HardwareOutputs)
        Else
            If _hardwareOutputsView IsNot Nothing Then
                _hardwareOutputsView.Close()
            End If
        End If
    End Sub

    Private Sub uiMPGCollectionView_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiMultiPortGatesView.ItemClick
        If uiMultiPortGatesView.Checked = True Then
            _multiPortGatesView = New MultiPortGatesView
            _multiPortGatesView.Show()
            ' The multi-port gates window reads its data from the bean counter's MultiPortGates,
            ' not from the document directly.
            _multiPortGatesView.UpdateView(_diagramController.GraphDoc.BeanCounter.MultiPortGates)
        Else
            If _multiPortGatesView IsNot Nothing Then
                _multiPortGatesView.Close()
            End If
        End If
    End Sub

    Private Sub uiOffPageTrackerView_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiOffPageTrackerView.ItemClick
        If uiOffPageTrackerView.Checked = True Then
            _offPageTrackerView = New OffPageTrackerView
            _offPageTrackerView.Show()
            _offPageTrackerView.UpdateView(_diagramController.GraphDoc.OffPageTracker)
        Else
            If _offPageTrackerView IsNot Nothing Then
                _offPageTrackerView.Close()
            End If
        End If
    End Sub

    Private Sub uiLogicConstraintsView_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles uiLogicConstraintsView.ItemClick
        If uiLogicConstraintsView.Checked = True Then
            _logicConstraintsView = New LogicConstraintsView
            _logicConstraintsView.Show()
            ' The constraints window receives the whole diagram controller rather than one
            ' collection.
            _logicConstraintsView.UpdateView(_diagramController)
        Else
            If _logicConstraintsView IsNot Nothing Then
                _logicConstraintsView.Close()
            End If
        End If
    End Sub

    Private Sub uiPLCCodeDataView_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles uiPLCCodeDataView.ItemClick
        If uiPLCCodeDataView.Checked = True Then
            ' The PLC code data view needs the device name and the designer controller at
            ' construction time. It is then filled with the controller's compiler data and PLC
            ' decoder.
            _plcCodeDataView = New PLCCodeDataView(_designerController.DeviceData.DeviceName, _designerController)
            _plcCodeDataView.Show()
            _plcCodeDataView.UpdateView(_diagramController.CompilerData, _diagramController.PLCDecoder)
        Else
            If _plcCodeDataView IsNot Nothing Then
                _plcCodeDataView.Close()
            End If
        End If
    End Sub

    Private Sub uiPLCCodeVerificationView_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles uiPLCCodeVerificationView.ItemClick
        If uiPLCCodeVerificationView.Checked = True Then
            ' The verification view is only shown. It is not given any data here.
            _plcCodeVerificationView = New PLCCodeVerificationView()
            _plcCodeVerificationView.Show()
        Else
            If _plcCodeVerificationView IsNot Nothing Then
                _plcCodeVerificationView.Close()
            End If
        End If
    End Sub

    Private Sub uiLoadDeviceFileData_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiLoadDeviceFileData.ItemClick
        _designerController.LoadDeviceFileData()
    End Sub

    Private Sub uiUpdateBPIDatabaseData_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiUpdateBPIDatabaseData.ItemClick
        ' Both BPI update commands do nothing until digital points data has been loaded. The
        ' database command passes True and the device-file command passes False.
        If _diagramController.DigitalPointsData IsNot Nothing Then
            _designerController.UpdateBPIs(True)
        End If
    End Sub

    Private Sub uiUpdateBPIXMLData_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiUpdateBPIDeviceFileData.ItemClick
        If _diagramController.DigitalPointsData IsNot Nothing Then
            _designerController.UpdateBPIs(False)
        End If
    End Sub

    Private Sub uiTestSerialize_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles uiTestSerialize.ItemClick
        ' Writes the current document with BinaryFormatter to "test.graph" in the working
        ' directory, replacing any earlier file, then reads it back. The round trip throws if any
        ' object in the graph cannot be serialized or deserialized.
        Using f As FileStream = File.Open("test.graph", FileMode.Create)
            Dim formatter As New BinaryFormatter
            formatter.Serialize(f, _diagramController.GraphDoc)
        End Using

        Using f As FileStream = File.Open("test.graph", FileMode.Open)
            Dim formatter As New BinaryFormatter
            Dim g As GoDocument = CType(formatter.Deserialize(f), GoDocument)
        End Using
    End Sub

#End Region

#Region "Private methods"

    ''' <summary>
    ''' This method will add the PLCCode layer to show the control words statistics.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddPLCCodeLayer()
        ' The PLC code viewer is built in PLCCode mode with no third argument.
        Dim plcCodeLayer As LogicDataFileViewer = _
            New LogicDataFileViewer(LogicDataFileViewer.FormMode.PLCCode, _designerController, Nothing)

        ' Layout is suspended so that adding and then hiding the document is done as one layout
        ' pass.
        uiDockPanel.SuspendLayout()

        plcCodeLayer.Show(uiDockPanel, DockState.Document)

        ' The viewer is shown and then hidden so it stays in the dock panel. The test-mode drop
        ' handler can then just set IsHidden to False.
        plcCodeLayer.IsHidden = True
        Me._plcCodeTestLayer = plcCodeLayer

        uiDockPanel.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Get the Go View that is currently active.
    ''' </summary>
    ''' <returns>The active Go View</returns>
    ''' <remarks></remarks>
    Friend Function GetCurrentGoView() As BaslerGoView
        'Get the current active layer view.
        Dim currentActiveLayer As IDockContent = uiDockPanel.ActiveDocument

        'The current active layer can be nothing.  This must be test before doing anything
        'with the active layer.
        If TypeOf currentActiveLayer Is LogicLayerView Then
            ' The layer view's embedded BaslerGoView is the surface that edit, undo and print
            ' commands act on.
            Return DirectCast(currentActiveLayer, LogicLayerView).uiBaslerGoView
        Else
            'There is no active go view
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Initialize the logic components for this logic diagram
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitLogicComponents()
        ' Components are added in ComponentOrder, which sets their order in the palette. Each key
        ' is looked up in the components collection.
        For i As Integer = 0 To _diagramController.DeviceData.LogicComponents.ComponentOrder.Count - 1
            Dim key As String = _diagramController.DeviceData.LogicComponents.ComponentOrder(i)
            Dim component As Basler.IXSATRO.LogicLibrary2.DeviceData.LogicComponents.LogicComponent
            component = _diagramController.DeviceData.LogicComponents.Item(key)

            'Only add logic components that are enabled.
            If component.EnabledStatus Then
                ' The component's ClassName is appended to the LogicComponents namespace to form a
                ' full type name. For example, a ClassName of "Gate1" gives
                ' "Basler.IXSATRO.LogicLibrary2.LogicComponents.Gate1".
                Dim className As String = _
                    String.Format("{0}{1}", "Basler.IXSATRO.LogicLibrary2.LogicComponents.", component.ClassName)

                ' A Nothing assembly name makes Activator search the executing assembly. Unwrap
                ' returns the object from its handle. A type that is missing, lacks a
                ' parameterless constructor or is not a GoObject throws here and stops Initialize.
                Dim newObject As GoObject = CType(Activator.CreateInstance(Nothing, className).Unwrap(), GoObject)
                uiLogicComponents.uiGoPalette.Document.Add(newObject)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Initialize the layer views.  Tell the logic designer controller about any
    ''' controller objects that are output layers
    ''' so the validations set the state of the main status field appropriately.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitLogicLayerViews()
        Dim newLayer As LogicLayerView
        ' layerNumber counts only the layers that get a tab. Tags are therefore consecutive
        ' (LogicView0, LogicView1, and so on) even when links layers are skipped.
        Dim layerNumber As Integer

        Dim outputLayerView As LogicLayerView = Nothing
        Dim remoteLayerView As LogicLayerView = Nothing
        Dim lcrLayerView As LogicLayerView = Nothing
        Dim _61850LayerView As LogicLayerView = Nothing

        ' Layers are visited in LayersSorted order, which sets the order in which the tabs are
        ' added.
        For Each layer As LayerMarker In _diagramController.LogicLayers.LayersSorted

            'Do not make a physical layer for a layer that is a links layer.
            If layer.IsLinksLayer = False Then
                ' Initialize is called before any properties are set or the view is shown.
                newLayer = New LogicLayerView(_designerController)
                newLayer.Initialize()

                With newLayer
                    .Text = layer.DisplayName
                    .TabText = layer.DisplayName
                    .Tag = String.Format("LogicView{0}", layerNumber)
                    .Name = layer.Name
                    .HasUserChangeableName = layer.HasUserChangeableName
                    .ToolTipText = layer.Description

                    'Add the layer number to the newLayer so that the node links can be found for 
                    'the node layer for a particular newLayer.
                    .NodeLayerIdentifier = LayerMarker.GenerateLayerIdentifier(layer.LayerNumber)

                    'Add the layer number to the newLayer so that the links links can be found for 
                    'the node layer for a particular newLayer.
                    .LinksLayerIdentifier = LayerMarker.GenerateLayerIdentifier(layer.LayerNumber + 1)

                    .ViewIDNumber = layer.ViewIDNumber
                    .ViewDisplayOrderID = layer.ViewDisplayOrderID
                    .ViewType = layer.ViewType

                    .Show(uiDockPanel, DockState.Document)

                    ' Output layers become read-only. Copying, deleting, dragging out, dropping,
                    ' inserting and linking are all turned off, and the view gets a grey
                    ' background and a lock icon. Other layers get the editable icon.
                    If layer.IsOutputLayer Then
                        'If the newLayer is an output layer, do not allow changes.
                        Dim ml As BaslerGoView = .uiBaslerGoView
                        ml.AllowCopy = False
                        ml.AllowDelete = False
                        ml.AllowDragOut = False
                        ml.AllowDrop = False
                        ml.AllowInsert = False
                        ml.AllowLink = False
                        ml.BackColor = Color.LightGray

                        .Icon = Utilities.ResourceUtilities.GetEmbeddedIcon("lock.ico")
                    Else
                        .Icon = Utilities.ResourceUtilities.GetEmbeddedIcon("editable.ico")
                    End If

                End With

                'See if this newLayer is an output layer that will eventually be passed
                'off to the logic designer controller so it can see if the words in the
                'output layer are greater or less than what is allowed by the device
                'logic rules.
                If layer.ViewType = LogicViewType.PhysicalOutputs Then
                    outputLayerView = newLayer
                ElseIf layer.ViewType = LogicViewType.RemoteOutputs Then
                    remoteLayerView = newLayer
                ElseIf layer.ViewType = LogicViewType.LCROutputs Then
                    lcrLayerView = newLayer
                ElseIf layer.ViewType = LogicViewType._61850Outputs Then
                    _61850LayerView = newLayer
                End If

                layerNumber += 1
            End If
        Next
        'Set up the layer views
        _designerController.SetupOutputLayers(outputLayerView, remoteLayerView, lcrLayerView, _61850LayerView)
    End Sub

    ''' <summary>
    ''' Opens the test views that were left open the last time.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OpenTestViews()

        ' Each remembered window is reopened by clicking its check item. The click goes through
        ' the same ItemClick handler as a user click, which opens the view only when the item ends
        ' up checked.
        If Config.UserSettings.Get.LogicLibrary.TestWindows.BeanCounter.ViewOpen Then
            uiBeanCounterView.PerformClick()
        End If

        If Config.UserSettings.Get.LogicLibrary.TestWindows.HardwareOutputs.ViewOpen Then
            uiHardwareOutputView.PerformClick()
        End If

        If Config.UserSettings.Get.LogicLibrary.TestWindows.LogicConstraints.ViewOpen Then
            uiLogicConstraintsView.PerformClick()
        End If

        If Config.UserSettings.Get.LogicLibrary.TestWindows.OffPageTracker.ViewOpen Then
            uiOffPageTrackerView.PerformClick()
        End If

        If Config.UserSettings.Get.LogicLibrary.TestWindows.MultiPortGates.ViewOpen Then
            uiMultiPortGatesView.PerformClick()
        End If

        If Config.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeDataView.ViewOpen Then
            uiPLCCodeDataView.PerformClick()
        End If

        If Config.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeVerificationView.ViewOpen Then
            uiPLCCodeVerificationView.PerformClick()
        End If
    End Sub


    ''' <summary>
    ''' Updates the logic gate symbols.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateLogicGateSymbols()
        'Update the logic diagram to use the correct logic symbol
        If _diagramController.GraphDoc IsNot Nothing Then
            ' Only ILogicGate objects enumerated by the diagram document are changed. The document
            ' is skipped when no diagram is loaded yet.
            For Each logicGateObject As ILogicGate In (From logicGates In _diagramController.GraphDoc _
                                        Where TypeOf (logicGates) Is ILogicGate)
                logicGateObject.ChangeLogicGateSymbol(_diagramController.LogicSymbolType)
            Next
            ' The views are invalidated so the changed symbols are redrawn.
            _diagramController.GraphDoc.InvalidateViews()
        End If

        ' The components palette is updated as well, so new gates dragged from it already use the
        ' selected symbol.
        For Each logicGateObject As ILogicGate In (From logicGates In uiLogicComponents.uiGoPalette.Document _
                                        Where TypeOf (logicGates) Is ILogicGate)
            logicGateObject.ChangeLogicGateSymbol(_diagramController.LogicSymbolType)
        Next
        uiLogicComponents.uiGoPalette.Document.InvalidateViews()
    End Sub

    Private Sub UpdateTestMode(ByVal state As Boolean)
        ' The controller's TestMode is set before the loop, which reads it back to choose the
        ' refresh argument.
        _designerController.TestMode = state

        For Each logicGateObject As GoObject In _diagramController.GraphDoc
            ' Only objects implementing IGoObjectRefresh are refreshed. In test mode they get
            ' RefreshTestInfo(False), and outside it they get True.
            If TypeOf logicGateObject Is IGoObjectRefresh Then
                Dim refreshLogicGate As IGoObjectRefresh = CType(logicGateObject, IGoObjectRefresh)
                If _designerController.TestMode Then
                    refreshLogicGate.RefreshTestInfo(False)
                Else
                    refreshLogicGate.RefreshTestInfo(True)
                End If
            End If
        Next
        ' All views of the document are repainted once after the loop, not once for each object.
        _diagramController.GraphDoc.InvalidateViews()
    End Sub

#End Region

End Class
