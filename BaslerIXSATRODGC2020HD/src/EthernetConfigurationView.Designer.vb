<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EthernetConfigurationView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EthernetConfigurationView))
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSend = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDownload = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiEth0UseDhcp = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiEth0SubnetGroup = New System.Windows.Forms.GroupBox()
        Me.uiEth0Subnet = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiEth0GatewayGroup = New System.Windows.Forms.GroupBox()
        Me.uiEth0Gateway = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiEth0IpAddrGroup = New System.Windows.Forms.GroupBox()
        Me.uiEth0IpAddr = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiEth0Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiEth1Group = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiEth1IpAddrGroup = New System.Windows.Forms.GroupBox()
        Me.uiEth1IpAddr = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiEth1GatewayGroup = New System.Windows.Forms.GroupBox()
        Me.uiEth1Gateway = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiEth1SubnetGroup = New System.Windows.Forms.GroupBox()
        Me.uiEth1Subnet = New Basler.IXSATRO.CustomControls.IpAddressControl()
        Me.uiEth1UseDhcp = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiRedundantEthernet = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiEth0SubnetGroup.SuspendLayout()
        Me.uiEth0GatewayGroup.SuspendLayout()
        Me.uiEth0IpAddrGroup.SuspendLayout()
        Me.uiEth0Group.SuspendLayout()
        Me.uiEth1Group.SuspendLayout()
        Me.uiEth1IpAddrGroup.SuspendLayout()
        Me.uiEth1GatewayGroup.SuspendLayout()
        Me.uiEth1SubnetGroup.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiClose
        '
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiClose, "uiClose")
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
        'uiDownload
        '
        resources.ApplyResources(Me.uiDownload, "uiDownload")
        Me.uiDownload.Initialized = False
        Me.uiDownload.Name = "uiDownload"
        Me.uiDownload.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDownload.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDownload.PromptOnClick = False
        Me.uiDownload.ShowFailureMessage = False
        '
        'uiEth0UseDhcp
        '
        resources.ApplyResources(Me.uiEth0UseDhcp, "uiEth0UseDhcp")
        Me.uiEth0UseDhcp.Name = "uiEth0UseDhcp"
        Me.uiEth0UseDhcp.OldState = False
        '
        'uiEth0SubnetGroup
        '
        Me.uiEth0SubnetGroup.Controls.Add(Me.uiEth0Subnet)
        Me.uiEth0SubnetGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEth0SubnetGroup, "uiEth0SubnetGroup")
        Me.uiEth0SubnetGroup.Name = "uiEth0SubnetGroup"
        Me.uiEth0SubnetGroup.TabStop = False
        '
        'uiEth0Subnet
        '
        resources.ApplyResources(Me.uiEth0Subnet, "uiEth0Subnet")
        Me.uiEth0Subnet.Description = ""
        Me.uiEth0Subnet.DeviceData = "0"
        Me.uiEth0Subnet.IPAddressText = "0.0.0.0"
        Me.uiEth0Subnet.IpPortValue = "80"
        Me.uiEth0Subnet.IsValidObject = False
        Me.uiEth0Subnet.Name = "uiEth0Subnet"
        '
        'uiEth0GatewayGroup
        '
        Me.uiEth0GatewayGroup.Controls.Add(Me.uiEth0Gateway)
        Me.uiEth0GatewayGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEth0GatewayGroup, "uiEth0GatewayGroup")
        Me.uiEth0GatewayGroup.Name = "uiEth0GatewayGroup"
        Me.uiEth0GatewayGroup.TabStop = False
        '
        'uiEth0Gateway
        '
        resources.ApplyResources(Me.uiEth0Gateway, "uiEth0Gateway")
        Me.uiEth0Gateway.Description = ""
        Me.uiEth0Gateway.DeviceData = "0"
        Me.uiEth0Gateway.IPAddressText = "0.0.0.0"
        Me.uiEth0Gateway.IpPortValue = "80"
        Me.uiEth0Gateway.IsValidObject = False
        Me.uiEth0Gateway.Name = "uiEth0Gateway"
        '
        'uiEth0IpAddrGroup
        '
        Me.uiEth0IpAddrGroup.Controls.Add(Me.uiEth0IpAddr)
        Me.uiEth0IpAddrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEth0IpAddrGroup, "uiEth0IpAddrGroup")
        Me.uiEth0IpAddrGroup.Name = "uiEth0IpAddrGroup"
        Me.uiEth0IpAddrGroup.TabStop = False
        '
        'uiEth0IpAddr
        '
        resources.ApplyResources(Me.uiEth0IpAddr, "uiEth0IpAddr")
        Me.uiEth0IpAddr.Description = ""
        Me.uiEth0IpAddr.DeviceData = "0"
        Me.uiEth0IpAddr.IPAddressText = "0.0.0.0"
        Me.uiEth0IpAddr.IpPortValue = "80"
        Me.uiEth0IpAddr.IsValidObject = False
        Me.uiEth0IpAddr.Name = "uiEth0IpAddr"
        '
        'uiEth0Group
        '
        Me.uiEth0Group.Controls.Add(Me.uiEth0IpAddrGroup)
        Me.uiEth0Group.Controls.Add(Me.uiEth0GatewayGroup)
        Me.uiEth0Group.Controls.Add(Me.uiEth0SubnetGroup)
        Me.uiEth0Group.Controls.Add(Me.uiEth0UseDhcp)
        Me.uiEth0Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEth0Group, "uiEth0Group")
        Me.uiEth0Group.Name = "uiEth0Group"
        Me.uiEth0Group.TabStop = False
        '
        'uiEth1Group
        '
        Me.uiEth1Group.Controls.Add(Me.uiEth1IpAddrGroup)
        Me.uiEth1Group.Controls.Add(Me.uiEth1GatewayGroup)
        Me.uiEth1Group.Controls.Add(Me.uiEth1SubnetGroup)
        Me.uiEth1Group.Controls.Add(Me.uiEth1UseDhcp)
        Me.uiEth1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEth1Group, "uiEth1Group")
        Me.uiEth1Group.Name = "uiEth1Group"
        Me.uiEth1Group.TabStop = False
        '
        'uiEth1IpAddrGroup
        '
        Me.uiEth1IpAddrGroup.Controls.Add(Me.uiEth1IpAddr)
        Me.uiEth1IpAddrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEth1IpAddrGroup, "uiEth1IpAddrGroup")
        Me.uiEth1IpAddrGroup.Name = "uiEth1IpAddrGroup"
        Me.uiEth1IpAddrGroup.TabStop = False
        '
        'uiEth1IpAddr
        '
        resources.ApplyResources(Me.uiEth1IpAddr, "uiEth1IpAddr")
        Me.uiEth1IpAddr.Description = ""
        Me.uiEth1IpAddr.DeviceData = "0"
        Me.uiEth1IpAddr.IPAddressText = "0.0.0.0"
        Me.uiEth1IpAddr.IpPortValue = "80"
        Me.uiEth1IpAddr.IsValidObject = False
        Me.uiEth1IpAddr.Name = "uiEth1IpAddr"
        '
        'uiEth1GatewayGroup
        '
        Me.uiEth1GatewayGroup.Controls.Add(Me.uiEth1Gateway)
        Me.uiEth1GatewayGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEth1GatewayGroup, "uiEth1GatewayGroup")
        Me.uiEth1GatewayGroup.Name = "uiEth1GatewayGroup"
        Me.uiEth1GatewayGroup.TabStop = False
        '
        'uiEth1Gateway
        '
        resources.ApplyResources(Me.uiEth1Gateway, "uiEth1Gateway")
        Me.uiEth1Gateway.Description = ""
        Me.uiEth1Gateway.DeviceData = "0"
        Me.uiEth1Gateway.IPAddressText = "0.0.0.0"
        Me.uiEth1Gateway.IpPortValue = "80"
        Me.uiEth1Gateway.IsValidObject = False
        Me.uiEth1Gateway.Name = "uiEth1Gateway"
        '
        'uiEth1SubnetGroup
        '
        Me.uiEth1SubnetGroup.Controls.Add(Me.uiEth1Subnet)
        Me.uiEth1SubnetGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEth1SubnetGroup, "uiEth1SubnetGroup")
        Me.uiEth1SubnetGroup.Name = "uiEth1SubnetGroup"
        Me.uiEth1SubnetGroup.TabStop = False
        '
        'uiEth1Subnet
        '
        resources.ApplyResources(Me.uiEth1Subnet, "uiEth1Subnet")
        Me.uiEth1Subnet.Description = ""
        Me.uiEth1Subnet.DeviceData = "0"
        Me.uiEth1Subnet.IPAddressText = "0.0.0.0"
        Me.uiEth1Subnet.IpPortValue = "80"
        Me.uiEth1Subnet.IsValidObject = False
        Me.uiEth1Subnet.Name = "uiEth1Subnet"
        '
        'uiEth1UseDhcp
        '
        resources.ApplyResources(Me.uiEth1UseDhcp, "uiEth1UseDhcp")
        Me.uiEth1UseDhcp.Name = "uiEth1UseDhcp"
        Me.uiEth1UseDhcp.OldState = False
        '
        'uiRedundantEthernet
        '
        resources.ApplyResources(Me.uiRedundantEthernet, "uiRedundantEthernet")
        Me.uiRedundantEthernet.Name = "uiRedundantEthernet"
        Me.uiRedundantEthernet.OldState = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiDownload)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSend)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiClose)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'EthernetConfigurationView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.uiEth1Group)
        Me.Controls.Add(Me.uiEth0Group)
        Me.Controls.Add(Me.uiRedundantEthernet)
        Me.Name = "EthernetConfigurationView"
        Me.ShowIcon = False
        Me.uiEth0SubnetGroup.ResumeLayout(False)
        Me.uiEth0SubnetGroup.PerformLayout()
        Me.uiEth0GatewayGroup.ResumeLayout(False)
        Me.uiEth0GatewayGroup.PerformLayout()
        Me.uiEth0IpAddrGroup.ResumeLayout(False)
        Me.uiEth0IpAddrGroup.PerformLayout()
        Me.uiEth0Group.ResumeLayout(False)
        Me.uiEth1Group.ResumeLayout(False)
        Me.uiEth1IpAddrGroup.ResumeLayout(False)
        Me.uiEth1IpAddrGroup.PerformLayout()
        Me.uiEth1GatewayGroup.ResumeLayout(False)
        Me.uiEth1GatewayGroup.PerformLayout()
        Me.uiEth1SubnetGroup.ResumeLayout(False)
        Me.uiEth1SubnetGroup.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSend As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiDownload As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiEth0UseDhcp As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiEth0SubnetGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiEth0Subnet As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiEth0GatewayGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiEth0Gateway As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiEth0IpAddrGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiEth0IpAddr As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiEth0Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiEth1Group As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiEth1IpAddrGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiEth1IpAddr As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiEth1GatewayGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiEth1Gateway As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiEth1SubnetGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiEth1Subnet As Basler.IXSATRO.CustomControls.IpAddressControl
    Friend WithEvents uiEth1UseDhcp As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiRedundantEthernet As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
