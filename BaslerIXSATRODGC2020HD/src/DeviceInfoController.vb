Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.ConfigSettings
Imports Basler.Utilities

Public Class DeviceInfoController
    Inherits AppController

    Private _showFullVersion As Boolean

    ''' <summary>
    ''' The flag is assigned before the base initialization runs, so it is already set for anything
    ''' that base call triggers.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        If CType(sender, Control).Name = "DIGroupAppVerList" Then
            App.CustomAppRules.AppCCVerChangedRules(False)
            Me.UpdateAllControls()
        End If
    End Sub
    Public Overrides Function GetPrintColumnCount() As Integer
        Return 2
    End Function


    Public Overrides Sub ViewClosed()
        RemoveHandler View.ControlTable("DIGroupAppVerList").DragDrop, AddressOf AppVersion_DragDrop
        RemoveHandler View.ControlTable("DIGroupAppVerList").DragEnter, AddressOf AppVersion_DragEnter
        RemoveHandler View.ControlTable("DIGroupBootVersion").MouseMove, AddressOf BootVersion_MouseMove
        MyBase.ViewClosed()
    End Sub

    Private Sub DeviceInfoController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Dim ctl As Control = View.ControlTable("DIGroupAppVerList")
        ctl.AllowDrop = True
        AddHandler ctl.DragDrop, AddressOf AppVersion_DragDrop
        AddHandler ctl.DragEnter, AddressOf AppVersion_DragEnter

        AddHandler View.ControlTable("DIGroupBootVersion").MouseMove, AddressOf BootVersion_MouseMove
    End Sub


    Private Sub DeviceInfoController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckConnectionStatus()
        RefreshControls()
    End Sub

    ''' <summary>
    ''' The drop switches to full versions only when every bit of the mask is set in KeyState, and
    ''' nothing in this class turns the flag back off.
    ''' </summary>
    Private Sub AppVersion_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs)
        Dim normKeys As Integer = 40
        If (e.KeyState And normKeys) = normKeys Then
            _showFullVersion = True
            UpdateViewControls()
        End If
    End Sub
    ''' <summary>
    ''' Unless Effect is set to Copy here, Windows Forms refuses the drop, so AppVersion_DragDrop
    ''' never runs.
    ''' </summary>
    Private Sub AppVersion_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs)
        Dim normKeys As Integer = 42
        If (e.KeyState And normKeys) = normKeys Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub BootVersion_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            View.DoDragDrop("Test", DragDropEffects.Copy)
        End If

    End Sub

    ''' <summary>
    ''' The version list can be edited only while offline, meaning without valid comms or outside
    ''' live mode.
    ''' </summary>
    Private Sub CheckConnectionStatus()
        SetEnabled("DIGroupAppVerList", Not App.ServiceManager.IsValidComms OrElse Not App.IsLiveMode)
    End Sub

    Private Sub FormatVersion(ByVal ctl As Control)
        If VersionUtils.IsValidVersion(ctl.Text, True) Then
            ctl.Text = VersionUtils.FormatVerForBasler(ctl.Text, _showFullVersion)
        End If
    End Sub

    Private Sub RefreshControls()
        Try
            View.ControlTable("DIGroupStyleNumber").Text = App.StyleNumber
            FormatVersion(View.ControlTable("DIGroupAppVersion"))
            FormatVersion(View.ControlTable("DIGroupBootVersion"))
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub
End Class
