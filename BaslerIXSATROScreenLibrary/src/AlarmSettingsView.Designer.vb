Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmSettingsView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AlarmSettingsView))
        Me.uiTitle = New System.Windows.Forms.Label()
        Me.uiHiCoolTempAlmDis = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiHiCoolTempAlmEna = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiHiCoolTempAlmThresh = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiHiCoolTempAlmArmDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiLoOilPresAlmDis = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiLoOilPresAlmEna = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiLoOilPresAlmThresh = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiLoOilPresAlmArmDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiOverspeedAlmDis = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiOverspeedAlmEna = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiOverspeedAlmThresh = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiOverspeedAlmActDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiLoFuelLevelAlmActDly = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiLoFuelLevelAlmDis = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiLoFuelLevelAlmEna = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiLoFuelLevelAlmThresh = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiLoCoolLevelAlmDis = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiLoCoolLevelAlmEna = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiLoCoolLevelAlmThresh = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiAlarmGroup1 = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.uiAlarmGroup2 = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.uiAlarmGroup3 = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.uiAlarmGroup4 = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.uiLoCoolLevelGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.uiAlarmGroup1.SuspendLayout()
        Me.uiAlarmGroup2.SuspendLayout()
        Me.uiAlarmGroup3.SuspendLayout()
        Me.uiAlarmGroup4.SuspendLayout()
        Me.uiLoCoolLevelGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'uiHiCoolTempAlmDis
        '
        Me.uiHiCoolTempAlmDis.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiHiCoolTempAlmDis, "uiHiCoolTempAlmDis")
        Me.uiHiCoolTempAlmDis.Name = "uiHiCoolTempAlmDis"
        Me.uiHiCoolTempAlmDis.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiHiCoolTempAlmDis.TabStop = True
        '
        'uiHiCoolTempAlmEna
        '
        Me.uiHiCoolTempAlmEna.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiHiCoolTempAlmEna, "uiHiCoolTempAlmEna")
        Me.uiHiCoolTempAlmEna.Name = "uiHiCoolTempAlmEna"
        Me.uiHiCoolTempAlmEna.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiHiCoolTempAlmEna.TabStop = True
        '
        'uiHiCoolTempAlmThresh
        '
        Me.uiHiCoolTempAlmThresh.AllowUpDownArrows = True
        Me.uiHiCoolTempAlmThresh.AutoResize = True
        Me.uiHiCoolTempAlmThresh.ColumnNumber = 2
        resources.ApplyResources(Me.uiHiCoolTempAlmThresh, "uiHiCoolTempAlmThresh")
        Me.uiHiCoolTempAlmThresh.DeviceData = Nothing
        Me.uiHiCoolTempAlmThresh.DeviceFormat = Nothing
        Me.uiHiCoolTempAlmThresh.DeviceNumIncrement = Nothing
        Me.uiHiCoolTempAlmThresh.DeviceNumMax = Nothing
        Me.uiHiCoolTempAlmThresh.DeviceNumMin = Nothing
        Me.uiHiCoolTempAlmThresh.DeviceNumZeroAllowed = False
        Me.uiHiCoolTempAlmThresh.DeviceScalingFactor = 1
        Me.uiHiCoolTempAlmThresh.DisplayUnitCollection = Nothing
        Me.uiHiCoolTempAlmThresh.IsValidObject = False
        Me.uiHiCoolTempAlmThresh.Name = "uiHiCoolTempAlmThresh"
        Me.uiHiCoolTempAlmThresh.RangeAttributeCollection = Nothing
        Me.uiHiCoolTempAlmThresh.SelectedDisplayUnitIndex = 0
        Me.uiHiCoolTempAlmThresh.SelectedRangeAttributesIndex = 0
        Me.uiHiCoolTempAlmThresh.SideDescription = Nothing
        Me.uiHiCoolTempAlmThresh.TextBoxReadOnly = False
        Me.uiHiCoolTempAlmThresh.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiHiCoolTempAlmThresh.Unit = Nothing
        Me.uiHiCoolTempAlmThresh.UseBaseDeviceUnitsOnly = False
        Me.uiHiCoolTempAlmThresh.UseSideLabel = False
        '
        'uiHiCoolTempAlmArmDly
        '
        Me.uiHiCoolTempAlmArmDly.AllowUpDownArrows = True
        Me.uiHiCoolTempAlmArmDly.AutoResize = True
        Me.uiHiCoolTempAlmArmDly.ColumnNumber = 3
        resources.ApplyResources(Me.uiHiCoolTempAlmArmDly, "uiHiCoolTempAlmArmDly")
        Me.uiHiCoolTempAlmArmDly.DeviceData = Nothing
        Me.uiHiCoolTempAlmArmDly.DeviceFormat = Nothing
        Me.uiHiCoolTempAlmArmDly.DeviceNumIncrement = Nothing
        Me.uiHiCoolTempAlmArmDly.DeviceNumMax = Nothing
        Me.uiHiCoolTempAlmArmDly.DeviceNumMin = Nothing
        Me.uiHiCoolTempAlmArmDly.DeviceNumZeroAllowed = False
        Me.uiHiCoolTempAlmArmDly.DeviceScalingFactor = 1
        Me.uiHiCoolTempAlmArmDly.DisplayUnitCollection = Nothing
        Me.uiHiCoolTempAlmArmDly.IsValidObject = False
        Me.uiHiCoolTempAlmArmDly.Name = "uiHiCoolTempAlmArmDly"
        Me.uiHiCoolTempAlmArmDly.RangeAttributeCollection = Nothing
        Me.uiHiCoolTempAlmArmDly.SelectedDisplayUnitIndex = 0
        Me.uiHiCoolTempAlmArmDly.SelectedRangeAttributesIndex = 0
        Me.uiHiCoolTempAlmArmDly.SideDescription = Nothing
        Me.uiHiCoolTempAlmArmDly.TextBoxReadOnly = False
        Me.uiHiCoolTempAlmArmDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiHiCoolTempAlmArmDly.Unit = Nothing
        Me.uiHiCoolTempAlmArmDly.UseSideLabel = False
        '
        'uiLoOilPresAlmDis
        '
        Me.uiLoOilPresAlmDis.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiLoOilPresAlmDis, "uiLoOilPresAlmDis")
        Me.uiLoOilPresAlmDis.Name = "uiLoOilPresAlmDis"
        Me.uiLoOilPresAlmDis.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiLoOilPresAlmDis.TabStop = True
        '
        'uiLoOilPresAlmEna
        '
        Me.uiLoOilPresAlmEna.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiLoOilPresAlmEna, "uiLoOilPresAlmEna")
        Me.uiLoOilPresAlmEna.Name = "uiLoOilPresAlmEna"
        Me.uiLoOilPresAlmEna.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiLoOilPresAlmEna.TabStop = True
        '
        'uiLoOilPresAlmThresh
        '
        Me.uiLoOilPresAlmThresh.AllowUpDownArrows = True
        Me.uiLoOilPresAlmThresh.AutoResize = True
        Me.uiLoOilPresAlmThresh.ColumnNumber = 2
        resources.ApplyResources(Me.uiLoOilPresAlmThresh, "uiLoOilPresAlmThresh")
        Me.uiLoOilPresAlmThresh.DeviceData = Nothing
        Me.uiLoOilPresAlmThresh.DeviceFormat = Nothing
        Me.uiLoOilPresAlmThresh.DeviceNumIncrement = Nothing
        Me.uiLoOilPresAlmThresh.DeviceNumMax = Nothing
        Me.uiLoOilPresAlmThresh.DeviceNumMin = Nothing
        Me.uiLoOilPresAlmThresh.DeviceNumZeroAllowed = False
        Me.uiLoOilPresAlmThresh.DeviceScalingFactor = 1
        Me.uiLoOilPresAlmThresh.DisplayUnitCollection = Nothing
        Me.uiLoOilPresAlmThresh.IsValidObject = False
        Me.uiLoOilPresAlmThresh.Name = "uiLoOilPresAlmThresh"
        Me.uiLoOilPresAlmThresh.RangeAttributeCollection = Nothing
        Me.uiLoOilPresAlmThresh.SelectedDisplayUnitIndex = 0
        Me.uiLoOilPresAlmThresh.SelectedRangeAttributesIndex = 0
        Me.uiLoOilPresAlmThresh.SideDescription = Nothing
        Me.uiLoOilPresAlmThresh.TextBoxReadOnly = False
        Me.uiLoOilPresAlmThresh.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiLoOilPresAlmThresh.Unit = Nothing
        Me.uiLoOilPresAlmThresh.UseSideLabel = False
        '
        'uiLoOilPresAlmArmDly
        '
        Me.uiLoOilPresAlmArmDly.AllowUpDownArrows = True
        Me.uiLoOilPresAlmArmDly.AutoResize = True
        Me.uiLoOilPresAlmArmDly.ColumnNumber = 3
        resources.ApplyResources(Me.uiLoOilPresAlmArmDly, "uiLoOilPresAlmArmDly")
        Me.uiLoOilPresAlmArmDly.DeviceData = Nothing
        Me.uiLoOilPresAlmArmDly.DeviceFormat = Nothing
        Me.uiLoOilPresAlmArmDly.DeviceNumIncrement = Nothing
        Me.uiLoOilPresAlmArmDly.DeviceNumMax = Nothing
        Me.uiLoOilPresAlmArmDly.DeviceNumMin = Nothing
        Me.uiLoOilPresAlmArmDly.DeviceNumZeroAllowed = False
        Me.uiLoOilPresAlmArmDly.DeviceScalingFactor = 1
        Me.uiLoOilPresAlmArmDly.DisplayUnitCollection = Nothing
        Me.uiLoOilPresAlmArmDly.IsValidObject = False
        Me.uiLoOilPresAlmArmDly.Name = "uiLoOilPresAlmArmDly"
        Me.uiLoOilPresAlmArmDly.RangeAttributeCollection = Nothing
        Me.uiLoOilPresAlmArmDly.SelectedDisplayUnitIndex = 0
        Me.uiLoOilPresAlmArmDly.SelectedRangeAttributesIndex = 0
        Me.uiLoOilPresAlmArmDly.SideDescription = Nothing
        Me.uiLoOilPresAlmArmDly.TextBoxReadOnly = False
        Me.uiLoOilPresAlmArmDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiLoOilPresAlmArmDly.Unit = Nothing
        Me.uiLoOilPresAlmArmDly.UseSideLabel = False
        '
        'uiOverspeedAlmDis
        '
        Me.uiOverspeedAlmDis.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiOverspeedAlmDis, "uiOverspeedAlmDis")
        Me.uiOverspeedAlmDis.Name = "uiOverspeedAlmDis"
        Me.uiOverspeedAlmDis.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiOverspeedAlmDis.TabStop = True
        '
        'uiOverspeedAlmEna
        '
        Me.uiOverspeedAlmEna.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiOverspeedAlmEna, "uiOverspeedAlmEna")
        Me.uiOverspeedAlmEna.Name = "uiOverspeedAlmEna"
        Me.uiOverspeedAlmEna.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiOverspeedAlmEna.TabStop = True
        '
        'uiOverspeedAlmThresh
        '
        Me.uiOverspeedAlmThresh.AllowUpDownArrows = True
        Me.uiOverspeedAlmThresh.AutoResize = True
        Me.uiOverspeedAlmThresh.ColumnNumber = 2
        resources.ApplyResources(Me.uiOverspeedAlmThresh, "uiOverspeedAlmThresh")
        Me.uiOverspeedAlmThresh.DeviceData = Nothing
        Me.uiOverspeedAlmThresh.DeviceFormat = Nothing
        Me.uiOverspeedAlmThresh.DeviceNumIncrement = Nothing
        Me.uiOverspeedAlmThresh.DeviceNumMax = Nothing
        Me.uiOverspeedAlmThresh.DeviceNumMin = Nothing
        Me.uiOverspeedAlmThresh.DeviceNumZeroAllowed = False
        Me.uiOverspeedAlmThresh.DeviceScalingFactor = 1
        Me.uiOverspeedAlmThresh.DisplayUnitCollection = Nothing
        Me.uiOverspeedAlmThresh.IsValidObject = False
        Me.uiOverspeedAlmThresh.Name = "uiOverspeedAlmThresh"
        Me.uiOverspeedAlmThresh.RangeAttributeCollection = Nothing
        Me.uiOverspeedAlmThresh.SelectedDisplayUnitIndex = 0
        Me.uiOverspeedAlmThresh.SelectedRangeAttributesIndex = 0
        Me.uiOverspeedAlmThresh.SideDescription = Nothing
        Me.uiOverspeedAlmThresh.TextBoxReadOnly = False
        Me.uiOverspeedAlmThresh.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiOverspeedAlmThresh.Unit = Nothing
        Me.uiOverspeedAlmThresh.UseSideLabel = False
        '
        'uiOverspeedAlmActDly
        '
        Me.uiOverspeedAlmActDly.AllowUpDownArrows = True
        Me.uiOverspeedAlmActDly.AutoResize = True
        Me.uiOverspeedAlmActDly.ColumnNumber = 3
        resources.ApplyResources(Me.uiOverspeedAlmActDly, "uiOverspeedAlmActDly")
        Me.uiOverspeedAlmActDly.DeviceData = Nothing
        Me.uiOverspeedAlmActDly.DeviceFormat = Nothing
        Me.uiOverspeedAlmActDly.DeviceNumIncrement = Nothing
        Me.uiOverspeedAlmActDly.DeviceNumMax = Nothing
        Me.uiOverspeedAlmActDly.DeviceNumMin = Nothing
        Me.uiOverspeedAlmActDly.DeviceNumZeroAllowed = False
        Me.uiOverspeedAlmActDly.DeviceScalingFactor = 1
        Me.uiOverspeedAlmActDly.DisplayUnitCollection = Nothing
        Me.uiOverspeedAlmActDly.IsValidObject = False
        Me.uiOverspeedAlmActDly.Name = "uiOverspeedAlmActDly"
        Me.uiOverspeedAlmActDly.RangeAttributeCollection = Nothing
        Me.uiOverspeedAlmActDly.SelectedDisplayUnitIndex = 0
        Me.uiOverspeedAlmActDly.SelectedRangeAttributesIndex = 0
        Me.uiOverspeedAlmActDly.SideDescription = Nothing
        Me.uiOverspeedAlmActDly.TextBoxReadOnly = False
        Me.uiOverspeedAlmActDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiOverspeedAlmActDly.Unit = Nothing
        Me.uiOverspeedAlmActDly.UseSideLabel = False
        '
        'uiLoFuelLevelAlmActDly
        '
        Me.uiLoFuelLevelAlmActDly.AllowUpDownArrows = True
        Me.uiLoFuelLevelAlmActDly.AutoResize = True
        Me.uiLoFuelLevelAlmActDly.ColumnNumber = 3
        resources.ApplyResources(Me.uiLoFuelLevelAlmActDly, "uiLoFuelLevelAlmActDly")
        Me.uiLoFuelLevelAlmActDly.DeviceData = Nothing
        Me.uiLoFuelLevelAlmActDly.DeviceFormat = Nothing
        Me.uiLoFuelLevelAlmActDly.DeviceNumIncrement = Nothing
        Me.uiLoFuelLevelAlmActDly.DeviceNumMax = Nothing
        Me.uiLoFuelLevelAlmActDly.DeviceNumMin = Nothing
        Me.uiLoFuelLevelAlmActDly.DeviceNumZeroAllowed = False
        Me.uiLoFuelLevelAlmActDly.DeviceScalingFactor = 1
        Me.uiLoFuelLevelAlmActDly.DisplayUnitCollection = Nothing
        Me.uiLoFuelLevelAlmActDly.IsValidObject = False
        Me.uiLoFuelLevelAlmActDly.Name = "uiLoFuelLevelAlmActDly"
        Me.uiLoFuelLevelAlmActDly.RangeAttributeCollection = Nothing
        Me.uiLoFuelLevelAlmActDly.SelectedDisplayUnitIndex = 0
        Me.uiLoFuelLevelAlmActDly.SelectedRangeAttributesIndex = 0
        Me.uiLoFuelLevelAlmActDly.SideDescription = Nothing
        Me.uiLoFuelLevelAlmActDly.TextBoxReadOnly = False
        Me.uiLoFuelLevelAlmActDly.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiLoFuelLevelAlmActDly.Unit = Nothing
        Me.uiLoFuelLevelAlmActDly.UseSideLabel = False
        '
        'uiLoFuelLevelAlmDis
        '
        Me.uiLoFuelLevelAlmDis.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiLoFuelLevelAlmDis, "uiLoFuelLevelAlmDis")
        Me.uiLoFuelLevelAlmDis.Name = "uiLoFuelLevelAlmDis"
        Me.uiLoFuelLevelAlmDis.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiLoFuelLevelAlmDis.TabStop = True
        '
        'uiLoFuelLevelAlmEna
        '
        Me.uiLoFuelLevelAlmEna.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiLoFuelLevelAlmEna, "uiLoFuelLevelAlmEna")
        Me.uiLoFuelLevelAlmEna.Name = "uiLoFuelLevelAlmEna"
        Me.uiLoFuelLevelAlmEna.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiLoFuelLevelAlmEna.TabStop = True
        '
        'uiLoFuelLevelAlmThresh
        '
        Me.uiLoFuelLevelAlmThresh.AllowUpDownArrows = True
        Me.uiLoFuelLevelAlmThresh.AutoResize = True
        Me.uiLoFuelLevelAlmThresh.ColumnNumber = 2
        resources.ApplyResources(Me.uiLoFuelLevelAlmThresh, "uiLoFuelLevelAlmThresh")
        Me.uiLoFuelLevelAlmThresh.DeviceData = Nothing
        Me.uiLoFuelLevelAlmThresh.DeviceFormat = Nothing
        Me.uiLoFuelLevelAlmThresh.DeviceNumIncrement = Nothing
        Me.uiLoFuelLevelAlmThresh.DeviceNumMax = Nothing
        Me.uiLoFuelLevelAlmThresh.DeviceNumMin = Nothing
        Me.uiLoFuelLevelAlmThresh.DeviceNumZeroAllowed = False
        Me.uiLoFuelLevelAlmThresh.DeviceScalingFactor = 1
        Me.uiLoFuelLevelAlmThresh.DisplayUnitCollection = Nothing
        Me.uiLoFuelLevelAlmThresh.IsValidObject = False
        Me.uiLoFuelLevelAlmThresh.Name = "uiLoFuelLevelAlmThresh"
        Me.uiLoFuelLevelAlmThresh.RangeAttributeCollection = Nothing
        Me.uiLoFuelLevelAlmThresh.SelectedDisplayUnitIndex = 0
        Me.uiLoFuelLevelAlmThresh.SelectedRangeAttributesIndex = 0
        Me.uiLoFuelLevelAlmThresh.SideDescription = Nothing
        Me.uiLoFuelLevelAlmThresh.TextBoxReadOnly = False
        Me.uiLoFuelLevelAlmThresh.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiLoFuelLevelAlmThresh.Unit = Nothing
        Me.uiLoFuelLevelAlmThresh.UseSideLabel = False
        '
        'uiLoCoolLevelAlmDis
        '
        Me.uiLoCoolLevelAlmDis.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiLoCoolLevelAlmDis, "uiLoCoolLevelAlmDis")
        Me.uiLoCoolLevelAlmDis.Name = "uiLoCoolLevelAlmDis"
        Me.uiLoCoolLevelAlmDis.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiLoCoolLevelAlmDis.TabStop = True
        '
        'uiLoCoolLevelAlmEna
        '
        Me.uiLoCoolLevelAlmEna.BinaryBitState = Basler.IXSATRO.CustomControls.BaslerRadioControl.BinaryBitStateType.Zero
        resources.ApplyResources(Me.uiLoCoolLevelAlmEna, "uiLoCoolLevelAlmEna")
        Me.uiLoCoolLevelAlmEna.Name = "uiLoCoolLevelAlmEna"
        Me.uiLoCoolLevelAlmEna.RadioButtonMode = Basler.IXSATRO.CustomControls.BaslerRadioControl.RadioButtonModeType.Normal
        Me.uiLoCoolLevelAlmEna.TabStop = True
        '
        'uiLoCoolLevelAlmThresh
        '
        Me.uiLoCoolLevelAlmThresh.AllowUpDownArrows = True
        Me.uiLoCoolLevelAlmThresh.AutoResize = True
        Me.uiLoCoolLevelAlmThresh.ColumnNumber = 2
        resources.ApplyResources(Me.uiLoCoolLevelAlmThresh, "uiLoCoolLevelAlmThresh")
        Me.uiLoCoolLevelAlmThresh.DeviceData = Nothing
        Me.uiLoCoolLevelAlmThresh.DeviceFormat = Nothing
        Me.uiLoCoolLevelAlmThresh.DeviceNumIncrement = Nothing
        Me.uiLoCoolLevelAlmThresh.DeviceNumMax = Nothing
        Me.uiLoCoolLevelAlmThresh.DeviceNumMin = Nothing
        Me.uiLoCoolLevelAlmThresh.DeviceNumZeroAllowed = False
        Me.uiLoCoolLevelAlmThresh.DeviceScalingFactor = 1
        Me.uiLoCoolLevelAlmThresh.DisplayUnitCollection = Nothing
        Me.uiLoCoolLevelAlmThresh.IsValidObject = False
        Me.uiLoCoolLevelAlmThresh.Name = "uiLoCoolLevelAlmThresh"
        Me.uiLoCoolLevelAlmThresh.RangeAttributeCollection = Nothing
        Me.uiLoCoolLevelAlmThresh.SelectedDisplayUnitIndex = 0
        Me.uiLoCoolLevelAlmThresh.SelectedRangeAttributesIndex = 0
        Me.uiLoCoolLevelAlmThresh.SideDescription = Nothing
        Me.uiLoCoolLevelAlmThresh.TextBoxReadOnly = False
        Me.uiLoCoolLevelAlmThresh.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiLoCoolLevelAlmThresh.Unit = Nothing
        Me.uiLoCoolLevelAlmThresh.UseSideLabel = False
        '
        'uiAlarmGroup1
        '
        Me.uiAlarmGroup1.Controls.Add(Me.uiHiCoolTempAlmArmDly)
        Me.uiAlarmGroup1.Controls.Add(Me.uiHiCoolTempAlmEna)
        Me.uiAlarmGroup1.Controls.Add(Me.uiHiCoolTempAlmDis)
        Me.uiAlarmGroup1.Controls.Add(Me.uiHiCoolTempAlmThresh)
        Me.uiAlarmGroup1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAlarmGroup1, "uiAlarmGroup1")
        Me.uiAlarmGroup1.Name = "uiAlarmGroup1"
        Me.uiAlarmGroup1.NumberofColumns = 3
        Me.uiAlarmGroup1.TabStop = False
        '
        'uiAlarmGroup2
        '
        Me.uiAlarmGroup2.Controls.Add(Me.uiLoOilPresAlmThresh)
        Me.uiAlarmGroup2.Controls.Add(Me.uiLoOilPresAlmDis)
        Me.uiAlarmGroup2.Controls.Add(Me.uiLoOilPresAlmEna)
        Me.uiAlarmGroup2.Controls.Add(Me.uiLoOilPresAlmArmDly)
        Me.uiAlarmGroup2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAlarmGroup2, "uiAlarmGroup2")
        Me.uiAlarmGroup2.Name = "uiAlarmGroup2"
        Me.uiAlarmGroup2.NumberofColumns = 3
        Me.uiAlarmGroup2.TabStop = False
        '
        'uiAlarmGroup3
        '
        Me.uiAlarmGroup3.Controls.Add(Me.uiOverspeedAlmDis)
        Me.uiAlarmGroup3.Controls.Add(Me.uiOverspeedAlmEna)
        Me.uiAlarmGroup3.Controls.Add(Me.uiOverspeedAlmThresh)
        Me.uiAlarmGroup3.Controls.Add(Me.uiOverspeedAlmActDly)
        Me.uiAlarmGroup3.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAlarmGroup3, "uiAlarmGroup3")
        Me.uiAlarmGroup3.Name = "uiAlarmGroup3"
        Me.uiAlarmGroup3.NumberofColumns = 3
        Me.uiAlarmGroup3.TabStop = False
        '
        'uiAlarmGroup4
        '
        Me.uiAlarmGroup4.Controls.Add(Me.uiLoFuelLevelAlmDis)
        Me.uiAlarmGroup4.Controls.Add(Me.uiLoFuelLevelAlmEna)
        Me.uiAlarmGroup4.Controls.Add(Me.uiLoFuelLevelAlmThresh)
        Me.uiAlarmGroup4.Controls.Add(Me.uiLoFuelLevelAlmActDly)
        Me.uiAlarmGroup4.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAlarmGroup4, "uiAlarmGroup4")
        Me.uiAlarmGroup4.Name = "uiAlarmGroup4"
        Me.uiAlarmGroup4.NumberofColumns = 3
        Me.uiAlarmGroup4.TabStop = False
        '
        'uiLoCoolLevelGroup
        '
        Me.uiLoCoolLevelGroup.Controls.Add(Me.uiLoCoolLevelAlmThresh)
        Me.uiLoCoolLevelGroup.Controls.Add(Me.uiLoCoolLevelAlmDis)
        Me.uiLoCoolLevelGroup.Controls.Add(Me.uiLoCoolLevelAlmEna)
        Me.uiLoCoolLevelGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiLoCoolLevelGroup, "uiLoCoolLevelGroup")
        Me.uiLoCoolLevelGroup.Name = "uiLoCoolLevelGroup"
        Me.uiLoCoolLevelGroup.NumberofColumns = 2
        Me.uiLoCoolLevelGroup.TabStop = False
        '
        'AlarmSettingsView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiLoCoolLevelGroup)
        Me.Controls.Add(Me.uiAlarmGroup4)
        Me.Controls.Add(Me.uiAlarmGroup3)
        Me.Controls.Add(Me.uiAlarmGroup2)
        Me.Controls.Add(Me.uiAlarmGroup1)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "AlarmSettingsView"
        Me.uiAlarmGroup1.ResumeLayout(False)
        Me.uiAlarmGroup2.ResumeLayout(False)
        Me.uiAlarmGroup3.ResumeLayout(False)
        Me.uiAlarmGroup4.ResumeLayout(False)
        Me.uiLoCoolLevelGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiTitle As System.Windows.Forms.Label
    Friend WithEvents uiHiCoolTempAlmEna As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiHiCoolTempAlmArmDly As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiLoOilPresAlmEna As BaslerRadioControl
    Friend WithEvents uiLoOilPresAlmDis As BaslerRadioControl
    Friend WithEvents uiLoOilPresAlmArmDly As NumericTextBoxAndLabel
    Friend WithEvents uiLoOilPresAlmThresh As NumericTextBoxAndLabel
    Friend WithEvents uiOverspeedAlmDis As BaslerRadioControl
    Friend WithEvents uiOverspeedAlmEna As BaslerRadioControl
    Friend WithEvents uiOverspeedAlmThresh As NumericTextBoxAndLabel
    Friend WithEvents uiOverspeedAlmActDly As NumericTextBoxAndLabel
    Friend WithEvents uiLoFuelLevelAlmDis As BaslerRadioControl
    Friend WithEvents uiLoFuelLevelAlmEna As BaslerRadioControl
    Friend WithEvents uiLoFuelLevelAlmThresh As NumericTextBoxAndLabel
    Friend WithEvents uiLoFuelLevelAlmActDly As NumericTextBoxAndLabel
    Friend WithEvents uiHiCoolTempAlmDis As BaslerRadioControl
    Friend WithEvents uiLoCoolLevelAlmDis As BaslerRadioControl
    Friend WithEvents uiLoCoolLevelAlmEna As BaslerRadioControl
    Friend WithEvents uiLoCoolLevelAlmThresh As NumericTextBoxAndLabel
    Friend WithEvents uiHiCoolTempAlmThresh As NumericTextBoxAndLabel
    Friend WithEvents uiAlarmGroup1 As BaslerResizingGroupBox
    Friend WithEvents uiAlarmGroup2 As BaslerResizingGroupBox
    Friend WithEvents uiAlarmGroup3 As BaslerResizingGroupBox
    Friend WithEvents uiAlarmGroup4 As BaslerResizingGroupBox
    Friend WithEvents uiLoCoolLevelGroup As BaslerResizingGroupBox

End Class
