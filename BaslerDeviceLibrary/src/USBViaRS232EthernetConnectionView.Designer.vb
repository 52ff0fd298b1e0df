<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class USBViaRS232EthernetConnectionView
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents uiIPPort As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents uiEthernetDirect As System.Windows.Forms.RadioButton
    Friend WithEvents uiSerialModemDirect As System.Windows.Forms.RadioButton
    Friend WithEvents uiSerialModemGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents uiComPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents uiModem As System.Windows.Forms.RadioButton
    Friend WithEvents uiSerial As System.Windows.Forms.RadioButton
    Friend WithEvents uiPhoneNumberLabel As System.Windows.Forms.Label
    Friend WithEvents uiConnectMethod As System.Windows.Forms.ComboBox
    Friend WithEvents uiConnectMethodLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Public WithEvents uiConnect As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents uiDiscoveryGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents Label As System.Windows.Forms.Label
    Friend WithEvents uiEthernetDiscovery As System.Windows.Forms.Button
    Friend WithEvents uiDeviceDirectory As Basler.IXSATRO.CustomControls.BaslerListView
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(USBViaRS232EthernetConnectionView))
        Me.uiConnect = New System.Windows.Forms.Button
        Me.uiCancel = New System.Windows.Forms.Button
        Me.uiAdd = New System.Windows.Forms.Button
        Me.uiEdit = New System.Windows.Forms.Button
        Me.uiDelete = New System.Windows.Forms.Button
        Me.uiIPAddressGroup = New System.Windows.Forms.GroupBox
        Me.uiIPPort = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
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
        Me.uiSerialModemDirect = New System.Windows.Forms.RadioButton
        Me.uiSerialModemGroup = New System.Windows.Forms.GroupBox
        Me.uiSerial = New System.Windows.Forms.RadioButton
        Me.uiModem = New System.Windows.Forms.RadioButton
        Me.uiPhoneNumber = New System.Windows.Forms.TextBox
        Me.uiComPort = New System.Windows.Forms.ComboBox
        Me.uiPhoneNumberLabel = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.uiConnectMethod = New System.Windows.Forms.ComboBox
        Me.uiConnectMethodLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiDiscoveryGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.Label = New System.Windows.Forms.Label
        Me.uiEthernetDiscovery = New System.Windows.Forms.Button
        Me.uiAdvanced = New System.Windows.Forms.Button
        Me.uiIPAddressGroup.SuspendLayout()
        Me.uiDeviceDirectoryGroup.SuspendLayout()
        Me.uiSerialModemGroup.SuspendLayout()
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
        Me.uiIPAddressGroup.Controls.Add(Me.uiIPPort)
        Me.uiIPAddressGroup.Controls.Add(Me.Label5)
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
        'uiIPPort
        '
        resources.ApplyResources(Me.uiIPPort, "uiIPPort")
        Me.uiIPPort.Name = "uiIPPort"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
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
        'uiSerialModemDirect
        '
        resources.ApplyResources(Me.uiSerialModemDirect, "uiSerialModemDirect")
        Me.uiSerialModemDirect.Name = "uiSerialModemDirect"
        '
        'uiSerialModemGroup
        '
        Me.uiSerialModemGroup.Controls.Add(Me.uiSerial)
        Me.uiSerialModemGroup.Controls.Add(Me.uiModem)
        Me.uiSerialModemGroup.Controls.Add(Me.uiPhoneNumber)
        Me.uiSerialModemGroup.Controls.Add(Me.uiComPort)
        Me.uiSerialModemGroup.Controls.Add(Me.uiPhoneNumberLabel)
        Me.uiSerialModemGroup.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.uiSerialModemGroup, "uiSerialModemGroup")
        Me.uiSerialModemGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSerialModemGroup.Name = "uiSerialModemGroup"
        Me.uiSerialModemGroup.TabStop = False
        '
        'uiSerial
        '
        Me.uiSerial.Checked = True
        resources.ApplyResources(Me.uiSerial, "uiSerial")
        Me.uiSerial.Name = "uiSerial"
        Me.uiSerial.TabStop = True
        '
        'uiModem
        '
        resources.ApplyResources(Me.uiModem, "uiModem")
        Me.uiModem.Name = "uiModem"
        '
        'uiPhoneNumber
        '
        resources.ApplyResources(Me.uiPhoneNumber, "uiPhoneNumber")
        Me.uiPhoneNumber.Name = "uiPhoneNumber"
        '
        'uiComPort
        '
        Me.uiComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiComPort, "uiComPort")
        Me.uiComPort.Items.AddRange(New Object() {resources.GetString("uiComPort.Items"), resources.GetString("uiComPort.Items1"), resources.GetString("uiComPort.Items2"), resources.GetString("uiComPort.Items3"), resources.GetString("uiComPort.Items4"), resources.GetString("uiComPort.Items5"), resources.GetString("uiComPort.Items6"), resources.GetString("uiComPort.Items7"), resources.GetString("uiComPort.Items8"), resources.GetString("uiComPort.Items9"), resources.GetString("uiComPort.Items10"), resources.GetString("uiComPort.Items11"), resources.GetString("uiComPort.Items12"), resources.GetString("uiComPort.Items13"), resources.GetString("uiComPort.Items14"), resources.GetString("uiComPort.Items15"), resources.GetString("uiComPort.Items16"), resources.GetString("uiComPort.Items17"), resources.GetString("uiComPort.Items18"), resources.GetString("uiComPort.Items19"), resources.GetString("uiComPort.Items20"), resources.GetString("uiComPort.Items21"), resources.GetString("uiComPort.Items22"), resources.GetString("uiComPort.Items23"), resources.GetString("uiComPort.Items24"), resources.GetString("uiComPort.Items25"), resources.GetString("uiComPort.Items26"), resources.GetString("uiComPort.Items27"), resources.GetString("uiComPort.Items28"), resources.GetString("uiComPort.Items29"), resources.GetString("uiComPort.Items30"), resources.GetString("uiComPort.Items31"), resources.GetString("uiComPort.Items32"), resources.GetString("uiComPort.Items33"), resources.GetString("uiComPort.Items34"), resources.GetString("uiComPort.Items35"), resources.GetString("uiComPort.Items36"), resources.GetString("uiComPort.Items37"), resources.GetString("uiComPort.Items38"), resources.GetString("uiComPort.Items39"), resources.GetString("uiComPort.Items40"), resources.GetString("uiComPort.Items41"), resources.GetString("uiComPort.Items42"), resources.GetString("uiComPort.Items43"), resources.GetString("uiComPort.Items44"), resources.GetString("uiComPort.Items45"), resources.GetString("uiComPort.Items46"), resources.GetString("uiComPort.Items47"), resources.GetString("uiComPort.Items48"), resources.GetString("uiComPort.Items49"), resources.GetString("uiComPort.Items50"), resources.GetString("uiComPort.Items51"), resources.GetString("uiComPort.Items52"), resources.GetString("uiComPort.Items53"), resources.GetString("uiComPort.Items54"), resources.GetString("uiComPort.Items55"), resources.GetString("uiComPort.Items56"), resources.GetString("uiComPort.Items57"), resources.GetString("uiComPort.Items58"), resources.GetString("uiComPort.Items59"), resources.GetString("uiComPort.Items60"), resources.GetString("uiComPort.Items61"), resources.GetString("uiComPort.Items62"), resources.GetString("uiComPort.Items63"), resources.GetString("uiComPort.Items64"), resources.GetString("uiComPort.Items65"), resources.GetString("uiComPort.Items66"), resources.GetString("uiComPort.Items67"), resources.GetString("uiComPort.Items68"), resources.GetString("uiComPort.Items69"), resources.GetString("uiComPort.Items70"), resources.GetString("uiComPort.Items71"), resources.GetString("uiComPort.Items72"), resources.GetString("uiComPort.Items73"), resources.GetString("uiComPort.Items74"), resources.GetString("uiComPort.Items75"), resources.GetString("uiComPort.Items76"), resources.GetString("uiComPort.Items77"), resources.GetString("uiComPort.Items78"), resources.GetString("uiComPort.Items79"), resources.GetString("uiComPort.Items80"), resources.GetString("uiComPort.Items81"), resources.GetString("uiComPort.Items82"), resources.GetString("uiComPort.Items83"), resources.GetString("uiComPort.Items84"), resources.GetString("uiComPort.Items85"), resources.GetString("uiComPort.Items86"), resources.GetString("uiComPort.Items87"), resources.GetString("uiComPort.Items88"), resources.GetString("uiComPort.Items89"), resources.GetString("uiComPort.Items90"), resources.GetString("uiComPort.Items91"), resources.GetString("uiComPort.Items92"), resources.GetString("uiComPort.Items93"), resources.GetString("uiComPort.Items94"), resources.GetString("uiComPort.Items95"), resources.GetString("uiComPort.Items96"), resources.GetString("uiComPort.Items97"), resources.GetString("uiComPort.Items98"), resources.GetString("uiComPort.Items99")})
        Me.uiComPort.Name = "uiComPort"
        '
        'uiPhoneNumberLabel
        '
        resources.ApplyResources(Me.uiPhoneNumberLabel, "uiPhoneNumberLabel")
        Me.uiPhoneNumberLabel.Name = "uiPhoneNumberLabel"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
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
        'USBViaRS232EthernetConnectionView
        '
        Me.AcceptButton = Me.uiConnect
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiAdvanced)
        Me.Controls.Add(Me.uiDiscoveryGroup)
        Me.Controls.Add(Me.uiSerialModemDirect)
        Me.Controls.Add(Me.uiConnectMethod)
        Me.Controls.Add(Me.uiSerialModemGroup)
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
        Me.Name = "USBViaRS232EthernetConnectionView"
        Me.ShowInTaskbar = False
        Me.uiIPAddressGroup.ResumeLayout(False)
        Me.uiIPAddressGroup.PerformLayout()
        Me.uiDeviceDirectoryGroup.ResumeLayout(False)
        Me.uiSerialModemGroup.ResumeLayout(False)
        Me.uiSerialModemGroup.PerformLayout()
        Me.uiDiscoveryGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiAdvanced As System.Windows.Forms.Button
End Class
