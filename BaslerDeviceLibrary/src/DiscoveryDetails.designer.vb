<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiscoveryDetails
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiSN As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiMac As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiDeviceID As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiIP As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel6 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel7 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiAppVer As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel8 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiNetwork As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiStyleNum As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiBoot As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiModelNum As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel9 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPort As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel10 As Basler.IXSATRO.CustomControls.BaslerLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiscoveryDetails))
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiSN = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.uiMac = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiDeviceID = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiIP = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiNetwork = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiStyleNum = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel6 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiBoot = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel7 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiAppVer = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel8 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiModelNum = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel9 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiPort = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel10 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.SuspendLayout()
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'uiSN
        '
        Me.uiSN.Description = ""
        Me.uiSN.DeviceData = ""
        Me.uiSN.IsValidObject = False
        resources.ApplyResources(Me.uiSN, "uiSN")
        Me.uiSN.Name = "uiSN"
        Me.uiSN.ReadOnly = True
        '
        'uiMac
        '
        Me.uiMac.Description = ""
        Me.uiMac.DeviceData = ""
        Me.uiMac.IsValidObject = False
        resources.ApplyResources(Me.uiMac, "uiMac")
        Me.uiMac.Name = "uiMac"
        Me.uiMac.ReadOnly = True
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'uiDeviceID
        '
        Me.uiDeviceID.Description = ""
        Me.uiDeviceID.DeviceData = ""
        Me.uiDeviceID.IsValidObject = False
        resources.ApplyResources(Me.uiDeviceID, "uiDeviceID")
        Me.uiDeviceID.Name = "uiDeviceID"
        Me.uiDeviceID.ReadOnly = True
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'uiIP
        '
        Me.uiIP.Description = ""
        Me.uiIP.DeviceData = ""
        Me.uiIP.IsValidObject = False
        resources.ApplyResources(Me.uiIP, "uiIP")
        Me.uiIP.Name = "uiIP"
        Me.uiIP.ReadOnly = True
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'uiNetwork
        '
        Me.uiNetwork.Description = ""
        Me.uiNetwork.DeviceData = ""
        Me.uiNetwork.IsValidObject = False
        resources.ApplyResources(Me.uiNetwork, "uiNetwork")
        Me.uiNetwork.Name = "uiNetwork"
        Me.uiNetwork.ReadOnly = True
        '
        'BaslerLabel5
        '
        resources.ApplyResources(Me.BaslerLabel5, "BaslerLabel5")
        Me.BaslerLabel5.Name = "BaslerLabel5"
        '
        'uiStyleNum
        '
        Me.uiStyleNum.Description = ""
        Me.uiStyleNum.DeviceData = ""
        Me.uiStyleNum.IsValidObject = False
        resources.ApplyResources(Me.uiStyleNum, "uiStyleNum")
        Me.uiStyleNum.Name = "uiStyleNum"
        Me.uiStyleNum.ReadOnly = True
        '
        'BaslerLabel6
        '
        resources.ApplyResources(Me.BaslerLabel6, "BaslerLabel6")
        Me.BaslerLabel6.Name = "BaslerLabel6"
        '
        'uiBoot
        '
        Me.uiBoot.Description = ""
        Me.uiBoot.DeviceData = ""
        Me.uiBoot.IsValidObject = False
        resources.ApplyResources(Me.uiBoot, "uiBoot")
        Me.uiBoot.Name = "uiBoot"
        Me.uiBoot.ReadOnly = True
        '
        'BaslerLabel7
        '
        resources.ApplyResources(Me.BaslerLabel7, "BaslerLabel7")
        Me.BaslerLabel7.Name = "BaslerLabel7"
        '
        'uiAppVer
        '
        Me.uiAppVer.Description = ""
        Me.uiAppVer.DeviceData = ""
        Me.uiAppVer.IsValidObject = False
        resources.ApplyResources(Me.uiAppVer, "uiAppVer")
        Me.uiAppVer.Name = "uiAppVer"
        Me.uiAppVer.ReadOnly = True
        '
        'BaslerLabel8
        '
        resources.ApplyResources(Me.BaslerLabel8, "BaslerLabel8")
        Me.BaslerLabel8.Name = "BaslerLabel8"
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
        'uiModelNum
        '
        Me.uiModelNum.Description = ""
        Me.uiModelNum.DeviceData = ""
        Me.uiModelNum.IsValidObject = False
        resources.ApplyResources(Me.uiModelNum, "uiModelNum")
        Me.uiModelNum.Name = "uiModelNum"
        Me.uiModelNum.ReadOnly = True
        '
        'BaslerLabel9
        '
        resources.ApplyResources(Me.BaslerLabel9, "BaslerLabel9")
        Me.BaslerLabel9.Name = "BaslerLabel9"
        '
        'uiPort
        '
        Me.uiPort.Description = ""
        Me.uiPort.DeviceData = ""
        Me.uiPort.IsValidObject = False
        resources.ApplyResources(Me.uiPort, "uiPort")
        Me.uiPort.Name = "uiPort"
        Me.uiPort.ReadOnly = True
        '
        'BaslerLabel10
        '
        resources.ApplyResources(Me.BaslerLabel10, "BaslerLabel10")
        Me.BaslerLabel10.Name = "BaslerLabel10"
        '
        'DiscoveryDetails
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiClose
        Me.Controls.Add(Me.uiPort)
        Me.Controls.Add(Me.BaslerLabel10)
        Me.Controls.Add(Me.uiModelNum)
        Me.Controls.Add(Me.BaslerLabel9)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiNetwork)
        Me.Controls.Add(Me.BaslerLabel5)
        Me.Controls.Add(Me.uiStyleNum)
        Me.Controls.Add(Me.BaslerLabel6)
        Me.Controls.Add(Me.uiBoot)
        Me.Controls.Add(Me.BaslerLabel7)
        Me.Controls.Add(Me.uiAppVer)
        Me.Controls.Add(Me.BaslerLabel8)
        Me.Controls.Add(Me.uiDeviceID)
        Me.Controls.Add(Me.BaslerLabel3)
        Me.Controls.Add(Me.uiIP)
        Me.Controls.Add(Me.BaslerLabel4)
        Me.Controls.Add(Me.uiMac)
        Me.Controls.Add(Me.BaslerLabel2)
        Me.Controls.Add(Me.uiSN)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiscoveryDetails"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
