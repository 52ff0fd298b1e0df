<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MeterBestsrvrView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterBestsrvrView))
        Me.uiCertificateGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCA2Status = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCA1Status = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiPrivateKeyStatus = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiCertFileStatus = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.BaslerPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiActiveServicesGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiConnectionCount = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiServerGroup2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiHandShakeErrorsList2 = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.uiConnectionStatus2 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiServerGroup1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiHandShakeErrorsList1 = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.uiConnectionStatus1 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiCertificateGroup.SuspendLayout()
        Me.BaslerPanel1.SuspendLayout()
        Me.uiActiveServicesGroup.SuspendLayout()
        Me.uiServerGroup2.SuspendLayout()
        Me.BaslerGroupBox2.SuspendLayout()
        Me.uiServerGroup1.SuspendLayout()
        Me.BaslerGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = CType(resources.GetObject("uiToolTipController.Appearance.BackColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BackColor2 = CType(resources.GetObject("uiToolTipController.Appearance.BackColor2"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BorderColor = CType(resources.GetObject("uiToolTipController.Appearance.BorderColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.Font = CType(resources.GetObject("uiToolTipController.Appearance.Font"), System.Drawing.Font)
        Me.uiToolTipController.Appearance.ForeColor = CType(resources.GetObject("uiToolTipController.Appearance.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.GradientMode = CType(resources.GetObject("uiToolTipController.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiCertificateGroup
        '
        Me.uiCertificateGroup.Controls.Add(Me.uiCA2Status)
        Me.uiCertificateGroup.Controls.Add(Me.uiCA1Status)
        Me.uiCertificateGroup.Controls.Add(Me.uiPrivateKeyStatus)
        Me.uiCertificateGroup.Controls.Add(Me.uiCertFileStatus)
        Me.uiCertificateGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCertificateGroup, "uiCertificateGroup")
        Me.uiCertificateGroup.Name = "uiCertificateGroup"
        Me.uiCertificateGroup.TabStop = False
        '
        'uiCA2Status
        '
        resources.ApplyResources(Me.uiCA2Status, "uiCA2Status")
        Me.uiCA2Status.MeterGridColumnName = Nothing
        Me.uiCA2Status.Name = "uiCA2Status"
        Me.uiCA2Status.Strings = Nothing
        Me.uiCA2Status.Units = ""
        Me.uiCA2Status.Value = ""
        '
        'uiCA1Status
        '
        resources.ApplyResources(Me.uiCA1Status, "uiCA1Status")
        Me.uiCA1Status.MeterGridColumnName = Nothing
        Me.uiCA1Status.Name = "uiCA1Status"
        Me.uiCA1Status.Strings = Nothing
        Me.uiCA1Status.Units = ""
        Me.uiCA1Status.Value = ""
        '
        'uiPrivateKeyStatus
        '
        resources.ApplyResources(Me.uiPrivateKeyStatus, "uiPrivateKeyStatus")
        Me.uiPrivateKeyStatus.MeterGridColumnName = Nothing
        Me.uiPrivateKeyStatus.Name = "uiPrivateKeyStatus"
        Me.uiPrivateKeyStatus.Strings = Nothing
        Me.uiPrivateKeyStatus.Units = ""
        Me.uiPrivateKeyStatus.Value = ""
        '
        'uiCertFileStatus
        '
        resources.ApplyResources(Me.uiCertFileStatus, "uiCertFileStatus")
        Me.uiCertFileStatus.MeterGridColumnName = Nothing
        Me.uiCertFileStatus.Name = "uiCertFileStatus"
        Me.uiCertFileStatus.Strings = Nothing
        Me.uiCertFileStatus.Units = ""
        Me.uiCertFileStatus.Value = ""
        '
        'BaslerPanel1
        '
        Me.BaslerPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.X_and_Y
        Me.BaslerPanel1.Controls.Add(Me.uiActiveServicesGroup)
        Me.BaslerPanel1.Controls.Add(Me.uiServerGroup2)
        Me.BaslerPanel1.Controls.Add(Me.uiServerGroup1)
        Me.BaslerPanel1.Controls.Add(Me.uiCertificateGroup)
        resources.ApplyResources(Me.BaslerPanel1, "BaslerPanel1")
        Me.BaslerPanel1.Name = "BaslerPanel1"
        '
        'uiActiveServicesGroup
        '
        Me.uiActiveServicesGroup.Controls.Add(Me.uiConnectionCount)
        Me.uiActiveServicesGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiActiveServicesGroup, "uiActiveServicesGroup")
        Me.uiActiveServicesGroup.Name = "uiActiveServicesGroup"
        Me.uiActiveServicesGroup.TabStop = False
        '
        'uiConnectionCount
        '
        resources.ApplyResources(Me.uiConnectionCount, "uiConnectionCount")
        Me.uiConnectionCount.MeterGridColumnName = Nothing
        Me.uiConnectionCount.Name = "uiConnectionCount"
        Me.uiConnectionCount.Strings = Nothing
        Me.uiConnectionCount.Units = ""
        Me.uiConnectionCount.Value = ""
        '
        'uiServerGroup2
        '
        Me.uiServerGroup2.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Horizontal
        Me.uiServerGroup2.Controls.Add(Me.BaslerGroupBox2)
        Me.uiServerGroup2.Controls.Add(Me.uiConnectionStatus2)
        Me.uiServerGroup2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiServerGroup2, "uiServerGroup2")
        Me.uiServerGroup2.Name = "uiServerGroup2"
        Me.uiServerGroup2.TabStop = False
        '
        'BaslerGroupBox2
        '
        Me.BaslerGroupBox2.Controls.Add(Me.uiHandShakeErrorsList2)
        Me.BaslerGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox2, "BaslerGroupBox2")
        Me.BaslerGroupBox2.Name = "BaslerGroupBox2"
        Me.BaslerGroupBox2.TabStop = False
        '
        'uiHandShakeErrorsList2
        '
        Me.uiHandShakeErrorsList2.BackColor = System.Drawing.Color.Black
        Me.uiHandShakeErrorsList2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uiHandShakeErrorsList2, "uiHandShakeErrorsList2")
        Me.uiHandShakeErrorsList2.ForeColor = System.Drawing.Color.Red
        Me.uiHandShakeErrorsList2.IsAutoSized = True
        Me.uiHandShakeErrorsList2.IsBitMapped = True
        Me.uiHandShakeErrorsList2.MaxItemsToShow = 20
        Me.uiHandShakeErrorsList2.MinItemsToShow = 5
        Me.uiHandShakeErrorsList2.Name = "uiHandShakeErrorsList2"
        Me.uiHandShakeErrorsList2.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiHandShakeErrorsList2.TimeUntilNextUpdate = 0
        Me.uiHandShakeErrorsList2.UpdateRateMs = 5000
        '
        'uiConnectionStatus2
        '
        Me.uiConnectionStatus2.Bit = 0
        resources.ApplyResources(Me.uiConnectionStatus2, "uiConnectionStatus2")
        Me.uiConnectionStatus2.DisableUpdates = False
        Me.uiConnectionStatus2.LEDState = 0
        Me.uiConnectionStatus2.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.GradientColor
        Me.uiConnectionStatus2.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiConnectionStatus2.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiConnectionStatus2.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.GradientColor
        Me.uiConnectionStatus2.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiConnectionStatus2.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiConnectionStatus2.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.GradientColor
        Me.uiConnectionStatus2.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiConnectionStatus2.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiConnectionStatus2.Name = "uiConnectionStatus2"
        '
        'uiServerGroup1
        '
        Me.uiServerGroup1.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Horizontal
        Me.uiServerGroup1.Controls.Add(Me.BaslerGroupBox1)
        Me.uiServerGroup1.Controls.Add(Me.uiConnectionStatus1)
        Me.uiServerGroup1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiServerGroup1, "uiServerGroup1")
        Me.uiServerGroup1.Name = "uiServerGroup1"
        Me.uiServerGroup1.TabStop = False
        '
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.Controls.Add(Me.uiHandShakeErrorsList1)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox1, "BaslerGroupBox1")
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.TabStop = False
        '
        'uiHandShakeErrorsList1
        '
        Me.uiHandShakeErrorsList1.BackColor = System.Drawing.Color.Black
        Me.uiHandShakeErrorsList1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uiHandShakeErrorsList1, "uiHandShakeErrorsList1")
        Me.uiHandShakeErrorsList1.ForeColor = System.Drawing.Color.Red
        Me.uiHandShakeErrorsList1.IsAutoSized = True
        Me.uiHandShakeErrorsList1.IsBitMapped = True
        Me.uiHandShakeErrorsList1.MaxItemsToShow = 20
        Me.uiHandShakeErrorsList1.MinItemsToShow = 5
        Me.uiHandShakeErrorsList1.Name = "uiHandShakeErrorsList1"
        Me.uiHandShakeErrorsList1.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiHandShakeErrorsList1.TimeUntilNextUpdate = 0
        Me.uiHandShakeErrorsList1.UpdateRateMs = 5000
        '
        'uiConnectionStatus1
        '
        Me.uiConnectionStatus1.Bit = 0
        resources.ApplyResources(Me.uiConnectionStatus1, "uiConnectionStatus1")
        Me.uiConnectionStatus1.DisableUpdates = False
        Me.uiConnectionStatus1.LEDState = 0
        Me.uiConnectionStatus1.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.GradientColor
        Me.uiConnectionStatus1.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiConnectionStatus1.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiConnectionStatus1.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.GradientColor
        Me.uiConnectionStatus1.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiConnectionStatus1.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiConnectionStatus1.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.GradientColor
        Me.uiConnectionStatus1.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiConnectionStatus1.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiConnectionStatus1.Name = "uiConnectionStatus1"
        '
        'MeterBestsrvrView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerPanel1)
        Me.Name = "MeterBestsrvrView"
        Me.uiCertificateGroup.ResumeLayout(False)
        Me.uiCertificateGroup.PerformLayout()
        Me.BaslerPanel1.ResumeLayout(False)
        Me.uiActiveServicesGroup.ResumeLayout(False)
        Me.uiActiveServicesGroup.PerformLayout()
        Me.uiServerGroup2.ResumeLayout(False)
        Me.BaslerGroupBox2.ResumeLayout(False)
        Me.uiServerGroup1.ResumeLayout(False)
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents uiCertificateGroup As CustomControls.BaslerGroupBox
    Friend WithEvents BaslerPanel1 As CustomControls.BaslerPanel
    Friend WithEvents uiServerGroup1 As CustomControls.BaslerGroupBox
    Friend WithEvents uiCertFileStatus As CustomControls.BaslerMeterValue
    Friend WithEvents uiServerGroup2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiConnectionStatus2 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiConnectionStatus1 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiPrivateKeyStatus As CustomControls.BaslerMeterValue
    Friend WithEvents uiActiveServicesGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiConnectionCount As CustomControls.BaslerMeterValue
    Friend WithEvents uiCA2Status As CustomControls.BaslerMeterValue
    Friend WithEvents uiCA1Status As CustomControls.BaslerMeterValue
    Friend WithEvents BaslerGroupBox2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiHandShakeErrorsList2 As CustomControls.BaslerMeterListBox
    Friend WithEvents BaslerGroupBox1 As CustomControls.BaslerGroupBox
    Friend WithEvents uiHandShakeErrorsList1 As CustomControls.BaslerMeterListBox
End Class
