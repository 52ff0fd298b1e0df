<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MotorRTDDataEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MotorRTDDataEdit))
        Me.BaslerResizingGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiRTDGroup7 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTDGroup6 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTDGroup5 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTDGroup4 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTDGroup3 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTDGroup2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTDGroup1 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.BaslerResizingGroupBox1.SuspendLayout()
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
        'BaslerResizingGroupBox1
        '
        Me.BaslerResizingGroupBox1.ContainerNumberofColumns = 2
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiRTDGroup7)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiRTDGroup6)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiRTDGroup5)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiRTDGroup4)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiRTDGroup3)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiRTDGroup2)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiRTDGroup1)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox1, "BaslerResizingGroupBox1")
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.TabStop = False
        '
        'uiRTDGroup7
        '
        Me.uiRTDGroup7.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRTDGroup7, "uiRTDGroup7")
        Me.uiRTDGroup7.ColumnNumber = 2
        Me.uiRTDGroup7.DeviceData = Nothing
        Me.uiRTDGroup7.DeviceFormat = Nothing
        Me.uiRTDGroup7.DeviceNumIncrement = Nothing
        Me.uiRTDGroup7.DeviceNumMax = Nothing
        Me.uiRTDGroup7.DeviceNumMin = Nothing
        Me.uiRTDGroup7.DeviceNumZeroAllowed = False
        Me.uiRTDGroup7.IgnoreDeviceAndSettingsRead = False
        Me.uiRTDGroup7.IsValidObject = False
        Me.uiRTDGroup7.Name = "uiRTDGroup7"
        Me.uiRTDGroup7.SpecialAltDisplayUnit = Nothing
        Me.uiRTDGroup7.SpecialDisplayUnit = Nothing
        Me.uiRTDGroup7.TextBoxReadOnly = False
        Me.uiRTDGroup7.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTDGroup7.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTDGroup7.Unit = ""
        Me.uiRTDGroup7.UseSpecialDisplayUnit = False
        '
        'uiRTDGroup6
        '
        Me.uiRTDGroup6.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRTDGroup6, "uiRTDGroup6")
        Me.uiRTDGroup6.ColumnNumber = 2
        Me.uiRTDGroup6.DeviceData = Nothing
        Me.uiRTDGroup6.DeviceFormat = Nothing
        Me.uiRTDGroup6.DeviceNumIncrement = Nothing
        Me.uiRTDGroup6.DeviceNumMax = Nothing
        Me.uiRTDGroup6.DeviceNumMin = Nothing
        Me.uiRTDGroup6.DeviceNumZeroAllowed = False
        Me.uiRTDGroup6.IgnoreDeviceAndSettingsRead = False
        Me.uiRTDGroup6.IsValidObject = False
        Me.uiRTDGroup6.Name = "uiRTDGroup6"
        Me.uiRTDGroup6.SpecialAltDisplayUnit = Nothing
        Me.uiRTDGroup6.SpecialDisplayUnit = Nothing
        Me.uiRTDGroup6.TextBoxReadOnly = False
        Me.uiRTDGroup6.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTDGroup6.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTDGroup6.Unit = ""
        Me.uiRTDGroup6.UseSpecialDisplayUnit = False
        '
        'uiRTDGroup5
        '
        Me.uiRTDGroup5.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRTDGroup5, "uiRTDGroup5")
        Me.uiRTDGroup5.ColumnNumber = 2
        Me.uiRTDGroup5.DeviceData = Nothing
        Me.uiRTDGroup5.DeviceFormat = Nothing
        Me.uiRTDGroup5.DeviceNumIncrement = Nothing
        Me.uiRTDGroup5.DeviceNumMax = Nothing
        Me.uiRTDGroup5.DeviceNumMin = Nothing
        Me.uiRTDGroup5.DeviceNumZeroAllowed = False
        Me.uiRTDGroup5.IgnoreDeviceAndSettingsRead = False
        Me.uiRTDGroup5.IsValidObject = False
        Me.uiRTDGroup5.Name = "uiRTDGroup5"
        Me.uiRTDGroup5.SpecialAltDisplayUnit = Nothing
        Me.uiRTDGroup5.SpecialDisplayUnit = Nothing
        Me.uiRTDGroup5.TextBoxReadOnly = False
        Me.uiRTDGroup5.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTDGroup5.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTDGroup5.Unit = ""
        Me.uiRTDGroup5.UseSpecialDisplayUnit = False
        '
        'uiRTDGroup4
        '
        Me.uiRTDGroup4.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRTDGroup4, "uiRTDGroup4")
        Me.uiRTDGroup4.DeviceData = Nothing
        Me.uiRTDGroup4.DeviceFormat = Nothing
        Me.uiRTDGroup4.DeviceNumIncrement = Nothing
        Me.uiRTDGroup4.DeviceNumMax = Nothing
        Me.uiRTDGroup4.DeviceNumMin = Nothing
        Me.uiRTDGroup4.DeviceNumZeroAllowed = False
        Me.uiRTDGroup4.IgnoreDeviceAndSettingsRead = False
        Me.uiRTDGroup4.IsValidObject = False
        Me.uiRTDGroup4.Name = "uiRTDGroup4"
        Me.uiRTDGroup4.SpecialAltDisplayUnit = Nothing
        Me.uiRTDGroup4.SpecialDisplayUnit = Nothing
        Me.uiRTDGroup4.TextBoxReadOnly = False
        Me.uiRTDGroup4.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTDGroup4.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTDGroup4.Unit = ""
        Me.uiRTDGroup4.UseSpecialDisplayUnit = False
        '
        'uiRTDGroup3
        '
        Me.uiRTDGroup3.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRTDGroup3, "uiRTDGroup3")
        Me.uiRTDGroup3.DeviceData = Nothing
        Me.uiRTDGroup3.DeviceFormat = Nothing
        Me.uiRTDGroup3.DeviceNumIncrement = Nothing
        Me.uiRTDGroup3.DeviceNumMax = Nothing
        Me.uiRTDGroup3.DeviceNumMin = Nothing
        Me.uiRTDGroup3.DeviceNumZeroAllowed = False
        Me.uiRTDGroup3.IgnoreDeviceAndSettingsRead = False
        Me.uiRTDGroup3.IsValidObject = False
        Me.uiRTDGroup3.Name = "uiRTDGroup3"
        Me.uiRTDGroup3.SpecialAltDisplayUnit = Nothing
        Me.uiRTDGroup3.SpecialDisplayUnit = Nothing
        Me.uiRTDGroup3.TextBoxReadOnly = False
        Me.uiRTDGroup3.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTDGroup3.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTDGroup3.Unit = ""
        Me.uiRTDGroup3.UseSpecialDisplayUnit = False
        '
        'uiRTDGroup2
        '
        Me.uiRTDGroup2.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRTDGroup2, "uiRTDGroup2")
        Me.uiRTDGroup2.DeviceData = Nothing
        Me.uiRTDGroup2.DeviceFormat = Nothing
        Me.uiRTDGroup2.DeviceNumIncrement = Nothing
        Me.uiRTDGroup2.DeviceNumMax = Nothing
        Me.uiRTDGroup2.DeviceNumMin = Nothing
        Me.uiRTDGroup2.DeviceNumZeroAllowed = False
        Me.uiRTDGroup2.IgnoreDeviceAndSettingsRead = False
        Me.uiRTDGroup2.IsValidObject = False
        Me.uiRTDGroup2.Name = "uiRTDGroup2"
        Me.uiRTDGroup2.SpecialAltDisplayUnit = Nothing
        Me.uiRTDGroup2.SpecialDisplayUnit = Nothing
        Me.uiRTDGroup2.TextBoxReadOnly = False
        Me.uiRTDGroup2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTDGroup2.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTDGroup2.Unit = ""
        Me.uiRTDGroup2.UseSpecialDisplayUnit = False
        '
        'uiRTDGroup1
        '
        Me.uiRTDGroup1.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiRTDGroup1, "uiRTDGroup1")
        Me.uiRTDGroup1.DeviceData = Nothing
        Me.uiRTDGroup1.DeviceFormat = Nothing
        Me.uiRTDGroup1.DeviceNumIncrement = Nothing
        Me.uiRTDGroup1.DeviceNumMax = Nothing
        Me.uiRTDGroup1.DeviceNumMin = Nothing
        Me.uiRTDGroup1.DeviceNumZeroAllowed = False
        Me.uiRTDGroup1.IgnoreDeviceAndSettingsRead = False
        Me.uiRTDGroup1.IsValidObject = False
        Me.uiRTDGroup1.Name = "uiRTDGroup1"
        Me.uiRTDGroup1.SpecialAltDisplayUnit = Nothing
        Me.uiRTDGroup1.SpecialDisplayUnit = Nothing
        Me.uiRTDGroup1.TextBoxReadOnly = False
        Me.uiRTDGroup1.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRTDGroup1.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRTDGroup1.Unit = ""
        Me.uiRTDGroup1.UseSpecialDisplayUnit = False
        '
        'MotorRTDDataEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.Name = "MotorRTDDataEdit"
        Me.Controls.SetChildIndex(Me.BaslerResizingGroupBox1, 0)
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaslerResizingGroupBox1 As CustomControls.BaslerGroupBox
    Friend WithEvents uiRTDGroup4 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTDGroup3 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTDGroup2 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTDGroup1 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTDGroup7 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTDGroup6 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTDGroup5 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel

End Class
