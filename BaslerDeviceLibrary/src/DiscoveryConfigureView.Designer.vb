<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiscoveryConfigureView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiscoveryConfigureView))
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSend = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiUseDhcp = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiSubnetGroup = New System.Windows.Forms.GroupBox()
        Me.uiSubnet = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiGatewayGroup = New System.Windows.Forms.GroupBox()
        Me.uiGateway = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiIpAddrGroup = New System.Windows.Forms.GroupBox()
        Me.uiIpAddr = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiDeviceAddrGroup = New System.Windows.Forms.GroupBox()
        Me.uiDeviceAddr = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerResizingGroupBox1 = New System.Windows.Forms.GroupBox()
        Me.uiDeviceID = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiMainPanel = New System.Windows.Forms.Panel()
        Me.uiButtonPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.uiSubnetGroup.SuspendLayout()
        Me.uiGatewayGroup.SuspendLayout()
        Me.uiIpAddrGroup.SuspendLayout()
        Me.uiDeviceAddrGroup.SuspendLayout()
        Me.BaslerResizingGroupBox1.SuspendLayout()
        Me.uiMainPanel.SuspendLayout()
        Me.uiButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        '
        'uiSend
        '
        resources.ApplyResources(Me.uiSend, "uiSend")
        Me.uiSend.Initialized = False
        Me.uiSend.Name = "uiSend"
        Me.uiSend.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSend.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSend.PromptOnClick = False
        Me.uiSend.ShowFailureMessage = False
        '
        'uiUseDhcp
        '
        resources.ApplyResources(Me.uiUseDhcp, "uiUseDhcp")
        Me.uiUseDhcp.Name = "uiUseDhcp"
        Me.uiUseDhcp.OldState = False
        '
        'uiSubnetGroup
        '
        Me.uiSubnetGroup.Controls.Add(Me.uiSubnet)
        Me.uiSubnetGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSubnetGroup, "uiSubnetGroup")
        Me.uiSubnetGroup.Name = "uiSubnetGroup"
        Me.uiSubnetGroup.TabStop = False
        '
        'uiSubnet
        '
        resources.ApplyResources(Me.uiSubnet, "uiSubnet")
        Me.uiSubnet.Description = ""
        Me.uiSubnet.DeviceData = "0"
        Me.uiSubnet.IPAddressText = "0.0.0.0"
        Me.uiSubnet.IpPortValue = "80"
        Me.uiSubnet.IsValidObject = False
        Me.uiSubnet.Name = "uiSubnet"
        '
        'uiGatewayGroup
        '
        Me.uiGatewayGroup.Controls.Add(Me.uiGateway)
        Me.uiGatewayGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGatewayGroup, "uiGatewayGroup")
        Me.uiGatewayGroup.Name = "uiGatewayGroup"
        Me.uiGatewayGroup.TabStop = False
        '
        'uiGateway
        '
        resources.ApplyResources(Me.uiGateway, "uiGateway")
        Me.uiGateway.Description = ""
        Me.uiGateway.DeviceData = "0"
        Me.uiGateway.IPAddressText = "0.0.0.0"
        Me.uiGateway.IpPortValue = "80"
        Me.uiGateway.IsValidObject = False
        Me.uiGateway.Name = "uiGateway"
        '
        'uiIpAddrGroup
        '
        Me.uiIpAddrGroup.Controls.Add(Me.uiIpAddr)
        Me.uiIpAddrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiIpAddrGroup, "uiIpAddrGroup")
        Me.uiIpAddrGroup.Name = "uiIpAddrGroup"
        Me.uiIpAddrGroup.TabStop = False
        '
        'uiIpAddr
        '
        resources.ApplyResources(Me.uiIpAddr, "uiIpAddr")
        Me.uiIpAddr.Description = ""
        Me.uiIpAddr.DeviceData = "0"
        Me.uiIpAddr.IPAddressText = "0.0.0.0"
        Me.uiIpAddr.IpPortValue = "80"
        Me.uiIpAddr.IsValidObject = False
        Me.uiIpAddr.Name = "uiIpAddr"
        '
        'uiDeviceAddrGroup
        '
        Me.uiDeviceAddrGroup.Controls.Add(Me.uiDeviceAddr)
        Me.uiDeviceAddrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiDeviceAddrGroup, "uiDeviceAddrGroup")
        Me.uiDeviceAddrGroup.Name = "uiDeviceAddrGroup"
        Me.uiDeviceAddrGroup.TabStop = False
        Me.uiDeviceAddrGroup.UseCompatibleTextRendering = True
        '
        'uiDeviceAddr
        '
        Me.uiDeviceAddr.Description = ""
        Me.uiDeviceAddr.DeviceData = Nothing
        Me.uiDeviceAddr.DeviceFormat = Nothing
        Me.uiDeviceAddr.DeviceNumIncrement = Nothing
        Me.uiDeviceAddr.DeviceNumMax = Nothing
        Me.uiDeviceAddr.DeviceNumMin = Nothing
        Me.uiDeviceAddr.DeviceNumZeroAllowed = False
        Me.uiDeviceAddr.HideUnit = False
        Me.uiDeviceAddr.IgnoreDeviceAndSettingsRead = False
        Me.uiDeviceAddr.IsValidObject = False
        resources.ApplyResources(Me.uiDeviceAddr, "uiDeviceAddr")
        Me.uiDeviceAddr.Name = "uiDeviceAddr"
        Me.uiDeviceAddr.SpecialAltDisplayUnit = Nothing
        Me.uiDeviceAddr.SpecialDisplayUnit = Nothing
        Me.uiDeviceAddr.Unit = Nothing
        Me.uiDeviceAddr.UnitFormat = Nothing
        Me.uiDeviceAddr.UseSpecialDisplayUnit = False
        '
        'BaslerResizingGroupBox1
        '
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiDeviceID)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox1, "BaslerResizingGroupBox1")
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.TabStop = False
        Me.BaslerResizingGroupBox1.UseCompatibleTextRendering = True
        '
        'uiDeviceID
        '
        Me.uiDeviceID.Description = ""
        Me.uiDeviceID.DeviceData = ""
        Me.uiDeviceID.IsValidObject = False
        resources.ApplyResources(Me.uiDeviceID, "uiDeviceID")
        Me.uiDeviceID.Name = "uiDeviceID"
        '
        'uiMainPanel
        '
        Me.uiMainPanel.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.uiMainPanel.Controls.Add(Me.uiDeviceAddrGroup)
        Me.uiMainPanel.Controls.Add(Me.uiIpAddrGroup)
        Me.uiMainPanel.Controls.Add(Me.uiUseDhcp)
        Me.uiMainPanel.Controls.Add(Me.uiGatewayGroup)
        Me.uiMainPanel.Controls.Add(Me.uiSubnetGroup)
        resources.ApplyResources(Me.uiMainPanel, "uiMainPanel")
        Me.uiMainPanel.Name = "uiMainPanel"
        '
        'uiButtonPanel
        '
        resources.ApplyResources(Me.uiButtonPanel, "uiButtonPanel")
        Me.uiButtonPanel.Controls.Add(Me.uiClose, 1, 0)
        Me.uiButtonPanel.Controls.Add(Me.uiSend, 0, 0)
        Me.uiButtonPanel.Name = "uiButtonPanel"
        '
        'DiscoveryConfigureView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiButtonPanel)
        Me.Controls.Add(Me.uiMainPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiscoveryConfigureView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.uiSubnetGroup.ResumeLayout(False)
        Me.uiSubnetGroup.PerformLayout()
        Me.uiGatewayGroup.ResumeLayout(False)
        Me.uiGatewayGroup.PerformLayout()
        Me.uiIpAddrGroup.ResumeLayout(False)
        Me.uiIpAddrGroup.PerformLayout()
        Me.uiDeviceAddrGroup.ResumeLayout(False)
        Me.uiDeviceAddrGroup.PerformLayout()
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.BaslerResizingGroupBox1.PerformLayout()
        Me.uiMainPanel.ResumeLayout(False)
        Me.uiMainPanel.PerformLayout()
        Me.uiButtonPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSend As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiUseDhcp As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiSubnetGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiSubnet As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiGatewayGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiGateway As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiIpAddrGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiIpAddr As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiDeviceAddrGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiDeviceAddr As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents BaslerResizingGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents uiDeviceID As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiMainPanel As System.Windows.Forms.Panel
    Friend WithEvents uiButtonPanel As System.Windows.Forms.TableLayoutPanel
End Class
