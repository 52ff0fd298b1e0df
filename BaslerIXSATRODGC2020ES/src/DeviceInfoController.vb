' Controller for a device-information view that lets a hidden Ctrl+Alt drag onto the main app
' version control switch to full version display, enables the version list only when not connected
' live, and reruns language checks and custom rules when that list's selection changes. Initialize
' stores the view in a WithEvents field so its closing can be cancelled while either waiting flag
' is set.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.Utilities

Public Class DeviceInfoController

    Inherits AppController

    ''' <summary>
    ''' Passed to FormatVersion to choose full or short version text; a Ctrl+Alt drop sets it to
    ''' True.
    ''' </summary>
    Private _showFullVersion As Boolean
    Private _waitingForTotalDownload As Boolean
    Private _waitingForCEMRefresh As Boolean

    ''' <summary>
    ''' Assigning this WithEvents field in Initialize hooks View_Closing to the view.
    ''' </summary>
    Private WithEvents _view As BaseView

    Private Enum SpecialDeviceInfoType
        CEM
    End Enum

    Public Sub New()
    End Sub

    Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal usesSettingGroups As Boolean, ByVal viewName As String, ByVal controllerName As String)
        MyBase.Initialize(app, viewNameSuffix, viewText, usesSettingGroups, viewName, controllerName)
        ' Read after base initialization, which supplies View.
        _view = View
    End Sub

    Private Sub DeviceInfoController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Without AllowDrop the control never raises the drag events handled below.
        AutoGenView.ControlTable("MainAppVersion").AllowDrop = True
        AddHandler AutoGenView.ControlTable("MainAppVersion").DragDrop, AddressOf AppVersion_DragDrop
        AddHandler AutoGenView.ControlTable("MainAppVersion").DragEnter, AddressOf AppVersion_DragEnter
    End Sub

    Private Sub AppVersion_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        ' KeyState bits: 8 is Ctrl and 32 is Alt, so 40 needs both held; extra held keys still
        ' pass the mask test.
        Const controlAndAlt As Integer = 40
        If (e.KeyState And controlAndAlt) = controlAndAlt Then
            _showFullVersion = True
            UpdateViewControls()
        End If
    End Sub

    Friend Sub AppVersion_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' 42 is right mouse button (2) plus Ctrl (8) plus Alt (32); if any is missing, the effect
        ' stays None and the drop is refused.
        Const rightButtonControlAndAlt As Integer = 42
        If (e.KeyState And rightButtonControlAndAlt) = rightButtonControlAndAlt Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If ViewActive Then
            Select Case CType(sender, System.Windows.Forms.Control).Name
                Case "MainAppVersionList"
                    CheckCCField(AutoGenView.ControlTable("MainLanguagePartNum"))
                    CheckCCField(AutoGenView.ControlTable("MainLanguageVersion"))
                    App.CustomAppRules.AppCCVerChangedRules(False)
            End Select
        End If
    End Sub

    Private Sub FormatVersion(ByVal ctl As Control)
        If VersionUtils.IsValidVersion(ctl.Text, True) Then
            ctl.Text = VersionUtils.FormatVerForBasler(ctl.Text, _showFullVersion)
        End If
    End Sub

    Private Sub CheckConnectionStatus()
        ' The list is disabled only while live with valid comms.
        Dim enabled As Boolean = (Not App.ServiceManager.IsValidComms() OrElse Not App.IsLiveMode)
        SetEnabled(New String() {"MainAppVersionList"}, enabled)
    End Sub

    Private Sub DeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckConnectionStatus()
    End Sub

    Private Sub View_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles _view.Closing
        ' Closing is refused while a total download or CEM refresh is still awaited.
        If _waitingForTotalDownload Or _waitingForCEMRefresh Then
            e.Cancel = True
        End If
    End Sub
End Class
