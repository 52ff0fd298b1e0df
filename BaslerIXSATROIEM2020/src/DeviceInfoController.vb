' Formats the module version fields on the device information view and manages its application
' version selector. Initialize seeds _showFullVersion from test mode, and each ControlsUpdated
' pass sets the selector's enabled state, reformats the version fields and shows or hides the
' language fields. Drag handlers are attached once the generated controls exist and are removed
' when the view closes. Together they let a right-button drag from the boot version onto the
' selector switch on full versions.
Option Explicit On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

Public Class DeviceInfoController
    Inherits AppController


    ''' <summary>
    ''' Nothing in this class resets this flag; after Initialize it only changes from False to True,
    ''' in AppVersion_DragDrop.
    ''' </summary>
    Private _showFullVersion As Boolean

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _showFullVersion = app.ProgramData.InTestMode ' show full versions if test mode is on (registry key)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Handle combobox selection changes on this screen
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        Dim name As String = DirectCast(sender, Control).Name

        Select Case name
            Case "MainAppVersionList" ' App Version combo box
                ' A version selection change re-runs the app CC version rules before every control
                ' is refreshed.
                App.CustomAppRules.AppCCVerChangedRules(False)
                UpdateAllControls()
        End Select
    End Sub

    ''' <summary>
    ''' Determine the number of columns to print in the report content
    ''' </summary>
    ''' <returns>2</returns>
    Public Overrides Function GetPrintColumnCount() As Integer
        Return 2
    End Function

    ''' <summary>
    ''' Handle Cleanup required for screen
    ''' </summary>
    Public Overrides Sub ViewClosed()
        ' These detach the three handlers added in DeviceInfoController_AutoGenControlsAdded,
        ' using the same control names.
        RemoveHandler View.ControlTable("MainAppVersionList").DragDrop, AddressOf AppVersion_DragDrop
        RemoveHandler View.ControlTable("MainAppVersionList").DragEnter, AddressOf AppVersion_DragEnter
        RemoveHandler View.ControlTable("MainBootVersion").MouseMove, AddressOf BootVersion_MouseMove
        MyBase.ViewClosed()
    End Sub

    Private Sub DeviceInfoController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Dim appVersionList As Control = View.ControlTable("MainAppVersionList")
        appVersionList.AllowDrop = True
        AddHandler appVersionList.DragDrop, AddressOf AppVersion_DragDrop
        AddHandler appVersionList.DragEnter, AddressOf AppVersion_DragEnter
        AddHandler View.ControlTable("MainBootVersion").MouseMove, AddressOf BootVersion_MouseMove
    End Sub

    Private Sub DeviceInfoController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckConnectionStatus()
        RefreshControls()
        ' Only the first ActiveCCData entry is checked; a CCValue of 1 hides both language fields,
        ' and any other value shows them.
        If App.ActiveCCData(0).CCValue = 1 Then
            View.ControlTable("MainLanguageVersion").Visible = False
            View.ControlTable("MainLanguagePartNum").Visible = False
        Else
            View.ControlTable("MainLanguageVersion").Visible = True
            View.ControlTable("MainLanguagePartNum").Visible = True
        End If
    End Sub

    Private Sub AppVersion_DragDrop(sender As Object, e As DragEventArgs)
        ' The drop counts only when every mask bit is set in KeyState: 42 And 40 = 40 passes,
        ' while 8 And 40 = 8 fails.
        Dim keyMask As Integer = 40
        If (e.KeyState And keyMask) = keyMask Then
            _showFullVersion = True
            UpdateViewControls()
        End If
    End Sub

    Private Sub AppVersion_DragEnter(sender As Object, e As DragEventArgs)
        ' This mask is a superset of the drop's mask, so any drag accepted here also passes the
        ' drop check; if Effect is not set, the drop is refused.
        Dim keyMask As Integer = 42
        If (e.KeyState And keyMask) = keyMask Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub BootVersion_MouseMove(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            ' The payload is never read by the drop handler; only the key state matters.
            CType(View, Control).DoDragDrop("Test", DragDropEffects.Copy)
        End If
    End Sub

    Private Sub CheckConnectionStatus()
        ' The selector is enabled when comms are invalid or the app is not in live mode, and
        ' disabled only with valid comms in live mode.
        SetEnabled("MainAppVersionList", Not App.ServiceManager.IsValidComms() OrElse Not App.IsLiveMode)
    End Sub

    Private Sub FormatVersion(ctl As Control)
        If VersionUtils.IsValidVersion(ctl.Text, True) Then
            ctl.Text = VersionUtils.FormatVerForBasler(ctl.Text, _showFullVersion)
        End If
    End Sub

    Private Sub RefreshControls()
        ' A failure in any lookup or format skips the remaining fields and is only logged.
        Try
            FormatVersion(View.ControlTable("MainAppVersion"))
            FormatVersion(View.ControlTable("MainBootVersion"))
            FormatVersion(View.ControlTable("MainLanguageVersion"))
            FormatVersion(View.ControlTable("LsmAppVersion"))
            FormatVersion(View.ControlTable("LsmBootVersion"))
            FormatVersion(View.ControlTable("CemAppVersion"))
            FormatVersion(View.ControlTable("CemBootVersion"))
            FormatVersion(View.ControlTable("AemAppVersion"))
            FormatVersion(View.ControlTable("AemBootVersion"))
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

End Class
