<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EthernetConnectionView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents uiCancel As System.Windows.Forms.Button
    Friend WithEvents uiAdd As System.Windows.Forms.Button
    Friend WithEvents uiEdit As System.Windows.Forms.Button
    Friend WithEvents uiDelete As System.Windows.Forms.Button
    Friend WithEvents uiIPAddressGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiDeviceDirectoryGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiIPAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents uiIPAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uiIPAddress3 As System.Windows.Forms.TextBox
    Friend WithEvents uiIPAddress4 As System.Windows.Forms.TextBox
    Friend WithEvents uiAllowUserToSelectFromDirectory As System.Windows.Forms.RadioButton
    Friend WithEvents uiEthernetDirect As System.Windows.Forms.RadioButton
    Friend WithEvents uiConnectMethod As System.Windows.Forms.ComboBox
    Friend WithEvents uiConnectMethodLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Public WithEvents uiConnect As System.Windows.Forms.Button
    Friend WithEvents uiDiscoveryGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents Label As System.Windows.Forms.Label
    Friend WithEvents uiEthernetDiscovery As System.Windows.Forms.Button
    Friend WithEvents uiDeviceDirectory As Basler.IXSATRO.CustomControls.BaslerListView
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EthernetConnectionView))
        Me.uiConnect = New System.Windows.Forms.Button
        Me.uiCancel = New System.Windows.Forms.Button
        Me.uiAdd = New System.Windows.Forms.Button
        Me.uiEdit = New System.Windows.Forms.Button
        Me.uiDelete = New System.Windows.Forms.Button
        Me.uiIPAddressGroup = New System.Windows.Forms.GroupBox
        Me.uiIPAddress4 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.uiIPAddress3 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.uiIPAddress2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.uiIPAddress1 = New System.Windows.Forms.TextBox
        Me.uiDeviceDirectoryGroup = New System.Windows.Forms.GroupBox
        Me.uiDeviceDirectory = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
        Me.uiEthernetDirect = New System.Windows.Forms.RadioButton
        Me.uiAllowUserToSelectFromDirectory = New System.Windows.Forms.RadioButton
        Me.uiConnectMethod = New System.Windows.Forms.ComboBox
        Me.uiConnectMethodLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiDiscoveryGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.Label = New System.Windows.Forms.Label
        Me.uiEthernetDiscovery = New System.Windows.Forms.Button
        Me.uiAdvanced = New System.Windows.Forms.Button
        Me.uiIPAddressGroup.SuspendLayout()
        Me.uiDeviceDirectoryGroup.SuspendLayout()
        Me.uiDiscoveryGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiConnect
        '
        resources.ApplyResources(Me.uiConnect, "uiConnect")
        Me.uiConnect.Name = "uiConnect"
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Name = "uiCancel"
        '
        'uiAdd
        '
        resources.ApplyResources(Me.uiAdd, "uiAdd")
        Me.uiAdd.Name = "uiAdd"
        '
        'uiEdit
        '
        resources.ApplyResources(Me.uiEdit, "uiEdit")
        Me.uiEdit.Name = "uiEdit"
        '
        'uiDelete
        '
        resources.ApplyResources(Me.uiDelete, "uiDelete")
        Me.uiDelete.Name = "uiDelete"
        '
        'uiIPAddressGroup
        '
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPAddress4)
        Me.uiIPAddressGroup.Controls.Add(Me.Label3)
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPAddress3)
        Me.uiIPAddressGroup.Controls.Add(Me.Label2)
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPAddress2)
        Me.uiIPAddressGroup.Controls.Add(Me.Label1)
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPAddress1)
        resources.ApplyResources(Me.uiIPAddressGroup, "uiIPAddressGroup")
        Me.uiIPAddressGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiIPAddressGroup.Name = "uiIPAddressGroup"
        Me.uiIPAddressGroup.TabStop = False
        '
        'uiIPAddress4
        '
        resources.ApplyResources(Me.uiIPAddress4, "uiIPAddress4")
        Me.uiIPAddress4.Name = "uiIPAddress4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'uiIPAddress3
        '
        resources.ApplyResources(Me.uiIPAddress3, "uiIPAddress3")
        Me.uiIPAddress3.Name = "uiIPAddress3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'uiIPAddress2
        '
        resources.ApplyResources(Me.uiIPAddress2, "uiIPAddress2")
        Me.uiIPAddress2.Name = "uiIPAddress2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiIPAddress1
        '
        resources.ApplyResources(Me.uiIPAddress1, "uiIPAddress1")
        Me.uiIPAddress1.Name = "uiIPAddress1"
        '
        'uiDeviceDirectoryGroup
        '
        resources.ApplyResources(Me.uiDeviceDirectoryGroup, "uiDeviceDirectoryGroup")
        Me.uiDeviceDirectoryGroup.Controls.Add(Me.uiDeviceDirectory)
        Me.uiDeviceDirectoryGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiDeviceDirectoryGroup.Name = "uiDeviceDirectoryGroup"
        Me.uiDeviceDirectoryGroup.TabStop = False
        '
        'uiDeviceDirectory
        '
        Me.uiDeviceDirectory.AllowColumnReorder = True
        Me.uiDeviceDirectory.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.uiDeviceDirectory, "uiDeviceDirectory")
        Me.uiDeviceDirectory.HideSelection = False
        Me.uiDeviceDirectory.MultiSelect = False
        Me.uiDeviceDirectory.Name = "uiDeviceDirectory"
        Me.uiDeviceDirectory.UseCompatibleStateImageBehavior = False
        Me.uiDeviceDirectory.View = System.Windows.Forms.View.Details
        '
        'uiEthernetDirect
        '
        resources.ApplyResources(Me.uiEthernetDirect, "uiEthernetDirect")
        Me.uiEthernetDirect.Name = "uiEthernetDirect"
        '
        'uiAllowUserToSelectFromDirectory
        '
        Me.uiAllowUserToSelectFromDirectory.Checked = True
        resources.ApplyResources(Me.uiAllowUserToSelectFromDirectory, "uiAllowUserToSelectFromDirectory")
        Me.uiAllowUserToSelectFromDirectory.Name = "uiAllowUserToSelectFromDirectory"
        Me.uiAllowUserToSelectFromDirectory.TabStop = True
        '
        'uiConnectMethod
        '
        resources.ApplyResources(Me.uiConnectMethod, "uiConnectMethod")
        Me.uiConnectMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiConnectMethod.Name = "uiConnectMethod"
        '
        'uiConnectMethodLabel
        '
        resources.ApplyResources(Me.uiConnectMethodLabel, "uiConnectMethodLabel")
        Me.uiConnectMethodLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiConnectMethodLabel.Name = "uiConnectMethodLabel"
        '
        'uiDiscoveryGroup
        '
        Me.uiDiscoveryGroup.Controls.Add(Me.Label)
        Me.uiDiscoveryGroup.Controls.Add(Me.uiEthernetDiscovery)
        Me.uiDiscoveryGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiDiscoveryGroup, "uiDiscoveryGroup")
        Me.uiDiscoveryGroup.Name = "uiDiscoveryGroup"
        Me.uiDiscoveryGroup.TabStop = False
        '
        'Label
        '
        resources.ApplyResources(Me.Label, "Label")
        Me.Label.Name = "Label"
        '
        'uiEthernetDiscovery
        '
        resources.ApplyResources(Me.uiEthernetDiscovery, "uiEthernetDiscovery")
        Me.uiEthernetDiscovery.Name = "uiEthernetDiscovery"
        '
        'uiAdvanced
        '
        resources.ApplyResources(Me.uiAdvanced, "uiAdvanced")
        Me.uiAdvanced.Name = "uiAdvanced"
        '
        'EthernetConnectionView
        '
        Me.AcceptButton = Me.uiConnect
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiAdvanced)
        Me.Controls.Add(Me.uiDiscoveryGroup)
        Me.Controls.Add(Me.uiConnectMethod)
        Me.Controls.Add(Me.uiAllowUserToSelectFromDirectory)
        Me.Controls.Add(Me.uiConnectMethodLabel)
        Me.Controls.Add(Me.uiEthernetDirect)
        Me.Controls.Add(Me.uiDeviceDirectoryGroup)
        Me.Controls.Add(Me.uiIPAddressGroup)
        Me.Controls.Add(Me.uiDelete)
        Me.Controls.Add(Me.uiEdit)
        Me.Controls.Add(Me.uiAdd)
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiConnect)
        Me.Name = "EthernetConnectionView"
        Me.ShowInTaskbar = False
        Me.uiIPAddressGroup.ResumeLayout(False)
        Me.uiIPAddressGroup.PerformLayout()
        Me.uiDeviceDirectoryGroup.ResumeLayout(False)
        Me.uiDiscoveryGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiAdvanced As System.Windows.Forms.Button

End Class
