' Drives the device information screen. Before each control update it pauses the real-time
' service, reads device info, and has the custom application rules fetch and save extra info, then
' restores the earlier pause setting. After the update it sets the app-version lists' enabled and
' visible state from the connection and test mode. Unless full versions are shown, it also formats
' the version texts. A right-button drag from the boot version label, dropped on the app-version
' combo with Alt and Ctrl held, switches to full versions, and closing the view is refused while
' the device read runs.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary
Imports Basler.Utilities
Imports System.ComponentModel

Public Class DeviceInfoController
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsController

#Region "Private Members"

    Private WithEvents _app As Basler.IXSATRO.MainLibrary.IApplication
    Protected WithEvents _view As DeviceInfoView
    ''' <summary>
    ''' Starts equal to the test-mode flag; once the drag-drop gesture sets it, it stays True for
    ''' the controller's life, so version texts are no longer shortened.
    ''' </summary>
    Private _showFullVersion As Boolean
    ''' <summary>
    ''' True only while the device read in BeginUpdateAllControls runs; View_Closing checks it to
    ''' cancel closing.
    ''' </summary>
    Private _waitingForDownload As Boolean = False

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The drag handlers attached here are detached in _view_FormClosing, so both sets of
    ''' AddHandler and RemoveHandler calls must be kept in step.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _app = app
        _view = CType(Me.View, DeviceInfoView)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        _showFullVersion = Me.App.ProgramData.InTestMode

        With _view
            .uiAppVerList.ComboBox.AllowDrop = True
            AddHandler .uiAppVerList.ComboBox.DragDrop, AddressOf AppVersion_DragDrop
            AddHandler .uiAppVerList.ComboBox.DragEnter, AddressOf AppVersion_DragEnter
            AddHandler .uiBootVersion.MouseMove, AddressOf BootVersion_MouseMove
        End With
    End Sub

#End Region

#Region "Base Overrides"

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Matches by control name, so only a selection change in uiAppVerList reloads the screen;
        ' renaming that control stops the reload.
        If CType(sender, Control).Name = "uiAppVerList" Then UpdateAllControls()
    End Sub

    Public Overrides Sub Destroy()
        MyBase.Destroy()
        _app = Nothing
    End Sub

    Public Overrides Function GetPrintColumnCount() As Integer
        Return 2
    End Function

#End Region

#Region "Private Methods"

    Private Sub _app_ConnectionDestroyed(ByVal e As Basler.Communications.DisconnectedEventArgs) Handles _app.ConnectionDestroyed
        ' ViewActive is switched off around the update and afterwards set to True whatever it was
        ' before.
        Me.ViewActive = False
        UpdateAllControls()
        Me.ViewActive = True
    End Sub

    Private Sub _view_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles _view.FormClosing
        With _view
            RemoveHandler .uiAppVerList.ComboBox.DragDrop, AddressOf AppVersion_DragDrop
            RemoveHandler .uiAppVerList.ComboBox.DragEnter, AddressOf AppVersion_DragEnter
            RemoveHandler .uiBootVersion.MouseMove, AddressOf BootVersion_MouseMove
        End With
    End Sub

    Private Sub DeviceInfoController_AppConnectionDestroyed() Handles Me.AppConnectionDestroyed

        CheckConnectionStatus()

    End Sub

    Private Sub DeviceInfoController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls

        _waitingForDownload = True

        Dim OK As Boolean = True
        ' The current pause setting is saved so the service is paused only during the read and
        ' then returned to its previous state.
        Dim PauseRealTime As Boolean = Me.App.ServiceManager.PauseRealTimeService
        Me.App.ServiceManager.PauseRealTimeService = True

        ' AndAlso chains the steps: once one returns False the rest are skipped, e.g. a failed
        ' ReadDeviceInfo means no extra info is requested or saved; OK is not used after this.
        OK = OK AndAlso Me.App.ServiceManager.ReadDeviceInfo
        OK = OK AndAlso Me.App.CustomAppRules.RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)
        OK = OK AndAlso Me.App.CustomAppRules.SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)

        Me.App.ServiceManager.PauseRealTimeService = PauseRealTime

        _waitingForDownload = False

    End Sub

    Private Sub DeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated

        CheckConnectionStatus()
        RefreshControls()

    End Sub

    Private Sub AppVersion_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        ' KeyState is masked and compared with the whole mask, so both keys must be down while
        ' other keys may also be held: with 32 Or 8 = 40, a state of 41 passes (41 And 40 = 40), a
        ' state of 32 does not.
        Dim dragDropKeys As Int32 = 32 Or 8  'ALT + CTRL
        If (CInt(e.KeyState) And dragDropKeys) = dragDropKeys Then

            _showFullVersion = True
            UpdateViewControls()

        End If

    End Sub

    Private Sub AppVersion_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        ' Without a Copy effect the drop is refused and AppVersion_DragDrop is not raised, so this
        ' check gates the whole gesture.
        Dim dragEnterKeys As Int32 = 32 Or 8 Or 2  'ALT + CTRL + Right Button
        If (CInt(e.KeyState) And dragEnterKeys) = dragEnterKeys Then
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    Private Sub BootVersion_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Offers only Copy, which matches the effect AppVersion_DragEnter sets; this starts
            ' the gesture that turns on full version display.
            CType(Me.View, Control).DoDragDrop(CType("Test", Object), DragDropEffects.Copy)
        End If
    End Sub

    Private Sub CheckConnectionStatus()

        With _view
            Dim disableAppVer As Boolean = True
            If _app.ServiceManager.IsValidComms AndAlso _app.IsLiveMode Then
                disableAppVer = False
            End If
            .uiAppVerList.Enabled = disableAppVer
            .uiAppVerListTestMode.Enabled = disableAppVer

            ' In test mode only the test-mode list is visible, otherwise only the normal list;
            ' RefreshControls, called right after from ControlsUpdated, can change this when full
            ' versions are shown.
            .uiAppVerListTestMode.Visible = Me.App.ProgramData.InTestMode
            .uiAppVerList.Visible = Me.App.ProgramData.InTestMode = False
        End With
    End Sub

    Private Sub FormatVersion(ByVal ctl As Control)
        ' Rewrites the control's own Text, so the result depends on the text already there and on
        ' _showFullVersion at the time of the call.
        ctl.Text = VersionUtils.FormatVerForBasler(ctl.Text, _showFullVersion)
    End Sub

    Private Sub RefreshControls()
        Try
            With _view
                _view.uiStyleNumber.Text = Me.App.StyleNumber
                ' In test mode or full-version mode the version texts are left as read; otherwise
                ' each one is passed through FormatVersion.
                If Me.App.ProgramData.InTestMode OrElse _showFullVersion Then
                    .uiAppVerList.Visible = False
                    .uiAppVerListTestMode.Visible = True
                Else
                    .uiAppVerList.Visible = True
                    .uiAppVerListTestMode.Visible = False
                    FormatVersion(.uiAppVersion)
                    FormatVersion(.uiBootVersion)
                    FormatVersion(.uiLangVersion)
                End If
            End With

        Catch ex As Exception
            ' Errors are written to the event log and not rethrown to the caller.
            Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
        End Try
    End Sub

    Private Sub View_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles _view.Closing
        If _waitingForDownload Then
            e.Cancel = True
        End If
    End Sub

#End Region

End Class
