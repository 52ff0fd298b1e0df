''' <summary>
''' Form that pairs up to two offline remote modules with online modules picked from a list. Picking
''' fills an online slot, Done sends each filled pair to the controller and then reports completion.
''' The controller is used without a null check, so it must be set before Done is clicked.
''' </summary>
Public Class RemoteModulesMatch

    ' Fields
    Private _controller As RemoteModuleController

    ' Methods
    Public Sub New()
        ' This constructor leaves the controller unset, so the Controller property must be
        ' assigned before Done is clicked.
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Sub New(ByVal controller As RemoteModuleController)
        InitializeComponent()

        _controller = controller
    End Sub

#Region "Form Objects"
    ' Properties
    Public Property Controller() As RemoteModuleController
        Get
            Return _controller
        End Get
        Set(ByVal value As RemoteModuleController)
            _controller = value
        End Set
    End Property
#End Region

#Region "Form Event Handlers"
    Private Sub uiDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDone.Click
        If sNoOnline1.Text <> "" Then
            ' Arguments go as offline serial, online serial, location, then type. A slot whose
            ' online serial is empty is skipped.
            _controller.UpdateMatchedItems(sNoOffline1.Text, sNoOnline1.Text, locationOnline1.Text, mTypeOnline1.Text)
        End If

        If sNoOnline2.Text <> "" Then
            _controller.UpdateMatchedItems(sNoOffline2.Text, sNoOnline2.Text, locationOnline2.Text, mTypeOnline2.Text)
        End If

        ' Called only after both pairs have been sent.
        _controller.ModuleMatchDone(sender, e)
    End Sub

    Private Sub uiMatch1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMatch1.Click
        ' Copies only when the caption matches exactly. Sub-items 0, 1 and 2 hold serial, type and
        ' location.
        If uiMatch1.Text = "Match Module 1" Then
            sNoOnline1.Text = uiOnlineRemoteModules.SelectedItems(0).SubItems(0).Text
            mTypeOnline1.Text = uiOnlineRemoteModules.SelectedItems(0).SubItems(1).Text
            locationOnline1.Text = uiOnlineRemoteModules.SelectedItems(0).SubItems(2).Text
        End If

        ' Runs even when nothing was copied.
        SelectionCheck()
    End Sub

    Private Sub uiMatch2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMatch2.Click
        If uiMatch2.Text = "Match Module 2" Then
            sNoOnline2.Text = uiOnlineRemoteModules.SelectedItems(0).SubItems(0).Text
            mTypeOnline2.Text = uiOnlineRemoteModules.SelectedItems(0).SubItems(1).Text
            locationOnline2.Text = uiOnlineRemoteModules.SelectedItems(0).SubItems(2).Text
        End If

        SelectionCheck()
    End Sub

    Private Sub uiOnlineRemoteModules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOnlineRemoteModules.Click
        If uiOnlineRemoteModules.SelectedIndices.Count > 0 Then
            uiMatch1.Enabled = True

            ' The second match button is enabled only when a second offline module is shown.
            If sNoOffline2.Text <> "" Then
                uiMatch2.Enabled = True

            End If
        Else
            uiMatch1.Enabled = False
            uiMatch2.Enabled = False
        End If
    End Sub
#End Region

#Region "Private Methods"
    Private Sub SelectionCheck()
        ' Done is off when the two online serials are equal, so both empty or the same module
        ' picked twice keeps it disabled.
        If sNoOnline1.Text <> sNoOnline2.Text Then
            uiDone.Enabled = True
        Else
            uiDone.Enabled = False
        End If
    End Sub
#End Region

End Class
