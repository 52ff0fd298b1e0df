<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DiscoveryView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents IPAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents SerialNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents uiRefresh As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiConfigure As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAdd As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiDeviceList As System.Windows.Forms.ListView
    Friend WithEvents DeviceID As System.Windows.Forms.ColumnHeader
    Friend WithEvents uiDetails As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiConnect As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAddAll As Basler.IXSATRO.CustomControls.BaslerButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiscoveryView))
        Me.uiDeviceList = New System.Windows.Forms.ListView()
        Me.SerialNumber = New System.Windows.Forms.ColumnHeader()
        Me.IPAddress = New System.Windows.Forms.ColumnHeader()
        Me.DeviceID = New System.Windows.Forms.ColumnHeader()
        Me.uiRefresh = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiConfigure = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAdd = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDetails = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAddAll = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiConnect = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.SuspendLayout()
        '
        'uiDeviceList
        '
        resources.ApplyResources(Me.uiDeviceList, "uiDeviceList")
        Me.uiDeviceList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SerialNumber, Me.IPAddress, Me.DeviceID})
        Me.uiDeviceList.FullRowSelect = True
        Me.uiDeviceList.MultiSelect = False
        Me.uiDeviceList.Name = "uiDeviceList"
        Me.uiDeviceList.UseCompatibleStateImageBehavior = False
        Me.uiDeviceList.View = System.Windows.Forms.View.Details
        '
        'SerialNumber
        '
        resources.ApplyResources(Me.SerialNumber, "SerialNumber")
        '
        'IPAddress
        '
        resources.ApplyResources(Me.IPAddress, "IPAddress")
        '
        'DeviceID
        '
        resources.ApplyResources(Me.DeviceID, "DeviceID")
        '
        'uiRefresh
        '
        resources.ApplyResources(Me.uiRefresh, "uiRefresh")
        Me.uiRefresh.Initialized = False
        Me.uiRefresh.Name = "uiRefresh"
        Me.uiRefresh.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRefresh.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRefresh.PromptOnClick = False
        Me.uiRefresh.ShowFailureMessage = False
        '
        'uiConfigure
        '
        resources.ApplyResources(Me.uiConfigure, "uiConfigure")
        Me.uiConfigure.Initialized = False
        Me.uiConfigure.Name = "uiConfigure"
        Me.uiConfigure.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiConfigure.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiConfigure.PromptOnClick = False
        Me.uiConfigure.ShowFailureMessage = False
        '
        'uiAdd
        '
        resources.ApplyResources(Me.uiAdd, "uiAdd")
        Me.uiAdd.Initialized = False
        Me.uiAdd.Name = "uiAdd"
        Me.uiAdd.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAdd.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAdd.PromptOnClick = False
        Me.uiAdd.ShowFailureMessage = False
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'uiDetails
        '
        resources.ApplyResources(Me.uiDetails, "uiDetails")
        Me.uiDetails.Initialized = False
        Me.uiDetails.Name = "uiDetails"
        Me.uiDetails.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDetails.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDetails.PromptOnClick = False
        Me.uiDetails.ShowFailureMessage = False
        '
        'uiAddAll
        '
        resources.ApplyResources(Me.uiAddAll, "uiAddAll")
        Me.uiAddAll.Initialized = False
        Me.uiAddAll.Name = "uiAddAll"
        Me.uiAddAll.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAddAll.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAddAll.PromptOnClick = False
        Me.uiAddAll.ShowFailureMessage = False
        '
        'uiConnect
        '
        resources.ApplyResources(Me.uiConnect, "uiConnect")
        Me.uiConnect.Initialized = False
        Me.uiConnect.Name = "uiConnect"
        Me.uiConnect.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiConnect.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiConnect.PromptOnClick = False
        Me.uiConnect.ShowFailureMessage = False
        '
        'DiscoveryView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancel
        Me.Controls.Add(Me.uiConnect)
        Me.Controls.Add(Me.uiAddAll)
        Me.Controls.Add(Me.uiDetails)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiAdd)
        Me.Controls.Add(Me.uiConfigure)
        Me.Controls.Add(Me.uiRefresh)
        Me.Controls.Add(Me.uiDeviceList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiscoveryView"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub

End Class
