Imports System
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports Basler.TracerX

''' <summary>
''' Device information screen: formats firmware versions and offers a hidden drag gesture that
''' switches to the full version view.
''' </summary>
Public Class DeviceInfoController
    Inherits AppController

#Region "Member Variables"

''' <summary>
''' True from the start in test mode. Otherwise only the drag gesture sets it, and it is never
''' cleared here.
''' </summary>
Private _showFullVersion As Boolean

#End Region ' Member Variables

#Region "Constructor"

   Public Sub New()
        MyBase.New()
   End Sub

#End Region ' Constructor

#Region "Methods"

    Protected Overrides Sub Initialize(ByVal app As IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Me._showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctl As Control = DirectCast(sender, Control)
        Select Case ctl.Name
            Case "MainAppVersionList"
                ' The user wants to switch the DECS app CC version, so update the transformation rules
                ' to reflect any differences between the currently selected CC version and the newly selected version.
                App.CustomAppRules.AppCCVerChangedRules(False)
                UpdateAllControls()
        End Select
    End Sub

    Public Overrides Function GetPrintColumnCount() As Integer
        Return 2
    End Function

    Public Overrides Sub ViewClosed()
        ' Remove the event handlers added when the controls were created.
        RemoveHandler View.ControlTable("MainAppVersionList").DragDrop, AddressOf AppVersion_DragDrop
        RemoveHandler View.ControlTable("MainAppVersionList").DragEnter, AddressOf AppVersion_DragEnter
        RemoveHandler View.ControlTable("MainBootVersion").MouseMove, AddressOf BootVersion_MouseMove

        MyBase.ViewClosed()
    End Sub

#End Region ' Methods

#Region "Events"

    ''' <summary>
    '''     Objects from the generator are added and initialized
    ''' </summary>
    Private Sub DeviceInfoController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Dim ctlComboBox As Control = View.ControlTable("MainAppVersionList")
        ctlComboBox.AllowDrop = True
        AddHandler ctlComboBox.DragDrop, AddressOf AppVersion_DragDrop
        AddHandler ctlComboBox.DragEnter, AddressOf AppVersion_DragEnter
        AddHandler View.ControlTable("MainBootVersion").MouseMove, AddressOf BootVersion_MouseMove
    End Sub

    ''' <summary>
    '''     All controls have been updated
    ''' </summary>
    Private Sub DeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckConnectionStatus()
        RefreshControls()
    End Sub

    ''' <summary>
    '''     When the app version combobox is dropped onto, ensure that we show the full version
    '''     with the CRC
    ''' </summary>
    Private Sub AppVersion_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        ' KeyState bits: Ctrl = 8, Alt = 32, so 40 means both are held.
        If (e.KeyState And 40) = 40 Then
            ' Ctrl and Alt keys
            _showFullVersion = True
            ' Reformat now so the change to the full version shows without waiting for the
            ' next update.
            UpdateViewControls()
        End If
    End Sub

    ''' <summary>
    '''     Lets the user drop anywhere on the form if the Ctrl and Alt keys and the right mouse
    '''     button are held down
    ''' </summary>
    Private Sub AppVersion_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' 42 = Ctrl (8) + Alt (32) + right button (2). Without the Copy effect the drop is
        ' refused and AppVersion_DragDrop never runs.
        If (e.KeyState And 42) = 42 Then
            ' Ctrl and Alt keys and Right-button
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    '''     Lets the user drag onto this form with the mouse when the Right-button is held down
    ''' </summary>
    Private Sub BootVersion_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            ' Starts the drag with a right-button move over the boot version. The "Test"
            ' payload is never read by the drop handler; only the keys held matter.
            CType(View, Control).DoDragDrop("Test", DragDropEffects.Copy)
        End If
    End Sub

#End Region ' Events

#Region "Private Methods"

    ''' <summary>
    '''     Checks the status of the connection with the device to ensure we lock out the
    '''     app version combobox if we are not in our transition state.
    ''' </summary>
    Private Sub CheckConnectionStatus()
        ' Enabled when there are no valid comms or the app is not in live mode. The list is
        ' locked only while connected and live.
        SetEnabled("MainAppVersionList", Not App.ServiceManager.IsValidComms OrElse Not App.IsLiveMode)
    End Sub

    ''' <summary>
    '''     Format the version (if needed) using the Basler standards
    ''' </summary>
    Private Sub FormatVersion(ctl As Control)
        ' Text that is not a valid version is left unchanged.
        If VersionUtils.IsValidVersion(ctl.Text, True) Then
            ctl.Text = VersionUtils.FormatVerForBasler(ctl.Text, _showFullVersion)
        End If
    End Sub

    Private Sub RefreshControls()
        Try
            ' Runs after every control update, so the formatting is applied again each time.
            ' An exception skips the remaining controls and is only logged.
            FormatVersion(View.ControlTable("MainAppVersion"))
            FormatVersion(View.ControlTable("MainBootVersion"))
            FormatVersion(View.ControlTable("CemAppVersion"))
            FormatVersion(View.ControlTable("CemBootVersion"))
            FormatVersion(View.ControlTable("AemAppVersion"))
            FormatVersion(View.ControlTable("AemBootVersion"))

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

#End Region ' Private Methods

End Class ' DeviceInfoController
