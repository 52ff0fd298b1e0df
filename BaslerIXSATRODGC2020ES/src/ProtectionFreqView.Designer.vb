<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProtectionFreqView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProtectionFreqView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiAltFreqScaleFactor = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiGroupBox3 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPickup81O = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTime81O = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiAlarmConfig81O = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiHysteresis81O = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiHysteresis81U = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPickup81U = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTime81U = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiAlarmConfig81U = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiInhibit81 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiGroupBox1.SuspendLayout()
        Me.uiGroupBox3.SuspendLayout()
        Me.uiGroupBox2.SuspendLayout()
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
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'uiGroupBox1
        '
        Me.uiGroupBox1.ContainerNumberofColumns = 2
        Me.uiGroupBox1.Controls.Add(Me.uiAltFreqScaleFactor)
        Me.uiGroupBox1.Controls.Add(Me.uiGroupBox3)
        Me.uiGroupBox1.Controls.Add(Me.uiGroupBox2)
        Me.uiGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox1, "uiGroupBox1")
        Me.uiGroupBox1.Name = "uiGroupBox1"
        Me.uiGroupBox1.TabStop = False
        '
        'uiAltFreqScaleFactor
        '
        Me.uiAltFreqScaleFactor.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiAltFreqScaleFactor, "uiAltFreqScaleFactor")
        Me.uiAltFreqScaleFactor.DeviceData = Nothing
        Me.uiAltFreqScaleFactor.DeviceFormat = Nothing
        Me.uiAltFreqScaleFactor.DeviceNumIncrement = Nothing
        Me.uiAltFreqScaleFactor.DeviceNumMax = Nothing
        Me.uiAltFreqScaleFactor.DeviceNumMin = Nothing
        Me.uiAltFreqScaleFactor.DeviceNumZeroAllowed = False
        Me.uiAltFreqScaleFactor.IgnoreDeviceAndSettingsRead = False
        Me.uiAltFreqScaleFactor.IsValidObject = False
        Me.uiAltFreqScaleFactor.Name = "uiAltFreqScaleFactor"
        Me.uiAltFreqScaleFactor.TextBoxReadOnly = False
        Me.uiAltFreqScaleFactor.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiAltFreqScaleFactor.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAltFreqScaleFactor.Unit = Nothing
        '
        'uiGroupBox3
        '
        Me.uiGroupBox3.ColumnNumber = 2
        Me.uiGroupBox3.Controls.Add(Me.uiPickup81O)
        Me.uiGroupBox3.Controls.Add(Me.uiTime81O)
        Me.uiGroupBox3.Controls.Add(Me.uiAlarmConfig81O)
        Me.uiGroupBox3.Controls.Add(Me.uiHysteresis81O)
        Me.uiGroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox3, "uiGroupBox3")
        Me.uiGroupBox3.Name = "uiGroupBox3"
        Me.uiGroupBox3.TabStop = False
        '
        'uiPickup81O
        '
        Me.uiPickup81O.AllowDecimalPoint = True
        Me.uiPickup81O.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPickup81O, "uiPickup81O")
        Me.uiPickup81O.DeviceData = Nothing
        Me.uiPickup81O.DeviceFormat = Nothing
        Me.uiPickup81O.DeviceNumIncrement = Nothing
        Me.uiPickup81O.DeviceNumMax = Nothing
        Me.uiPickup81O.DeviceNumMin = Nothing
        Me.uiPickup81O.DeviceNumZeroAllowed = False
        Me.uiPickup81O.IgnoreDeviceAndSettingsRead = False
        Me.uiPickup81O.IsValidObject = False
        Me.uiPickup81O.Name = "uiPickup81O"
        Me.uiPickup81O.ShowAltUnitTextBox = True
        Me.uiPickup81O.TextBoxReadOnly = False
        Me.uiPickup81O.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPickup81O.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickup81O.Unit = Nothing
        Me.uiPickup81O.UseSideLabel = True
        '
        'uiTime81O
        '
        Me.uiTime81O.AllowDecimalPoint = True
        Me.uiTime81O.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTime81O, "uiTime81O")
        Me.uiTime81O.DeviceData = Nothing
        Me.uiTime81O.DeviceFormat = Nothing
        Me.uiTime81O.DeviceNumIncrement = Nothing
        Me.uiTime81O.DeviceNumMax = Nothing
        Me.uiTime81O.DeviceNumMin = Nothing
        Me.uiTime81O.DeviceNumZeroAllowed = False
        Me.uiTime81O.IgnoreDeviceAndSettingsRead = False
        Me.uiTime81O.IsValidObject = False
        Me.uiTime81O.Name = "uiTime81O"
        Me.uiTime81O.TextBoxReadOnly = False
        Me.uiTime81O.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTime81O.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTime81O.Unit = Nothing
        '
        'uiAlarmConfig81O
        '
        Me.uiAlarmConfig81O.AutoResize = True
        Me.uiAlarmConfig81O.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAlarmConfig81O.ComboBoxMinWidth = 100
        Me.uiAlarmConfig81O.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiAlarmConfig81O, "uiAlarmConfig81O")
        Me.uiAlarmConfig81O.Name = "uiAlarmConfig81O"
        Me.uiAlarmConfig81O.OldState = 0
        Me.uiAlarmConfig81O.SelectedIndex = -1
        Me.uiAlarmConfig81O.SelectedItem = Nothing
        Me.uiAlarmConfig81O.Tag1 = Nothing
        '
        'uiHysteresis81O
        '
        Me.uiHysteresis81O.AllowDecimalPoint = True
        Me.uiHysteresis81O.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiHysteresis81O, "uiHysteresis81O")
        Me.uiHysteresis81O.DeviceData = Nothing
        Me.uiHysteresis81O.DeviceFormat = Nothing
        Me.uiHysteresis81O.DeviceNumIncrement = Nothing
        Me.uiHysteresis81O.DeviceNumMax = Nothing
        Me.uiHysteresis81O.DeviceNumMin = Nothing
        Me.uiHysteresis81O.DeviceNumZeroAllowed = False
        Me.uiHysteresis81O.IgnoreDeviceAndSettingsRead = False
        Me.uiHysteresis81O.IsValidObject = False
        Me.uiHysteresis81O.Name = "uiHysteresis81O"
        Me.uiHysteresis81O.TextBoxReadOnly = False
        Me.uiHysteresis81O.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiHysteresis81O.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiHysteresis81O.Unit = Nothing
        '
        'uiGroupBox2
        '
        Me.uiGroupBox2.ContainerNumberofColumns = 2
        Me.uiGroupBox2.Controls.Add(Me.uiHysteresis81U)
        Me.uiGroupBox2.Controls.Add(Me.uiPickup81U)
        Me.uiGroupBox2.Controls.Add(Me.uiTime81U)
        Me.uiGroupBox2.Controls.Add(Me.uiAlarmConfig81U)
        Me.uiGroupBox2.Controls.Add(Me.uiInhibit81)
        Me.uiGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox2, "uiGroupBox2")
        Me.uiGroupBox2.Name = "uiGroupBox2"
        Me.uiGroupBox2.TabStop = False
        '
        'uiHysteresis81U
        '
        Me.uiHysteresis81U.AllowDecimalPoint = True
        Me.uiHysteresis81U.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiHysteresis81U, "uiHysteresis81U")
        Me.uiHysteresis81U.ColumnNumber = 2
        Me.uiHysteresis81U.DeviceData = Nothing
        Me.uiHysteresis81U.DeviceFormat = Nothing
        Me.uiHysteresis81U.DeviceNumIncrement = Nothing
        Me.uiHysteresis81U.DeviceNumMax = Nothing
        Me.uiHysteresis81U.DeviceNumMin = Nothing
        Me.uiHysteresis81U.DeviceNumZeroAllowed = False
        Me.uiHysteresis81U.IgnoreDeviceAndSettingsRead = False
        Me.uiHysteresis81U.IsValidObject = False
        Me.uiHysteresis81U.Name = "uiHysteresis81U"
        Me.uiHysteresis81U.TextBoxReadOnly = False
        Me.uiHysteresis81U.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiHysteresis81U.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiHysteresis81U.Unit = Nothing
        '
        'uiPickup81U
        '
        Me.uiPickup81U.AllowDecimalPoint = True
        Me.uiPickup81U.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPickup81U, "uiPickup81U")
        Me.uiPickup81U.ColumnNumber = 2
        Me.uiPickup81U.DeviceData = Nothing
        Me.uiPickup81U.DeviceFormat = Nothing
        Me.uiPickup81U.DeviceNumIncrement = Nothing
        Me.uiPickup81U.DeviceNumMax = Nothing
        Me.uiPickup81U.DeviceNumMin = Nothing
        Me.uiPickup81U.DeviceNumZeroAllowed = False
        Me.uiPickup81U.IgnoreDeviceAndSettingsRead = False
        Me.uiPickup81U.IsValidObject = False
        Me.uiPickup81U.Name = "uiPickup81U"
        Me.uiPickup81U.ShowAltUnitTextBox = True
        Me.uiPickup81U.TextBoxReadOnly = False
        Me.uiPickup81U.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPickup81U.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickup81U.Unit = Nothing
        Me.uiPickup81U.UseSideLabel = True
        '
        'uiTime81U
        '
        Me.uiTime81U.AllowDecimalPoint = True
        Me.uiTime81U.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTime81U, "uiTime81U")
        Me.uiTime81U.ColumnNumber = 2
        Me.uiTime81U.DeviceData = Nothing
        Me.uiTime81U.DeviceFormat = Nothing
        Me.uiTime81U.DeviceNumIncrement = Nothing
        Me.uiTime81U.DeviceNumMax = Nothing
        Me.uiTime81U.DeviceNumMin = Nothing
        Me.uiTime81U.DeviceNumZeroAllowed = False
        Me.uiTime81U.IgnoreDeviceAndSettingsRead = False
        Me.uiTime81U.IsValidObject = False
        Me.uiTime81U.Name = "uiTime81U"
        Me.uiTime81U.TextBoxReadOnly = False
        Me.uiTime81U.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTime81U.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTime81U.Unit = Nothing
        '
        'uiAlarmConfig81U
        '
        Me.uiAlarmConfig81U.AutoResize = True
        Me.uiAlarmConfig81U.ColumnNumber = 2
        Me.uiAlarmConfig81U.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAlarmConfig81U.ComboBoxMinWidth = 100
        Me.uiAlarmConfig81U.ComboBoxSize = New System.Drawing.Size(100, 21)
        resources.ApplyResources(Me.uiAlarmConfig81U, "uiAlarmConfig81U")
        Me.uiAlarmConfig81U.Name = "uiAlarmConfig81U"
        Me.uiAlarmConfig81U.OldState = 0
        Me.uiAlarmConfig81U.SelectedIndex = -1
        Me.uiAlarmConfig81U.SelectedItem = Nothing
        Me.uiAlarmConfig81U.Tag1 = Nothing
        '
        'uiInhibit81
        '
        Me.uiInhibit81.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiInhibit81, "uiInhibit81")
        Me.uiInhibit81.DeviceData = Nothing
        Me.uiInhibit81.DeviceFormat = Nothing
        Me.uiInhibit81.DeviceNumIncrement = Nothing
        Me.uiInhibit81.DeviceNumMax = Nothing
        Me.uiInhibit81.DeviceNumMin = Nothing
        Me.uiInhibit81.DeviceNumZeroAllowed = False
        Me.uiInhibit81.IgnoreDeviceAndSettingsRead = False
        Me.uiInhibit81.IsValidObject = False
        Me.uiInhibit81.Name = "uiInhibit81"
        Me.uiInhibit81.ShowAltUnitTextBox = True
        Me.uiInhibit81.TextBoxReadOnly = False
        Me.uiInhibit81.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiInhibit81.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiInhibit81.Unit = Nothing
        Me.uiInhibit81.UseSideLabel = True
        '
        'ProtectionFreqView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiGroupBox1)
        Me.Name = "ProtectionFreqView"
        Me.ShowInTaskbar = False
        Me.TabText = "<ProtectionFreqView>"
        Me.uiGroupBox1.ResumeLayout(False)
        Me.uiGroupBox3.ResumeLayout(False)
        Me.uiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiPickup81O As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTime81O As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAlarmConfig81O As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPickup81U As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTime81U As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAlarmConfig81U As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiInhibit81 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiGroupBox3 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiGroupBox2 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiHysteresis81U As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAltFreqScaleFactor As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiHysteresis81O As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
End Class
