' Controls the device information screen and decides which application-version list is shown and
' whether it can be edited. On every ControlsUpdated event both lists are disabled while
' connected. The test-mode list is shown when test mode is on or _showFullVersion is set.
' Otherwise the normal list is shown and the version texts are shortened. The drag handlers accept
' a right-button drag with CTRL and ALT held, and a drop made with CTRL and ALT sets the flag and
' refreshes the controls.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.DeviceLibrary
Imports Basler.TracerX

Public Class DeviceInfoController

    Inherits BaseSettingsController

#Region "Class Level Variable Declarations"


    Private _view As DeviceInfoView
    ''' <summary>
    ''' Once set by a drop it stays True; no code here clears it.
    ''' </summary>
    Private _showFullVersion As Boolean

#End Region

#Region "Constructors"


    Public Sub New()
    End Sub

#End Region

#Region "Protected Methods"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' View must be a DeviceInfoView, or CType throws.
        _view = CType(View, DeviceInfoView)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        _view.uiTitle.Text = viewText


    End Sub

#End Region

#Region " Drag and Drop "

    Friend Sub uiAppVersion_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' The CTRL and ALT keys are pressed. Show the full version.

        Dim value As Integer = 8 Or 32 ' CTRL + ALT
        ' In KeyState, 8 is CTRL and 32 is ALT, and both must be set while other bits are ignored.
        ' KeyState 42 (2+8+32) matches; 10 (2+8) does not.
        If (e.KeyState And value) = value Then
            _showFullVersion = True

            UpdateViewControls()
        End If

    End Sub

    Friend Sub uiAppVersion_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        ' A drop only follows if Effect is set here, so reaching the full-version flag also needs
        ' the right mouse button when the drag enters.
        Dim value As Integer = 2 Or 8 Or 32 ' Right mouse button + CTRL + ALT

        If (e.KeyState And value) = value Then
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

#End Region

#Region "Private"

    Private Sub CheckTestMode()
        Try

            With _view
                If App.ProgramData.InTestMode OrElse _showFullVersion Then
                    .uiAppVerList.Visible = False
                    .uiAppVerListTestMode.Visible = True
                Else
                    .uiAppVerList.Visible = True
                    .uiAppVerListTestMode.Visible = False
                    ' The displayed text is rewritten in place in its short form.
                    .uiAppVersion.Text = VersionUtils.FormatVerForBasler(.uiAppVersion.Text, False)
                    .uiBootVersion.Text = VersionUtils.FormatVerForBasler(.uiBootVersion.Text, False)
                End If

            End With


        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    Private Sub CheckConnectionStatus()
        _view.uiAppVerList.Enabled = Not App.IsConnected
        _view.uiAppVerListTestMode.Enabled = Not App.IsConnected
    End Sub

#End Region

#Region "Event Handlers"
    Private Sub DeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckConnectionStatus()
        CheckTestMode()
    End Sub


#End Region

End Class
