' Main MDI shell form with two docking panels, one for settings views and one for metering views.
' Each panel holds a tree explorer and its open documents. The form turns toolbar, menu, explorer
' and docking activity into its own events for a controller, which is attached once through
' Initialize after construction. Before any action that would leave the active settings view,
' MasterValidate runs on that view. Changes of active document are also checked against the
' process's USER/GDI object limit and cancelled when it is exceeded.
Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.Communications
Imports Basler.Utilities
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors


Public Class MainMDIView

#Region "Public Properties "
    ''' <summary>
    ''' Holds Nothing until Initialize runs. MasterValidate(True) and the setting-group combo
    ''' handler call through it without a null check, so Initialize must come before those paths.
    ''' </summary>
    Private _controller As BaseMainMDIViewController

    ''' <summary>
    ''' Sent when a click lands on a window that is not active.
    ''' </summary>
    Private Const WM_MOUSEACTIVATE As Integer = &H21
    Private Const WM_SETFOCUS As Integer = &H7

    ''' <summary>
    ''' Both explorers are created with the form and declared WithEvents so the Handles clauses
    ''' below bind to them. They are docked into their panels in the Load handler.
    ''' </summary>
    Public WithEvents uiMeteringExplorer As New MainMDITreeView
    Public WithEvents uiSettingsExplorer As New MainMDITreeView

    Public ReadOnly Property Controller() As BaseMainMDIViewController
        Get
            Return _controller
        End Get
    End Property

#End Region

#Region "Events Thrown"

    ''' <summary>
    ''' Raised at the start and end of Load as progress markers.
    ''' </summary>
    Protected Event TestMessage(ByVal message As String)

    Public Event ExplorerTreeItemSelected(ByVal sender As Object, ByVal e As TreeViewEventArgs)

    ''' <summary>
    ''' The view type tells listeners which dock panel the content belongs to. In this class
    ''' ChildViewAdded is raised only for the metering panel, while activation and close are raised
    ''' for both.
    ''' </summary>
    Public Event ChildViewAdded(ByVal content As IDockContent, ByVal viewType As TreeViewCollection.TreeViewLoadType)
    Public Event ChildViewActivated(ByVal content As IDockContent, ByVal viewType As TreeViewCollection.TreeViewLoadType)
    Public Event ChildViewClosed(ByVal content As IDockContent, ByVal viewType As TreeViewCollection.TreeViewLoadType)

    Friend Event ShowTestToolBar()
    Friend Event CommToolBarButtonClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
    Friend Event MainToolBarButtonClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
    Friend Event TestToolBarButtonClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
    Friend Event LiveModeChangeClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    'For View Menu
    Friend Event ViewMeteringPanelShowClick()
    Friend Event ViewMeteringPanelCloseViewsClick()
    Friend Event ViewSettingsPanelShowClick()
    Friend Event ViewSettingsPanelCloseViewsClick()
    Friend Event ViewSettingsInfoPanelShowClick()
    Friend Event ViewWorkspaceOpenClick()
    Friend Event ViewWorkspaceSaveClick()
    Friend Event ViewWorkspaceSetDefault()

#End Region

#Region "Public Methods"

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Override Designer Settings and use COdeVersion
        Me.Icon = ResourceUtilities.GetEmbeddedIcon("BaslerIcon_2013.ico")
    End Sub

    ''' <summary>
    ''' Initialize the View with the controller
    ''' </summary>
    ''' <param name="controller"></param>
    ''' <remarks>Should Be called immediately after construction speicially only call once!</remarks>
    Protected Friend Overridable Sub Initialize(ByVal controller As BaseMainMDIViewController)
        Me._controller = controller
    End Sub

    ''' <summary>
    ''' Only the settings panel's active document is checked; metering views never take part. With
    ''' no active document the result is True. Otherwise the document's Validate result gates
    ''' everything. If it passes, a False argument asks the view's BaseSettingsController for its
    ''' save status, or returns True when the controller is any other type. A True argument defers
    ''' to the controller's CheckPendingChanges.
    ''' </summary>
    Public Function MasterValidate(ByVal checkAllOpenViews As Boolean) As Boolean
        Dim activateView As DockContent
        activateView = uiSettingsDockPanel.ActiveDocument

        'Do nothing if Activate view is null
        If activateView Is Nothing Then Return True
        If activateView.Validate Then
            'Go here if we only want to validate the active view
            'It is just validating Event Triggers
            If Not checkAllOpenViews Then

                'Check if the saveState is valid for SafeMode Controller
                Dim vBase As BaseView = activateView
                ' Assigning the document to a BaseView assumes every settings document derives
                ' from BaseView.
                If TypeOf vBase.Controller Is BaseSettingsController Then
                    Return CType(vBase.Controller, BaseSettingsController).ValidateSaveStatus()
                Else
                    Return True
                End If

            Else
                'Go here if we want to validate and give view changes chance to save (BEST Mode)
                'It is checking if changes are valid
                Return _controller.CheckPendingChanges()
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the view in the settings dock panel if it is open, null reference otherwise.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenLogicView() As ILogicView

        ' Contents returns the docked panes as well as the documents, so this returns the first
        ' item of any kind that implements ILogicView. It returns Nothing when none does.
        For Each cnt As IDockContent In uiSettingsDockPanel.Contents
            Dim lCnt As ILogicView = TryCast(cnt, ILogicView)

            If lCnt IsNot Nothing Then
                Return lCnt
            End If
        Next

        Return Nothing

    End Function

    Private Delegate Sub SetFormCaptionDelegate(ByVal caption As String, ByVal fileName As String, ByVal DeviceID As String, inBETAMode As Boolean, showBETAString As Boolean)
    Public Sub SetFormCaption(ByVal caption As String, ByVal fileName As String, ByVal DeviceID As String, inBETAMode As Boolean, showBETAString As Boolean)
        ' Callable from any thread. Invoke marshals the call to the UI thread and blocks until the
        ' caption is set there.
        If Me.InvokeRequired Then
            Me.Invoke(New SetFormCaptionDelegate(AddressOf SetFormCaption), caption, fileName, DeviceID, inBETAMode, showBETAString)
            Return
        End If

        ' The BETA marker appears only when both flags are set. For example, caption "App", file
        ' "a.cfg", device "D1" and both flags True give "App - BETA - a.cfg (D1)".
        If inBETAMode AndAlso showBETAString Then
            Me.Text = String.Format("{0} - BETA - {1}", caption, fileName)
        Else
            Me.Text = String.Format("{0} - {1}", caption, fileName)
        End If

        ' A null, empty or whitespace device ID leaves the caption without the bracketed suffix.
        If Not String.IsNullOrWhiteSpace(DeviceID) Then
            Me.Text = Me.Text & " " & "(" & DeviceID & ")"
        End If


    End Sub

    ''' <summary>
    ''' Hides the metering menu entries, the metering panel, print preview and export. It also hides
    ''' the Show Settings Panel menu entry.
    ''' </summary>
    Friend Sub DisableMetering()
        uiViewMeteringPanelShow.Visibility = BarItemVisibility.Never
        uiMeteringPanel.Visible = False
        uiViewSettingsPanelShow.Visibility = BarItemVisibility.Never
        uiPrintPreview.Visibility = BarItemVisibility.Never
        uiExportMetering.Visibility = BarItemVisibility.Never
    End Sub


    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case WM_MOUSEACTIVATE
                ' Activates the main form when a click arrives while it is inactive.
                Me.Activate()
            Case WM_SETFOCUS
                ' Mono focuses an MDI child whenever it brings it to the front (a click in it or on its title bar,
                ' the Window menu), but raises Activated only until another child has been in front.
                OnActivated(EventArgs.Empty)
        End Select
        ' Every message, including the two handled above, still goes through the base WndProc.
        MyBase.WndProc(m)
    End Sub

#End Region

#Region "Private Methods"

    Private Sub MainMDIView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RaiseEvent TestMessage("MainMDIView.Load: Starting...")

        ' Both panels use DockingWindow style, so documents appear as docked tabs rather than
        ' separate MDI child windows.
        Me.WindowState = FormWindowState.Maximized

        uiSettingsDockPanel.DocumentStyle = DocumentStyle.DockingWindow
        uiMeteringDockPanel.DocumentStyle = DocumentStyle.DockingWindow

        ' The visible text is localized through ml_string with an English fallback. The Tag is a
        ' fixed English string, so it stays the same in every language.
        uiSettingsExplorer.Text = MLString.ml_string(350, "Settings Explorer")
        uiSettingsExplorer.TabText = MLString.ml_string(350, "Settings Explorer")
        uiSettingsExplorer.Tag = "Settings Explorer"

        ' The explorer has to be shown before its Parent.Parent chain is read below, because that
        ' chain is built by the dock panel when the explorer is shown.
        uiSettingsExplorer.Show(uiSettingsDockPanel, DockState.DockLeft)


        uiMeteringExplorer.Text = MLString.ml_string(351, "Metering Explorer")
        uiMeteringExplorer.TabText = MLString.ml_string(351, "Metering Explorer")
        uiMeteringExplorer.Tag = "Metering Explorer"
        uiMeteringExplorer.Show(uiMeteringDockPanel, DockState.DockLeft)

        ' Save Settings is hidden from load onward unless its visibility is changed later. Until
        ' then, comm toolbar clicks come from Send Settings.
        uiSaveSettings.Visibility = BarItemVisibility.Never

        'Name the dockPanels for layout saving
        uiSettingsExplorer.Parent.Parent.Tag = "SettingExplorerDock"
        uiMeteringExplorer.Parent.Parent.Tag = "MeteringExplorerDock"


        RaiseEvent TestMessage("MainMDIView.Load: Explorer controls initialized")
    End Sub

    Private Sub uiOptionsLiveMode_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiOptionsLiveMode.ItemClick
        ' Switching live mode uses full validation, so pending changes are checked through the
        ' controller rather than only the active view's save status.
        If MasterValidate(True) Then
            RaiseEvent LiveModeChangeClick(sender, e)
        End If

    End Sub

    Private Sub uiMeteringDockPanel_ActiveDocumentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiMeteringDockPanel.ActiveDocumentChanged
        ' ActiveDocument is Nothing once the last document closes. In that case the status caption
        ' keeps its previous text and no activation event is raised.
        If uiMeteringDockPanel.ActiveDocument IsNot Nothing Then
            uiStatusMessage.Caption = uiMeteringDockPanel.ActiveDocument.DockHandler.ToolTipText
            RaiseEvent ChildViewActivated(uiMeteringDockPanel.ActiveDocument, TreeViewCollection.TreeViewLoadType.Metering)
        End If
    End Sub

    Private Sub uiMeteringDockPanel_BeforeActiveDocumentChange(ByVal sender As Object, ByVal e As CancelEventArgs) Handles uiMeteringDockPanel.BeforeActiveDocumentChange
        ' Metering views are not validated, but a change is still refused when GUI resources are
        ' over the limit.
        e.Cancel = (Not ValidateWindowsResources())

    End Sub

    Private Sub uiMeteringDockPanel_ContentAdded(ByVal sender As Object, ByVal e As DockContentEventArgs) Handles uiMeteringDockPanel.ContentAdded
        ' Contents that are not BaseView raise no event.
        If TypeOf e.Content Is BaseView Then
            RaiseEvent ChildViewAdded(e.Content, TreeViewCollection.TreeViewLoadType.Metering)
        End If
    End Sub

    Private Sub uiMeteringDockPanel_ContentRemoved(ByVal sender As Object, ByVal e As DockContentEventArgs) Handles uiMeteringDockPanel.ContentRemoved
        If TypeOf e.Content Is BaseView Then
            RaiseEvent ChildViewClosed(e.Content, TreeViewCollection.TreeViewLoadType.Metering)
        End If
    End Sub

    Private Sub uiMeteringExplorer_TreeItemSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles uiMeteringExplorer.TreeItemSelected
        ' Metering tree selections are forwarded without validation, unlike settings tree
        ' selections.
        RaiseEvent ExplorerTreeItemSelected(sender, e)
    End Sub

    Private Sub uiSettingsDockPanel_ActiveDocumentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSettingsDockPanel.ActiveDocumentChanged
        If uiSettingsDockPanel.ActiveDocument IsNot Nothing Then
            uiStatusMessage.Caption = uiSettingsDockPanel.ActiveDocument.DockHandler.ToolTipText
            RaiseEvent ChildViewActivated(uiSettingsDockPanel.ActiveDocument, TreeViewCollection.TreeViewLoadType.Settings)
        End If
    End Sub

    Private Sub uiSettingsDockPanel_BeforeActiveDocumentChange(ByVal sender As Object, ByVal e As CancelEventArgs) Handles uiSettingsDockPanel.BeforeActiveDocumentChange
        ' Nothing is checked when no settings document is active. OrElse means a failed validation
        ' cancels the change before the resource check, so the low-resources dialog is not shown
        ' in that case.
        If uiSettingsDockPanel.ActiveDocument IsNot Nothing Then
            e.Cancel = (Not MasterValidate(False) OrElse Not ValidateWindowsResources())
        End If

    End Sub

    Private Sub uiSettingsDockPanel_ContentRemoved(ByVal sender As Object, ByVal e As DockContentEventArgs) Handles uiSettingsDockPanel.ContentRemoved

        If TypeOf e.Content Is BaseView Then
            RaiseEvent ChildViewClosed(e.Content, TreeViewCollection.TreeViewLoadType.Settings)
        End If

    End Sub


    Private Sub uiSettingsExplorer_TreeItemSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles uiSettingsExplorer.TreeItemSelected
        ' A settings tree selection is forwarded only if the current settings view validates,
        ' which keeps the user on a view with invalid input.
        If MasterValidate(False) Then
            RaiseEvent ExplorerTreeItemSelected(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' Cancelling ShowingEditor keeps the group selector closed while the active settings view is
    ''' invalid.
    ''' </summary>
    Private Sub uiSettingsGroupSelector_ShowingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemCancelEventArgs) Handles uiSettingsGroupSelector.ShowingEditor
        If MasterValidate(False) Then
            Dim view As DockContent = uiSettingsDockPanel.ActiveDocument

            If view IsNot Nothing Then
                ' When validation passes, focus moves to the view's first child control. This
                ' expects the view to contain at least one control.
                view.ActiveControl = view.Controls(0)
            End If

        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub uiSettingGroupComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSettingGroupComboBox.SelectedIndexChanged
        ' SelectedIndex is passed to the controller as is. That includes -1 when the combo has no
        ' selection.
        Dim selectedIndex As Integer = CType(sender, ComboBoxEdit).SelectedIndex

        _controller.SettingGroupHandler(selectedIndex)
    End Sub

    Private Sub uiViewMeteringPanelShow_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiViewMeteringPanelShow.ItemClick
        ' Each View-menu handler below follows the same rule: the event is raised only when the
        ' active settings view validates.
        If MasterValidate(False) Then
            RaiseEvent ViewMeteringPanelShowClick()
        End If

    End Sub

    Private Sub uiViewMeteringPanelCloseViews_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiViewMeteringPanelCloseViews.ItemClick
        If MasterValidate(False) Then
            RaiseEvent ViewMeteringPanelCloseViewsClick()
        End If

    End Sub

    Private Sub uiViewSettingsPanelShow_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiViewSettingsPanelShow.ItemClick
        If MasterValidate(False) Then
            RaiseEvent ViewSettingsPanelShowClick()
        End If

    End Sub

    Private Sub uiViewSettingsPanelCloseViews_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiViewSettingsPanelCloseViews.ItemClick
        If MasterValidate(False) Then
            RaiseEvent ViewSettingsPanelCloseViewsClick()
        End If

    End Sub

    Private Sub uiViewSettingsInfoPanelShow_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiViewSettingsInfoPanelShow.ItemClick
        If MasterValidate(False) Then
            RaiseEvent ViewSettingsInfoPanelShowClick()
        End If

    End Sub


    Private Sub uiViewWorkspaceOpen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiViewWorkspaceOpen.ItemClick
        If MasterValidate(False) Then
            RaiseEvent ViewWorkspaceOpenClick()
        End If
    End Sub
    Private Sub uiViewLayoutSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiViewWorksapceSave.ItemClick
        If MasterValidate(False) Then
            RaiseEvent ViewWorkspaceSaveClick()
        End If
    End Sub

    Private Sub uiViewWorkspaceSetDefault_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiViewWorkspaceSetDefault.ItemClick
        If MasterValidate(False) Then
            RaiseEvent ViewWorkspaceSetDefault()
        End If
    End Sub

    Private Sub uiStatusMessage_ItemPress(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiStatusMessage.ItemPress
        ' Shift+Ctrl + LeftClick+RightClick
        ' Testing Mode
        barDockControlTop.AllowDrop = True
        ' The drag starts only when exactly Ctrl+Shift are held and both left and right mouse
        ' buttons are down. Any extra modifier or button makes the equality fail.
        If ModifierKeys = (Keys.Control Or Keys.Shift) AndAlso (MouseButtons = (MouseButtons.Left Or MouseButtons.Right)) Then
            DoDragDrop("Test", DragDropEffects.Copy)
        End If
    End Sub

    Private Sub barDockControlTop_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles barDockControlTop.DragDrop
        ' KeyState bits 4 and 8 are Shift and Ctrl. The test toolbar appears only if both are
        ' still held at the drop. The dragged data is not inspected.
        If (e.KeyState And (4 Or 8)) = (4 Or 8) Then
            Me.uiTestModeToolBar.Visible = True
        End If
    End Sub

    Private Sub barDockControlTop_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles barDockControlTop.DragEnter
        ' The drop is allowed only while the right mouse button (2), Shift (4) and Ctrl (8) are
        ' all held. Otherwise Effect stays None and the DragDrop handler never runs.
        If (e.KeyState And (2 Or 4 Or 8)) = (2 Or 4 Or 8) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub


    Private Sub uiCommToolBarButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiSaveSettings.ItemClick, uiSendSettings.ItemClick
        ' Several buttons share each of these handlers. Listeners tell them apart by sender or
        ' e.Item.
        RaiseEvent CommToolBarButtonClick(sender, e)
    End Sub

    Private Sub uiMainToolBarButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiOpenFile.ItemClick, uiConnect.ItemClick, uiPrintPreview.ItemClick, uiExportMetering.ItemClick
        RaiseEvent MainToolBarButtonClick(sender, e)
    End Sub

    Private Sub uiTestModeToolBarButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiEvents.ItemClick, uiMetrics.ItemClick
        RaiseEvent TestToolBarButtonClick(sender, e)
    End Sub

    Private Sub uiViewSettingsInfoPanelShow_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiViewSettingsInfoPanelShow.CheckedChanged

    End Sub

    Private Function ValidateWindowsResources() As Boolean
        Dim exceeded As Boolean

        ' When the limit is exceeded, this logs the current resource figures and shows a modal
        ' warning before returning False. Callers use that False to cancel the active document
        ' change.
        exceeded = WindowsGuiResourceUtils.ExceedsLimit()

        If exceeded Then
            log.WarnFormat("ValidateWindowsResources: Exceeded safe limit of USER or GDI Objects.  {0}{1}", Environment.NewLine, WindowsGuiResourceUtils.ToString())
            CustomMessageBoxController.ShowMessage(MLString.ml_string(4902, "Your system is running low on resources.  Please close some screens before continuing."), "", MLString.ml_string(4903, "Low Resources Warning."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
        End If

        Return Not exceeded
    End Function


    ''' <summary>
    ''' Declared after its use in ValidateWindowsResources. This is fine because instance fields are
    ''' initialized before any method of the form runs.
    ''' </summary>
    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("MainLibrary.MainMDIView")

#End Region

End Class
