<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProtectionFreqView
    Inherits AppView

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

    Friend WithEvents uiTitle As System.Windows.Forms.Label
    Friend WithEvents uiPickup81O As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTime81O As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAlarmConfig81O As IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPickup81U As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTime81U As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAlarmConfig81U As IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiInhibit81 As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiGroupBox1 As IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiGroupBox3 As IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiGroupBox2 As IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiHysteresis81U As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAltFreqScaleFactor As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiHysteresis81O As IXSATRO.CustomControls.NumericTextBoxAndLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProtectionFreqView))
        Me.uiTitle = New System.Windows.Forms.Label
        Me.uiGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiAltFreqScaleFactor = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiGroupBox3 = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiPickup81O = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiTime81O = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiAlarmConfig81O = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiHysteresis81O = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiHysteresis81U = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiPickup81U = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiTime81U = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiAlarmConfig81U = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiInhibit81 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiGroupBox1.SuspendLayout()
        Me.uiGroupBox3.SuspendLayout()
        Me.uiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'uiGroupBox1
        '
        Me.uiGroupBox1.Controls.Add(Me.uiAltFreqScaleFactor)
        Me.uiGroupBox1.Controls.Add(Me.uiGroupBox3)
        Me.uiGroupBox1.Controls.Add(Me.uiGroupBox2)
        Me.uiGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox1, "uiGroupBox1")
        Me.uiGroupBox1.Name = "uiGroupBox1"
        Me.uiGroupBox1.NumberofColumns = 2
        Me.uiGroupBox1.TabStop = False
        '
        'uiAltFreqScaleFactor
        '
        Me.uiAltFreqScaleFactor.AllowUpDownArrows = True
        Me.uiAltFreqScaleFactor.AltSideDescription = Nothing
        resources.ApplyResources(Me.uiAltFreqScaleFactor, "uiAltFreqScaleFactor")
        Me.uiAltFreqScaleFactor.DeviceData = Nothing
        Me.uiAltFreqScaleFactor.DeviceFormat = Nothing
        Me.uiAltFreqScaleFactor.DeviceNumIncrement = Nothing
        Me.uiAltFreqScaleFactor.DeviceNumMax = Nothing
        Me.uiAltFreqScaleFactor.DeviceNumMin = Nothing
        Me.uiAltFreqScaleFactor.DeviceNumZeroAllowed = False
        Me.uiAltFreqScaleFactor.DeviceScalingFactor = 0
        Me.uiAltFreqScaleFactor.DisplayUnitCollection = Nothing
        Me.uiAltFreqScaleFactor.IsValidObject = False
        Me.uiAltFreqScaleFactor.Name = "uiAltFreqScaleFactor"
        Me.uiAltFreqScaleFactor.RangeAttributeCollection = Nothing
        Me.uiAltFreqScaleFactor.SelectedAltDisplayUnitIndex = -1
        Me.uiAltFreqScaleFactor.SelectedDisplayUnitIndex = 0
        Me.uiAltFreqScaleFactor.SelectedRangeAttributesIndex = 0
        Me.uiAltFreqScaleFactor.SideDescription = Nothing
        Me.uiAltFreqScaleFactor.TextBoxReadOnly = False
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
        Me.uiPickup81O.AltSideDescription = Nothing
        resources.ApplyResources(Me.uiPickup81O, "uiPickup81O")
        Me.uiPickup81O.DeviceData = Nothing
        Me.uiPickup81O.DeviceFormat = Nothing
        Me.uiPickup81O.DeviceNumIncrement = Nothing
        Me.uiPickup81O.DeviceNumMax = Nothing
        Me.uiPickup81O.DeviceNumMin = Nothing
        Me.uiPickup81O.DeviceNumZeroAllowed = False
        Me.uiPickup81O.DeviceScalingFactor = 0
        Me.uiPickup81O.DisplayUnitCollection = Nothing
        Me.uiPickup81O.IsValidObject = False
        Me.uiPickup81O.Name = "uiPickup81O"
        Me.uiPickup81O.RangeAttributeCollection = Nothing
        Me.uiPickup81O.SelectedAltDisplayUnitIndex = -1
        Me.uiPickup81O.SelectedDisplayUnitIndex = 0
        Me.uiPickup81O.SelectedRangeAttributesIndex = 0
        Me.uiPickup81O.ShowAltUnitTextBox = True
        Me.uiPickup81O.SideDescription = Nothing
        Me.uiPickup81O.TextBoxReadOnly = False
        Me.uiPickup81O.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickup81O.Unit = Nothing
        Me.uiPickup81O.UseSideLabel = True
        '
        'uiTime81O
        '
        Me.uiTime81O.AllowDecimalPoint = True
        Me.uiTime81O.AllowUpDownArrows = True
        Me.uiTime81O.AltSideDescription = Nothing
        resources.ApplyResources(Me.uiTime81O, "uiTime81O")
        Me.uiTime81O.DeviceData = Nothing
        Me.uiTime81O.DeviceFormat = Nothing
        Me.uiTime81O.DeviceNumIncrement = Nothing
        Me.uiTime81O.DeviceNumMax = Nothing
        Me.uiTime81O.DeviceNumMin = Nothing
        Me.uiTime81O.DeviceNumZeroAllowed = False
        Me.uiTime81O.DeviceScalingFactor = 0
        Me.uiTime81O.DisplayUnitCollection = Nothing
        Me.uiTime81O.IsValidObject = False
        Me.uiTime81O.Name = "uiTime81O"
        Me.uiTime81O.RangeAttributeCollection = Nothing
        Me.uiTime81O.SelectedAltDisplayUnitIndex = -1
        Me.uiTime81O.SelectedDisplayUnitIndex = 0
        Me.uiTime81O.SelectedRangeAttributesIndex = 0
        Me.uiTime81O.SideDescription = Nothing
        Me.uiTime81O.TextBoxReadOnly = False
        Me.uiTime81O.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTime81O.Unit = Nothing
        '
        'uiAlarmConfig81O
        '
        Me.uiAlarmConfig81O.AutoResize = True
        Me.uiAlarmConfig81O.ComboBackColor = System.Drawing.SystemColors.Window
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
        Me.uiHysteresis81O.AltSideDescription = Nothing
        Me.uiHysteresis81O.ColumnNumber = 2
        resources.ApplyResources(Me.uiHysteresis81O, "uiHysteresis81O")
        Me.uiHysteresis81O.DeviceData = Nothing
        Me.uiHysteresis81O.DeviceFormat = Nothing
        Me.uiHysteresis81O.DeviceNumIncrement = Nothing
        Me.uiHysteresis81O.DeviceNumMax = Nothing
        Me.uiHysteresis81O.DeviceNumMin = Nothing
        Me.uiHysteresis81O.DeviceNumZeroAllowed = False
        Me.uiHysteresis81O.DeviceScalingFactor = 0
        Me.uiHysteresis81O.DisplayUnitCollection = Nothing
        Me.uiHysteresis81O.IsValidObject = False
        Me.uiHysteresis81O.Name = "uiHysteresis81O"
        Me.uiHysteresis81O.RangeAttributeCollection = Nothing
        Me.uiHysteresis81O.SelectedAltDisplayUnitIndex = -1
        Me.uiHysteresis81O.SelectedDisplayUnitIndex = 0
        Me.uiHysteresis81O.SelectedRangeAttributesIndex = 0
        Me.uiHysteresis81O.SideDescription = Nothing
        Me.uiHysteresis81O.TextBoxReadOnly = False
        Me.uiHysteresis81O.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiHysteresis81O.Unit = Nothing
        '
        'uiGroupBox2
        '
        Me.uiGroupBox2.Controls.Add(Me.uiHysteresis81U)
        Me.uiGroupBox2.Controls.Add(Me.uiPickup81U)
        Me.uiGroupBox2.Controls.Add(Me.uiTime81U)
        Me.uiGroupBox2.Controls.Add(Me.uiAlarmConfig81U)
        Me.uiGroupBox2.Controls.Add(Me.uiInhibit81)
        Me.uiGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGroupBox2, "uiGroupBox2")
        Me.uiGroupBox2.Name = "uiGroupBox2"
        Me.uiGroupBox2.NumberofColumns = 2
        Me.uiGroupBox2.TabStop = False
        '
        'uiHysteresis81U
        '
        Me.uiHysteresis81U.AllowDecimalPoint = True
        Me.uiHysteresis81U.AllowUpDownArrows = True
        Me.uiHysteresis81U.AltSideDescription = Nothing
        Me.uiHysteresis81U.ColumnNumber = 2
        resources.ApplyResources(Me.uiHysteresis81U, "uiHysteresis81U")
        Me.uiHysteresis81U.DeviceData = Nothing
        Me.uiHysteresis81U.DeviceFormat = Nothing
        Me.uiHysteresis81U.DeviceNumIncrement = Nothing
        Me.uiHysteresis81U.DeviceNumMax = Nothing
        Me.uiHysteresis81U.DeviceNumMin = Nothing
        Me.uiHysteresis81U.DeviceNumZeroAllowed = False
        Me.uiHysteresis81U.DeviceScalingFactor = 0
        Me.uiHysteresis81U.DisplayUnitCollection = Nothing
        Me.uiHysteresis81U.IsValidObject = False
        Me.uiHysteresis81U.Name = "uiHysteresis81U"
        Me.uiHysteresis81U.RangeAttributeCollection = Nothing
        Me.uiHysteresis81U.SelectedAltDisplayUnitIndex = -1
        Me.uiHysteresis81U.SelectedDisplayUnitIndex = 0
        Me.uiHysteresis81U.SelectedRangeAttributesIndex = 0
        Me.uiHysteresis81U.SideDescription = Nothing
        Me.uiHysteresis81U.TextBoxReadOnly = False
        Me.uiHysteresis81U.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiHysteresis81U.Unit = Nothing
        '
        'uiPickup81U
        '
        Me.uiPickup81U.AllowDecimalPoint = True
        Me.uiPickup81U.AllowUpDownArrows = True
        Me.uiPickup81U.AltSideDescription = Nothing
        Me.uiPickup81U.ColumnNumber = 2
        resources.ApplyResources(Me.uiPickup81U, "uiPickup81U")
        Me.uiPickup81U.DeviceData = Nothing
        Me.uiPickup81U.DeviceFormat = Nothing
        Me.uiPickup81U.DeviceNumIncrement = Nothing
        Me.uiPickup81U.DeviceNumMax = Nothing
        Me.uiPickup81U.DeviceNumMin = Nothing
        Me.uiPickup81U.DeviceNumZeroAllowed = False
        Me.uiPickup81U.DeviceScalingFactor = 0
        Me.uiPickup81U.DisplayUnitCollection = Nothing
        Me.uiPickup81U.IsValidObject = False
        Me.uiPickup81U.Name = "uiPickup81U"
        Me.uiPickup81U.RangeAttributeCollection = Nothing
        Me.uiPickup81U.SelectedAltDisplayUnitIndex = -1
        Me.uiPickup81U.SelectedDisplayUnitIndex = 0
        Me.uiPickup81U.SelectedRangeAttributesIndex = 0
        Me.uiPickup81U.ShowAltUnitTextBox = True
        Me.uiPickup81U.SideDescription = Nothing
        Me.uiPickup81U.TextBoxReadOnly = False
        Me.uiPickup81U.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPickup81U.Unit = Nothing
        Me.uiPickup81U.UseSideLabel = True
        '
        'uiTime81U
        '
        Me.uiTime81U.AllowDecimalPoint = True
        Me.uiTime81U.AllowUpDownArrows = True
        Me.uiTime81U.AltSideDescription = Nothing
        Me.uiTime81U.ColumnNumber = 2
        resources.ApplyResources(Me.uiTime81U, "uiTime81U")
        Me.uiTime81U.DeviceData = Nothing
        Me.uiTime81U.DeviceFormat = Nothing
        Me.uiTime81U.DeviceNumIncrement = Nothing
        Me.uiTime81U.DeviceNumMax = Nothing
        Me.uiTime81U.DeviceNumMin = Nothing
        Me.uiTime81U.DeviceNumZeroAllowed = False
        Me.uiTime81U.DeviceScalingFactor = 0
        Me.uiTime81U.DisplayUnitCollection = Nothing
        Me.uiTime81U.IsValidObject = False
        Me.uiTime81U.Name = "uiTime81U"
        Me.uiTime81U.RangeAttributeCollection = Nothing
        Me.uiTime81U.SelectedAltDisplayUnitIndex = -1
        Me.uiTime81U.SelectedDisplayUnitIndex = 0
        Me.uiTime81U.SelectedRangeAttributesIndex = 0
        Me.uiTime81U.SideDescription = Nothing
        Me.uiTime81U.TextBoxReadOnly = False
        Me.uiTime81U.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTime81U.Unit = Nothing
        '
        'uiAlarmConfig81U
        '
        Me.uiAlarmConfig81U.AutoResize = True
        Me.uiAlarmConfig81U.ColumnNumber = 2
        Me.uiAlarmConfig81U.ComboBackColor = System.Drawing.SystemColors.Window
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
        Me.uiInhibit81.AltSideDescription = Nothing
        resources.ApplyResources(Me.uiInhibit81, "uiInhibit81")
        Me.uiInhibit81.DeviceData = Nothing
        Me.uiInhibit81.DeviceFormat = Nothing
        Me.uiInhibit81.DeviceNumIncrement = Nothing
        Me.uiInhibit81.DeviceNumMax = Nothing
        Me.uiInhibit81.DeviceNumMin = Nothing
        Me.uiInhibit81.DeviceNumZeroAllowed = False
        Me.uiInhibit81.DeviceScalingFactor = 0
        Me.uiInhibit81.DisplayUnitCollection = Nothing
        Me.uiInhibit81.IsValidObject = False
        Me.uiInhibit81.Name = "uiInhibit81"
        Me.uiInhibit81.RangeAttributeCollection = Nothing
        Me.uiInhibit81.SelectedAltDisplayUnitIndex = -1
        Me.uiInhibit81.SelectedDisplayUnitIndex = 0
        Me.uiInhibit81.SelectedRangeAttributesIndex = 0
        Me.uiInhibit81.ShowAltUnitTextBox = True
        Me.uiInhibit81.SideDescription = Nothing
        Me.uiInhibit81.TextBoxReadOnly = False
        Me.uiInhibit81.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiInhibit81.Unit = Nothing
        Me.uiInhibit81.UseSideLabel = True
        '
        'ProtectionFreqView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiGroupBox1)
        Me.Name = "ProtectionFreqView"
        Me.ShowInTaskbar = False
        Me.TabText = "<ProtectionFreqView>"
        Me.uiGroupBox1.ResumeLayout(False)
        Me.uiGroupBox3.ResumeLayout(False)
        Me.uiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
