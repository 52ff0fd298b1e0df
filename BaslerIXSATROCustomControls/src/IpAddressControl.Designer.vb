<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IpAddressControl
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
    Friend WithEvents uiDash2 As System.Windows.Forms.Label
    Friend WithEvents uiDash1 As System.Windows.Forms.Label
    Friend WithEvents uiDash3 As System.Windows.Forms.Label
    Public WithEvents uiIP1 As IpNumericTextBox
    Public WithEvents uiIP2 As IpNumericTextBox
    Public WithEvents uiIP3 As IpNumericTextBox
    Public WithEvents uiIP4 As IpNumericTextBox
    Private WithEvents uiIPPort As IpNumericTextBox
    Private WithEvents uiIpPortSeparator As System.Windows.Forms.Label
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IpAddressControl))
        Me.uiDash2 = New System.Windows.Forms.Label()
        Me.uiDash1 = New System.Windows.Forms.Label()
        Me.uiDash3 = New System.Windows.Forms.Label()
        Me.uiIP1 = New Basler.IXSATRO.CustomControls.IpAddressControl.IpNumericTextBox()
        Me.uiIP2 = New Basler.IXSATRO.CustomControls.IpAddressControl.IpNumericTextBox()
        Me.uiIP3 = New Basler.IXSATRO.CustomControls.IpAddressControl.IpNumericTextBox()
        Me.uiIP4 = New Basler.IXSATRO.CustomControls.IpAddressControl.IpNumericTextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiIpPortSeparator = New System.Windows.Forms.Label()
        Me.uiIPPort = New Basler.IXSATRO.CustomControls.IpAddressControl.IpNumericTextBox()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiDash2
        '
        resources.ApplyResources(Me.uiDash2, "uiDash2")
        Me.uiDash2.Name = "uiDash2"
        '
        'uiDash1
        '
        resources.ApplyResources(Me.uiDash1, "uiDash1")
        Me.uiDash1.Name = "uiDash1"
        '
        'uiDash3
        '
        resources.ApplyResources(Me.uiDash3, "uiDash3")
        Me.uiDash3.Name = "uiDash3"
        '
        'uiIP1
        '
        Me.uiIP1.DeviceData = Nothing
        Me.uiIP1.DeviceFormat = Nothing
        Me.uiIP1.DeviceNumIncrement = Nothing
        Me.uiIP1.DeviceNumMax = Nothing
        Me.uiIP1.DeviceNumMin = Nothing
        Me.uiIP1.DeviceNumZeroAllowed = False
        Me.uiIP1.GetErrorType = Basler.IXSATRO.CustomControls.ControlHelpers.NumericErrorType.NoErrors
        Me.uiIP1.IgnoreDeviceAndSettingsRead = False
        Me.uiIP1.IsValidObject = False
        resources.ApplyResources(Me.uiIP1, "uiIP1")
        Me.uiIP1.Name = "uiIP1"
        Me.uiIP1.Unit = Nothing
        '
        'uiIP2
        '
        Me.uiIP2.DeviceData = Nothing
        Me.uiIP2.DeviceFormat = Nothing
        Me.uiIP2.DeviceNumIncrement = Nothing
        Me.uiIP2.DeviceNumMax = Nothing
        Me.uiIP2.DeviceNumMin = Nothing
        Me.uiIP2.DeviceNumZeroAllowed = False
        Me.uiIP2.GetErrorType = Basler.IXSATRO.CustomControls.ControlHelpers.NumericErrorType.NoErrors
        Me.uiIP2.IgnoreDeviceAndSettingsRead = False
        Me.uiIP2.IsValidObject = False
        resources.ApplyResources(Me.uiIP2, "uiIP2")
        Me.uiIP2.Name = "uiIP2"
        Me.uiIP2.Unit = Nothing
        '
        'uiIP3
        '
        Me.uiIP3.DeviceData = Nothing
        Me.uiIP3.DeviceFormat = Nothing
        Me.uiIP3.DeviceNumIncrement = Nothing
        Me.uiIP3.DeviceNumMax = Nothing
        Me.uiIP3.DeviceNumMin = Nothing
        Me.uiIP3.DeviceNumZeroAllowed = False
        Me.uiIP3.GetErrorType = Basler.IXSATRO.CustomControls.ControlHelpers.NumericErrorType.NoErrors
        Me.uiIP3.IgnoreDeviceAndSettingsRead = False
        Me.uiIP3.IsValidObject = False
        resources.ApplyResources(Me.uiIP3, "uiIP3")
        Me.uiIP3.Name = "uiIP3"
        Me.uiIP3.Unit = Nothing
        '
        'uiIP4
        '
        Me.uiIP4.DeviceData = Nothing
        Me.uiIP4.DeviceFormat = Nothing
        Me.uiIP4.DeviceNumIncrement = Nothing
        Me.uiIP4.DeviceNumMax = Nothing
        Me.uiIP4.DeviceNumMin = Nothing
        Me.uiIP4.DeviceNumZeroAllowed = False
        Me.uiIP4.GetErrorType = Basler.IXSATRO.CustomControls.ControlHelpers.NumericErrorType.NoErrors
        Me.uiIP4.IgnoreDeviceAndSettingsRead = False
        Me.uiIP4.IsValidObject = False
        resources.ApplyResources(Me.uiIP4, "uiIP4")
        Me.uiIP4.Name = "uiIP4"
        Me.uiIP4.Unit = Nothing
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIP1)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIP2)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIP3)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIP4)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIpPortSeparator)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIPPort)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiIpPortSeparator
        '
        resources.ApplyResources(Me.uiIpPortSeparator, "uiIpPortSeparator")
        Me.uiIpPortSeparator.Name = "uiIpPortSeparator"
        '
        'uiIPPort
        '
        Me.uiIPPort.DeviceData = Nothing
        Me.uiIPPort.DeviceFormat = Nothing
        Me.uiIPPort.DeviceNumIncrement = Nothing
        Me.uiIPPort.DeviceNumMax = Nothing
        Me.uiIPPort.DeviceNumMin = Nothing
        Me.uiIPPort.DeviceNumZeroAllowed = False
        Me.uiIPPort.GetErrorType = Basler.IXSATRO.CustomControls.ControlHelpers.NumericErrorType.NoErrors
        Me.uiIPPort.IgnoreDeviceAndSettingsRead = False
        Me.uiIPPort.IsValidObject = False
        resources.ApplyResources(Me.uiIPPort, "uiIPPort")
        Me.uiIPPort.Name = "uiIPPort"
        Me.uiIPPort.Unit = Nothing
        '
        'IpAddressControl
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.uiDash2)
        Me.Controls.Add(Me.uiDash1)
        Me.Controls.Add(Me.uiDash3)
        Me.Name = "IpAddressControl"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
