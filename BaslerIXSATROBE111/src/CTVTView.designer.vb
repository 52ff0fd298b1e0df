<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CTVTView
#Region " Windows Form Designer generated code "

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

    '''<summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiMainResizingPanel = New Basler.IXSATRO.CustomControls.BaslerResizingPanel
        Me.uiBusCTGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiCTSource = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiAuxVTGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiAuxVTConnection = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiAuxVTRatio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiPhaseVTGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.ui27RMode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiPhaseVTRatio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiPhaseVTConnection = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.ui27_59Mode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiCTRatios = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiCTCircuit2Group = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiCT2Tap = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiGroundCT2Ratio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiPhaseCT2Ratio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiCTCircuit1Group = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiCT1Tap = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiGroundCT1Ratio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiPhaseCT1Ratio = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiMainResizingPanel.SuspendLayout()
        Me.uiBusCTGroup.SuspendLayout()
        Me.uiAuxVTGroup.SuspendLayout()
        Me.uiPhaseVTGroup.SuspendLayout()
        Me.uiCTRatios.SuspendLayout()
        Me.uiCTCircuit2Group.SuspendLayout()
        Me.uiCTCircuit1Group.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiTitle
        '
        Me.uiTitle.AutoSize = True
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(185, 20)
        Me.uiTitle.TabIndex = 0
        Me.uiTitle.Text = "Sensing Transformers"
        '
        'uiMainResizingPanel
        '
        Me.uiMainResizingPanel.ColumnGapSize = 12
        Me.uiMainResizingPanel.Controls.Add(Me.uiBusCTGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiAuxVTGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiPhaseVTGroup)
        Me.uiMainResizingPanel.Controls.Add(Me.uiCTRatios)
        Me.uiMainResizingPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMainResizingPanel.LeftMarginSize = 0
        Me.uiMainResizingPanel.Location = New System.Drawing.Point(12, 40)
        Me.uiMainResizingPanel.Name = "uiMainResizingPanel"
        Me.uiMainResizingPanel.NumberofColumns = 2
        Me.uiMainResizingPanel.Size = New System.Drawing.Size(729, 497)
        Me.uiMainResizingPanel.TabIndex = 1
        '
        'uiBusCTGroup
        '
        Me.uiBusCTGroup.ColumnNumber = 2
        Me.uiBusCTGroup.Controls.Add(Me.uiCTSource)
        Me.uiBusCTGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBusCTGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBusCTGroup.Location = New System.Drawing.Point(381, 0)
        Me.uiBusCTGroup.Name = "uiBusCTGroup"
        Me.uiBusCTGroup.Size = New System.Drawing.Size(177, 72)
        Me.uiBusCTGroup.TabIndex = 6
        Me.uiBusCTGroup.TabStop = False
        Me.uiBusCTGroup.Text = "Bus CT Selection"
        '
        'uiCTSource
        '
        Me.uiCTSource.AutoResize = True
        Me.uiCTSource.AutoSize = True
        Me.uiCTSource.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiCTSource.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.uiCTSource.Description = "<CT Source>"
        Me.uiCTSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCTSource.Location = New System.Drawing.Point(6, 24)
        Me.uiCTSource.Name = "uiCTSource"
        Me.uiCTSource.OldState = 0
        Me.uiCTSource.SelectedIndex = -1
        Me.uiCTSource.SelectedItem = Nothing
        Me.uiCTSource.Size = New System.Drawing.Size(130, 40)
        Me.uiCTSource.TabIndex = 1
        Me.uiCTSource.Tag1 = Nothing
        '
        'uiAuxVTGroup
        '
        Me.uiAuxVTGroup.Controls.Add(Me.uiAuxVTConnection)
        Me.uiAuxVTGroup.Controls.Add(Me.uiAuxVTRatio)
        Me.uiAuxVTGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiAuxVTGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiAuxVTGroup.Location = New System.Drawing.Point(12, 370)
        Me.uiAuxVTGroup.Name = "uiAuxVTGroup"
        Me.uiAuxVTGroup.NumberofColumns = 2
        Me.uiAuxVTGroup.Size = New System.Drawing.Size(244, 72)
        Me.uiAuxVTGroup.TabIndex = 5
        Me.uiAuxVTGroup.TabStop = False
        Me.uiAuxVTGroup.Text = "Auxiliary VT Setup"
        '
        'uiAuxVTConnection
        '
        Me.uiAuxVTConnection.AutoResize = True
        Me.uiAuxVTConnection.AutoSize = True
        Me.uiAuxVTConnection.ColumnNumber = 2
        Me.uiAuxVTConnection.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAuxVTConnection.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.uiAuxVTConnection.Description = "<Aux VT Connection>"
        Me.uiAuxVTConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiAuxVTConnection.Location = New System.Drawing.Point(120, 24)
        Me.uiAuxVTConnection.Name = "uiAuxVTConnection"
        Me.uiAuxVTConnection.OldState = 0
        Me.uiAuxVTConnection.SelectedIndex = -1
        Me.uiAuxVTConnection.SelectedItem = Nothing
        Me.uiAuxVTConnection.Size = New System.Drawing.Size(123, 40)
        Me.uiAuxVTConnection.TabIndex = 1
        Me.uiAuxVTConnection.Tag1 = Nothing
        '
        'uiAuxVTRatio
        '
        Me.uiAuxVTRatio.AllowUpDownArrows = True
        Me.uiAuxVTRatio.AutoResize = True
        Me.uiAuxVTRatio.Description = "<Aux VT Ratio>"
        Me.uiAuxVTRatio.DeviceData = Nothing
        Me.uiAuxVTRatio.DeviceFormat = Nothing
        Me.uiAuxVTRatio.DeviceNumIncrement = Nothing
        Me.uiAuxVTRatio.DeviceNumMax = Nothing
        Me.uiAuxVTRatio.DeviceNumMin = Nothing
        Me.uiAuxVTRatio.DeviceNumZeroAllowed = False
        Me.uiAuxVTRatio.DeviceScalingFactor = CType(0, Short)
        Me.uiAuxVTRatio.DisplayUnitCollection = Nothing
        Me.uiAuxVTRatio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiAuxVTRatio.IsValidObject = False
        Me.uiAuxVTRatio.Location = New System.Drawing.Point(16, 24)
        Me.uiAuxVTRatio.Name = "uiAuxVTRatio"
        Me.uiAuxVTRatio.RangeAttributeCollection = Nothing
        Me.uiAuxVTRatio.SelectedDisplayUnitIndex = 0
        Me.uiAuxVTRatio.SelectedRangeAttributesIndex = 0
        Me.uiAuxVTRatio.SideDescription = ""
        Me.uiAuxVTRatio.Size = New System.Drawing.Size(100, 40)
        Me.uiAuxVTRatio.TabIndex = 0
        Me.uiAuxVTRatio.TextBoxReadOnly = False
        Me.uiAuxVTRatio.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAuxVTRatio.Unit = Nothing
        Me.uiAuxVTRatio.UseSideLabel = False
        '
        'uiPhaseVTGroup
        '
        Me.uiPhaseVTGroup.Controls.Add(Me.ui27RMode)
        Me.uiPhaseVTGroup.Controls.Add(Me.uiPhaseVTRatio)
        Me.uiPhaseVTGroup.Controls.Add(Me.uiPhaseVTConnection)
        Me.uiPhaseVTGroup.Controls.Add(Me.ui27_59Mode)
        Me.uiPhaseVTGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPhaseVTGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseVTGroup.Location = New System.Drawing.Point(12, 196)
        Me.uiPhaseVTGroup.Name = "uiPhaseVTGroup"
        Me.uiPhaseVTGroup.NumberofColumns = 2
        Me.uiPhaseVTGroup.Size = New System.Drawing.Size(284, 168)
        Me.uiPhaseVTGroup.TabIndex = 4
        Me.uiPhaseVTGroup.TabStop = False
        Me.uiPhaseVTGroup.Text = "Phase VT Setup"
        '
        'ui27RMode
        '
        Me.ui27RMode.AutoResize = True
        Me.ui27RMode.AutoSize = True
        Me.ui27RMode.ColumnNumber = 2
        Me.ui27RMode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.ui27RMode.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.ui27RMode.Description = "<27R Mode>"
        Me.ui27RMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27RMode.Location = New System.Drawing.Point(136, 112)
        Me.ui27RMode.Name = "ui27RMode"
        Me.ui27RMode.OldState = 0
        Me.ui27RMode.SelectedIndex = -1
        Me.ui27RMode.SelectedItem = Nothing
        Me.ui27RMode.Size = New System.Drawing.Size(123, 40)
        Me.ui27RMode.TabIndex = 3
        Me.ui27RMode.Tag1 = Nothing
        '
        'uiPhaseVTRatio
        '
        Me.uiPhaseVTRatio.AllowUpDownArrows = True
        Me.uiPhaseVTRatio.AutoResize = True
        Me.uiPhaseVTRatio.Description = "<Phase VT Ratio>"
        Me.uiPhaseVTRatio.DeviceData = Nothing
        Me.uiPhaseVTRatio.DeviceFormat = Nothing
        Me.uiPhaseVTRatio.DeviceNumIncrement = Nothing
        Me.uiPhaseVTRatio.DeviceNumMax = Nothing
        Me.uiPhaseVTRatio.DeviceNumMin = Nothing
        Me.uiPhaseVTRatio.DeviceNumZeroAllowed = False
        Me.uiPhaseVTRatio.DeviceScalingFactor = CType(0, Short)
        Me.uiPhaseVTRatio.DisplayUnitCollection = Nothing
        Me.uiPhaseVTRatio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseVTRatio.IsValidObject = False
        Me.uiPhaseVTRatio.Location = New System.Drawing.Point(8, 24)
        Me.uiPhaseVTRatio.Name = "uiPhaseVTRatio"
        Me.uiPhaseVTRatio.RangeAttributeCollection = Nothing
        Me.uiPhaseVTRatio.SelectedDisplayUnitIndex = 0
        Me.uiPhaseVTRatio.SelectedRangeAttributesIndex = 0
        Me.uiPhaseVTRatio.SideDescription = ""
        Me.uiPhaseVTRatio.Size = New System.Drawing.Size(100, 40)
        Me.uiPhaseVTRatio.TabIndex = 0
        Me.uiPhaseVTRatio.TextBoxReadOnly = False
        Me.uiPhaseVTRatio.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPhaseVTRatio.Unit = Nothing
        Me.uiPhaseVTRatio.UseSideLabel = False
        '
        'uiPhaseVTConnection
        '
        Me.uiPhaseVTConnection.AutoResize = True
        Me.uiPhaseVTConnection.AutoSize = True
        Me.uiPhaseVTConnection.ColumnNumber = 2
        Me.uiPhaseVTConnection.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiPhaseVTConnection.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.uiPhaseVTConnection.Description = "<Phase VT Connection>"
        Me.uiPhaseVTConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseVTConnection.Location = New System.Drawing.Point(132, 24)
        Me.uiPhaseVTConnection.Name = "uiPhaseVTConnection"
        Me.uiPhaseVTConnection.OldState = 0
        Me.uiPhaseVTConnection.SelectedIndex = -1
        Me.uiPhaseVTConnection.SelectedItem = Nothing
        Me.uiPhaseVTConnection.Size = New System.Drawing.Size(126, 40)
        Me.uiPhaseVTConnection.TabIndex = 1
        Me.uiPhaseVTConnection.Tag1 = Nothing
        '
        'ui27_59Mode
        '
        Me.ui27_59Mode.AutoResize = True
        Me.ui27_59Mode.AutoSize = True
        Me.ui27_59Mode.ColumnNumber = 2
        Me.ui27_59Mode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.ui27_59Mode.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.ui27_59Mode.Description = "<27/59 Mode>"
        Me.ui27_59Mode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ui27_59Mode.Location = New System.Drawing.Point(136, 68)
        Me.ui27_59Mode.Name = "ui27_59Mode"
        Me.ui27_59Mode.OldState = 0
        Me.ui27_59Mode.SelectedIndex = -1
        Me.ui27_59Mode.SelectedItem = Nothing
        Me.ui27_59Mode.Size = New System.Drawing.Size(123, 40)
        Me.ui27_59Mode.TabIndex = 2
        Me.ui27_59Mode.Tag1 = Nothing
        '
        'uiCTRatios
        '
        Me.uiCTRatios.Controls.Add(Me.uiCTCircuit2Group)
        Me.uiCTRatios.Controls.Add(Me.uiCTCircuit1Group)
        Me.uiCTRatios.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCTRatios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCTRatios.Location = New System.Drawing.Point(20, 0)
        Me.uiCTRatios.Name = "uiCTRatios"
        Me.uiCTRatios.NumberofColumns = 2
        Me.uiCTRatios.Size = New System.Drawing.Size(314, 190)
        Me.uiCTRatios.TabIndex = 3
        Me.uiCTRatios.TabStop = False
        Me.uiCTRatios.Text = "CT Ratios"
        '
        'uiCTCircuit2Group
        '
        Me.uiCTCircuit2Group.ColumnNumber = 2
        Me.uiCTCircuit2Group.Controls.Add(Me.uiCT2Tap)
        Me.uiCTCircuit2Group.Controls.Add(Me.uiGroundCT2Ratio)
        Me.uiCTCircuit2Group.Controls.Add(Me.uiPhaseCT2Ratio)
        Me.uiCTCircuit2Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCTCircuit2Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCTCircuit2Group.Location = New System.Drawing.Point(166, 21)
        Me.uiCTCircuit2Group.Name = "uiCTCircuit2Group"
        Me.uiCTCircuit2Group.Size = New System.Drawing.Size(142, 160)
        Me.uiCTCircuit2Group.TabIndex = 8
        Me.uiCTCircuit2Group.TabStop = False
        Me.uiCTCircuit2Group.Text = "CT Circuit 2"
        '
        'uiCT2Tap
        '
        Me.uiCT2Tap.AllowUpDownArrows = True
        Me.uiCT2Tap.AutoResize = True
        Me.uiCT2Tap.Description = "<Tap>"
        Me.uiCT2Tap.DeviceData = Nothing
        Me.uiCT2Tap.DeviceFormat = Nothing
        Me.uiCT2Tap.DeviceNumIncrement = Nothing
        Me.uiCT2Tap.DeviceNumMax = Nothing
        Me.uiCT2Tap.DeviceNumMin = Nothing
        Me.uiCT2Tap.DeviceNumZeroAllowed = False
        Me.uiCT2Tap.DeviceScalingFactor = CType(0, Short)
        Me.uiCT2Tap.DisplayUnitCollection = Nothing
        Me.uiCT2Tap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCT2Tap.IsValidObject = False
        Me.uiCT2Tap.Location = New System.Drawing.Point(6, 112)
        Me.uiCT2Tap.Name = "uiCT2Tap"
        Me.uiCT2Tap.RangeAttributeCollection = Nothing
        Me.uiCT2Tap.SelectedDisplayUnitIndex = 0
        Me.uiCT2Tap.SelectedRangeAttributesIndex = 0
        Me.uiCT2Tap.SideDescription = ""
        Me.uiCT2Tap.Size = New System.Drawing.Size(124, 40)
        Me.uiCT2Tap.TabIndex = 4
        Me.uiCT2Tap.TextBoxReadOnly = False
        Me.uiCT2Tap.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiCT2Tap.Unit = Nothing
        Me.uiCT2Tap.UseSideLabel = False
        '
        'uiGroundCT2Ratio
        '
        Me.uiGroundCT2Ratio.AllowUpDownArrows = True
        Me.uiGroundCT2Ratio.AutoResize = True
        Me.uiGroundCT2Ratio.Description = "<Ground CT Ratio>"
        Me.uiGroundCT2Ratio.DeviceData = Nothing
        Me.uiGroundCT2Ratio.DeviceFormat = Nothing
        Me.uiGroundCT2Ratio.DeviceNumIncrement = Nothing
        Me.uiGroundCT2Ratio.DeviceNumMax = Nothing
        Me.uiGroundCT2Ratio.DeviceNumMin = Nothing
        Me.uiGroundCT2Ratio.DeviceNumZeroAllowed = False
        Me.uiGroundCT2Ratio.DeviceScalingFactor = CType(0, Short)
        Me.uiGroundCT2Ratio.DisplayUnitCollection = Nothing
        Me.uiGroundCT2Ratio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiGroundCT2Ratio.IsValidObject = False
        Me.uiGroundCT2Ratio.Location = New System.Drawing.Point(6, 68)
        Me.uiGroundCT2Ratio.Name = "uiGroundCT2Ratio"
        Me.uiGroundCT2Ratio.RangeAttributeCollection = Nothing
        Me.uiGroundCT2Ratio.SelectedDisplayUnitIndex = 0
        Me.uiGroundCT2Ratio.SelectedRangeAttributesIndex = 0
        Me.uiGroundCT2Ratio.SideDescription = ""
        Me.uiGroundCT2Ratio.Size = New System.Drawing.Size(124, 40)
        Me.uiGroundCT2Ratio.TabIndex = 3
        Me.uiGroundCT2Ratio.TextBoxReadOnly = False
        Me.uiGroundCT2Ratio.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiGroundCT2Ratio.Unit = Nothing
        Me.uiGroundCT2Ratio.UseSideLabel = False
        '
        'uiPhaseCT2Ratio
        '
        Me.uiPhaseCT2Ratio.AllowUpDownArrows = True
        Me.uiPhaseCT2Ratio.AutoResize = True
        Me.uiPhaseCT2Ratio.Description = "<Phase CT Ratio>"
        Me.uiPhaseCT2Ratio.DeviceData = Nothing
        Me.uiPhaseCT2Ratio.DeviceFormat = Nothing
        Me.uiPhaseCT2Ratio.DeviceNumIncrement = Nothing
        Me.uiPhaseCT2Ratio.DeviceNumMax = Nothing
        Me.uiPhaseCT2Ratio.DeviceNumMin = Nothing
        Me.uiPhaseCT2Ratio.DeviceNumZeroAllowed = False
        Me.uiPhaseCT2Ratio.DeviceScalingFactor = CType(0, Short)
        Me.uiPhaseCT2Ratio.DisplayUnitCollection = Nothing
        Me.uiPhaseCT2Ratio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseCT2Ratio.IsValidObject = False
        Me.uiPhaseCT2Ratio.Location = New System.Drawing.Point(6, 24)
        Me.uiPhaseCT2Ratio.Name = "uiPhaseCT2Ratio"
        Me.uiPhaseCT2Ratio.RangeAttributeCollection = Nothing
        Me.uiPhaseCT2Ratio.SelectedDisplayUnitIndex = 0
        Me.uiPhaseCT2Ratio.SelectedRangeAttributesIndex = 0
        Me.uiPhaseCT2Ratio.SideDescription = ""
        Me.uiPhaseCT2Ratio.Size = New System.Drawing.Size(124, 40)
        Me.uiPhaseCT2Ratio.TabIndex = 2
        Me.uiPhaseCT2Ratio.TextBoxReadOnly = False
        Me.uiPhaseCT2Ratio.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPhaseCT2Ratio.Unit = Nothing
        Me.uiPhaseCT2Ratio.UseSideLabel = False
        '
        'uiCTCircuit1Group
        '
        Me.uiCTCircuit1Group.Controls.Add(Me.uiCT1Tap)
        Me.uiCTCircuit1Group.Controls.Add(Me.uiGroundCT1Ratio)
        Me.uiCTCircuit1Group.Controls.Add(Me.uiPhaseCT1Ratio)
        Me.uiCTCircuit1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCTCircuit1Group.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCTCircuit1Group.Location = New System.Drawing.Point(8, 21)
        Me.uiCTCircuit1Group.Name = "uiCTCircuit1Group"
        Me.uiCTCircuit1Group.Size = New System.Drawing.Size(142, 160)
        Me.uiCTCircuit1Group.TabIndex = 7
        Me.uiCTCircuit1Group.TabStop = False
        Me.uiCTCircuit1Group.Text = "CT Circuit 1"
        '
        'uiCT1Tap
        '
        Me.uiCT1Tap.AllowUpDownArrows = True
        Me.uiCT1Tap.AutoResize = True
        Me.uiCT1Tap.Description = "<Tap>"
        Me.uiCT1Tap.DeviceData = Nothing
        Me.uiCT1Tap.DeviceFormat = Nothing
        Me.uiCT1Tap.DeviceNumIncrement = Nothing
        Me.uiCT1Tap.DeviceNumMax = Nothing
        Me.uiCT1Tap.DeviceNumMin = Nothing
        Me.uiCT1Tap.DeviceNumZeroAllowed = False
        Me.uiCT1Tap.DeviceScalingFactor = CType(0, Short)
        Me.uiCT1Tap.DisplayUnitCollection = Nothing
        Me.uiCT1Tap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiCT1Tap.IsValidObject = False
        Me.uiCT1Tap.Location = New System.Drawing.Point(6, 112)
        Me.uiCT1Tap.Name = "uiCT1Tap"
        Me.uiCT1Tap.RangeAttributeCollection = Nothing
        Me.uiCT1Tap.SelectedDisplayUnitIndex = 0
        Me.uiCT1Tap.SelectedRangeAttributesIndex = 0
        Me.uiCT1Tap.SideDescription = ""
        Me.uiCT1Tap.Size = New System.Drawing.Size(124, 40)
        Me.uiCT1Tap.TabIndex = 4
        Me.uiCT1Tap.TextBoxReadOnly = False
        Me.uiCT1Tap.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiCT1Tap.Unit = Nothing
        Me.uiCT1Tap.UseSideLabel = False
        '
        'uiGroundCT1Ratio
        '
        Me.uiGroundCT1Ratio.AllowUpDownArrows = True
        Me.uiGroundCT1Ratio.AutoResize = True
        Me.uiGroundCT1Ratio.Description = "<Ground CT Ratio>"
        Me.uiGroundCT1Ratio.DeviceData = Nothing
        Me.uiGroundCT1Ratio.DeviceFormat = Nothing
        Me.uiGroundCT1Ratio.DeviceNumIncrement = Nothing
        Me.uiGroundCT1Ratio.DeviceNumMax = Nothing
        Me.uiGroundCT1Ratio.DeviceNumMin = Nothing
        Me.uiGroundCT1Ratio.DeviceNumZeroAllowed = False
        Me.uiGroundCT1Ratio.DeviceScalingFactor = CType(0, Short)
        Me.uiGroundCT1Ratio.DisplayUnitCollection = Nothing
        Me.uiGroundCT1Ratio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiGroundCT1Ratio.IsValidObject = False
        Me.uiGroundCT1Ratio.Location = New System.Drawing.Point(6, 68)
        Me.uiGroundCT1Ratio.Name = "uiGroundCT1Ratio"
        Me.uiGroundCT1Ratio.RangeAttributeCollection = Nothing
        Me.uiGroundCT1Ratio.SelectedDisplayUnitIndex = 0
        Me.uiGroundCT1Ratio.SelectedRangeAttributesIndex = 0
        Me.uiGroundCT1Ratio.SideDescription = ""
        Me.uiGroundCT1Ratio.Size = New System.Drawing.Size(124, 40)
        Me.uiGroundCT1Ratio.TabIndex = 3
        Me.uiGroundCT1Ratio.TextBoxReadOnly = False
        Me.uiGroundCT1Ratio.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiGroundCT1Ratio.Unit = Nothing
        Me.uiGroundCT1Ratio.UseSideLabel = False
        '
        'uiPhaseCT1Ratio
        '
        Me.uiPhaseCT1Ratio.AllowUpDownArrows = True
        Me.uiPhaseCT1Ratio.AutoResize = True
        Me.uiPhaseCT1Ratio.Description = "<Phase CT Ratio>"
        Me.uiPhaseCT1Ratio.DeviceData = Nothing
        Me.uiPhaseCT1Ratio.DeviceFormat = Nothing
        Me.uiPhaseCT1Ratio.DeviceNumIncrement = Nothing
        Me.uiPhaseCT1Ratio.DeviceNumMax = Nothing
        Me.uiPhaseCT1Ratio.DeviceNumMin = Nothing
        Me.uiPhaseCT1Ratio.DeviceNumZeroAllowed = False
        Me.uiPhaseCT1Ratio.DeviceScalingFactor = CType(0, Short)
        Me.uiPhaseCT1Ratio.DisplayUnitCollection = Nothing
        Me.uiPhaseCT1Ratio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseCT1Ratio.IsValidObject = False
        Me.uiPhaseCT1Ratio.Location = New System.Drawing.Point(6, 24)
        Me.uiPhaseCT1Ratio.Name = "uiPhaseCT1Ratio"
        Me.uiPhaseCT1Ratio.RangeAttributeCollection = Nothing
        Me.uiPhaseCT1Ratio.SelectedDisplayUnitIndex = 0
        Me.uiPhaseCT1Ratio.SelectedRangeAttributesIndex = 0
        Me.uiPhaseCT1Ratio.SideDescription = ""
        Me.uiPhaseCT1Ratio.Size = New System.Drawing.Size(124, 40)
        Me.uiPhaseCT1Ratio.TabIndex = 2
        Me.uiPhaseCT1Ratio.TextBoxReadOnly = False
        Me.uiPhaseCT1Ratio.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPhaseCT1Ratio.Unit = Nothing
        Me.uiPhaseCT1Ratio.UseSideLabel = False
        '
        'CTVTView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(825, 586)
        Me.Controls.Add(Me.uiMainResizingPanel)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "CTVTView"
        Me.TabText = "<CTVTView>"
        Me.Text = "<CTVTView>"
        Me.uiMainResizingPanel.ResumeLayout(False)
        Me.uiBusCTGroup.ResumeLayout(False)
        Me.uiBusCTGroup.PerformLayout()
        Me.uiAuxVTGroup.ResumeLayout(False)
        Me.uiAuxVTGroup.PerformLayout()
        Me.uiPhaseVTGroup.ResumeLayout(False)
        Me.uiPhaseVTGroup.PerformLayout()
        Me.uiCTRatios.ResumeLayout(False)
        Me.uiCTCircuit2Group.ResumeLayout(False)
        Me.uiCTCircuit1Group.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiMainResizingPanel As Basler.IXSATRO.CustomControls.BaslerResizingPanel
    Friend WithEvents ui27RMode As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiAuxVTRatio As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseVTRatio As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAuxVTConnection As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents ui27_59Mode As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPhaseVTConnection As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiAuxVTGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiPhaseVTGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiCTRatios As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiCTCircuit1Group As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiGroundCT1Ratio As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseCT1Ratio As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCTCircuit2Group As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiGroundCT2Ratio As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseCT2Ratio As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiBusCTGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiCTSource As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiCT2Tap As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCT1Tap As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
End Class
