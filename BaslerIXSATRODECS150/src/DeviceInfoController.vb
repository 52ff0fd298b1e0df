' Formats the application and boot version texts every time the controls update, and enables the
' application version list only when communications are not valid or the app is not in live mode.
' When that list's selection changes, the app version rules run again. A hidden gesture switches
' the display to the full version: right-drag from the boot version onto the list while holding
' Ctrl and Alt. Handlers added once the generated controls exist are removed again in ViewClosed,
' so both lists must name the same controls and handlers.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.Utilities

Public Class DeviceInfoController
    Inherits AppController

#Region "Member Variables"

    Private _showFullVersion As Boolean

#End Region 'Member Variables

#Region "Method Overrides"
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' Starts true only in test mode; the drag-drop gesture can turn it on later, and nothing
        ' here turns it off.
        _showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As System.EventArgs)
        Select Case DirectCast(sender, Control).Name
            Case "MainAppVersionList"
                ' The rules run before UpdateAllControls, so the refresh shows whatever the rules
                ' changed.
                App.CustomAppRules.AppCCVerChangedRules(False)
                UpdateAllControls()
        End Select
    End Sub

    Public Overrides Function GetPrintColumnCount() As Int32
        Return 2
    End Function

    Public Overrides Sub ViewClosed()
        ' Unsubscribe to events
        RemoveHandler View.ControlTable("MainAppVersionList").DragDrop, AddressOf AppVersion_DragDrop
        RemoveHandler View.ControlTable("MainAppVersionList").DragEnter, AddressOf AppVersion_DragEnter
        RemoveHandler View.ControlTable("MainBootVersion").MouseMove, AddressOf BootVersion_MouseMove
        MyBase.ViewClosed()
    End Sub
#End Region 'Method Overrides

#Region "Event Handlers"

    Private Sub DeviceInfoController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Allow the app version combo to accept a drag and drop event.
        With View.ControlTable("MainAppVersionList")
            .AllowDrop = True
            AddHandler .DragDrop, AddressOf AppVersion_DragDrop
            AddHandler .DragEnter, AddressOf AppVersion_DragEnter
        End With
        AddHandler View.ControlTable("MainBootVersion").MouseMove, AddressOf BootVersion_MouseMove
    End Sub

    Private Sub DeviceInfoController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckConnectionStatus()
        RefreshControls()
    End Sub

    Private Sub AppVersion_DragDrop(sender As Object, e As DragEventArgs)
        ' Display the beta app ver if they perform a CTRL + ALT + drop.
        Dim ctrlAndAlt As Integer = 40
        ' KeyState bit 8 is Ctrl and bit 32 is Alt, so 40 needs both; any other bits that are set
        ' are ignored.
        If (e.KeyState And ctrlAndAlt) = ctrlAndAlt Then
            _showFullVersion = True
            UpdateViewControls()
        End If
    End Sub

    Private Sub AppVersion_DragEnter(sender As Object, e As DragEventArgs)
        Dim rightCtrlAndAlt As Integer = 42
        ' 42 also needs bit 2, the right mouse button. Unless all three are held, Effect stays
        ' None, the drop is refused and AppVersion_DragDrop is never raised.
        If (e.KeyState And rightCtrlAndAlt) = rightCtrlAndAlt Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub BootVersion_MouseMove(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            ' This only starts the drag for the gesture; neither drop handler reads the "Test"
            ' data.
            CType(View, Control).DoDragDrop("Test", DragDropEffects.Copy)
        End If
    End Sub

#End Region 'Event Handlers

#Region "Private Methods"

    Private Sub CheckConnectionStatus()
        SetEnabled("MainAppVersionList", Not App.ServiceManager.IsValidComms OrElse Not App.IsLiveMode)
    End Sub

    Private Sub FormatVersion(ctl As Control)
        If VersionUtils.IsValidVersion(ctl.Text, True) Then
            ' Text that IsValidVersion rejects is left as it is.
            ctl.Text = VersionUtils.FormatVerForBasler(ctl.Text, _showFullVersion)
        End If
    End Sub

    Private Sub RefreshControls()
        Try
            FormatVersion(View.ControlTable("MainAppVersion"))
            FormatVersion(View.ControlTable("MainBootVersion"))
        Catch ex As Exception
            ' A failure is logged and swallowed, so a formatting error never stops the
            ' ControlsUpdated handling.
            Log.Error(ex)
        End Try
    End Sub

#End Region 'Private Methods

End Class
