<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterAnalogInputsCalibration
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterAnalogInputsCalibration))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiRTD1Enable = New System.Windows.Forms.CheckBox()
        Me.uiRTD2Enable = New System.Windows.Forms.CheckBox()
        Me.uiRTD3Enable = New System.Windows.Forms.CheckBox()
        Me.uiRTD4Enable = New System.Windows.Forms.CheckBox()
        Me.uiRTD5Enable = New System.Windows.Forms.CheckBox()
        Me.uiRTD6Enable = New System.Windows.Forms.CheckBox()
        Me.uiRTD7Enable = New System.Windows.Forms.CheckBox()
        Me.uiRTD8Enable = New System.Windows.Forms.CheckBox()
        Me.uiThermo1Enable = New System.Windows.Forms.CheckBox()
        Me.uiThermo2Enable = New System.Windows.Forms.CheckBox()
        Me.uiRTD1Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiRTD2Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiRTD3Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiRTD4Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiRTD5Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiRTD6Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiRTD7Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiRTD8Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiThermo1Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiThermo2Current = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiRTD1 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD3 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD4 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD5 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD6 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD7 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD8 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiThermo1 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiThermo2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiUploadData = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiResetCalibration = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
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
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD1Enable, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD2Enable, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD3Enable, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD4Enable, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD5Enable, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD6Enable, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD7Enable, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD8Enable, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.uiThermo1Enable, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.uiThermo2Enable, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD1Current, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD2Current, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD3Current, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD4Current, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD5Current, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD6Current, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD7Current, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD8Current, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.uiThermo1Current, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.uiThermo2Current, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerLabel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BaslerLabel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD2, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD3, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD4, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD5, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD6, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD7, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.uiRTD8, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.uiThermo1, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.uiThermo2, 2, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiRTD1Enable
        '
        resources.ApplyResources(Me.uiRTD1Enable, "uiRTD1Enable")
        Me.uiRTD1Enable.Name = "uiRTD1Enable"
        Me.uiRTD1Enable.UseVisualStyleBackColor = True
        '
        'uiRTD2Enable
        '
        resources.ApplyResources(Me.uiRTD2Enable, "uiRTD2Enable")
        Me.uiRTD2Enable.Name = "uiRTD2Enable"
        Me.uiRTD2Enable.UseVisualStyleBackColor = True
        '
        'uiRTD3Enable
        '
        resources.ApplyResources(Me.uiRTD3Enable, "uiRTD3Enable")
        Me.uiRTD3Enable.Name = "uiRTD3Enable"
        Me.uiRTD3Enable.UseVisualStyleBackColor = True
        '
        'uiRTD4Enable
        '
        resources.ApplyResources(Me.uiRTD4Enable, "uiRTD4Enable")
        Me.uiRTD4Enable.Name = "uiRTD4Enable"
        Me.uiRTD4Enable.UseVisualStyleBackColor = True
        '
        'uiRTD5Enable
        '
        resources.ApplyResources(Me.uiRTD5Enable, "uiRTD5Enable")
        Me.uiRTD5Enable.Name = "uiRTD5Enable"
        Me.uiRTD5Enable.UseVisualStyleBackColor = True
        '
        'uiRTD6Enable
        '
        resources.ApplyResources(Me.uiRTD6Enable, "uiRTD6Enable")
        Me.uiRTD6Enable.Name = "uiRTD6Enable"
        Me.uiRTD6Enable.UseVisualStyleBackColor = True
        '
        'uiRTD7Enable
        '
        resources.ApplyResources(Me.uiRTD7Enable, "uiRTD7Enable")
        Me.uiRTD7Enable.Name = "uiRTD7Enable"
        Me.uiRTD7Enable.UseVisualStyleBackColor = True
        '
        'uiRTD8Enable
        '
        resources.ApplyResources(Me.uiRTD8Enable, "uiRTD8Enable")
        Me.uiRTD8Enable.Name = "uiRTD8Enable"
        Me.uiRTD8Enable.UseVisualStyleBackColor = True
        '
        'uiThermo1Enable
        '
        resources.ApplyResources(Me.uiThermo1Enable, "uiThermo1Enable")
        Me.uiThermo1Enable.Name = "uiThermo1Enable"
        Me.uiThermo1Enable.UseVisualStyleBackColor = True
        '
        'uiThermo2Enable
        '
        resources.ApplyResources(Me.uiThermo2Enable, "uiThermo2Enable")
        Me.uiThermo2Enable.Name = "uiThermo2Enable"
        Me.uiThermo2Enable.UseVisualStyleBackColor = True
        '
        'uiRTD1Current
        '
        resources.ApplyResources(Me.uiRTD1Current, "uiRTD1Current")
        Me.uiRTD1Current.MeterGridColumnName = Nothing
        Me.uiRTD1Current.Name = "uiRTD1Current"
        Me.uiRTD1Current.Strings = Nothing
        Me.uiRTD1Current.Units = ""
        Me.uiRTD1Current.UseDescription = False
        Me.uiRTD1Current.Value = ""
        '
        'uiRTD2Current
        '
        resources.ApplyResources(Me.uiRTD2Current, "uiRTD2Current")
        Me.uiRTD2Current.MeterGridColumnName = Nothing
        Me.uiRTD2Current.Name = "uiRTD2Current"
        Me.uiRTD2Current.Strings = Nothing
        Me.uiRTD2Current.Units = ""
        Me.uiRTD2Current.UseDescription = False
        Me.uiRTD2Current.Value = ""
        '
        'uiRTD3Current
        '
        resources.ApplyResources(Me.uiRTD3Current, "uiRTD3Current")
        Me.uiRTD3Current.MeterGridColumnName = Nothing
        Me.uiRTD3Current.Name = "uiRTD3Current"
        Me.uiRTD3Current.Strings = Nothing
        Me.uiRTD3Current.Units = ""
        Me.uiRTD3Current.UseDescription = False
        Me.uiRTD3Current.Value = ""
        '
        'uiRTD4Current
        '
        resources.ApplyResources(Me.uiRTD4Current, "uiRTD4Current")
        Me.uiRTD4Current.MeterGridColumnName = Nothing
        Me.uiRTD4Current.Name = "uiRTD4Current"
        Me.uiRTD4Current.Strings = Nothing
        Me.uiRTD4Current.Units = ""
        Me.uiRTD4Current.UseDescription = False
        Me.uiRTD4Current.Value = ""
        '
        'uiRTD5Current
        '
        resources.ApplyResources(Me.uiRTD5Current, "uiRTD5Current")
        Me.uiRTD5Current.MeterGridColumnName = Nothing
        Me.uiRTD5Current.Name = "uiRTD5Current"
        Me.uiRTD5Current.Strings = Nothing
        Me.uiRTD5Current.Units = ""
        Me.uiRTD5Current.UseDescription = False
        Me.uiRTD5Current.Value = ""
        '
        'uiRTD6Current
        '
        resources.ApplyResources(Me.uiRTD6Current, "uiRTD6Current")
        Me.uiRTD6Current.MeterGridColumnName = Nothing
        Me.uiRTD6Current.Name = "uiRTD6Current"
        Me.uiRTD6Current.Strings = Nothing
        Me.uiRTD6Current.Units = ""
        Me.uiRTD6Current.UseDescription = False
        Me.uiRTD6Current.Value = ""
        '
        'uiRTD7Current
        '
        resources.ApplyResources(Me.uiRTD7Current, "uiRTD7Current")
        Me.uiRTD7Current.MeterGridColumnName = Nothing
        Me.uiRTD7Current.Name = "uiRTD7Current"
        Me.uiRTD7Current.Strings = Nothing
        Me.uiRTD7Current.Units = ""
        Me.uiRTD7Current.UseDescription = False
        Me.uiRTD7Current.Value = ""
        '
        'uiRTD8Current
        '
        resources.ApplyResources(Me.uiRTD8Current, "uiRTD8Current")
        Me.uiRTD8Current.MeterGridColumnName = Nothing
        Me.uiRTD8Current.Name = "uiRTD8Current"
        Me.uiRTD8Current.Strings = Nothing
        Me.uiRTD8Current.Units = ""
        Me.uiRTD8Current.UseDescription = False
        Me.uiRTD8Current.Value = ""
        '
        'uiThermo1Current
        '
        resources.ApplyResources(Me.uiThermo1Current, "uiThermo1Current")
        Me.uiThermo1Current.MeterGridColumnName = Nothing
        Me.uiThermo1Current.Name = "uiThermo1Current"
        Me.uiThermo1Current.Strings = Nothing
        Me.uiThermo1Current.Units = ""
        Me.uiThermo1Current.UseDescription = False
        Me.uiThermo1Current.Value = ""
        '
        'uiThermo2Current
        '
        resources.ApplyResources(Me.uiThermo2Current, "uiThermo2Current")
        Me.uiThermo2Current.MeterGridColumnName = Nothing
        Me.uiThermo2Current.Name = "uiThermo2Current"
        Me.uiThermo2Current.Strings = Nothing
        Me.uiThermo2Current.Units = ""
        Me.uiThermo2Current.UseDescription = False
        Me.uiThermo2Current.Value = ""
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'uiRTD1
        '
        Me.uiRTD1.AllowUpDownArrows = True
        Me.uiRTD1.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRTD1, "uiRTD1")
        Me.uiRTD1.DeviceData = Nothing
        Me.uiRTD1.DeviceFormat = Nothing
        Me.uiRTD1.DeviceNumIncrement = Nothing
        Me.uiRTD1.DeviceNumMax = Nothing
        Me.uiRTD1.DeviceNumMin = Nothing
        Me.uiRTD1.DeviceNumZeroAllowed = False
        Me.uiRTD1.HideUnit = False
        Me.uiRTD1.IgnoreDeviceAndSettingsRead = False
        Me.uiRTD1.IsValidObject = False
        Me.uiRTD1.Name = "uiRTD1"
        Me.uiRTD1.SpecialAltDisplayUnit = Nothing
        Me.uiRTD1.SpecialDisplayUnit = Nothing
        Me.uiRTD1.TextBoxReadOnly = False
        Me.uiRTD1.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTD1.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTD1.Unit = ""
        Me.uiRTD1.UnitFormat = Nothing
        Me.uiRTD1.UseSideLabel = True
        Me.uiRTD1.UseSpecialDisplayUnit = False
        '
        'uiRTD2
        '
        Me.uiRTD2.AllowUpDownArrows = True
        Me.uiRTD2.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRTD2, "uiRTD2")
        Me.uiRTD2.DeviceData = Nothing
        Me.uiRTD2.DeviceFormat = Nothing
        Me.uiRTD2.DeviceNumIncrement = Nothing
        Me.uiRTD2.DeviceNumMax = Nothing
        Me.uiRTD2.DeviceNumMin = Nothing
        Me.uiRTD2.DeviceNumZeroAllowed = False
        Me.uiRTD2.HideUnit = False
        Me.uiRTD2.IgnoreDeviceAndSettingsRead = False
        Me.uiRTD2.IsValidObject = False
        Me.uiRTD2.Name = "uiRTD2"
        Me.uiRTD2.SpecialAltDisplayUnit = Nothing
        Me.uiRTD2.SpecialDisplayUnit = Nothing
        Me.uiRTD2.TextBoxReadOnly = False
        Me.uiRTD2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTD2.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTD2.Unit = ""
        Me.uiRTD2.UnitFormat = Nothing
        Me.uiRTD2.UseSideLabel = True
        Me.uiRTD2.UseSpecialDisplayUnit = False
        '
        'uiRTD3
        '
        Me.uiRTD3.AllowUpDownArrows = True
        Me.uiRTD3.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRTD3, "uiRTD3")
        Me.uiRTD3.DeviceData = Nothing
        Me.uiRTD3.DeviceFormat = Nothing
        Me.uiRTD3.DeviceNumIncrement = Nothing
        Me.uiRTD3.DeviceNumMax = Nothing
        Me.uiRTD3.DeviceNumMin = Nothing
        Me.uiRTD3.DeviceNumZeroAllowed = False
        Me.uiRTD3.HideUnit = False
        Me.uiRTD3.IgnoreDeviceAndSettingsRead = False
        Me.uiRTD3.IsValidObject = False
        Me.uiRTD3.Name = "uiRTD3"
        Me.uiRTD3.SpecialAltDisplayUnit = Nothing
        Me.uiRTD3.SpecialDisplayUnit = Nothing
        Me.uiRTD3.TextBoxReadOnly = False
        Me.uiRTD3.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTD3.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTD3.Unit = ""
        Me.uiRTD3.UnitFormat = Nothing
        Me.uiRTD3.UseSideLabel = True
        Me.uiRTD3.UseSpecialDisplayUnit = False
        '
        'uiRTD4
        '
        Me.uiRTD4.AllowUpDownArrows = True
        Me.uiRTD4.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRTD4, "uiRTD4")
        Me.uiRTD4.DeviceData = Nothing
        Me.uiRTD4.DeviceFormat = Nothing
        Me.uiRTD4.DeviceNumIncrement = Nothing
        Me.uiRTD4.DeviceNumMax = Nothing
        Me.uiRTD4.DeviceNumMin = Nothing
        Me.uiRTD4.DeviceNumZeroAllowed = False
        Me.uiRTD4.HideUnit = False
        Me.uiRTD4.IgnoreDeviceAndSettingsRead = False
        Me.uiRTD4.IsValidObject = False
        Me.uiRTD4.Name = "uiRTD4"
        Me.uiRTD4.SpecialAltDisplayUnit = Nothing
        Me.uiRTD4.SpecialDisplayUnit = Nothing
        Me.uiRTD4.TextBoxReadOnly = False
        Me.uiRTD4.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTD4.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTD4.Unit = ""
        Me.uiRTD4.UnitFormat = Nothing
        Me.uiRTD4.UseSideLabel = True
        Me.uiRTD4.UseSpecialDisplayUnit = False
        '
        'uiRTD5
        '
        Me.uiRTD5.AllowUpDownArrows = True
        Me.uiRTD5.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRTD5, "uiRTD5")
        Me.uiRTD5.DeviceData = Nothing
        Me.uiRTD5.DeviceFormat = Nothing
        Me.uiRTD5.DeviceNumIncrement = Nothing
        Me.uiRTD5.DeviceNumMax = Nothing
        Me.uiRTD5.DeviceNumMin = Nothing
        Me.uiRTD5.DeviceNumZeroAllowed = False
        Me.uiRTD5.HideUnit = False
        Me.uiRTD5.IgnoreDeviceAndSettingsRead = False
        Me.uiRTD5.IsValidObject = False
        Me.uiRTD5.Name = "uiRTD5"
        Me.uiRTD5.SpecialAltDisplayUnit = Nothing
        Me.uiRTD5.SpecialDisplayUnit = Nothing
        Me.uiRTD5.TextBoxReadOnly = False
        Me.uiRTD5.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTD5.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTD5.Unit = ""
        Me.uiRTD5.UnitFormat = Nothing
        Me.uiRTD5.UseSideLabel = True
        Me.uiRTD5.UseSpecialDisplayUnit = False
        '
        'uiRTD6
        '
        Me.uiRTD6.AllowUpDownArrows = True
        Me.uiRTD6.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRTD6, "uiRTD6")
        Me.uiRTD6.DeviceData = Nothing
        Me.uiRTD6.DeviceFormat = Nothing
        Me.uiRTD6.DeviceNumIncrement = Nothing
        Me.uiRTD6.DeviceNumMax = Nothing
        Me.uiRTD6.DeviceNumMin = Nothing
        Me.uiRTD6.DeviceNumZeroAllowed = False
        Me.uiRTD6.HideUnit = False
        Me.uiRTD6.IgnoreDeviceAndSettingsRead = False
        Me.uiRTD6.IsValidObject = False
        Me.uiRTD6.Name = "uiRTD6"
        Me.uiRTD6.SpecialAltDisplayUnit = Nothing
        Me.uiRTD6.SpecialDisplayUnit = Nothing
        Me.uiRTD6.TextBoxReadOnly = False
        Me.uiRTD6.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTD6.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTD6.Unit = ""
        Me.uiRTD6.UnitFormat = Nothing
        Me.uiRTD6.UseSideLabel = True
        Me.uiRTD6.UseSpecialDisplayUnit = False
        '
        'uiRTD7
        '
        Me.uiRTD7.AllowUpDownArrows = True
        Me.uiRTD7.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRTD7, "uiRTD7")
        Me.uiRTD7.DeviceData = Nothing
        Me.uiRTD7.DeviceFormat = Nothing
        Me.uiRTD7.DeviceNumIncrement = Nothing
        Me.uiRTD7.DeviceNumMax = Nothing
        Me.uiRTD7.DeviceNumMin = Nothing
        Me.uiRTD7.DeviceNumZeroAllowed = False
        Me.uiRTD7.HideUnit = False
        Me.uiRTD7.IgnoreDeviceAndSettingsRead = False
        Me.uiRTD7.IsValidObject = False
        Me.uiRTD7.Name = "uiRTD7"
        Me.uiRTD7.SpecialAltDisplayUnit = Nothing
        Me.uiRTD7.SpecialDisplayUnit = Nothing
        Me.uiRTD7.TextBoxReadOnly = False
        Me.uiRTD7.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTD7.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTD7.Unit = ""
        Me.uiRTD7.UnitFormat = Nothing
        Me.uiRTD7.UseSideLabel = True
        Me.uiRTD7.UseSpecialDisplayUnit = False
        '
        'uiRTD8
        '
        Me.uiRTD8.AllowUpDownArrows = True
        Me.uiRTD8.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRTD8, "uiRTD8")
        Me.uiRTD8.DeviceData = Nothing
        Me.uiRTD8.DeviceFormat = Nothing
        Me.uiRTD8.DeviceNumIncrement = Nothing
        Me.uiRTD8.DeviceNumMax = Nothing
        Me.uiRTD8.DeviceNumMin = Nothing
        Me.uiRTD8.DeviceNumZeroAllowed = False
        Me.uiRTD8.HideUnit = False
        Me.uiRTD8.IgnoreDeviceAndSettingsRead = False
        Me.uiRTD8.IsValidObject = False
        Me.uiRTD8.Name = "uiRTD8"
        Me.uiRTD8.SpecialAltDisplayUnit = Nothing
        Me.uiRTD8.SpecialDisplayUnit = Nothing
        Me.uiRTD8.TextBoxReadOnly = False
        Me.uiRTD8.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTD8.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTD8.Unit = ""
        Me.uiRTD8.UnitFormat = Nothing
        Me.uiRTD8.UseSideLabel = True
        Me.uiRTD8.UseSpecialDisplayUnit = False
        '
        'uiThermo1
        '
        Me.uiThermo1.AllowUpDownArrows = True
        Me.uiThermo1.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiThermo1, "uiThermo1")
        Me.uiThermo1.DeviceData = Nothing
        Me.uiThermo1.DeviceFormat = Nothing
        Me.uiThermo1.DeviceNumIncrement = Nothing
        Me.uiThermo1.DeviceNumMax = Nothing
        Me.uiThermo1.DeviceNumMin = Nothing
        Me.uiThermo1.DeviceNumZeroAllowed = False
        Me.uiThermo1.HideUnit = False
        Me.uiThermo1.IgnoreDeviceAndSettingsRead = False
        Me.uiThermo1.IsValidObject = False
        Me.uiThermo1.Name = "uiThermo1"
        Me.uiThermo1.SpecialAltDisplayUnit = Nothing
        Me.uiThermo1.SpecialDisplayUnit = Nothing
        Me.uiThermo1.TextBoxReadOnly = False
        Me.uiThermo1.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiThermo1.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiThermo1.Unit = ""
        Me.uiThermo1.UnitFormat = Nothing
        Me.uiThermo1.UseSideLabel = True
        Me.uiThermo1.UseSpecialDisplayUnit = False
        '
        'uiThermo2
        '
        Me.uiThermo2.AllowUpDownArrows = True
        Me.uiThermo2.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiThermo2, "uiThermo2")
        Me.uiThermo2.DeviceData = Nothing
        Me.uiThermo2.DeviceFormat = Nothing
        Me.uiThermo2.DeviceNumIncrement = Nothing
        Me.uiThermo2.DeviceNumMax = Nothing
        Me.uiThermo2.DeviceNumMin = Nothing
        Me.uiThermo2.DeviceNumZeroAllowed = False
        Me.uiThermo2.HideUnit = False
        Me.uiThermo2.IgnoreDeviceAndSettingsRead = False
        Me.uiThermo2.IsValidObject = False
        Me.uiThermo2.Name = "uiThermo2"
        Me.uiThermo2.SpecialAltDisplayUnit = Nothing
        Me.uiThermo2.SpecialDisplayUnit = Nothing
        Me.uiThermo2.TextBoxReadOnly = False
        Me.uiThermo2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiThermo2.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiThermo2.Unit = ""
        Me.uiThermo2.UnitFormat = Nothing
        Me.uiThermo2.UseSideLabel = True
        Me.uiThermo2.UseSpecialDisplayUnit = False
        '
        'uiUploadData
        '
        resources.ApplyResources(Me.uiUploadData, "uiUploadData")
        Me.uiUploadData.Initialized = False
        Me.uiUploadData.Name = "uiUploadData"
        Me.uiUploadData.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiUploadData.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiUploadData.PromptOnClick = False
        Me.uiUploadData.ShowFailureMessage = False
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
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiUploadData)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiResetCalibration)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiClose)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiResetCalibration
        '
        resources.ApplyResources(Me.uiResetCalibration, "uiResetCalibration")
        Me.uiResetCalibration.Initialized = False
        Me.uiResetCalibration.Name = "uiResetCalibration"
        Me.uiResetCalibration.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetCalibration.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetCalibration.PromptOnClick = False
        Me.uiResetCalibration.ShowFailureMessage = False
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.TableLayoutPanel1)
        Me.FlowLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'MeterAnalogInputsCalibration
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiClose
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MeterAnalogInputsCalibration"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TabText = "Analog Input Temperature Calibration"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents BaslerLabel1 As CustomControls.BaslerLabel
    Private WithEvents BaslerLabel2 As CustomControls.BaslerLabel
    Private WithEvents uiUploadData As CustomControls.BaslerButton
    Private WithEvents uiClose As CustomControls.BaslerButton
    Friend WithEvents uiRTD1Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiRTD2Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiRTD3Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiRTD4Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiRTD5Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiRTD6Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiRTD7Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiRTD8Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiThermo1Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiThermo2Current As CustomControls.BaslerMeterValue
    Friend WithEvents uiRTD1Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiRTD2Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiThermo2Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiRTD3Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiThermo1Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiRTD8Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiRTD4Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiRTD7Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiRTD5Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiRTD6Enable As System.Windows.Forms.CheckBox
    Friend WithEvents uiRTD1 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD2 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD3 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD4 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD5 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD6 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD7 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD8 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiThermo1 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiThermo2 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiResetCalibration As CustomControls.BaslerButton
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel

End Class
