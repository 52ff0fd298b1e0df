' Runs the device information page: after each control update it enables the version list by
' connection state and reformats the style number and version fields. Versions show shortened
' unless full display is on, which starts on in test mode. A right-button drag from the boot code
' version onto the list can also turn it on. The drag handlers are attached when controls are
' generated and detached when the view closes.
Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

Public Class DeviceInfoController
    Inherits AppController

    ''' <summary>
    ''' Read by FormatVersion; nothing in this class sets it back to False after a drop turns it on.
    ''' </summary>
    Private _showFullVersion As Boolean

#Region "Initialization Code"
    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _showFullVersion = app.ProgramData.InTestMode

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

#End Region

#Region "Overrides"

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.ViewActive Then
            Select Case CType(sender, System.Windows.Forms.Control).Name
                Case "DeviceInfoAppVersionList"
                    ' Applies the version-change rules first, then refreshes every control so
                    ' fields that depend on the selected version update.
                    App.CustomAppRules.AppCCVerChangedRules(False)
                    Me.UpdateAllControls()
            End Select
        End If

    End Sub

    Public Overrides Sub ViewClosed()
        ' Detaches exactly the handlers attached in the AutoGenControlsAdded handler, so none stay
        ' hooked after the view closes.
        RemoveHandler View.ControlTable("DeviceInfoAppVersionList").DragDrop, AddressOf AppVersion_DragDrop
        RemoveHandler View.ControlTable("DeviceInfoAppVersionList").DragEnter, AddressOf AppVersion_DragEnter
        RemoveHandler View.ControlTable("DeviceInfoBootCodeVersion").MouseMove, AddressOf BootVersion_MouseMove
        MyBase.ViewClosed()

    End Sub
#End Region

#Region "Event Handlers"

    Private Sub DeviceInfoController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        With View.ControlTable("DeviceInfoAppVersionList")
            .AllowDrop = True
            AddHandler .DragDrop, AddressOf AppVersion_DragDrop

            AddHandler .DragEnter, AddressOf AppVersion_DragEnter
        End With

        AddHandler View.ControlTable("DeviceInfoBootCodeVersion").MouseMove, AddressOf BootVersion_MouseMove

    End Sub

    Private Sub DeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckConnectionStatus()
        RefreshControls()
    End Sub

    Private Sub AppVersion_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' All bits of the mask must be set in KeyState. This mask is a subset of the one DragEnter
        ' requires, since 42 = 40 Or 2.
        Dim KEY As Integer = 40

        If ((e.KeyState And KEY) = KEY) Then
            _showFullVersion = True
            UpdateViewControls()
        End If

    End Sub

    Private Sub AppVersion_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim KEY As Integer = 42

        If ((e.KeyState And KEY) = KEY) Then
            ' If Copy is not set here, the effect stays None and the drop never reaches
            ' AppVersion_DragDrop.
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    Private Sub BootVersion_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            ' The payload string is never read; the drag only serves to reach the version list's
            ' drop handler.
            CType(View, Control).DoDragDrop("Test", DragDropEffects.Copy)
        End If

    End Sub

#End Region

#Region "Private Methods"

    Private Sub CheckConnectionStatus()

        ' The list is disabled only when communications are valid and the application is in live
        ' mode.
        SetEnabled("DeviceInfoAppVersionList", (Not App.ServiceManager.IsValidComms) OrElse (Not App.IsLiveMode))

    End Sub

    Private Sub FormatVersion(ByVal controlName As String)
        Dim ctl As Control = AutoGenView.ControlTable(controlName)
        Dim ds As String = ctl.Text
        ' Text that is not a valid version is left untouched.
        Dim isValidVersion As Boolean = VersionUtils.IsValidVersion(ds, True)

        If isValidVersion Then
            ctl.Text = VersionUtils.FormatVerForBasler(ctl.Text, _showFullVersion)
        End If

    End Sub

    Private Sub RefreshControls()

        ' Any exception is logged, and the fields after the failing one are not reformatted.
        Try
            ' Display the style number.
            AutoGenView.ControlTable("DeviceInfoStyleNum").Text = App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Order)

            FormatVersion("DeviceInfoAppVersion")

            FormatVersion("DeviceInfoBootCodeVersion")

            FormatVersion("CtrlAppVersion")
            FormatVersion("HmiAppVersion")

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

#End Region

End Class
