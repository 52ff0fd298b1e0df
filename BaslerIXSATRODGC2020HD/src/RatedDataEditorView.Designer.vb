<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RatedDataEditorView
    Inherits MainLibrary.BaseSettingsView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RatedDataEditorView))
        Me.uiMainTable = New System.Windows.Forms.TableLayoutPanel()
        Me.uiBus2Name = New Basler.IXSATRO.CustomControls.BaslerDataLabel()
        Me.uiBus1Name = New Basler.IXSATRO.CustomControls.BaslerDataLabel()
        Me.uiGenName = New Basler.IXSATRO.CustomControls.BaslerDataLabel()
        Me.BaslerResizingLabel4 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel5 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGenPTPrimary = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiGenPTSecondary = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1PTPrimary = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1PTSecondary = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2PTPrimary = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2PTSecondary = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerResizingLabel7 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGenCTPrimary = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1CTPrimary = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2CTPrimary = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerResizingLabel8 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel9 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel10 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel11 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel12 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel13 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel14 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel16 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel17 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel18 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGenRatedVolts = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1RatedVolts = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2RatedVolts = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiGenRatedSecondaryVolts = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1RatedSecondaryVolts = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2RatedSecondaryVolts = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2PrimaryAmps = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1PrimaryAmps = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiGenPrimaryAmps = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiGenSecondaryAmps = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1SecondaryAmps = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2SecondaryAmps = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2PF = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1PF = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiGenPF = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiGenkW = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1kW = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2kW = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2kVA = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1kVA = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiGenkVA = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiGenSTPhase = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiGenSTVoltage = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiGenSTConnection = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiBus2STVoltage = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiBus1STVoltage = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.BaslerResizingLabel6 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGenCTLLScaleFactor = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerResizingLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGenSecondaryGroundAmps = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1SecondaryGroundAmps = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2SecondaryGroundAmps = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerResizingLabel15 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerResizingLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGenkvar = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus1kvar = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiBus2kvar = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiGenLLScaleFactor = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerTitle1 = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiButtonPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCTType = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiMainPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiRpm = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiFrequencyGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiAlternateFrequency = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRatedFrequency = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiBatteryVoltage = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiBatteryVoltage12V = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiBatteryVoltage24V = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiIGGroup = New System.Windows.Forms.GroupBox()
        Me.IGPrimary = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMainTable.SuspendLayout()
        Me.uiButtonPanel.SuspendLayout()
        Me.uiMainPanel.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiFrequencyGroup.SuspendLayout()
        Me.uiBatteryVoltage.SuspendLayout()
        Me.uiIGGroup.SuspendLayout()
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
        'uiMainTable
        '
        resources.ApplyResources(Me.uiMainTable, "uiMainTable")
        Me.uiMainTable.Controls.Add(Me.uiBus2Name, 3, 0)
        Me.uiMainTable.Controls.Add(Me.uiBus1Name, 2, 0)
        Me.uiMainTable.Controls.Add(Me.uiGenName, 1, 0)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel4, 0, 1)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel5, 0, 2)
        Me.uiMainTable.Controls.Add(Me.uiGenPTPrimary, 1, 1)
        Me.uiMainTable.Controls.Add(Me.uiGenPTSecondary, 1, 2)
        Me.uiMainTable.Controls.Add(Me.uiBus1PTPrimary, 2, 1)
        Me.uiMainTable.Controls.Add(Me.uiBus1PTSecondary, 2, 2)
        Me.uiMainTable.Controls.Add(Me.uiBus2PTPrimary, 3, 1)
        Me.uiMainTable.Controls.Add(Me.uiBus2PTSecondary, 3, 2)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel7, 0, 5)
        Me.uiMainTable.Controls.Add(Me.uiGenCTPrimary, 1, 5)
        Me.uiMainTable.Controls.Add(Me.uiBus1CTPrimary, 2, 5)
        Me.uiMainTable.Controls.Add(Me.uiBus2CTPrimary, 3, 5)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel8, 0, 8)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel9, 0, 9)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel10, 0, 10)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel11, 0, 11)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel12, 0, 13)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel13, 0, 14)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel14, 0, 15)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel16, 0, 19)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel17, 0, 20)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel18, 0, 21)
        Me.uiMainTable.Controls.Add(Me.uiGenRatedVolts, 1, 8)
        Me.uiMainTable.Controls.Add(Me.uiBus1RatedVolts, 2, 8)
        Me.uiMainTable.Controls.Add(Me.uiBus2RatedVolts, 3, 8)
        Me.uiMainTable.Controls.Add(Me.uiGenRatedSecondaryVolts, 1, 9)
        Me.uiMainTable.Controls.Add(Me.uiBus1RatedSecondaryVolts, 2, 9)
        Me.uiMainTable.Controls.Add(Me.uiBus2RatedSecondaryVolts, 3, 9)
        Me.uiMainTable.Controls.Add(Me.uiBus2PrimaryAmps, 3, 10)
        Me.uiMainTable.Controls.Add(Me.uiBus1PrimaryAmps, 2, 10)
        Me.uiMainTable.Controls.Add(Me.uiGenPrimaryAmps, 1, 10)
        Me.uiMainTable.Controls.Add(Me.uiGenSecondaryAmps, 1, 11)
        Me.uiMainTable.Controls.Add(Me.uiBus1SecondaryAmps, 2, 11)
        Me.uiMainTable.Controls.Add(Me.uiBus2SecondaryAmps, 3, 11)
        Me.uiMainTable.Controls.Add(Me.uiBus2PF, 3, 13)
        Me.uiMainTable.Controls.Add(Me.uiBus1PF, 2, 13)
        Me.uiMainTable.Controls.Add(Me.uiGenPF, 1, 13)
        Me.uiMainTable.Controls.Add(Me.uiGenkW, 1, 14)
        Me.uiMainTable.Controls.Add(Me.uiBus1kW, 2, 14)
        Me.uiMainTable.Controls.Add(Me.uiBus2kW, 3, 14)
        Me.uiMainTable.Controls.Add(Me.uiBus2kVA, 3, 15)
        Me.uiMainTable.Controls.Add(Me.uiBus1kVA, 2, 15)
        Me.uiMainTable.Controls.Add(Me.uiGenkVA, 1, 15)
        Me.uiMainTable.Controls.Add(Me.uiGenSTPhase, 1, 19)
        Me.uiMainTable.Controls.Add(Me.uiGenSTVoltage, 1, 20)
        Me.uiMainTable.Controls.Add(Me.uiGenSTConnection, 1, 21)
        Me.uiMainTable.Controls.Add(Me.uiBus2STVoltage, 3, 20)
        Me.uiMainTable.Controls.Add(Me.uiBus1STVoltage, 2, 20)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel6, 0, 6)
        Me.uiMainTable.Controls.Add(Me.uiGenCTLLScaleFactor, 1, 6)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel1, 0, 12)
        Me.uiMainTable.Controls.Add(Me.uiGenSecondaryGroundAmps, 1, 12)
        Me.uiMainTable.Controls.Add(Me.uiBus1SecondaryGroundAmps, 2, 12)
        Me.uiMainTable.Controls.Add(Me.uiBus2SecondaryGroundAmps, 3, 12)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel15, 0, 16)
        Me.uiMainTable.Controls.Add(Me.BaslerResizingLabel2, 0, 17)
        Me.uiMainTable.Controls.Add(Me.uiGenkvar, 1, 16)
        Me.uiMainTable.Controls.Add(Me.uiBus1kvar, 2, 16)
        Me.uiMainTable.Controls.Add(Me.uiBus2kvar, 3, 16)
        Me.uiMainTable.Controls.Add(Me.uiGenLLScaleFactor, 1, 17)
        Me.uiMainTable.Name = "uiMainTable"
        '
        'uiBus2Name
        '
        resources.ApplyResources(Me.uiBus2Name, "uiBus2Name")
        Me.uiBus2Name.EnableAutoFont = False
        Me.uiBus2Name.Name = "uiBus2Name"
        '
        'uiBus1Name
        '
        resources.ApplyResources(Me.uiBus1Name, "uiBus1Name")
        Me.uiBus1Name.EnableAutoFont = False
        Me.uiBus1Name.Name = "uiBus1Name"
        '
        'uiGenName
        '
        resources.ApplyResources(Me.uiGenName, "uiGenName")
        Me.uiGenName.EnableAutoFont = False
        Me.uiGenName.Name = "uiGenName"
        '
        'BaslerResizingLabel4
        '
        resources.ApplyResources(Me.BaslerResizingLabel4, "BaslerResizingLabel4")
        Me.BaslerResizingLabel4.Name = "BaslerResizingLabel4"
        '
        'BaslerResizingLabel5
        '
        resources.ApplyResources(Me.BaslerResizingLabel5, "BaslerResizingLabel5")
        Me.BaslerResizingLabel5.Name = "BaslerResizingLabel5"
        '
        'uiGenPTPrimary
        '
        Me.uiGenPTPrimary.AllowUpDownArrows = True
        Me.uiGenPTPrimary.Description = ""
        Me.uiGenPTPrimary.DeviceData = Nothing
        Me.uiGenPTPrimary.DeviceFormat = Nothing
        Me.uiGenPTPrimary.DeviceNumIncrement = Nothing
        Me.uiGenPTPrimary.DeviceNumMax = Nothing
        Me.uiGenPTPrimary.DeviceNumMin = Nothing
        Me.uiGenPTPrimary.DeviceNumZeroAllowed = False
        Me.uiGenPTPrimary.HideUnit = False
        Me.uiGenPTPrimary.IgnoreDeviceAndSettingsRead = False
        Me.uiGenPTPrimary.IsValidObject = False
        resources.ApplyResources(Me.uiGenPTPrimary, "uiGenPTPrimary")
        Me.uiGenPTPrimary.Name = "uiGenPTPrimary"
        Me.uiGenPTPrimary.SpecialAltDisplayUnit = Nothing
        Me.uiGenPTPrimary.SpecialDisplayUnit = Nothing
        Me.uiGenPTPrimary.Unit = Nothing
        Me.uiGenPTPrimary.UnitFormat = Nothing
        Me.uiGenPTPrimary.UseSpecialDisplayUnit = False
        '
        'uiGenPTSecondary
        '
        Me.uiGenPTSecondary.AllowUpDownArrows = True
        Me.uiGenPTSecondary.Description = ""
        Me.uiGenPTSecondary.DeviceData = Nothing
        Me.uiGenPTSecondary.DeviceFormat = Nothing
        Me.uiGenPTSecondary.DeviceNumIncrement = Nothing
        Me.uiGenPTSecondary.DeviceNumMax = Nothing
        Me.uiGenPTSecondary.DeviceNumMin = Nothing
        Me.uiGenPTSecondary.DeviceNumZeroAllowed = False
        Me.uiGenPTSecondary.HideUnit = False
        Me.uiGenPTSecondary.IgnoreDeviceAndSettingsRead = False
        Me.uiGenPTSecondary.IsValidObject = False
        resources.ApplyResources(Me.uiGenPTSecondary, "uiGenPTSecondary")
        Me.uiGenPTSecondary.Name = "uiGenPTSecondary"
        Me.uiGenPTSecondary.SpecialAltDisplayUnit = Nothing
        Me.uiGenPTSecondary.SpecialDisplayUnit = Nothing
        Me.uiGenPTSecondary.Unit = Nothing
        Me.uiGenPTSecondary.UnitFormat = Nothing
        Me.uiGenPTSecondary.UseSpecialDisplayUnit = False
        '
        'uiBus1PTPrimary
        '
        Me.uiBus1PTPrimary.AllowUpDownArrows = True
        Me.uiBus1PTPrimary.Description = ""
        Me.uiBus1PTPrimary.DeviceData = Nothing
        Me.uiBus1PTPrimary.DeviceFormat = Nothing
        Me.uiBus1PTPrimary.DeviceNumIncrement = Nothing
        Me.uiBus1PTPrimary.DeviceNumMax = Nothing
        Me.uiBus1PTPrimary.DeviceNumMin = Nothing
        Me.uiBus1PTPrimary.DeviceNumZeroAllowed = False
        Me.uiBus1PTPrimary.HideUnit = False
        Me.uiBus1PTPrimary.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1PTPrimary.IsValidObject = False
        resources.ApplyResources(Me.uiBus1PTPrimary, "uiBus1PTPrimary")
        Me.uiBus1PTPrimary.Name = "uiBus1PTPrimary"
        Me.uiBus1PTPrimary.SpecialAltDisplayUnit = Nothing
        Me.uiBus1PTPrimary.SpecialDisplayUnit = Nothing
        Me.uiBus1PTPrimary.Unit = Nothing
        Me.uiBus1PTPrimary.UnitFormat = Nothing
        Me.uiBus1PTPrimary.UseSpecialDisplayUnit = False
        '
        'uiBus1PTSecondary
        '
        Me.uiBus1PTSecondary.AllowUpDownArrows = True
        Me.uiBus1PTSecondary.Description = ""
        Me.uiBus1PTSecondary.DeviceData = Nothing
        Me.uiBus1PTSecondary.DeviceFormat = Nothing
        Me.uiBus1PTSecondary.DeviceNumIncrement = Nothing
        Me.uiBus1PTSecondary.DeviceNumMax = Nothing
        Me.uiBus1PTSecondary.DeviceNumMin = Nothing
        Me.uiBus1PTSecondary.DeviceNumZeroAllowed = False
        Me.uiBus1PTSecondary.HideUnit = False
        Me.uiBus1PTSecondary.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1PTSecondary.IsValidObject = False
        resources.ApplyResources(Me.uiBus1PTSecondary, "uiBus1PTSecondary")
        Me.uiBus1PTSecondary.Name = "uiBus1PTSecondary"
        Me.uiBus1PTSecondary.SpecialAltDisplayUnit = Nothing
        Me.uiBus1PTSecondary.SpecialDisplayUnit = Nothing
        Me.uiBus1PTSecondary.Unit = Nothing
        Me.uiBus1PTSecondary.UnitFormat = Nothing
        Me.uiBus1PTSecondary.UseSpecialDisplayUnit = False
        '
        'uiBus2PTPrimary
        '
        Me.uiBus2PTPrimary.AllowUpDownArrows = True
        Me.uiBus2PTPrimary.Description = ""
        Me.uiBus2PTPrimary.DeviceData = Nothing
        Me.uiBus2PTPrimary.DeviceFormat = Nothing
        Me.uiBus2PTPrimary.DeviceNumIncrement = Nothing
        Me.uiBus2PTPrimary.DeviceNumMax = Nothing
        Me.uiBus2PTPrimary.DeviceNumMin = Nothing
        Me.uiBus2PTPrimary.DeviceNumZeroAllowed = False
        Me.uiBus2PTPrimary.HideUnit = False
        Me.uiBus2PTPrimary.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2PTPrimary.IsValidObject = False
        resources.ApplyResources(Me.uiBus2PTPrimary, "uiBus2PTPrimary")
        Me.uiBus2PTPrimary.Name = "uiBus2PTPrimary"
        Me.uiBus2PTPrimary.SpecialAltDisplayUnit = Nothing
        Me.uiBus2PTPrimary.SpecialDisplayUnit = Nothing
        Me.uiBus2PTPrimary.Unit = Nothing
        Me.uiBus2PTPrimary.UnitFormat = Nothing
        Me.uiBus2PTPrimary.UseSpecialDisplayUnit = False
        '
        'uiBus2PTSecondary
        '
        Me.uiBus2PTSecondary.AllowUpDownArrows = True
        Me.uiBus2PTSecondary.Description = ""
        Me.uiBus2PTSecondary.DeviceData = Nothing
        Me.uiBus2PTSecondary.DeviceFormat = Nothing
        Me.uiBus2PTSecondary.DeviceNumIncrement = Nothing
        Me.uiBus2PTSecondary.DeviceNumMax = Nothing
        Me.uiBus2PTSecondary.DeviceNumMin = Nothing
        Me.uiBus2PTSecondary.DeviceNumZeroAllowed = False
        Me.uiBus2PTSecondary.HideUnit = False
        Me.uiBus2PTSecondary.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2PTSecondary.IsValidObject = False
        resources.ApplyResources(Me.uiBus2PTSecondary, "uiBus2PTSecondary")
        Me.uiBus2PTSecondary.Name = "uiBus2PTSecondary"
        Me.uiBus2PTSecondary.SpecialAltDisplayUnit = Nothing
        Me.uiBus2PTSecondary.SpecialDisplayUnit = Nothing
        Me.uiBus2PTSecondary.Unit = Nothing
        Me.uiBus2PTSecondary.UnitFormat = Nothing
        Me.uiBus2PTSecondary.UseSpecialDisplayUnit = False
        '
        'BaslerResizingLabel7
        '
        resources.ApplyResources(Me.BaslerResizingLabel7, "BaslerResizingLabel7")
        Me.BaslerResizingLabel7.Name = "BaslerResizingLabel7"
        '
        'uiGenCTPrimary
        '
        Me.uiGenCTPrimary.AllowUpDownArrows = True
        Me.uiGenCTPrimary.Description = ""
        Me.uiGenCTPrimary.DeviceData = Nothing
        Me.uiGenCTPrimary.DeviceFormat = Nothing
        Me.uiGenCTPrimary.DeviceNumIncrement = Nothing
        Me.uiGenCTPrimary.DeviceNumMax = Nothing
        Me.uiGenCTPrimary.DeviceNumMin = Nothing
        Me.uiGenCTPrimary.DeviceNumZeroAllowed = False
        Me.uiGenCTPrimary.HideUnit = False
        Me.uiGenCTPrimary.IgnoreDeviceAndSettingsRead = False
        Me.uiGenCTPrimary.IsValidObject = False
        resources.ApplyResources(Me.uiGenCTPrimary, "uiGenCTPrimary")
        Me.uiGenCTPrimary.Name = "uiGenCTPrimary"
        Me.uiGenCTPrimary.SpecialAltDisplayUnit = Nothing
        Me.uiGenCTPrimary.SpecialDisplayUnit = Nothing
        Me.uiGenCTPrimary.Unit = Nothing
        Me.uiGenCTPrimary.UnitFormat = Nothing
        Me.uiGenCTPrimary.UseSpecialDisplayUnit = False
        '
        'uiBus1CTPrimary
        '
        Me.uiBus1CTPrimary.AllowUpDownArrows = True
        Me.uiBus1CTPrimary.Description = ""
        Me.uiBus1CTPrimary.DeviceData = Nothing
        Me.uiBus1CTPrimary.DeviceFormat = Nothing
        Me.uiBus1CTPrimary.DeviceNumIncrement = Nothing
        Me.uiBus1CTPrimary.DeviceNumMax = Nothing
        Me.uiBus1CTPrimary.DeviceNumMin = Nothing
        Me.uiBus1CTPrimary.DeviceNumZeroAllowed = False
        Me.uiBus1CTPrimary.HideUnit = False
        Me.uiBus1CTPrimary.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1CTPrimary.IsValidObject = False
        resources.ApplyResources(Me.uiBus1CTPrimary, "uiBus1CTPrimary")
        Me.uiBus1CTPrimary.Name = "uiBus1CTPrimary"
        Me.uiBus1CTPrimary.SpecialAltDisplayUnit = Nothing
        Me.uiBus1CTPrimary.SpecialDisplayUnit = Nothing
        Me.uiBus1CTPrimary.Unit = Nothing
        Me.uiBus1CTPrimary.UnitFormat = Nothing
        Me.uiBus1CTPrimary.UseSpecialDisplayUnit = False
        '
        'uiBus2CTPrimary
        '
        Me.uiBus2CTPrimary.AllowUpDownArrows = True
        Me.uiBus2CTPrimary.Description = ""
        Me.uiBus2CTPrimary.DeviceData = Nothing
        Me.uiBus2CTPrimary.DeviceFormat = Nothing
        Me.uiBus2CTPrimary.DeviceNumIncrement = Nothing
        Me.uiBus2CTPrimary.DeviceNumMax = Nothing
        Me.uiBus2CTPrimary.DeviceNumMin = Nothing
        Me.uiBus2CTPrimary.DeviceNumZeroAllowed = False
        Me.uiBus2CTPrimary.HideUnit = False
        Me.uiBus2CTPrimary.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2CTPrimary.IsValidObject = False
        resources.ApplyResources(Me.uiBus2CTPrimary, "uiBus2CTPrimary")
        Me.uiBus2CTPrimary.Name = "uiBus2CTPrimary"
        Me.uiBus2CTPrimary.SpecialAltDisplayUnit = Nothing
        Me.uiBus2CTPrimary.SpecialDisplayUnit = Nothing
        Me.uiBus2CTPrimary.Unit = Nothing
        Me.uiBus2CTPrimary.UnitFormat = Nothing
        Me.uiBus2CTPrimary.UseSpecialDisplayUnit = False
        '
        'BaslerResizingLabel8
        '
        resources.ApplyResources(Me.BaslerResizingLabel8, "BaslerResizingLabel8")
        Me.BaslerResizingLabel8.Name = "BaslerResizingLabel8"
        '
        'BaslerResizingLabel9
        '
        resources.ApplyResources(Me.BaslerResizingLabel9, "BaslerResizingLabel9")
        Me.BaslerResizingLabel9.Name = "BaslerResizingLabel9"
        '
        'BaslerResizingLabel10
        '
        resources.ApplyResources(Me.BaslerResizingLabel10, "BaslerResizingLabel10")
        Me.BaslerResizingLabel10.Name = "BaslerResizingLabel10"
        '
        'BaslerResizingLabel11
        '
        resources.ApplyResources(Me.BaslerResizingLabel11, "BaslerResizingLabel11")
        Me.BaslerResizingLabel11.Name = "BaslerResizingLabel11"
        '
        'BaslerResizingLabel12
        '
        resources.ApplyResources(Me.BaslerResizingLabel12, "BaslerResizingLabel12")
        Me.BaslerResizingLabel12.Name = "BaslerResizingLabel12"
        '
        'BaslerResizingLabel13
        '
        resources.ApplyResources(Me.BaslerResizingLabel13, "BaslerResizingLabel13")
        Me.BaslerResizingLabel13.Name = "BaslerResizingLabel13"
        '
        'BaslerResizingLabel14
        '
        resources.ApplyResources(Me.BaslerResizingLabel14, "BaslerResizingLabel14")
        Me.BaslerResizingLabel14.Name = "BaslerResizingLabel14"
        '
        'BaslerResizingLabel16
        '
        resources.ApplyResources(Me.BaslerResizingLabel16, "BaslerResizingLabel16")
        Me.BaslerResizingLabel16.Name = "BaslerResizingLabel16"
        '
        'BaslerResizingLabel17
        '
        resources.ApplyResources(Me.BaslerResizingLabel17, "BaslerResizingLabel17")
        Me.BaslerResizingLabel17.Name = "BaslerResizingLabel17"
        '
        'BaslerResizingLabel18
        '
        resources.ApplyResources(Me.BaslerResizingLabel18, "BaslerResizingLabel18")
        Me.BaslerResizingLabel18.Name = "BaslerResizingLabel18"
        '
        'uiGenRatedVolts
        '
        Me.uiGenRatedVolts.AllowUpDownArrows = True
        Me.uiGenRatedVolts.Description = ""
        Me.uiGenRatedVolts.DeviceData = Nothing
        Me.uiGenRatedVolts.DeviceFormat = Nothing
        Me.uiGenRatedVolts.DeviceNumIncrement = Nothing
        Me.uiGenRatedVolts.DeviceNumMax = Nothing
        Me.uiGenRatedVolts.DeviceNumMin = Nothing
        Me.uiGenRatedVolts.DeviceNumZeroAllowed = False
        Me.uiGenRatedVolts.HideUnit = False
        Me.uiGenRatedVolts.IgnoreDeviceAndSettingsRead = False
        Me.uiGenRatedVolts.IsValidObject = False
        resources.ApplyResources(Me.uiGenRatedVolts, "uiGenRatedVolts")
        Me.uiGenRatedVolts.Name = "uiGenRatedVolts"
        Me.uiGenRatedVolts.SpecialAltDisplayUnit = Nothing
        Me.uiGenRatedVolts.SpecialDisplayUnit = Nothing
        Me.uiGenRatedVolts.Unit = Nothing
        Me.uiGenRatedVolts.UnitFormat = Nothing
        Me.uiGenRatedVolts.UseSpecialDisplayUnit = False
        '
        'uiBus1RatedVolts
        '
        Me.uiBus1RatedVolts.AllowUpDownArrows = True
        Me.uiBus1RatedVolts.Description = ""
        Me.uiBus1RatedVolts.DeviceData = Nothing
        Me.uiBus1RatedVolts.DeviceFormat = Nothing
        Me.uiBus1RatedVolts.DeviceNumIncrement = Nothing
        Me.uiBus1RatedVolts.DeviceNumMax = Nothing
        Me.uiBus1RatedVolts.DeviceNumMin = Nothing
        Me.uiBus1RatedVolts.DeviceNumZeroAllowed = False
        Me.uiBus1RatedVolts.HideUnit = False
        Me.uiBus1RatedVolts.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1RatedVolts.IsValidObject = False
        resources.ApplyResources(Me.uiBus1RatedVolts, "uiBus1RatedVolts")
        Me.uiBus1RatedVolts.Name = "uiBus1RatedVolts"
        Me.uiBus1RatedVolts.SpecialAltDisplayUnit = Nothing
        Me.uiBus1RatedVolts.SpecialDisplayUnit = Nothing
        Me.uiBus1RatedVolts.Unit = Nothing
        Me.uiBus1RatedVolts.UnitFormat = Nothing
        Me.uiBus1RatedVolts.UseSpecialDisplayUnit = False
        '
        'uiBus2RatedVolts
        '
        Me.uiBus2RatedVolts.AllowUpDownArrows = True
        Me.uiBus2RatedVolts.Description = ""
        Me.uiBus2RatedVolts.DeviceData = Nothing
        Me.uiBus2RatedVolts.DeviceFormat = Nothing
        Me.uiBus2RatedVolts.DeviceNumIncrement = Nothing
        Me.uiBus2RatedVolts.DeviceNumMax = Nothing
        Me.uiBus2RatedVolts.DeviceNumMin = Nothing
        Me.uiBus2RatedVolts.DeviceNumZeroAllowed = False
        Me.uiBus2RatedVolts.HideUnit = False
        Me.uiBus2RatedVolts.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2RatedVolts.IsValidObject = False
        resources.ApplyResources(Me.uiBus2RatedVolts, "uiBus2RatedVolts")
        Me.uiBus2RatedVolts.Name = "uiBus2RatedVolts"
        Me.uiBus2RatedVolts.SpecialAltDisplayUnit = Nothing
        Me.uiBus2RatedVolts.SpecialDisplayUnit = Nothing
        Me.uiBus2RatedVolts.Unit = Nothing
        Me.uiBus2RatedVolts.UnitFormat = Nothing
        Me.uiBus2RatedVolts.UseSpecialDisplayUnit = False
        '
        'uiGenRatedSecondaryVolts
        '
        Me.uiGenRatedSecondaryVolts.Description = ""
        Me.uiGenRatedSecondaryVolts.DeviceData = Nothing
        Me.uiGenRatedSecondaryVolts.DeviceFormat = Nothing
        Me.uiGenRatedSecondaryVolts.DeviceNumIncrement = Nothing
        Me.uiGenRatedSecondaryVolts.DeviceNumMax = Nothing
        Me.uiGenRatedSecondaryVolts.DeviceNumMin = Nothing
        Me.uiGenRatedSecondaryVolts.DeviceNumZeroAllowed = False
        Me.uiGenRatedSecondaryVolts.HideUnit = False
        Me.uiGenRatedSecondaryVolts.IgnoreDeviceAndSettingsRead = False
        Me.uiGenRatedSecondaryVolts.IsValidObject = False
        resources.ApplyResources(Me.uiGenRatedSecondaryVolts, "uiGenRatedSecondaryVolts")
        Me.uiGenRatedSecondaryVolts.Name = "uiGenRatedSecondaryVolts"
        Me.uiGenRatedSecondaryVolts.ReadOnly = True
        Me.uiGenRatedSecondaryVolts.SpecialAltDisplayUnit = Nothing
        Me.uiGenRatedSecondaryVolts.SpecialDisplayUnit = Nothing
        Me.uiGenRatedSecondaryVolts.Unit = Nothing
        Me.uiGenRatedSecondaryVolts.UnitFormat = Nothing
        Me.uiGenRatedSecondaryVolts.UseSpecialDisplayUnit = False
        '
        'uiBus1RatedSecondaryVolts
        '
        Me.uiBus1RatedSecondaryVolts.Description = ""
        Me.uiBus1RatedSecondaryVolts.DeviceData = Nothing
        Me.uiBus1RatedSecondaryVolts.DeviceFormat = Nothing
        Me.uiBus1RatedSecondaryVolts.DeviceNumIncrement = Nothing
        Me.uiBus1RatedSecondaryVolts.DeviceNumMax = Nothing
        Me.uiBus1RatedSecondaryVolts.DeviceNumMin = Nothing
        Me.uiBus1RatedSecondaryVolts.DeviceNumZeroAllowed = False
        Me.uiBus1RatedSecondaryVolts.HideUnit = False
        Me.uiBus1RatedSecondaryVolts.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1RatedSecondaryVolts.IsValidObject = False
        resources.ApplyResources(Me.uiBus1RatedSecondaryVolts, "uiBus1RatedSecondaryVolts")
        Me.uiBus1RatedSecondaryVolts.Name = "uiBus1RatedSecondaryVolts"
        Me.uiBus1RatedSecondaryVolts.ReadOnly = True
        Me.uiBus1RatedSecondaryVolts.SpecialAltDisplayUnit = Nothing
        Me.uiBus1RatedSecondaryVolts.SpecialDisplayUnit = Nothing
        Me.uiBus1RatedSecondaryVolts.Unit = Nothing
        Me.uiBus1RatedSecondaryVolts.UnitFormat = Nothing
        Me.uiBus1RatedSecondaryVolts.UseSpecialDisplayUnit = False
        '
        'uiBus2RatedSecondaryVolts
        '
        Me.uiBus2RatedSecondaryVolts.Description = ""
        Me.uiBus2RatedSecondaryVolts.DeviceData = Nothing
        Me.uiBus2RatedSecondaryVolts.DeviceFormat = Nothing
        Me.uiBus2RatedSecondaryVolts.DeviceNumIncrement = Nothing
        Me.uiBus2RatedSecondaryVolts.DeviceNumMax = Nothing
        Me.uiBus2RatedSecondaryVolts.DeviceNumMin = Nothing
        Me.uiBus2RatedSecondaryVolts.DeviceNumZeroAllowed = False
        Me.uiBus2RatedSecondaryVolts.HideUnit = False
        Me.uiBus2RatedSecondaryVolts.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2RatedSecondaryVolts.IsValidObject = False
        resources.ApplyResources(Me.uiBus2RatedSecondaryVolts, "uiBus2RatedSecondaryVolts")
        Me.uiBus2RatedSecondaryVolts.Name = "uiBus2RatedSecondaryVolts"
        Me.uiBus2RatedSecondaryVolts.ReadOnly = True
        Me.uiBus2RatedSecondaryVolts.SpecialAltDisplayUnit = Nothing
        Me.uiBus2RatedSecondaryVolts.SpecialDisplayUnit = Nothing
        Me.uiBus2RatedSecondaryVolts.Unit = Nothing
        Me.uiBus2RatedSecondaryVolts.UnitFormat = Nothing
        Me.uiBus2RatedSecondaryVolts.UseSpecialDisplayUnit = False
        '
        'uiBus2PrimaryAmps
        '
        Me.uiBus2PrimaryAmps.Description = ""
        Me.uiBus2PrimaryAmps.DeviceData = Nothing
        Me.uiBus2PrimaryAmps.DeviceFormat = Nothing
        Me.uiBus2PrimaryAmps.DeviceNumIncrement = Nothing
        Me.uiBus2PrimaryAmps.DeviceNumMax = Nothing
        Me.uiBus2PrimaryAmps.DeviceNumMin = Nothing
        Me.uiBus2PrimaryAmps.DeviceNumZeroAllowed = False
        Me.uiBus2PrimaryAmps.HideUnit = False
        Me.uiBus2PrimaryAmps.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2PrimaryAmps.IsValidObject = False
        resources.ApplyResources(Me.uiBus2PrimaryAmps, "uiBus2PrimaryAmps")
        Me.uiBus2PrimaryAmps.Name = "uiBus2PrimaryAmps"
        Me.uiBus2PrimaryAmps.ReadOnly = True
        Me.uiBus2PrimaryAmps.SpecialAltDisplayUnit = Nothing
        Me.uiBus2PrimaryAmps.SpecialDisplayUnit = Nothing
        Me.uiBus2PrimaryAmps.Unit = Nothing
        Me.uiBus2PrimaryAmps.UnitFormat = Nothing
        Me.uiBus2PrimaryAmps.UseSpecialDisplayUnit = False
        '
        'uiBus1PrimaryAmps
        '
        Me.uiBus1PrimaryAmps.Description = ""
        Me.uiBus1PrimaryAmps.DeviceData = Nothing
        Me.uiBus1PrimaryAmps.DeviceFormat = Nothing
        Me.uiBus1PrimaryAmps.DeviceNumIncrement = Nothing
        Me.uiBus1PrimaryAmps.DeviceNumMax = Nothing
        Me.uiBus1PrimaryAmps.DeviceNumMin = Nothing
        Me.uiBus1PrimaryAmps.DeviceNumZeroAllowed = False
        Me.uiBus1PrimaryAmps.HideUnit = False
        Me.uiBus1PrimaryAmps.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1PrimaryAmps.IsValidObject = False
        resources.ApplyResources(Me.uiBus1PrimaryAmps, "uiBus1PrimaryAmps")
        Me.uiBus1PrimaryAmps.Name = "uiBus1PrimaryAmps"
        Me.uiBus1PrimaryAmps.ReadOnly = True
        Me.uiBus1PrimaryAmps.SpecialAltDisplayUnit = Nothing
        Me.uiBus1PrimaryAmps.SpecialDisplayUnit = Nothing
        Me.uiBus1PrimaryAmps.Unit = Nothing
        Me.uiBus1PrimaryAmps.UnitFormat = Nothing
        Me.uiBus1PrimaryAmps.UseSpecialDisplayUnit = False
        '
        'uiGenPrimaryAmps
        '
        Me.uiGenPrimaryAmps.Description = ""
        Me.uiGenPrimaryAmps.DeviceData = Nothing
        Me.uiGenPrimaryAmps.DeviceFormat = Nothing
        Me.uiGenPrimaryAmps.DeviceNumIncrement = Nothing
        Me.uiGenPrimaryAmps.DeviceNumMax = Nothing
        Me.uiGenPrimaryAmps.DeviceNumMin = Nothing
        Me.uiGenPrimaryAmps.DeviceNumZeroAllowed = False
        Me.uiGenPrimaryAmps.HideUnit = False
        Me.uiGenPrimaryAmps.IgnoreDeviceAndSettingsRead = False
        Me.uiGenPrimaryAmps.IsValidObject = False
        resources.ApplyResources(Me.uiGenPrimaryAmps, "uiGenPrimaryAmps")
        Me.uiGenPrimaryAmps.Name = "uiGenPrimaryAmps"
        Me.uiGenPrimaryAmps.ReadOnly = True
        Me.uiGenPrimaryAmps.SpecialAltDisplayUnit = Nothing
        Me.uiGenPrimaryAmps.SpecialDisplayUnit = Nothing
        Me.uiGenPrimaryAmps.Unit = Nothing
        Me.uiGenPrimaryAmps.UnitFormat = Nothing
        Me.uiGenPrimaryAmps.UseSpecialDisplayUnit = False
        '
        'uiGenSecondaryAmps
        '
        Me.uiGenSecondaryAmps.Description = ""
        Me.uiGenSecondaryAmps.DeviceData = Nothing
        Me.uiGenSecondaryAmps.DeviceFormat = Nothing
        Me.uiGenSecondaryAmps.DeviceNumIncrement = Nothing
        Me.uiGenSecondaryAmps.DeviceNumMax = Nothing
        Me.uiGenSecondaryAmps.DeviceNumMin = Nothing
        Me.uiGenSecondaryAmps.DeviceNumZeroAllowed = False
        Me.uiGenSecondaryAmps.HideUnit = False
        Me.uiGenSecondaryAmps.IgnoreDeviceAndSettingsRead = False
        Me.uiGenSecondaryAmps.IsValidObject = False
        resources.ApplyResources(Me.uiGenSecondaryAmps, "uiGenSecondaryAmps")
        Me.uiGenSecondaryAmps.Name = "uiGenSecondaryAmps"
        Me.uiGenSecondaryAmps.ReadOnly = True
        Me.uiGenSecondaryAmps.SpecialAltDisplayUnit = Nothing
        Me.uiGenSecondaryAmps.SpecialDisplayUnit = Nothing
        Me.uiGenSecondaryAmps.Unit = Nothing
        Me.uiGenSecondaryAmps.UnitFormat = Nothing
        Me.uiGenSecondaryAmps.UseSpecialDisplayUnit = False
        '
        'uiBus1SecondaryAmps
        '
        Me.uiBus1SecondaryAmps.Description = ""
        Me.uiBus1SecondaryAmps.DeviceData = Nothing
        Me.uiBus1SecondaryAmps.DeviceFormat = Nothing
        Me.uiBus1SecondaryAmps.DeviceNumIncrement = Nothing
        Me.uiBus1SecondaryAmps.DeviceNumMax = Nothing
        Me.uiBus1SecondaryAmps.DeviceNumMin = Nothing
        Me.uiBus1SecondaryAmps.DeviceNumZeroAllowed = False
        Me.uiBus1SecondaryAmps.HideUnit = False
        Me.uiBus1SecondaryAmps.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1SecondaryAmps.IsValidObject = False
        resources.ApplyResources(Me.uiBus1SecondaryAmps, "uiBus1SecondaryAmps")
        Me.uiBus1SecondaryAmps.Name = "uiBus1SecondaryAmps"
        Me.uiBus1SecondaryAmps.ReadOnly = True
        Me.uiBus1SecondaryAmps.SpecialAltDisplayUnit = Nothing
        Me.uiBus1SecondaryAmps.SpecialDisplayUnit = Nothing
        Me.uiBus1SecondaryAmps.Unit = Nothing
        Me.uiBus1SecondaryAmps.UnitFormat = Nothing
        Me.uiBus1SecondaryAmps.UseSpecialDisplayUnit = False
        '
        'uiBus2SecondaryAmps
        '
        Me.uiBus2SecondaryAmps.Description = ""
        Me.uiBus2SecondaryAmps.DeviceData = Nothing
        Me.uiBus2SecondaryAmps.DeviceFormat = Nothing
        Me.uiBus2SecondaryAmps.DeviceNumIncrement = Nothing
        Me.uiBus2SecondaryAmps.DeviceNumMax = Nothing
        Me.uiBus2SecondaryAmps.DeviceNumMin = Nothing
        Me.uiBus2SecondaryAmps.DeviceNumZeroAllowed = False
        Me.uiBus2SecondaryAmps.HideUnit = False
        Me.uiBus2SecondaryAmps.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2SecondaryAmps.IsValidObject = False
        resources.ApplyResources(Me.uiBus2SecondaryAmps, "uiBus2SecondaryAmps")
        Me.uiBus2SecondaryAmps.Name = "uiBus2SecondaryAmps"
        Me.uiBus2SecondaryAmps.ReadOnly = True
        Me.uiBus2SecondaryAmps.SpecialAltDisplayUnit = Nothing
        Me.uiBus2SecondaryAmps.SpecialDisplayUnit = Nothing
        Me.uiBus2SecondaryAmps.Unit = Nothing
        Me.uiBus2SecondaryAmps.UnitFormat = Nothing
        Me.uiBus2SecondaryAmps.UseSpecialDisplayUnit = False
        '
        'uiBus2PF
        '
        Me.uiBus2PF.AllowUpDownArrows = True
        Me.uiBus2PF.Description = ""
        Me.uiBus2PF.DeviceData = Nothing
        Me.uiBus2PF.DeviceFormat = Nothing
        Me.uiBus2PF.DeviceNumIncrement = Nothing
        Me.uiBus2PF.DeviceNumMax = Nothing
        Me.uiBus2PF.DeviceNumMin = Nothing
        Me.uiBus2PF.DeviceNumZeroAllowed = False
        Me.uiBus2PF.HideUnit = False
        Me.uiBus2PF.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2PF.IsValidObject = False
        resources.ApplyResources(Me.uiBus2PF, "uiBus2PF")
        Me.uiBus2PF.Name = "uiBus2PF"
        Me.uiBus2PF.SpecialAltDisplayUnit = Nothing
        Me.uiBus2PF.SpecialDisplayUnit = Nothing
        Me.uiBus2PF.Unit = Nothing
        Me.uiBus2PF.UnitFormat = Nothing
        Me.uiBus2PF.UseSpecialDisplayUnit = False
        '
        'uiBus1PF
        '
        Me.uiBus1PF.AllowUpDownArrows = True
        Me.uiBus1PF.Description = ""
        Me.uiBus1PF.DeviceData = Nothing
        Me.uiBus1PF.DeviceFormat = Nothing
        Me.uiBus1PF.DeviceNumIncrement = Nothing
        Me.uiBus1PF.DeviceNumMax = Nothing
        Me.uiBus1PF.DeviceNumMin = Nothing
        Me.uiBus1PF.DeviceNumZeroAllowed = False
        Me.uiBus1PF.HideUnit = False
        Me.uiBus1PF.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1PF.IsValidObject = False
        resources.ApplyResources(Me.uiBus1PF, "uiBus1PF")
        Me.uiBus1PF.Name = "uiBus1PF"
        Me.uiBus1PF.SpecialAltDisplayUnit = Nothing
        Me.uiBus1PF.SpecialDisplayUnit = Nothing
        Me.uiBus1PF.Unit = Nothing
        Me.uiBus1PF.UnitFormat = Nothing
        Me.uiBus1PF.UseSpecialDisplayUnit = False
        '
        'uiGenPF
        '
        Me.uiGenPF.AllowUpDownArrows = True
        Me.uiGenPF.Description = ""
        Me.uiGenPF.DeviceData = Nothing
        Me.uiGenPF.DeviceFormat = Nothing
        Me.uiGenPF.DeviceNumIncrement = Nothing
        Me.uiGenPF.DeviceNumMax = Nothing
        Me.uiGenPF.DeviceNumMin = Nothing
        Me.uiGenPF.DeviceNumZeroAllowed = False
        Me.uiGenPF.HideUnit = False
        Me.uiGenPF.IgnoreDeviceAndSettingsRead = False
        Me.uiGenPF.IsValidObject = False
        resources.ApplyResources(Me.uiGenPF, "uiGenPF")
        Me.uiGenPF.Name = "uiGenPF"
        Me.uiGenPF.SpecialAltDisplayUnit = Nothing
        Me.uiGenPF.SpecialDisplayUnit = Nothing
        Me.uiGenPF.Unit = Nothing
        Me.uiGenPF.UnitFormat = Nothing
        Me.uiGenPF.UseSpecialDisplayUnit = False
        '
        'uiGenkW
        '
        Me.uiGenkW.AllowUpDownArrows = True
        Me.uiGenkW.Description = ""
        Me.uiGenkW.DeviceData = Nothing
        Me.uiGenkW.DeviceFormat = Nothing
        Me.uiGenkW.DeviceNumIncrement = Nothing
        Me.uiGenkW.DeviceNumMax = Nothing
        Me.uiGenkW.DeviceNumMin = Nothing
        Me.uiGenkW.DeviceNumZeroAllowed = False
        Me.uiGenkW.HideUnit = False
        Me.uiGenkW.IgnoreDeviceAndSettingsRead = False
        Me.uiGenkW.IsValidObject = False
        resources.ApplyResources(Me.uiGenkW, "uiGenkW")
        Me.uiGenkW.Name = "uiGenkW"
        Me.uiGenkW.SpecialAltDisplayUnit = Nothing
        Me.uiGenkW.SpecialDisplayUnit = Nothing
        Me.uiGenkW.Unit = Nothing
        Me.uiGenkW.UnitFormat = Nothing
        Me.uiGenkW.UseSpecialDisplayUnit = False
        '
        'uiBus1kW
        '
        Me.uiBus1kW.AllowUpDownArrows = True
        Me.uiBus1kW.Description = ""
        Me.uiBus1kW.DeviceData = Nothing
        Me.uiBus1kW.DeviceFormat = Nothing
        Me.uiBus1kW.DeviceNumIncrement = Nothing
        Me.uiBus1kW.DeviceNumMax = Nothing
        Me.uiBus1kW.DeviceNumMin = Nothing
        Me.uiBus1kW.DeviceNumZeroAllowed = False
        Me.uiBus1kW.HideUnit = False
        Me.uiBus1kW.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1kW.IsValidObject = False
        resources.ApplyResources(Me.uiBus1kW, "uiBus1kW")
        Me.uiBus1kW.Name = "uiBus1kW"
        Me.uiBus1kW.SpecialAltDisplayUnit = Nothing
        Me.uiBus1kW.SpecialDisplayUnit = Nothing
        Me.uiBus1kW.Unit = Nothing
        Me.uiBus1kW.UnitFormat = Nothing
        Me.uiBus1kW.UseSpecialDisplayUnit = False
        '
        'uiBus2kW
        '
        Me.uiBus2kW.AllowUpDownArrows = True
        Me.uiBus2kW.Description = ""
        Me.uiBus2kW.DeviceData = Nothing
        Me.uiBus2kW.DeviceFormat = Nothing
        Me.uiBus2kW.DeviceNumIncrement = Nothing
        Me.uiBus2kW.DeviceNumMax = Nothing
        Me.uiBus2kW.DeviceNumMin = Nothing
        Me.uiBus2kW.DeviceNumZeroAllowed = False
        Me.uiBus2kW.HideUnit = False
        Me.uiBus2kW.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2kW.IsValidObject = False
        resources.ApplyResources(Me.uiBus2kW, "uiBus2kW")
        Me.uiBus2kW.Name = "uiBus2kW"
        Me.uiBus2kW.SpecialAltDisplayUnit = Nothing
        Me.uiBus2kW.SpecialDisplayUnit = Nothing
        Me.uiBus2kW.Unit = Nothing
        Me.uiBus2kW.UnitFormat = Nothing
        Me.uiBus2kW.UseSpecialDisplayUnit = False
        '
        'uiBus2kVA
        '
        Me.uiBus2kVA.Description = ""
        Me.uiBus2kVA.DeviceData = Nothing
        Me.uiBus2kVA.DeviceFormat = Nothing
        Me.uiBus2kVA.DeviceNumIncrement = Nothing
        Me.uiBus2kVA.DeviceNumMax = Nothing
        Me.uiBus2kVA.DeviceNumMin = Nothing
        Me.uiBus2kVA.DeviceNumZeroAllowed = False
        Me.uiBus2kVA.HideUnit = False
        Me.uiBus2kVA.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2kVA.IsValidObject = False
        resources.ApplyResources(Me.uiBus2kVA, "uiBus2kVA")
        Me.uiBus2kVA.Name = "uiBus2kVA"
        Me.uiBus2kVA.ReadOnly = True
        Me.uiBus2kVA.SpecialAltDisplayUnit = Nothing
        Me.uiBus2kVA.SpecialDisplayUnit = Nothing
        Me.uiBus2kVA.Unit = Nothing
        Me.uiBus2kVA.UnitFormat = Nothing
        Me.uiBus2kVA.UseSpecialDisplayUnit = False
        '
        'uiBus1kVA
        '
        Me.uiBus1kVA.Description = ""
        Me.uiBus1kVA.DeviceData = Nothing
        Me.uiBus1kVA.DeviceFormat = Nothing
        Me.uiBus1kVA.DeviceNumIncrement = Nothing
        Me.uiBus1kVA.DeviceNumMax = Nothing
        Me.uiBus1kVA.DeviceNumMin = Nothing
        Me.uiBus1kVA.DeviceNumZeroAllowed = False
        Me.uiBus1kVA.HideUnit = False
        Me.uiBus1kVA.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1kVA.IsValidObject = False
        resources.ApplyResources(Me.uiBus1kVA, "uiBus1kVA")
        Me.uiBus1kVA.Name = "uiBus1kVA"
        Me.uiBus1kVA.ReadOnly = True
        Me.uiBus1kVA.SpecialAltDisplayUnit = Nothing
        Me.uiBus1kVA.SpecialDisplayUnit = Nothing
        Me.uiBus1kVA.Unit = Nothing
        Me.uiBus1kVA.UnitFormat = Nothing
        Me.uiBus1kVA.UseSpecialDisplayUnit = False
        '
        'uiGenkVA
        '
        Me.uiGenkVA.Description = ""
        Me.uiGenkVA.DeviceData = Nothing
        Me.uiGenkVA.DeviceFormat = Nothing
        Me.uiGenkVA.DeviceNumIncrement = Nothing
        Me.uiGenkVA.DeviceNumMax = Nothing
        Me.uiGenkVA.DeviceNumMin = Nothing
        Me.uiGenkVA.DeviceNumZeroAllowed = False
        Me.uiGenkVA.HideUnit = False
        Me.uiGenkVA.IgnoreDeviceAndSettingsRead = False
        Me.uiGenkVA.IsValidObject = False
        resources.ApplyResources(Me.uiGenkVA, "uiGenkVA")
        Me.uiGenkVA.Name = "uiGenkVA"
        Me.uiGenkVA.ReadOnly = True
        Me.uiGenkVA.SpecialAltDisplayUnit = Nothing
        Me.uiGenkVA.SpecialDisplayUnit = Nothing
        Me.uiGenkVA.Unit = Nothing
        Me.uiGenkVA.UnitFormat = Nothing
        Me.uiGenkVA.UseSpecialDisplayUnit = False
        '
        'uiGenSTPhase
        '
        Me.uiGenSTPhase.Description = ""
        Me.uiGenSTPhase.DisabledWhileUpdatingDevice = False
        Me.uiGenSTPhase.DisableMouseWheelScrool = True
        Me.uiGenSTPhase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiGenSTPhase, "uiGenSTPhase")
        Me.uiGenSTPhase.FormattingEnabled = True
        Me.uiGenSTPhase.Name = "uiGenSTPhase"
        Me.uiGenSTPhase.OldState = 0
        Me.uiGenSTPhase.Tag1 = Nothing
        '
        'uiGenSTVoltage
        '
        Me.uiGenSTVoltage.AutoResize = True
        Me.uiGenSTVoltage.Description = ""
        Me.uiGenSTVoltage.DisabledWhileUpdatingDevice = False
        Me.uiGenSTVoltage.DisableMouseWheelScrool = True
        Me.uiGenSTVoltage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiGenSTVoltage, "uiGenSTVoltage")
        Me.uiGenSTVoltage.FormattingEnabled = True
        Me.uiGenSTVoltage.Name = "uiGenSTVoltage"
        Me.uiGenSTVoltage.OldState = 0
        Me.uiGenSTVoltage.Tag1 = Nothing
        '
        'uiGenSTConnection
        '
        Me.uiGenSTConnection.Description = ""
        Me.uiGenSTConnection.DisabledWhileUpdatingDevice = False
        Me.uiGenSTConnection.DisableMouseWheelScrool = True
        Me.uiGenSTConnection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiGenSTConnection, "uiGenSTConnection")
        Me.uiGenSTConnection.FormattingEnabled = True
        Me.uiGenSTConnection.Name = "uiGenSTConnection"
        Me.uiGenSTConnection.OldState = 0
        Me.uiGenSTConnection.Tag1 = Nothing
        '
        'uiBus2STVoltage
        '
        Me.uiBus2STVoltage.AutoResize = True
        Me.uiBus2STVoltage.Description = ""
        Me.uiBus2STVoltage.DisabledWhileUpdatingDevice = False
        Me.uiBus2STVoltage.DisableMouseWheelScrool = True
        Me.uiBus2STVoltage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiBus2STVoltage, "uiBus2STVoltage")
        Me.uiBus2STVoltage.FormattingEnabled = True
        Me.uiBus2STVoltage.Name = "uiBus2STVoltage"
        Me.uiBus2STVoltage.OldState = 0
        Me.uiBus2STVoltage.Tag1 = Nothing
        '
        'uiBus1STVoltage
        '
        Me.uiBus1STVoltage.AutoResize = True
        Me.uiBus1STVoltage.Description = ""
        Me.uiBus1STVoltage.DisabledWhileUpdatingDevice = False
        Me.uiBus1STVoltage.DisableMouseWheelScrool = True
        Me.uiBus1STVoltage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiBus1STVoltage, "uiBus1STVoltage")
        Me.uiBus1STVoltage.FormattingEnabled = True
        Me.uiBus1STVoltage.Name = "uiBus1STVoltage"
        Me.uiBus1STVoltage.OldState = 0
        Me.uiBus1STVoltage.Tag1 = Nothing
        '
        'BaslerResizingLabel6
        '
        resources.ApplyResources(Me.BaslerResizingLabel6, "BaslerResizingLabel6")
        Me.BaslerResizingLabel6.Name = "BaslerResizingLabel6"
        '
        'uiGenCTLLScaleFactor
        '
        Me.uiGenCTLLScaleFactor.AllowUpDownArrows = True
        Me.uiGenCTLLScaleFactor.Description = ""
        Me.uiGenCTLLScaleFactor.DeviceData = Nothing
        Me.uiGenCTLLScaleFactor.DeviceFormat = Nothing
        Me.uiGenCTLLScaleFactor.DeviceNumIncrement = Nothing
        Me.uiGenCTLLScaleFactor.DeviceNumMax = Nothing
        Me.uiGenCTLLScaleFactor.DeviceNumMin = Nothing
        Me.uiGenCTLLScaleFactor.DeviceNumZeroAllowed = False
        Me.uiGenCTLLScaleFactor.HideUnit = False
        Me.uiGenCTLLScaleFactor.IgnoreDeviceAndSettingsRead = False
        Me.uiGenCTLLScaleFactor.IsValidObject = False
        resources.ApplyResources(Me.uiGenCTLLScaleFactor, "uiGenCTLLScaleFactor")
        Me.uiGenCTLLScaleFactor.Name = "uiGenCTLLScaleFactor"
        Me.uiGenCTLLScaleFactor.SpecialAltDisplayUnit = Nothing
        Me.uiGenCTLLScaleFactor.SpecialDisplayUnit = Nothing
        Me.uiGenCTLLScaleFactor.Unit = Nothing
        Me.uiGenCTLLScaleFactor.UnitFormat = Nothing
        Me.uiGenCTLLScaleFactor.UseSpecialDisplayUnit = False
        '
        'BaslerResizingLabel1
        '
        resources.ApplyResources(Me.BaslerResizingLabel1, "BaslerResizingLabel1")
        Me.BaslerResizingLabel1.Name = "BaslerResizingLabel1"
        '
        'uiGenSecondaryGroundAmps
        '
        Me.uiGenSecondaryGroundAmps.Description = ""
        Me.uiGenSecondaryGroundAmps.DeviceData = Nothing
        Me.uiGenSecondaryGroundAmps.DeviceFormat = Nothing
        Me.uiGenSecondaryGroundAmps.DeviceNumIncrement = Nothing
        Me.uiGenSecondaryGroundAmps.DeviceNumMax = Nothing
        Me.uiGenSecondaryGroundAmps.DeviceNumMin = Nothing
        Me.uiGenSecondaryGroundAmps.DeviceNumZeroAllowed = False
        Me.uiGenSecondaryGroundAmps.HideUnit = False
        Me.uiGenSecondaryGroundAmps.IgnoreDeviceAndSettingsRead = False
        Me.uiGenSecondaryGroundAmps.IsValidObject = False
        resources.ApplyResources(Me.uiGenSecondaryGroundAmps, "uiGenSecondaryGroundAmps")
        Me.uiGenSecondaryGroundAmps.Name = "uiGenSecondaryGroundAmps"
        Me.uiGenSecondaryGroundAmps.ReadOnly = True
        Me.uiGenSecondaryGroundAmps.SpecialAltDisplayUnit = Nothing
        Me.uiGenSecondaryGroundAmps.SpecialDisplayUnit = Nothing
        Me.uiGenSecondaryGroundAmps.Unit = Nothing
        Me.uiGenSecondaryGroundAmps.UnitFormat = Nothing
        Me.uiGenSecondaryGroundAmps.UseSpecialDisplayUnit = False
        '
        'uiBus1SecondaryGroundAmps
        '
        Me.uiBus1SecondaryGroundAmps.Description = ""
        Me.uiBus1SecondaryGroundAmps.DeviceData = Nothing
        Me.uiBus1SecondaryGroundAmps.DeviceFormat = Nothing
        Me.uiBus1SecondaryGroundAmps.DeviceNumIncrement = Nothing
        Me.uiBus1SecondaryGroundAmps.DeviceNumMax = Nothing
        Me.uiBus1SecondaryGroundAmps.DeviceNumMin = Nothing
        Me.uiBus1SecondaryGroundAmps.DeviceNumZeroAllowed = False
        Me.uiBus1SecondaryGroundAmps.HideUnit = False
        Me.uiBus1SecondaryGroundAmps.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1SecondaryGroundAmps.IsValidObject = False
        resources.ApplyResources(Me.uiBus1SecondaryGroundAmps, "uiBus1SecondaryGroundAmps")
        Me.uiBus1SecondaryGroundAmps.Name = "uiBus1SecondaryGroundAmps"
        Me.uiBus1SecondaryGroundAmps.ReadOnly = True
        Me.uiBus1SecondaryGroundAmps.SpecialAltDisplayUnit = Nothing
        Me.uiBus1SecondaryGroundAmps.SpecialDisplayUnit = Nothing
        Me.uiBus1SecondaryGroundAmps.Unit = Nothing
        Me.uiBus1SecondaryGroundAmps.UnitFormat = Nothing
        Me.uiBus1SecondaryGroundAmps.UseSpecialDisplayUnit = False
        '
        'uiBus2SecondaryGroundAmps
        '
        Me.uiBus2SecondaryGroundAmps.Description = ""
        Me.uiBus2SecondaryGroundAmps.DeviceData = Nothing
        Me.uiBus2SecondaryGroundAmps.DeviceFormat = Nothing
        Me.uiBus2SecondaryGroundAmps.DeviceNumIncrement = Nothing
        Me.uiBus2SecondaryGroundAmps.DeviceNumMax = Nothing
        Me.uiBus2SecondaryGroundAmps.DeviceNumMin = Nothing
        Me.uiBus2SecondaryGroundAmps.DeviceNumZeroAllowed = False
        Me.uiBus2SecondaryGroundAmps.HideUnit = False
        Me.uiBus2SecondaryGroundAmps.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2SecondaryGroundAmps.IsValidObject = False
        resources.ApplyResources(Me.uiBus2SecondaryGroundAmps, "uiBus2SecondaryGroundAmps")
        Me.uiBus2SecondaryGroundAmps.Name = "uiBus2SecondaryGroundAmps"
        Me.uiBus2SecondaryGroundAmps.ReadOnly = True
        Me.uiBus2SecondaryGroundAmps.SpecialAltDisplayUnit = Nothing
        Me.uiBus2SecondaryGroundAmps.SpecialDisplayUnit = Nothing
        Me.uiBus2SecondaryGroundAmps.Unit = Nothing
        Me.uiBus2SecondaryGroundAmps.UnitFormat = Nothing
        Me.uiBus2SecondaryGroundAmps.UseSpecialDisplayUnit = False
        '
        'BaslerResizingLabel15
        '
        resources.ApplyResources(Me.BaslerResizingLabel15, "BaslerResizingLabel15")
        Me.BaslerResizingLabel15.Name = "BaslerResizingLabel15"
        '
        'BaslerResizingLabel2
        '
        resources.ApplyResources(Me.BaslerResizingLabel2, "BaslerResizingLabel2")
        Me.BaslerResizingLabel2.Name = "BaslerResizingLabel2"
        '
        'uiGenkvar
        '
        Me.uiGenkvar.Description = ""
        Me.uiGenkvar.DeviceData = Nothing
        Me.uiGenkvar.DeviceFormat = Nothing
        Me.uiGenkvar.DeviceNumIncrement = Nothing
        Me.uiGenkvar.DeviceNumMax = Nothing
        Me.uiGenkvar.DeviceNumMin = Nothing
        Me.uiGenkvar.DeviceNumZeroAllowed = False
        Me.uiGenkvar.HideUnit = False
        Me.uiGenkvar.IgnoreDeviceAndSettingsRead = False
        Me.uiGenkvar.IsValidObject = False
        resources.ApplyResources(Me.uiGenkvar, "uiGenkvar")
        Me.uiGenkvar.Name = "uiGenkvar"
        Me.uiGenkvar.ReadOnly = True
        Me.uiGenkvar.SpecialAltDisplayUnit = Nothing
        Me.uiGenkvar.SpecialDisplayUnit = Nothing
        Me.uiGenkvar.Unit = Nothing
        Me.uiGenkvar.UnitFormat = Nothing
        Me.uiGenkvar.UseSpecialDisplayUnit = False
        '
        'uiBus1kvar
        '
        Me.uiBus1kvar.Description = ""
        Me.uiBus1kvar.DeviceData = Nothing
        Me.uiBus1kvar.DeviceFormat = Nothing
        Me.uiBus1kvar.DeviceNumIncrement = Nothing
        Me.uiBus1kvar.DeviceNumMax = Nothing
        Me.uiBus1kvar.DeviceNumMin = Nothing
        Me.uiBus1kvar.DeviceNumZeroAllowed = False
        Me.uiBus1kvar.HideUnit = False
        Me.uiBus1kvar.IgnoreDeviceAndSettingsRead = False
        Me.uiBus1kvar.IsValidObject = False
        resources.ApplyResources(Me.uiBus1kvar, "uiBus1kvar")
        Me.uiBus1kvar.Name = "uiBus1kvar"
        Me.uiBus1kvar.ReadOnly = True
        Me.uiBus1kvar.SpecialAltDisplayUnit = Nothing
        Me.uiBus1kvar.SpecialDisplayUnit = Nothing
        Me.uiBus1kvar.Unit = Nothing
        Me.uiBus1kvar.UnitFormat = Nothing
        Me.uiBus1kvar.UseSpecialDisplayUnit = False
        '
        'uiBus2kvar
        '
        Me.uiBus2kvar.Description = ""
        Me.uiBus2kvar.DeviceData = Nothing
        Me.uiBus2kvar.DeviceFormat = Nothing
        Me.uiBus2kvar.DeviceNumIncrement = Nothing
        Me.uiBus2kvar.DeviceNumMax = Nothing
        Me.uiBus2kvar.DeviceNumMin = Nothing
        Me.uiBus2kvar.DeviceNumZeroAllowed = False
        Me.uiBus2kvar.HideUnit = False
        Me.uiBus2kvar.IgnoreDeviceAndSettingsRead = False
        Me.uiBus2kvar.IsValidObject = False
        resources.ApplyResources(Me.uiBus2kvar, "uiBus2kvar")
        Me.uiBus2kvar.Name = "uiBus2kvar"
        Me.uiBus2kvar.ReadOnly = True
        Me.uiBus2kvar.SpecialAltDisplayUnit = Nothing
        Me.uiBus2kvar.SpecialDisplayUnit = Nothing
        Me.uiBus2kvar.Unit = Nothing
        Me.uiBus2kvar.UnitFormat = Nothing
        Me.uiBus2kvar.UseSpecialDisplayUnit = False
        '
        'uiGenLLScaleFactor
        '
        Me.uiGenLLScaleFactor.AllowUpDownArrows = True
        Me.uiGenLLScaleFactor.Description = ""
        Me.uiGenLLScaleFactor.DeviceData = Nothing
        Me.uiGenLLScaleFactor.DeviceFormat = Nothing
        Me.uiGenLLScaleFactor.DeviceNumIncrement = Nothing
        Me.uiGenLLScaleFactor.DeviceNumMax = Nothing
        Me.uiGenLLScaleFactor.DeviceNumMin = Nothing
        Me.uiGenLLScaleFactor.DeviceNumZeroAllowed = False
        Me.uiGenLLScaleFactor.HideUnit = False
        Me.uiGenLLScaleFactor.IgnoreDeviceAndSettingsRead = False
        Me.uiGenLLScaleFactor.IsValidObject = False
        resources.ApplyResources(Me.uiGenLLScaleFactor, "uiGenLLScaleFactor")
        Me.uiGenLLScaleFactor.Name = "uiGenLLScaleFactor"
        Me.uiGenLLScaleFactor.SpecialAltDisplayUnit = Nothing
        Me.uiGenLLScaleFactor.SpecialDisplayUnit = Nothing
        Me.uiGenLLScaleFactor.Unit = Nothing
        Me.uiGenLLScaleFactor.UnitFormat = Nothing
        Me.uiGenLLScaleFactor.UseSpecialDisplayUnit = False
        '
        'BaslerTitle1
        '
        resources.ApplyResources(Me.BaslerTitle1, "BaslerTitle1")
        Me.BaslerTitle1.Name = "BaslerTitle1"
        '
        'uiButtonPanel
        '
        resources.ApplyResources(Me.uiButtonPanel, "uiButtonPanel")
        Me.uiButtonPanel.Controls.Add(Me.uiOK)
        Me.uiButtonPanel.Controls.Add(Me.uiCancel)
        Me.uiButtonPanel.Controls.Add(Me.uiClose)
        Me.uiButtonPanel.Name = "uiButtonPanel"
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Initialized = False
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        Me.uiOK.UseVisualStyleBackColor = True
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        Me.uiClose.UseVisualStyleBackColor = True
        '
        'uiCTType
        '
        Me.uiCTType.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiCTType.ComboBoxMinWidth = 100
        Me.uiCTType.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiCTType, "uiCTType")
        Me.uiCTType.DisabledWhileUpdatingDevice = False
        Me.uiCTType.Name = "uiCTType"
        Me.uiCTType.OldState = 0
        Me.uiCTType.SelectedIndex = -1
        Me.uiCTType.SelectedItem = Nothing
        Me.uiCTType.Tag1 = Nothing
        '
        'uiMainPanel
        '
        resources.ApplyResources(Me.uiMainPanel, "uiMainPanel")
        Me.uiMainPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.uiMainPanel.Controls.Add(Me.uiMainTable)
        Me.uiMainPanel.Name = "uiMainPanel"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiRpm, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCTType, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiFrequencyGroup, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBatteryVoltage, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiIGGroup, 0, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiRpm
        '
        Me.uiRpm.AllowUpDownArrows = True
        Me.uiRpm.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRpm, "uiRpm")
        Me.uiRpm.DeviceData = Nothing
        Me.uiRpm.DeviceFormat = Nothing
        Me.uiRpm.DeviceNumIncrement = Nothing
        Me.uiRpm.DeviceNumMax = Nothing
        Me.uiRpm.DeviceNumMin = Nothing
        Me.uiRpm.DeviceNumZeroAllowed = False
        Me.uiRpm.HideUnit = False
        Me.uiRpm.IgnoreDeviceAndSettingsRead = False
        Me.uiRpm.IsValidObject = False
        Me.uiRpm.Name = "uiRpm"
        Me.uiRpm.SpecialAltDisplayUnit = Nothing
        Me.uiRpm.SpecialDisplayUnit = Nothing
        Me.uiRpm.TextBoxReadOnly = False
        Me.uiRpm.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRpm.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRpm.Unit = ""
        Me.uiRpm.UnitFormat = Nothing
        Me.uiRpm.UseSpecialDisplayUnit = False
        '
        'uiFrequencyGroup
        '
        Me.uiFrequencyGroup.Controls.Add(Me.uiAlternateFrequency)
        Me.uiFrequencyGroup.Controls.Add(Me.uiRatedFrequency)
        Me.uiFrequencyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiFrequencyGroup, "uiFrequencyGroup")
        Me.uiFrequencyGroup.Name = "uiFrequencyGroup"
        Me.uiFrequencyGroup.TabStop = False
        '
        'uiAlternateFrequency
        '
        Me.uiAlternateFrequency.AllowUpDownArrows = True
        Me.uiAlternateFrequency.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiAlternateFrequency, "uiAlternateFrequency")
        Me.uiAlternateFrequency.DeviceData = Nothing
        Me.uiAlternateFrequency.DeviceFormat = Nothing
        Me.uiAlternateFrequency.DeviceNumIncrement = Nothing
        Me.uiAlternateFrequency.DeviceNumMax = Nothing
        Me.uiAlternateFrequency.DeviceNumMin = Nothing
        Me.uiAlternateFrequency.DeviceNumZeroAllowed = False
        Me.uiAlternateFrequency.HideUnit = False
        Me.uiAlternateFrequency.IgnoreDeviceAndSettingsRead = False
        Me.uiAlternateFrequency.IsValidObject = False
        Me.uiAlternateFrequency.Name = "uiAlternateFrequency"
        Me.uiAlternateFrequency.SpecialAltDisplayUnit = Nothing
        Me.uiAlternateFrequency.SpecialDisplayUnit = Nothing
        Me.uiAlternateFrequency.TextBoxReadOnly = False
        Me.uiAlternateFrequency.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiAlternateFrequency.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAlternateFrequency.Unit = ""
        Me.uiAlternateFrequency.UnitFormat = Nothing
        Me.uiAlternateFrequency.UseSpecialDisplayUnit = False
        '
        'uiRatedFrequency
        '
        Me.uiRatedFrequency.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiRatedFrequency.ComboBoxMinWidth = 100
        Me.uiRatedFrequency.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiRatedFrequency, "uiRatedFrequency")
        Me.uiRatedFrequency.DisabledWhileUpdatingDevice = False
        Me.uiRatedFrequency.Name = "uiRatedFrequency"
        Me.uiRatedFrequency.OldState = 0
        Me.uiRatedFrequency.SelectedIndex = -1
        Me.uiRatedFrequency.SelectedItem = Nothing
        Me.uiRatedFrequency.Tag1 = Nothing
        '
        'uiBatteryVoltage
        '
        Me.uiBatteryVoltage.Controls.Add(Me.uiBatteryVoltage12V)
        Me.uiBatteryVoltage.Controls.Add(Me.uiBatteryVoltage24V)
        Me.uiBatteryVoltage.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiBatteryVoltage, "uiBatteryVoltage")
        Me.uiBatteryVoltage.Name = "uiBatteryVoltage"
        Me.uiBatteryVoltage.TabStop = False
        '
        'uiBatteryVoltage12V
        '
        resources.ApplyResources(Me.uiBatteryVoltage12V, "uiBatteryVoltage12V")
        Me.uiBatteryVoltage12V.Description = "12V"
        Me.uiBatteryVoltage12V.Index = 0
        Me.uiBatteryVoltage12V.Name = "uiBatteryVoltage12V"
        Me.uiBatteryVoltage12V.TabStop = True
        Me.uiBatteryVoltage12V.UseVisualStyleBackColor = True
        '
        'uiBatteryVoltage24V
        '
        resources.ApplyResources(Me.uiBatteryVoltage24V, "uiBatteryVoltage24V")
        Me.uiBatteryVoltage24V.Description = "24V"
        Me.uiBatteryVoltage24V.Index = 1
        Me.uiBatteryVoltage24V.Name = "uiBatteryVoltage24V"
        Me.uiBatteryVoltage24V.TabStop = True
        Me.uiBatteryVoltage24V.UseVisualStyleBackColor = True
        '
        'uiIGGroup
        '
        Me.uiIGGroup.Controls.Add(Me.IGPrimary)
        resources.ApplyResources(Me.uiIGGroup, "uiIGGroup")
        Me.uiIGGroup.Name = "uiIGGroup"
        Me.uiIGGroup.TabStop = False
        '
        'IGPrimary
        '
        Me.IGPrimary.AllowUpDownArrows = True
        Me.IGPrimary.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.IGPrimary, "IGPrimary")
        Me.IGPrimary.DeviceData = Nothing
        Me.IGPrimary.DeviceFormat = Nothing
        Me.IGPrimary.DeviceNumIncrement = Nothing
        Me.IGPrimary.DeviceNumMax = Nothing
        Me.IGPrimary.DeviceNumMin = Nothing
        Me.IGPrimary.DeviceNumZeroAllowed = False
        Me.IGPrimary.HideUnit = False
        Me.IGPrimary.IgnoreDeviceAndSettingsRead = False
        Me.IGPrimary.IsValidObject = False
        Me.IGPrimary.Name = "IGPrimary"
        Me.IGPrimary.SpecialAltDisplayUnit = Nothing
        Me.IGPrimary.SpecialDisplayUnit = Nothing
        Me.IGPrimary.TextBoxReadOnly = False
        Me.IGPrimary.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.IGPrimary.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.IGPrimary.Unit = ""
        Me.IGPrimary.UnitFormat = Nothing
        Me.IGPrimary.UseSpecialDisplayUnit = False
        '
        'RatedDataEditorView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.uiCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiMainPanel)
        Me.Controls.Add(Me.uiButtonPanel)
        Me.Controls.Add(Me.BaslerTitle1)
        Me.Name = "RatedDataEditorView"
        Me.TabText = "Rated Data"
        Me.uiMainTable.ResumeLayout(False)
        Me.uiMainTable.PerformLayout()
        Me.uiButtonPanel.ResumeLayout(False)
        Me.uiMainPanel.ResumeLayout(False)
        Me.uiMainPanel.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.uiFrequencyGroup.ResumeLayout(False)
        Me.uiBatteryVoltage.ResumeLayout(False)
        Me.uiBatteryVoltage.PerformLayout()
        Me.uiIGGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uiBus2Name As CustomControls.BaslerDataLabel
    Private WithEvents uiBus1Name As CustomControls.BaslerDataLabel
    Private WithEvents uiGenName As CustomControls.BaslerDataLabel
    Private WithEvents BaslerResizingLabel4 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel5 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiGenPTPrimary As CustomControls.NumericTextBox
    Friend WithEvents uiGenPTSecondary As CustomControls.NumericTextBox
    Friend WithEvents uiBus1PTPrimary As CustomControls.NumericTextBox
    Friend WithEvents uiBus1PTSecondary As CustomControls.NumericTextBox
    Friend WithEvents uiBus2PTPrimary As CustomControls.NumericTextBox
    Friend WithEvents uiBus2PTSecondary As CustomControls.NumericTextBox
    Private WithEvents BaslerResizingLabel7 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiGenCTPrimary As CustomControls.NumericTextBox
    Friend WithEvents uiBus1CTPrimary As CustomControls.NumericTextBox
    Friend WithEvents uiBus2CTPrimary As CustomControls.NumericTextBox
    Private WithEvents BaslerResizingLabel8 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel9 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel10 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel11 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel12 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel13 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel14 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel15 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel16 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel17 As CustomControls.BaslerResizingLabel
    Private WithEvents BaslerResizingLabel18 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiGenRatedVolts As CustomControls.NumericTextBox
    Friend WithEvents uiBus1RatedVolts As CustomControls.NumericTextBox
    Friend WithEvents uiBus2RatedVolts As CustomControls.NumericTextBox
    Friend WithEvents uiGenRatedSecondaryVolts As CustomControls.NumericTextBox
    Friend WithEvents uiBus1RatedSecondaryVolts As CustomControls.NumericTextBox
    Friend WithEvents uiBus2RatedSecondaryVolts As CustomControls.NumericTextBox
    Friend WithEvents uiBus2PrimaryAmps As CustomControls.NumericTextBox
    Friend WithEvents uiBus1PrimaryAmps As CustomControls.NumericTextBox
    Friend WithEvents uiGenPrimaryAmps As CustomControls.NumericTextBox
    Friend WithEvents uiGenSecondaryAmps As CustomControls.NumericTextBox
    Friend WithEvents uiBus1SecondaryAmps As CustomControls.NumericTextBox
    Friend WithEvents uiBus2SecondaryAmps As CustomControls.NumericTextBox
    Friend WithEvents uiBus2PF As CustomControls.NumericTextBox
    Friend WithEvents uiBus1PF As CustomControls.NumericTextBox
    Friend WithEvents uiGenPF As CustomControls.NumericTextBox
    Friend WithEvents uiGenkW As CustomControls.NumericTextBox
    Friend WithEvents uiBus1kW As CustomControls.NumericTextBox
    Friend WithEvents uiBus2kW As CustomControls.NumericTextBox
    Friend WithEvents uiBus2kVA As CustomControls.NumericTextBox
    Friend WithEvents uiBus2kvar As CustomControls.NumericTextBox
    Friend WithEvents uiBus1kvar As CustomControls.NumericTextBox
    Friend WithEvents uiBus1kVA As CustomControls.NumericTextBox
    Friend WithEvents uiGenkVA As CustomControls.NumericTextBox
    Friend WithEvents uiGenkvar As CustomControls.NumericTextBox
    Friend WithEvents uiGenSTPhase As CustomControls.BaslerComboBox
    Friend WithEvents uiGenSTVoltage As CustomControls.BaslerComboBox
    Friend WithEvents uiGenSTConnection As CustomControls.BaslerComboBox
    Friend WithEvents uiBus2STVoltage As CustomControls.BaslerComboBox
    Friend WithEvents uiBus1STVoltage As CustomControls.BaslerComboBox
    Private WithEvents BaslerTitle1 As CustomControls.BaslerTitle
    Friend WithEvents uiOK As CustomControls.BaslerButton
    Friend WithEvents uiCancel As CustomControls.BaslerButton
    Friend WithEvents uiClose As CustomControls.BaslerButton
    Friend WithEvents uiMainTable As TableLayoutPanel
    Friend WithEvents uiButtonPanel As FlowLayoutPanel
    Friend WithEvents uiCTType As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiMainPanel As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents BaslerResizingLabel6 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiGenCTLLScaleFactor As CustomControls.NumericTextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiRpm As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiBatteryVoltage As CustomControls.BaslerGroupBox
    Friend WithEvents uiFrequencyGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiAlternateFrequency As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRatedFrequency As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiBatteryVoltage24V As CustomControls.BaslerRadioControl
    Friend WithEvents uiBatteryVoltage12V As CustomControls.BaslerRadioControl
    Private WithEvents uiIGGroup As System.Windows.Forms.GroupBox
    Private WithEvents IGPrimary As CustomControls.NumericTextBoxAndLabel
    Private WithEvents BaslerResizingLabel1 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiGenSecondaryGroundAmps As CustomControls.NumericTextBox
    Friend WithEvents uiBus1SecondaryGroundAmps As CustomControls.NumericTextBox
    Friend WithEvents uiBus2SecondaryGroundAmps As CustomControls.NumericTextBox
    Private WithEvents BaslerResizingLabel2 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiGenLLScaleFactor As CustomControls.NumericTextBox
End Class
