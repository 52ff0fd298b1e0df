<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConnectionView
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConnectionView))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiDeviceDirectoryButtonGroup = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiDelete = New System.Windows.Forms.Button()
        Me.uiEdit = New System.Windows.Forms.Button()
        Me.uiAdd = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiAdvanced = New System.Windows.Forms.Button()
        Me.uiCancel = New System.Windows.Forms.Button()
        Me.uiSelectedDeviceGroup = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiAllowUserToSelectFromDirectory = New System.Windows.Forms.RadioButton()
        Me.uiDeviceDirectoryGroup = New System.Windows.Forms.GroupBox()
        Me.uiDeviceDirectory = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiEthernetGroup = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiEthernetDirect = New System.Windows.Forms.RadioButton()
        Me.uiIpAddress = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiGatewayConnection = New System.Windows.Forms.CheckBox()
        Me.uiGatewayAddress = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiUsbDirectGroup = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiUsbDirect = New System.Windows.Forms.RadioButton()
        Me.uiSerialGroup = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSerialModemDirect = New System.Windows.Forms.RadioButton()
        Me.uiSerialModemGroup = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSerial = New System.Windows.Forms.RadioButton()
        Me.uiModem = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiPhoneNumberLabel = New System.Windows.Forms.Label()
        Me.uiPhoneNumber = New System.Windows.Forms.TextBox()
        Me.uiModemInitStringLabel = New System.Windows.Forms.Label()
        Me.uiModemInitString = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.uiComPort = New System.Windows.Forms.ComboBox()
        Me.uiSerialProperties = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiConnect = New System.Windows.Forms.Button()
        Me.uiConnectMethodLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiConnectMethod = New System.Windows.Forms.ComboBox()
        Me.uiDiscoveryGroup = New System.Windows.Forms.GroupBox()
        Me.uiGatewayDiscovery = New System.Windows.Forms.Button()
        Me.Label = New System.Windows.Forms.Label()
        Me.uiEthernetDiscovery = New System.Windows.Forms.Button()
        Me.uiUSBDiscovery = New System.Windows.Forms.Button()
        Me.uiErrProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uiPhysicalRS232 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiDeviceDirectoryButtonGroup.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.uiSelectedDeviceGroup.SuspendLayout()
        Me.uiDeviceDirectoryGroup.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.uiEthernetGroup.SuspendLayout()
        Me.uiUsbDirectGroup.SuspendLayout()
        Me.uiSerialGroup.SuspendLayout()
        Me.uiSerialModemGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.uiDiscoveryGroup.SuspendLayout()
        CType(Me.uiErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiDeviceDirectoryButtonGroup, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSelectedDeviceGroup, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel3, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiDeviceDirectoryButtonGroup
        '
        resources.ApplyResources(Me.uiDeviceDirectoryButtonGroup, "uiDeviceDirectoryButtonGroup")
        Me.uiDeviceDirectoryButtonGroup.Controls.Add(Me.uiDelete)
        Me.uiDeviceDirectoryButtonGroup.Controls.Add(Me.uiEdit)
        Me.uiDeviceDirectoryButtonGroup.Controls.Add(Me.uiAdd)
        Me.uiDeviceDirectoryButtonGroup.Name = "uiDeviceDirectoryButtonGroup"
        '
        'uiDelete
        '
        resources.ApplyResources(Me.uiDelete, "uiDelete")
        Me.uiDelete.Name = "uiDelete"
        '
        'uiEdit
        '
        resources.ApplyResources(Me.uiEdit, "uiEdit")
        Me.uiEdit.Name = "uiEdit"
        '
        'uiAdd
        '
        resources.ApplyResources(Me.uiAdd, "uiAdd")
        Me.uiAdd.Name = "uiAdd"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiAdvanced)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiCancel)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiAdvanced
        '
        resources.ApplyResources(Me.uiAdvanced, "uiAdvanced")
        Me.uiAdvanced.Name = "uiAdvanced"
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Name = "uiCancel"
        '
        'uiSelectedDeviceGroup
        '
        resources.ApplyResources(Me.uiSelectedDeviceGroup, "uiSelectedDeviceGroup")
        Me.TableLayoutPanel1.SetColumnSpan(Me.uiSelectedDeviceGroup, 2)
        Me.uiSelectedDeviceGroup.Controls.Add(Me.uiAllowUserToSelectFromDirectory)
        Me.uiSelectedDeviceGroup.Controls.Add(Me.uiDeviceDirectoryGroup)
        Me.uiSelectedDeviceGroup.Name = "uiSelectedDeviceGroup"
        '
        'uiAllowUserToSelectFromDirectory
        '
        resources.ApplyResources(Me.uiAllowUserToSelectFromDirectory, "uiAllowUserToSelectFromDirectory")
        Me.uiAllowUserToSelectFromDirectory.Name = "uiAllowUserToSelectFromDirectory"
        '
        'uiDeviceDirectoryGroup
        '
        Me.uiDeviceDirectoryGroup.Controls.Add(Me.uiDeviceDirectory)
        Me.uiDeviceDirectoryGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiDeviceDirectoryGroup, "uiDeviceDirectoryGroup")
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
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.uiEthernetGroup)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiUsbDirectGroup)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiSerialGroup)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'uiEthernetGroup
        '
        resources.ApplyResources(Me.uiEthernetGroup, "uiEthernetGroup")
        Me.uiEthernetGroup.Controls.Add(Me.uiEthernetDirect)
        Me.uiEthernetGroup.Controls.Add(Me.uiIpAddress)
        Me.uiEthernetGroup.Controls.Add(Me.uiGatewayConnection)
        Me.uiEthernetGroup.Controls.Add(Me.uiGatewayAddress)
        Me.uiEthernetGroup.Name = "uiEthernetGroup"
        '
        'uiEthernetDirect
        '
        resources.ApplyResources(Me.uiEthernetDirect, "uiEthernetDirect")
        Me.uiEthernetDirect.Name = "uiEthernetDirect"
        '
        'uiIpAddress
        '
        resources.ApplyResources(Me.uiIpAddress, "uiIpAddress")
        Me.uiIpAddress.Description = ""
        Me.uiIpAddress.DeviceData = "0"
        Me.uiIpAddress.IPAddressText = "0.0.0.0"
        Me.uiIpAddress.IpPortValue = "80"
        Me.uiIpAddress.IsValidObject = False
        Me.uiIpAddress.Name = "uiIpAddress"
        Me.uiIpAddress.OutOfRangeMax = Nothing
        Me.uiIpAddress.OutOfRangeMin = Nothing
        Me.uiIpAddress.ShowIpPort = True
        '
        'uiGatewayConnection
        '
        resources.ApplyResources(Me.uiGatewayConnection, "uiGatewayConnection")
        Me.uiGatewayConnection.Name = "uiGatewayConnection"
        Me.uiGatewayConnection.UseVisualStyleBackColor = True
        '
        'uiGatewayAddress
        '
        resources.ApplyResources(Me.uiGatewayAddress, "uiGatewayAddress")
        Me.uiGatewayAddress.Description = ""
        Me.uiGatewayAddress.DeviceData = "0"
        Me.uiGatewayAddress.IPAddressText = "0.0.0.0"
        Me.uiGatewayAddress.IpPortValue = "80"
        Me.uiGatewayAddress.IsValidObject = False
        Me.uiGatewayAddress.Name = "uiGatewayAddress"
        Me.uiGatewayAddress.OutOfRangeMax = Nothing
        Me.uiGatewayAddress.OutOfRangeMin = Nothing
        Me.uiGatewayAddress.ShowIpPort = True
        '
        'uiUsbDirectGroup
        '
        resources.ApplyResources(Me.uiUsbDirectGroup, "uiUsbDirectGroup")
        Me.uiUsbDirectGroup.Controls.Add(Me.uiUsbDirect)
        Me.uiUsbDirectGroup.Name = "uiUsbDirectGroup"
        '
        'uiUsbDirect
        '
        resources.ApplyResources(Me.uiUsbDirect, "uiUsbDirect")
        Me.uiUsbDirect.Name = "uiUsbDirect"
        '
        'uiSerialGroup
        '
        resources.ApplyResources(Me.uiSerialGroup, "uiSerialGroup")
        Me.uiSerialGroup.Controls.Add(Me.uiSerialModemDirect)
        Me.uiSerialGroup.Controls.Add(Me.uiSerialModemGroup)
        Me.uiSerialGroup.Name = "uiSerialGroup"
        '
        'uiSerialModemDirect
        '
        resources.ApplyResources(Me.uiSerialModemDirect, "uiSerialModemDirect")
        Me.uiSerialModemDirect.Name = "uiSerialModemDirect"
        '
        'uiSerialModemGroup
        '
        resources.ApplyResources(Me.uiSerialModemGroup, "uiSerialModemGroup")
        Me.uiSerialModemGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiSerialModemGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiSerialModemGroup.Name = "uiSerialModemGroup"
        Me.uiSerialModemGroup.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel5, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel6, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel4, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'FlowLayoutPanel5
        '
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.FlowLayoutPanel5.Controls.Add(Me.uiSerial)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiModem)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiPhysicalRS232)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        '
        'uiSerial
        '
        Me.uiSerial.Checked = True
        resources.ApplyResources(Me.uiSerial, "uiSerial")
        Me.uiSerial.Name = "uiSerial"
        '
        'uiModem
        '
        resources.ApplyResources(Me.uiModem, "uiModem")
        Me.uiModem.Name = "uiModem"
        '
        'FlowLayoutPanel6
        '
        resources.ApplyResources(Me.FlowLayoutPanel6, "FlowLayoutPanel6")
        Me.FlowLayoutPanel6.Controls.Add(Me.uiPhoneNumberLabel)
        Me.FlowLayoutPanel6.Controls.Add(Me.uiPhoneNumber)
        Me.FlowLayoutPanel6.Controls.Add(Me.uiModemInitStringLabel)
        Me.FlowLayoutPanel6.Controls.Add(Me.uiModemInitString)
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        '
        'uiPhoneNumberLabel
        '
        resources.ApplyResources(Me.uiPhoneNumberLabel, "uiPhoneNumberLabel")
        Me.uiPhoneNumberLabel.Name = "uiPhoneNumberLabel"
        '
        'uiPhoneNumber
        '
        resources.ApplyResources(Me.uiPhoneNumber, "uiPhoneNumber")
        Me.uiPhoneNumber.Name = "uiPhoneNumber"
        '
        'uiModemInitStringLabel
        '
        resources.ApplyResources(Me.uiModemInitStringLabel, "uiModemInitStringLabel")
        Me.uiModemInitStringLabel.Name = "uiModemInitStringLabel"
        '
        'uiModemInitString
        '
        resources.ApplyResources(Me.uiModemInitString, "uiModemInitString")
        Me.uiModemInitString.Name = "uiModemInitString"
        '
        'FlowLayoutPanel4
        '
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel4.Controls.Add(Me.uiComPort)
        Me.FlowLayoutPanel4.Controls.Add(Me.uiSerialProperties)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'uiComPort
        '
        Me.uiComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiComPort, "uiComPort")
        Me.uiComPort.Items.AddRange(New Object() {resources.GetString("uiComPort.Items"), resources.GetString("uiComPort.Items1"), resources.GetString("uiComPort.Items2"), resources.GetString("uiComPort.Items3"), resources.GetString("uiComPort.Items4"), resources.GetString("uiComPort.Items5"), resources.GetString("uiComPort.Items6"), resources.GetString("uiComPort.Items7"), resources.GetString("uiComPort.Items8"), resources.GetString("uiComPort.Items9"), resources.GetString("uiComPort.Items10"), resources.GetString("uiComPort.Items11"), resources.GetString("uiComPort.Items12"), resources.GetString("uiComPort.Items13"), resources.GetString("uiComPort.Items14"), resources.GetString("uiComPort.Items15"), resources.GetString("uiComPort.Items16"), resources.GetString("uiComPort.Items17"), resources.GetString("uiComPort.Items18"), resources.GetString("uiComPort.Items19"), resources.GetString("uiComPort.Items20"), resources.GetString("uiComPort.Items21"), resources.GetString("uiComPort.Items22"), resources.GetString("uiComPort.Items23"), resources.GetString("uiComPort.Items24"), resources.GetString("uiComPort.Items25"), resources.GetString("uiComPort.Items26"), resources.GetString("uiComPort.Items27"), resources.GetString("uiComPort.Items28"), resources.GetString("uiComPort.Items29"), resources.GetString("uiComPort.Items30"), resources.GetString("uiComPort.Items31"), resources.GetString("uiComPort.Items32"), resources.GetString("uiComPort.Items33"), resources.GetString("uiComPort.Items34"), resources.GetString("uiComPort.Items35"), resources.GetString("uiComPort.Items36"), resources.GetString("uiComPort.Items37"), resources.GetString("uiComPort.Items38"), resources.GetString("uiComPort.Items39"), resources.GetString("uiComPort.Items40"), resources.GetString("uiComPort.Items41"), resources.GetString("uiComPort.Items42"), resources.GetString("uiComPort.Items43"), resources.GetString("uiComPort.Items44"), resources.GetString("uiComPort.Items45"), resources.GetString("uiComPort.Items46"), resources.GetString("uiComPort.Items47"), resources.GetString("uiComPort.Items48"), resources.GetString("uiComPort.Items49"), resources.GetString("uiComPort.Items50"), resources.GetString("uiComPort.Items51"), resources.GetString("uiComPort.Items52"), resources.GetString("uiComPort.Items53"), resources.GetString("uiComPort.Items54"), resources.GetString("uiComPort.Items55"), resources.GetString("uiComPort.Items56"), resources.GetString("uiComPort.Items57"), resources.GetString("uiComPort.Items58"), resources.GetString("uiComPort.Items59"), resources.GetString("uiComPort.Items60"), resources.GetString("uiComPort.Items61"), resources.GetString("uiComPort.Items62"), resources.GetString("uiComPort.Items63"), resources.GetString("uiComPort.Items64"), resources.GetString("uiComPort.Items65"), resources.GetString("uiComPort.Items66"), resources.GetString("uiComPort.Items67"), resources.GetString("uiComPort.Items68"), resources.GetString("uiComPort.Items69"), resources.GetString("uiComPort.Items70"), resources.GetString("uiComPort.Items71"), resources.GetString("uiComPort.Items72"), resources.GetString("uiComPort.Items73"), resources.GetString("uiComPort.Items74"), resources.GetString("uiComPort.Items75"), resources.GetString("uiComPort.Items76"), resources.GetString("uiComPort.Items77"), resources.GetString("uiComPort.Items78"), resources.GetString("uiComPort.Items79"), resources.GetString("uiComPort.Items80"), resources.GetString("uiComPort.Items81"), resources.GetString("uiComPort.Items82"), resources.GetString("uiComPort.Items83"), resources.GetString("uiComPort.Items84"), resources.GetString("uiComPort.Items85"), resources.GetString("uiComPort.Items86"), resources.GetString("uiComPort.Items87"), resources.GetString("uiComPort.Items88"), resources.GetString("uiComPort.Items89"), resources.GetString("uiComPort.Items90"), resources.GetString("uiComPort.Items91"), resources.GetString("uiComPort.Items92"), resources.GetString("uiComPort.Items93"), resources.GetString("uiComPort.Items94"), resources.GetString("uiComPort.Items95"), resources.GetString("uiComPort.Items96"), resources.GetString("uiComPort.Items97"), resources.GetString("uiComPort.Items98"), resources.GetString("uiComPort.Items99")})
        Me.uiComPort.Name = "uiComPort"
        '
        'uiSerialProperties
        '
        resources.ApplyResources(Me.uiSerialProperties, "uiSerialProperties")
        Me.uiSerialProperties.Initialized = False
        Me.uiSerialProperties.Name = "uiSerialProperties"
        Me.uiSerialProperties.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSerialProperties.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSerialProperties.PromptOnClick = False
        Me.uiSerialProperties.ShowFailureMessage = False
        Me.uiSerialProperties.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel3
        '
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Controls.Add(Me.uiConnect)
        Me.FlowLayoutPanel3.Controls.Add(Me.uiConnectMethodLabel)
        Me.FlowLayoutPanel3.Controls.Add(Me.uiConnectMethod)
        Me.FlowLayoutPanel3.Controls.Add(Me.uiDiscoveryGroup)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'uiConnect
        '
        resources.ApplyResources(Me.uiConnect, "uiConnect")
        Me.uiConnect.Name = "uiConnect"
        '
        'uiConnectMethodLabel
        '
        resources.ApplyResources(Me.uiConnectMethodLabel, "uiConnectMethodLabel")
        Me.uiConnectMethodLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiConnectMethodLabel.Name = "uiConnectMethodLabel"
        '
        'uiConnectMethod
        '
        resources.ApplyResources(Me.uiConnectMethod, "uiConnectMethod")
        Me.uiConnectMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiConnectMethod.Name = "uiConnectMethod"
        '
        'uiDiscoveryGroup
        '
        resources.ApplyResources(Me.uiDiscoveryGroup, "uiDiscoveryGroup")
        Me.uiDiscoveryGroup.Controls.Add(Me.uiGatewayDiscovery)
        Me.uiDiscoveryGroup.Controls.Add(Me.Label)
        Me.uiDiscoveryGroup.Controls.Add(Me.uiEthernetDiscovery)
        Me.uiDiscoveryGroup.Controls.Add(Me.uiUSBDiscovery)
        Me.uiDiscoveryGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiDiscoveryGroup.Name = "uiDiscoveryGroup"
        Me.uiDiscoveryGroup.TabStop = False
        '
        'uiGatewayDiscovery
        '
        resources.ApplyResources(Me.uiGatewayDiscovery, "uiGatewayDiscovery")
        Me.uiGatewayDiscovery.Name = "uiGatewayDiscovery"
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
        'uiUSBDiscovery
        '
        resources.ApplyResources(Me.uiUSBDiscovery, "uiUSBDiscovery")
        Me.uiUSBDiscovery.Name = "uiUSBDiscovery"
        '
        'uiErrProvider
        '
        Me.uiErrProvider.ContainerControl = Me
        '
        'uiPhysicalRS232
        '
        resources.ApplyResources(Me.uiPhysicalRS232, "uiPhysicalRS232")
        Me.uiPhysicalRS232.Name = "uiPhysicalRS232"
        '
        'ConnectionView
        '
        Me.AcceptButton = Me.uiConnect
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ConnectionView"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiDeviceDirectoryButtonGroup.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.uiSelectedDeviceGroup.ResumeLayout(False)
        Me.uiDeviceDirectoryGroup.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.uiEthernetGroup.ResumeLayout(False)
        Me.uiEthernetGroup.PerformLayout()
        Me.uiUsbDirectGroup.ResumeLayout(False)
        Me.uiSerialGroup.ResumeLayout(False)
        Me.uiSerialGroup.PerformLayout()
        Me.uiSerialModemGroup.ResumeLayout(False)
        Me.uiSerialModemGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.FlowLayoutPanel6.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.uiDiscoveryGroup.ResumeLayout(False)
        CType(Me.uiErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uiDeviceDirectoryButtonGroup As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiDelete As System.Windows.Forms.Button
    Private WithEvents uiEdit As System.Windows.Forms.Button
    Private WithEvents uiAdd As System.Windows.Forms.Button
    Private WithEvents uiAdvanced As System.Windows.Forms.Button
    Private WithEvents uiCancel As System.Windows.Forms.Button
    Private WithEvents uiSelectedDeviceGroup As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiAllowUserToSelectFromDirectory As System.Windows.Forms.RadioButton
    Private WithEvents uiDeviceDirectoryGroup As System.Windows.Forms.GroupBox
    Private WithEvents uiDeviceDirectory As Basler.IXSATRO.CustomControls.BaslerListView
    Private WithEvents uiEthernetGroup As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiEthernetDirect As System.Windows.Forms.RadioButton
    Private WithEvents uiUsbDirect As System.Windows.Forms.RadioButton
    Private WithEvents uiSerialGroup As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiSerialModemDirect As System.Windows.Forms.RadioButton
    Private WithEvents uiSerialModemGroup As System.Windows.Forms.GroupBox
    Private WithEvents uiSerialProperties As Basler.IXSATRO.CustomControls.BaslerButton
    Private WithEvents uiSerial As System.Windows.Forms.RadioButton
    Private WithEvents uiModem As System.Windows.Forms.RadioButton
    Private WithEvents uiPhoneNumber As System.Windows.Forms.TextBox
    Private WithEvents uiComPort As System.Windows.Forms.ComboBox
    Private WithEvents uiPhoneNumberLabel As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents uiConnect As System.Windows.Forms.Button
    Private WithEvents uiConnectMethodLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Private WithEvents uiConnectMethod As System.Windows.Forms.ComboBox
    Private WithEvents uiDiscoveryGroup As System.Windows.Forms.GroupBox
    Private WithEvents Label As System.Windows.Forms.Label
    Private WithEvents uiEthernetDiscovery As System.Windows.Forms.Button
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents uiUsbDirectGroup As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiErrProvider As System.Windows.Forms.ErrorProvider
    Private WithEvents uiIpAddress As Basler.IXSATRO.CustomControls.IpAddressControl
    Private WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel6 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiModemInitStringLabel As System.Windows.Forms.Label
    Private WithEvents uiModemInitString As System.Windows.Forms.TextBox
    Private WithEvents uiUSBDiscovery As System.Windows.Forms.Button
    Private WithEvents uiGatewayAddress As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiGatewayConnection As System.Windows.Forms.CheckBox
    Private WithEvents uiGatewayDiscovery As System.Windows.Forms.Button
    Private WithEvents uiPhysicalRS232 As System.Windows.Forms.RadioButton
End Class
