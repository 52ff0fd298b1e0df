<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigOptions
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfigOptions))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiSettingsFilesShowWarnings = New DevExpress.XtraEditors.CheckEdit()
        Me.uiSettingsFileFolderOption = New DevExpress.XtraEditors.RadioGroup()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiUploadSettingsUserName = New System.Windows.Forms.TextBox()
        Me.uiUploadSettingsPassword = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiSettingsFileLocation = New DevExpress.XtraEditors.ButtonEdit()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiSaveSettingsFileFolderOption = New DevExpress.XtraEditors.RadioGroup()
        Me.FlowLayoutPanel7 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.uiSaveFileLocation = New DevExpress.XtraEditors.ButtonEdit()
        Me.uiSaveAfterUploadEnable = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiAlwaysPrompt = New System.Windows.Forms.RadioButton()
        Me.uiEthernetGroup = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiEthernetDirect = New System.Windows.Forms.RadioButton()
        Me.uiIpAddress = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiUsbDirectGroup = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiUsbDirect = New System.Windows.Forms.RadioButton()
        Me.uiSerialGroup = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSerialModemDirect = New System.Windows.Forms.RadioButton()
        Me.uiSerialModemGroup = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.uiComPort = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSerial = New System.Windows.Forms.RadioButton()
        Me.uiModem = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiPhoneNumberLabel = New System.Windows.Forms.Label()
        Me.uiPhoneNumber = New System.Windows.Forms.TextBox()
        Me.uiSerialProperties = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.uiUploadSecurityCredentials = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.uiUploadSecurityPassword = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.uiUploadSecurityUserName = New System.Windows.Forms.TextBox()
        Me.uiUploadSecurityEnable = New DevExpress.XtraEditors.CheckEdit()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.uiSettingsFilesShowWarnings.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiSettingsFileFolderOption.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        CType(Me.uiSettingsFileLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.uiSaveSettingsFileFolderOption.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel7.SuspendLayout()
        CType(Me.uiSaveFileLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiSaveAfterUploadEnable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.uiEthernetGroup.SuspendLayout()
        Me.uiUsbDirectGroup.SuspendLayout()
        Me.uiSerialGroup.SuspendLayout()
        Me.uiSerialModemGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.uiUploadSecurityCredentials.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.uiUploadSecurityEnable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.uiSettingsFilesShowWarnings, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.uiSettingsFileFolderOption, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox5, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel3, 0, 2)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'uiSettingsFilesShowWarnings
        '
        resources.ApplyResources(Me.uiSettingsFilesShowWarnings, "uiSettingsFilesShowWarnings")
        Me.uiSettingsFilesShowWarnings.Name = "uiSettingsFilesShowWarnings"
        Me.uiSettingsFilesShowWarnings.Properties.Caption = resources.GetString("uiSettingsFilesShowWarnings.Properties.Caption")
        '
        'uiSettingsFileFolderOption
        '
        Me.uiSettingsFileFolderOption.AutoSizeInLayoutControl = True
        resources.ApplyResources(Me.uiSettingsFileFolderOption, "uiSettingsFileFolderOption")
        Me.uiSettingsFileFolderOption.Name = "uiSettingsFileFolderOption"
        Me.uiSettingsFileFolderOption.Properties.Appearance.BackColor = CType(resources.GetObject("uiSettingsFileFolderOption.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.uiSettingsFileFolderOption.Properties.Appearance.Options.UseBackColor = True
        Me.uiSettingsFileFolderOption.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("uiSettingsFileFolderOption.Properties.Items"), resources.GetString("uiSettingsFileFolderOption.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("uiSettingsFileFolderOption.Properties.Items2"), resources.GetString("uiSettingsFileFolderOption.Properties.Items3")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("uiSettingsFileFolderOption.Properties.Items4"), resources.GetString("uiSettingsFileFolderOption.Properties.Items5"))})
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiUploadSettingsUserName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiUploadSettingsPassword, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiUploadSettingsUserName
        '
        resources.ApplyResources(Me.uiUploadSettingsUserName, "uiUploadSettingsUserName")
        Me.uiUploadSettingsUserName.Name = "uiUploadSettingsUserName"
        '
        'uiUploadSettingsPassword
        '
        resources.ApplyResources(Me.uiUploadSettingsPassword, "uiUploadSettingsPassword")
        Me.uiUploadSettingsPassword.Name = "uiUploadSettingsPassword"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'FlowLayoutPanel3
        '
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.TableLayoutPanel4.SetColumnSpan(Me.FlowLayoutPanel3, 2)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel3.Controls.Add(Me.uiSettingsFileLocation)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiSettingsFileLocation
        '
        resources.ApplyResources(Me.uiSettingsFileLocation, "uiSettingsFileLocation")
        Me.uiSettingsFileLocation.Name = "uiSettingsFileLocation"
        Me.uiSettingsFileLocation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uiSettingsFileLocation.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.uiSaveSettingsFileFolderOption, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.FlowLayoutPanel7, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.uiSaveAfterUploadEnable, 0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'uiSaveSettingsFileFolderOption
        '
        resources.ApplyResources(Me.uiSaveSettingsFileFolderOption, "uiSaveSettingsFileFolderOption")
        Me.uiSaveSettingsFileFolderOption.Name = "uiSaveSettingsFileFolderOption"
        Me.uiSaveSettingsFileFolderOption.Properties.Appearance.BackColor = CType(resources.GetObject("uiSaveSettingsFileFolderOption.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.uiSaveSettingsFileFolderOption.Properties.Appearance.Options.UseBackColor = True
        Me.uiSaveSettingsFileFolderOption.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("uiSaveSettingsFileFolderOption.Properties.Items"), resources.GetString("uiSaveSettingsFileFolderOption.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("uiSaveSettingsFileFolderOption.Properties.Items2"), resources.GetString("uiSaveSettingsFileFolderOption.Properties.Items3")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("uiSaveSettingsFileFolderOption.Properties.Items4"), resources.GetString("uiSaveSettingsFileFolderOption.Properties.Items5"))})
        '
        'FlowLayoutPanel7
        '
        resources.ApplyResources(Me.FlowLayoutPanel7, "FlowLayoutPanel7")
        Me.TableLayoutPanel5.SetColumnSpan(Me.FlowLayoutPanel7, 2)
        Me.FlowLayoutPanel7.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel7.Controls.Add(Me.uiSaveFileLocation)
        Me.FlowLayoutPanel7.Name = "FlowLayoutPanel7"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'uiSaveFileLocation
        '
        resources.ApplyResources(Me.uiSaveFileLocation, "uiSaveFileLocation")
        Me.uiSaveFileLocation.Name = "uiSaveFileLocation"
        Me.uiSaveFileLocation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uiSaveFileLocation.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'uiSaveAfterUploadEnable
        '
        resources.ApplyResources(Me.uiSaveAfterUploadEnable, "uiSaveAfterUploadEnable")
        Me.uiSaveAfterUploadEnable.Name = "uiSaveAfterUploadEnable"
        Me.uiSaveAfterUploadEnable.Properties.Caption = resources.GetString("uiSaveAfterUploadEnable.Properties.Caption")
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.FlowLayoutPanel2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiEthernetGroup)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiUsbDirectGroup)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiSerialGroup)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.uiAlwaysPrompt)
        Me.Panel1.Name = "Panel1"
        '
        'uiAlwaysPrompt
        '
        resources.ApplyResources(Me.uiAlwaysPrompt, "uiAlwaysPrompt")
        Me.uiAlwaysPrompt.Checked = True
        Me.uiAlwaysPrompt.Name = "uiAlwaysPrompt"
        Me.uiAlwaysPrompt.TabStop = True
        Me.uiAlwaysPrompt.UseVisualStyleBackColor = True
        '
        'uiEthernetGroup
        '
        resources.ApplyResources(Me.uiEthernetGroup, "uiEthernetGroup")
        Me.uiEthernetGroup.Controls.Add(Me.uiEthernetDirect)
        Me.uiEthernetGroup.Controls.Add(Me.uiIpAddress)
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
        Me.uiIpAddress.IsValidObject = False
        Me.uiIpAddress.Name = "uiIpAddress"
        Me.uiIpAddress.OutOfRangeMax = Nothing
        Me.uiIpAddress.OutOfRangeMin = Nothing
        Me.uiIpAddress.ShowIpPort = True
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
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel4, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel5, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel6, 2, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'FlowLayoutPanel4
        '
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel4.Controls.Add(Me.uiComPort)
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
        'FlowLayoutPanel5
        '
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.FlowLayoutPanel5.Controls.Add(Me.uiSerial)
        Me.FlowLayoutPanel5.Controls.Add(Me.uiModem)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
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
        'FlowLayoutPanel6
        '
        resources.ApplyResources(Me.FlowLayoutPanel6, "FlowLayoutPanel6")
        Me.FlowLayoutPanel6.Controls.Add(Me.uiPhoneNumberLabel)
        Me.FlowLayoutPanel6.Controls.Add(Me.uiPhoneNumber)
        Me.FlowLayoutPanel6.Controls.Add(Me.uiSerialProperties)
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
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.uiUploadSecurityCredentials)
        Me.GroupBox4.Controls.Add(Me.uiUploadSecurityEnable)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'uiUploadSecurityCredentials
        '
        resources.ApplyResources(Me.uiUploadSecurityCredentials, "uiUploadSecurityCredentials")
        Me.uiUploadSecurityCredentials.Controls.Add(Me.TableLayoutPanel3)
        Me.uiUploadSecurityCredentials.Name = "uiUploadSecurityCredentials"
        Me.uiUploadSecurityCredentials.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiUploadSecurityPassword, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.uiUploadSecurityUserName, 1, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'uiUploadSecurityPassword
        '
        resources.ApplyResources(Me.uiUploadSecurityPassword, "uiUploadSecurityPassword")
        Me.uiUploadSecurityPassword.Name = "uiUploadSecurityPassword"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'uiUploadSecurityUserName
        '
        resources.ApplyResources(Me.uiUploadSecurityUserName, "uiUploadSecurityUserName")
        Me.uiUploadSecurityUserName.Name = "uiUploadSecurityUserName"
        '
        'uiUploadSecurityEnable
        '
        resources.ApplyResources(Me.uiUploadSecurityEnable, "uiUploadSecurityEnable")
        Me.uiUploadSecurityEnable.Name = "uiUploadSecurityEnable"
        Me.uiUploadSecurityEnable.Properties.Caption = resources.GetString("uiUploadSecurityEnable.Properties.Caption")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.FlowLayoutPanel1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox3)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'ConfigOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "ConfigOptions"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.uiSettingsFilesShowWarnings.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiSettingsFileFolderOption.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        CType(Me.uiSettingsFileLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.uiSaveSettingsFileFolderOption.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel7.ResumeLayout(False)
        Me.FlowLayoutPanel7.PerformLayout()
        CType(Me.uiSaveFileLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiSaveAfterUploadEnable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.uiEthernetGroup.ResumeLayout(False)
        Me.uiEthernetGroup.PerformLayout()
        Me.uiUsbDirectGroup.ResumeLayout(False)
        Me.uiSerialGroup.ResumeLayout(False)
        Me.uiSerialGroup.PerformLayout()
        Me.uiSerialModemGroup.ResumeLayout(False)
        Me.uiSerialModemGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.FlowLayoutPanel6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.uiUploadSecurityCredentials.ResumeLayout(False)
        Me.uiUploadSecurityCredentials.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.uiUploadSecurityEnable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents uiSettingsFileFolderOption As DevExpress.XtraEditors.RadioGroup
    Private WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents uiSaveSettingsFileFolderOption As DevExpress.XtraEditors.RadioGroup
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiEthernetGroup As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiEthernetDirect As System.Windows.Forms.RadioButton
    Private WithEvents uiIpAddress As Basler.IXSATRO.CustomControls.IpAddressControl
    Private WithEvents uiUsbDirectGroup As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiUsbDirect As System.Windows.Forms.RadioButton
    Private WithEvents uiSerialGroup As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiSerialModemDirect As System.Windows.Forms.RadioButton
    Private WithEvents uiSerialModemGroup As System.Windows.Forms.GroupBox
    Private WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents uiComPort As System.Windows.Forms.ComboBox
    Private WithEvents uiSerial As System.Windows.Forms.RadioButton
    Private WithEvents uiModem As System.Windows.Forms.RadioButton
    Private WithEvents uiPhoneNumberLabel As System.Windows.Forms.Label
    Private WithEvents uiPhoneNumber As System.Windows.Forms.TextBox
    Private WithEvents uiSerialProperties As Basler.IXSATRO.CustomControls.BaslerButton
    Private WithEvents TabControl1 As System.Windows.Forms.TabControl
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiUploadSettingsUserName As System.Windows.Forms.TextBox
    Private WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents uiUploadSettingsPassword As System.Windows.Forms.TextBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents uiSettingsFileLocation As DevExpress.XtraEditors.ButtonEdit
    Private WithEvents uiSaveAfterUploadEnable As DevExpress.XtraEditors.CheckEdit
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents uiSaveFileLocation As DevExpress.XtraEditors.ButtonEdit
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents uiAlwaysPrompt As System.Windows.Forms.RadioButton
    Private WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel6 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Private WithEvents uiUploadSecurityCredentials As System.Windows.Forms.GroupBox
    Private WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents uiUploadSecurityPassword As System.Windows.Forms.TextBox
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents uiUploadSecurityUserName As System.Windows.Forms.TextBox
    Private WithEvents uiUploadSecurityEnable As DevExpress.XtraEditors.CheckEdit
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents uiSettingsFilesShowWarnings As DevExpress.XtraEditors.CheckEdit
    Private WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel7 As System.Windows.Forms.FlowLayoutPanel
End Class
