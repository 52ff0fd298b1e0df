' Acts as a form that does no package work itself: it relays user actions through its events and
' hands subscribers its own controls to fill or read. On load it raises InitFileList and
' InitStatusList with the file tree and status list. Opening, uploading, selecting and checking
' each raise one event. The mode given at construction only changes the upload button caption.
Imports Basler.IXSATRO.CustomControls

Public Class DevicePackageView
#Region "Events"
    Friend Event InitFileList(ByVal ctl As HMICheckedTreeView)
    Friend Event InitStatusList(ByVal lstBox As ListBox)
    Friend Event OpenPackage()
    Friend Event UploadFiles(ByVal fileListCheckedTreeView As HMICheckedTreeView, ByVal statusListBox As ListBox)
    Friend Event SelectedItemChanged(ByVal checkedTreeView As HMICheckedTreeView, ByVal detailsCtl As TreeView)
    Friend Event ItemCheckChanged(ByVal checkedTreeView As HMICheckedTreeView, ByVal e As TreeViewEventArgs)
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Set in the constructor and read only when the form loads, so it must be given before the
    ''' form is shown.
    ''' </summary>
    Private _mode As BasePackageController2.PackageModes
#End Region

#Region "Constructors"
    Public Sub New(mode As BasePackageController2.PackageModes)
        Me.InitializeComponent()
        _mode = mode
    End Sub
#End Region

#Region "Private Methods"
    Private Sub DevicePackageView_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Only StyleUpgrade relabels the button; other modes keep its designer text.
        If _mode = BasePackageController2.PackageModes.StyleUpgrade Then
            Me.uiUploadButton.Text = ml_string(816, "Upgrade")
        End If
        RaiseEvent InitFileList(Me.uiPackageFiles)
        RaiseEvent InitStatusList(Me.uiStatusList)
    End Sub

    Private Sub uiOpenPackage_Click(sender As System.Object, e As System.EventArgs) Handles uiOpenPackage.Click
        RaiseEvent OpenPackage()
    End Sub

    ''' <summary>
    ''' Runs on AfterSelect and passes the details tree so the subscriber can show the selected
    ''' file.
    ''' </summary>
    Private Sub uiPackageFiles_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles uiPackageFiles.AfterSelect
        RaiseEvent SelectedItemChanged(Me.uiPackageFiles, Me.uiFileDetails)
    End Sub

    Private Sub uiUploadButton_Click(sender As System.Object, e As System.EventArgs) Handles uiUploadButton.Click
        RaiseEvent UploadFiles(Me.uiPackageFiles, Me.uiStatusList)
    End Sub

    Private Sub uiClose_Click(sender As System.Object, e As System.EventArgs) Handles uiClose.Click
        'close this form
        Me.Close()
    End Sub
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Forwards the tree event args so the subscriber sees which node changed.
    ''' </summary>
    Private Sub uiPackageFiles_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles uiPackageFiles.AfterCheck
        RaiseEvent ItemCheckChanged(Me.uiPackageFiles, e)
    End Sub
#End Region
End Class
