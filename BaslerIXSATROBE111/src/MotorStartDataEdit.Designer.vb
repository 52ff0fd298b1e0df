<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MotorStartDataEdit
    Inherits Basler.IXSATRO.ScreenLibrary.BaseEditForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MotorStartDataEdit))
        Me.BaslerResizingGroupBox4 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiMaxDurStartSecs = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiMaxDurStartMin = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiMaxVoltStart = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiMaxCurStart = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiMaxThermStart = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.BaslerResizingGroupBox3 = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiTotTrips = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiTotThermTrips = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.BaslerResizingGroupBox4.SuspendLayout()
        Me.BaslerResizingGroupBox3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController.Appearance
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
        '
        'uiToolTipController.AppearanceTitle
        '
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'BaslerResizingGroupBox4
        '
        Me.BaslerResizingGroupBox4.ColumnNumber = 2
        Me.BaslerResizingGroupBox4.ContainerNumberofColumns = 2
        Me.BaslerResizingGroupBox4.Controls.Add(Me.uiMaxDurStartSecs)
        Me.BaslerResizingGroupBox4.Controls.Add(Me.uiMaxDurStartMin)
        Me.BaslerResizingGroupBox4.Controls.Add(Me.uiMaxVoltStart)
        Me.BaslerResizingGroupBox4.Controls.Add(Me.uiMaxCurStart)
        Me.BaslerResizingGroupBox4.Controls.Add(Me.uiMaxThermStart)
        Me.BaslerResizingGroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox4, "BaslerResizingGroupBox4")
        Me.BaslerResizingGroupBox4.Name = "BaslerResizingGroupBox4"
        Me.BaslerResizingGroupBox4.TabStop = False
        '
        'uiMaxDurStartSecs
        '
        Me.uiMaxDurStartSecs.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiMaxDurStartSecs, "uiMaxDurStartSecs")
        Me.uiMaxDurStartSecs.ColumnNumber = 2
        Me.uiMaxDurStartSecs.DeviceData = Nothing
        Me.uiMaxDurStartSecs.DeviceFormat = Nothing
        Me.uiMaxDurStartSecs.DeviceNumIncrement = Nothing
        Me.uiMaxDurStartSecs.DeviceNumMax = Nothing
        Me.uiMaxDurStartSecs.DeviceNumMin = Nothing
        Me.uiMaxDurStartSecs.DeviceNumZeroAllowed = False
        Me.uiMaxDurStartSecs.IgnoreDeviceAndSettingsRead = False
        Me.uiMaxDurStartSecs.IsValidObject = False
        Me.uiMaxDurStartSecs.Name = "uiMaxDurStartSecs"
        Me.uiMaxDurStartSecs.SpecialAltDisplayUnit = Nothing
        Me.uiMaxDurStartSecs.SpecialDisplayUnit = Nothing
        Me.uiMaxDurStartSecs.TextBoxReadOnly = False
        Me.uiMaxDurStartSecs.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMaxDurStartSecs.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMaxDurStartSecs.Unit = ""
        Me.uiMaxDurStartSecs.UseSpecialDisplayUnit = False
        '
        'uiMaxDurStartMin
        '
        Me.uiMaxDurStartMin.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiMaxDurStartMin, "uiMaxDurStartMin")
        Me.uiMaxDurStartMin.ColumnNumber = 2
        Me.uiMaxDurStartMin.DeviceData = Nothing
        Me.uiMaxDurStartMin.DeviceFormat = Nothing
        Me.uiMaxDurStartMin.DeviceNumIncrement = Nothing
        Me.uiMaxDurStartMin.DeviceNumMax = Nothing
        Me.uiMaxDurStartMin.DeviceNumMin = Nothing
        Me.uiMaxDurStartMin.DeviceNumZeroAllowed = False
        Me.uiMaxDurStartMin.IgnoreDeviceAndSettingsRead = False
        Me.uiMaxDurStartMin.IsValidObject = False
        Me.uiMaxDurStartMin.Name = "uiMaxDurStartMin"
        Me.uiMaxDurStartMin.SpecialAltDisplayUnit = Nothing
        Me.uiMaxDurStartMin.SpecialDisplayUnit = Nothing
        Me.uiMaxDurStartMin.TextBoxReadOnly = False
        Me.uiMaxDurStartMin.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMaxDurStartMin.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMaxDurStartMin.Unit = ""
        Me.uiMaxDurStartMin.UseSpecialDisplayUnit = False
        '
        'uiMaxVoltStart
        '
        Me.uiMaxVoltStart.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiMaxVoltStart, "uiMaxVoltStart")
        Me.uiMaxVoltStart.DeviceData = Nothing
        Me.uiMaxVoltStart.DeviceFormat = Nothing
        Me.uiMaxVoltStart.DeviceNumIncrement = Nothing
        Me.uiMaxVoltStart.DeviceNumMax = Nothing
        Me.uiMaxVoltStart.DeviceNumMin = Nothing
        Me.uiMaxVoltStart.DeviceNumZeroAllowed = False
        Me.uiMaxVoltStart.IgnoreDeviceAndSettingsRead = False
        Me.uiMaxVoltStart.IsValidObject = False
        Me.uiMaxVoltStart.Name = "uiMaxVoltStart"
        Me.uiMaxVoltStart.SpecialAltDisplayUnit = Nothing
        Me.uiMaxVoltStart.SpecialDisplayUnit = Nothing
        Me.uiMaxVoltStart.TextBoxReadOnly = False
        Me.uiMaxVoltStart.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMaxVoltStart.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMaxVoltStart.Unit = ""
        Me.uiMaxVoltStart.UseSpecialDisplayUnit = False
        '
        'uiMaxCurStart
        '
        Me.uiMaxCurStart.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiMaxCurStart, "uiMaxCurStart")
        Me.uiMaxCurStart.DeviceData = Nothing
        Me.uiMaxCurStart.DeviceFormat = Nothing
        Me.uiMaxCurStart.DeviceNumIncrement = Nothing
        Me.uiMaxCurStart.DeviceNumMax = Nothing
        Me.uiMaxCurStart.DeviceNumMin = Nothing
        Me.uiMaxCurStart.DeviceNumZeroAllowed = False
        Me.uiMaxCurStart.IgnoreDeviceAndSettingsRead = False
        Me.uiMaxCurStart.IsValidObject = False
        Me.uiMaxCurStart.Name = "uiMaxCurStart"
        Me.uiMaxCurStart.SpecialAltDisplayUnit = Nothing
        Me.uiMaxCurStart.SpecialDisplayUnit = Nothing
        Me.uiMaxCurStart.TextBoxReadOnly = False
        Me.uiMaxCurStart.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMaxCurStart.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMaxCurStart.Unit = ""
        Me.uiMaxCurStart.UseSpecialDisplayUnit = False
        '
        'uiMaxThermStart
        '
        Me.uiMaxThermStart.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiMaxThermStart, "uiMaxThermStart")
        Me.uiMaxThermStart.DeviceData = Nothing
        Me.uiMaxThermStart.DeviceFormat = Nothing
        Me.uiMaxThermStart.DeviceNumIncrement = Nothing
        Me.uiMaxThermStart.DeviceNumMax = Nothing
        Me.uiMaxThermStart.DeviceNumMin = Nothing
        Me.uiMaxThermStart.DeviceNumZeroAllowed = False
        Me.uiMaxThermStart.IgnoreDeviceAndSettingsRead = False
        Me.uiMaxThermStart.IsValidObject = False
        Me.uiMaxThermStart.Name = "uiMaxThermStart"
        Me.uiMaxThermStart.SpecialAltDisplayUnit = Nothing
        Me.uiMaxThermStart.SpecialDisplayUnit = Nothing
        Me.uiMaxThermStart.TextBoxReadOnly = False
        Me.uiMaxThermStart.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMaxThermStart.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMaxThermStart.Unit = ""
        Me.uiMaxThermStart.UseSpecialDisplayUnit = False
        '
        'BaslerResizingGroupBox3
        '
        Me.BaslerResizingGroupBox3.ColumnNumber = 2
        Me.BaslerResizingGroupBox3.ContainerNumberofColumns = 2
        Me.BaslerResizingGroupBox3.Controls.Add(Me.uiTotTrips)
        Me.BaslerResizingGroupBox3.Controls.Add(Me.uiTotThermTrips)
        Me.BaslerResizingGroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox3, "BaslerResizingGroupBox3")
        Me.BaslerResizingGroupBox3.Name = "BaslerResizingGroupBox3"
        Me.BaslerResizingGroupBox3.TabStop = False
        '
        'uiTotTrips
        '
        Me.uiTotTrips.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotTrips, "uiTotTrips")
        Me.uiTotTrips.DeviceData = Nothing
        Me.uiTotTrips.DeviceFormat = Nothing
        Me.uiTotTrips.DeviceNumIncrement = Nothing
        Me.uiTotTrips.DeviceNumMax = Nothing
        Me.uiTotTrips.DeviceNumMin = Nothing
        Me.uiTotTrips.DeviceNumZeroAllowed = False
        Me.uiTotTrips.IgnoreDeviceAndSettingsRead = False
        Me.uiTotTrips.IsValidObject = False
        Me.uiTotTrips.Name = "uiTotTrips"
        Me.uiTotTrips.SpecialAltDisplayUnit = Nothing
        Me.uiTotTrips.SpecialDisplayUnit = Nothing
        Me.uiTotTrips.TextBoxReadOnly = False
        Me.uiTotTrips.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotTrips.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTotTrips.Unit = ""
        Me.uiTotTrips.UseSpecialDisplayUnit = False
        '
        'uiTotThermTrips
        '
        Me.uiTotThermTrips.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotThermTrips, "uiTotThermTrips")
        Me.uiTotThermTrips.ColumnNumber = 2
        Me.uiTotThermTrips.DeviceData = Nothing
        Me.uiTotThermTrips.DeviceFormat = Nothing
        Me.uiTotThermTrips.DeviceNumIncrement = Nothing
        Me.uiTotThermTrips.DeviceNumMax = Nothing
        Me.uiTotThermTrips.DeviceNumMin = Nothing
        Me.uiTotThermTrips.DeviceNumZeroAllowed = False
        Me.uiTotThermTrips.IgnoreDeviceAndSettingsRead = False
        Me.uiTotThermTrips.IsValidObject = False
        Me.uiTotThermTrips.Name = "uiTotThermTrips"
        Me.uiTotThermTrips.SpecialAltDisplayUnit = Nothing
        Me.uiTotThermTrips.SpecialDisplayUnit = Nothing
        Me.uiTotThermTrips.TextBoxReadOnly = False
        Me.uiTotThermTrips.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotThermTrips.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTotThermTrips.Unit = ""
        Me.uiTotThermTrips.UseSpecialDisplayUnit = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerResizingGroupBox4)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerResizingGroupBox3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'MotorStartDataEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "MotorStartDataEdit"
        Me.Controls.SetChildIndex(Me.FlowLayoutPanel1, 0)
        Me.BaslerResizingGroupBox4.ResumeLayout(False)
        Me.BaslerResizingGroupBox3.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerResizingGroupBox4 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMaxDurStartMin As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMaxVoltStart As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMaxCurStart As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMaxThermStart As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents BaslerResizingGroupBox3 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMaxDurStartSecs As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotThermTrips As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotTrips As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
