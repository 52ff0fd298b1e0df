Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

Public Class DeviceInfoController
    Inherits AppController

#Region "Fields"

    Private _showFullVersion As Boolean

#End Region

#Region "Methods"

#Region "Init"

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        Select Case CType(sender, Windows.Forms.Control).Name
            ' Changing the selected application version reruns the CC version rules before every
            ' control is refreshed.
            Case "DIGroupAppVerList"
                Me.App.CustomAppRules.AppCCVerChangedRules(False)
                UpdateAllControls()
        End Select
    End Sub

    Public Overrides Function GetPrintColumnCount() As Integer
        Return 2
    End Function

    Public Overrides Sub ViewClosed()
        ' Detaches exactly the handlers added in the AutoGenControlsAdded handler, before the base
        ' closes the view.
        RemoveHandler Me.View.ControlTable("DIGroupAppVerList").DragDrop, AddressOf AppVersion_DragDrop
        RemoveHandler Me.View.ControlTable("DIGroupAppVerList").DragEnter, AddressOf AppVersion_DragEnter

        RemoveHandler Me.View.ControlTable("DIGroupBootVersion").MouseMove, AddressOf BootVersion_MouseMove

        MyBase.ViewClosed()
    End Sub

    Private Sub DeviceInfoController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        With Me.View.ControlTable("DIGroupAppVerList")
            ' Without AllowDrop the list would raise no drag events.
            .AllowDrop = True
            AddHandler .DragDrop, AddressOf AppVersion_DragDrop
            AddHandler .DragEnter, AddressOf AppVersion_DragEnter
        End With

        With View.ControlTable("DIGroupBootVersion")
            AddHandler .MouseMove, AddressOf BootVersion_MouseMove
        End With
    End Sub

    Private Sub DeviceInfoController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckConnectionStatus()
        RefreshControls()
        If App.ActiveCCData.CCValue = 1 Then
            View.ControlTable("DIGroupLangVersion").Visible = False
            View.ControlTable("DIGroupLangPartNo").Visible = False
        Else
            View.ControlTable("DIGroupLangVersion").Visible = True
            View.ControlTable("DIGroupLangPartNo").Visible = True
        End If

    End Sub

    Private Sub AppVersion_DragDrop(sender As Object, e As Windows.Forms.DragEventArgs)
        ' In KeyState, 8 is Ctrl and 32 is Alt, so 40 needs both keys held at drop time. The flag
        ' is only ever set to True here and is not cleared by this class.
        If (e.KeyState And 40) = 40 Then
            _showFullVersion = True
            Me.UpdateViewControls()
        End If
    End Sub

    Private Sub AppVersion_DragEnter(sender As Object, e As Windows.Forms.DragEventArgs)
        ' 42 adds the right mouse button (2) to Ctrl+Alt. Without all three, the effect is left
        ' unset and no drop is accepted.
        If (e.KeyState And 42) = 42 Then
            e.Effect = Windows.Forms.DragDropEffects.Copy
        End If
    End Sub

    Private Sub BootVersion_MouseMove(sender As Object, e As Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Starts a copy drag with a fixed string as its payload. The drop handler looks only
            ' at the key state.
            CType(View, Windows.Forms.Control).DoDragDrop("Test", Windows.Forms.DragDropEffects.Copy)
        End If
    End Sub

    Private Sub CheckConnectionStatus()
        SetEnabled("DIGroupAppVerList", ((Not App.ServiceManager.IsValidComms) OrElse (Not App.IsLiveMode)))
    End Sub

    Private Sub FormatVersion(ctl As Windows.Forms.Control)
        ' Only text that passes the version check is rewritten. Anything else is left as it is.
        If VersionUtils.IsValidVersion(ctl.Text, True) Then
            ctl.Text = VersionUtils.FormatVerForBasler(ctl.Text, _showFullVersion)
        End If
    End Sub

    Private Sub RefreshControls()
        ' Any exception is logged and the remaining fields are skipped.
        Try
            Me.View.ControlTable("DIGroupStyleNumber").Text = App.StyleNumber
            FormatVersion(Me.View.ControlTable("DIGroupAppVersion"))
            FormatVersion(Me.View.ControlTable("DIGroupBootVersion"))
            FormatVersion(Me.View.ControlTable("DIGroupLangVersion"))
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

#End Region

End Class
