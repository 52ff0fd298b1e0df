<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterEngine
    Inherits AppMeterView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents uiEngineGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiTimeToMaint As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCumEngRunHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuCoolantLevel As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiFuelLevel As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngSpeed As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiBatteryVolts As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCoolantTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCumEngRunMin As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiOperatingRpmSp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiOperatingParSp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiDefTank1Level As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiDefTank2Level As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngOilPressure As Basler.IXSATRO.CustomControls.BaslerMeterValue
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterEngine))
        Me.uiEngineGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiOperatingRpmSp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiOperatingParSp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCumEngRunMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiBatteryVolts = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngSpeed = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiTimeToMaint = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCumEngRunHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuCoolantLevel = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiFuelLevel = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCoolantTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngOilPressure = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiDefTank1Level = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiDefTank2Level = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngineGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = System.Drawing.Color.White
        Me.uiToolTipController.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.uiToolTipController.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.uiToolTipController.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.uiToolTipController.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiToolTipController.AppearanceTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiEngineGroup
        '
        Me.uiEngineGroup.Controls.Add(Me.uiDefTank1Level)
        Me.uiEngineGroup.Controls.Add(Me.uiDefTank2Level)
        Me.uiEngineGroup.Controls.Add(Me.uiOperatingRpmSp)
        Me.uiEngineGroup.Controls.Add(Me.uiOperatingParSp)
        Me.uiEngineGroup.Controls.Add(Me.uiCumEngRunMin)
        Me.uiEngineGroup.Controls.Add(Me.uiBatteryVolts)
        Me.uiEngineGroup.Controls.Add(Me.uiEngSpeed)
        Me.uiEngineGroup.Controls.Add(Me.uiTimeToMaint)
        Me.uiEngineGroup.Controls.Add(Me.uiCumEngRunHrs)
        Me.uiEngineGroup.Controls.Add(Me.uiEcuCoolantLevel)
        Me.uiEngineGroup.Controls.Add(Me.uiFuelLevel)
        Me.uiEngineGroup.Controls.Add(Me.uiCoolantTemp)
        Me.uiEngineGroup.Controls.Add(Me.uiEngOilPressure)
        Me.uiEngineGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiEngineGroup, "uiEngineGroup")
        Me.uiEngineGroup.MinimumColumnWidth = 200
        Me.uiEngineGroup.Name = "uiEngineGroup"
        Me.uiEngineGroup.TabStop = False
        '
        'uiOperatingRpmSp
        '
        resources.ApplyResources(Me.uiOperatingRpmSp, "uiOperatingRpmSp")
        Me.uiOperatingRpmSp.DisplayRangesCollection = Nothing
        Me.uiOperatingRpmSp.Name = "uiOperatingRpmSp"
        Me.uiOperatingRpmSp.Strings = Nothing
        Me.uiOperatingRpmSp.TabStop = False
        Me.uiOperatingRpmSp.Units = "Hrs"
        Me.uiOperatingRpmSp.UseDescription = True
        Me.uiOperatingRpmSp.Value = ""
        Me.uiOperatingRpmSp.ValueLength = 150
        '
        'uiOperatingParSp
        '
        resources.ApplyResources(Me.uiOperatingParSp, "uiOperatingParSp")
        Me.uiOperatingParSp.DisplayRangesCollection = Nothing
        Me.uiOperatingParSp.Name = "uiOperatingParSp"
        Me.uiOperatingParSp.Strings = Nothing
        Me.uiOperatingParSp.TabStop = False
        Me.uiOperatingParSp.Units = ""
        Me.uiOperatingParSp.UseDescription = True
        Me.uiOperatingParSp.Value = ""
        Me.uiOperatingParSp.ValueLength = 150
        '
        'uiCumEngRunMin
        '
        resources.ApplyResources(Me.uiCumEngRunMin, "uiCumEngRunMin")
        Me.uiCumEngRunMin.DisplayRangesCollection = Nothing
        Me.uiCumEngRunMin.Name = "uiCumEngRunMin"
        Me.uiCumEngRunMin.Strings = Nothing
        Me.uiCumEngRunMin.TabStop = False
        Me.uiCumEngRunMin.Units = "Min"
        Me.uiCumEngRunMin.UseDescription = True
        Me.uiCumEngRunMin.Value = ""
        Me.uiCumEngRunMin.ValueLength = 150
        '
        'uiBatteryVolts
        '
        resources.ApplyResources(Me.uiBatteryVolts, "uiBatteryVolts")
        Me.uiBatteryVolts.DisplayRangesCollection = Nothing
        Me.uiBatteryVolts.Name = "uiBatteryVolts"
        Me.uiBatteryVolts.Strings = Nothing
        Me.uiBatteryVolts.TabStop = False
        Me.uiBatteryVolts.Units = "VDC"
        Me.uiBatteryVolts.UseDescription = True
        Me.uiBatteryVolts.Value = ""
        Me.uiBatteryVolts.ValueLength = 150
        '
        'uiEngSpeed
        '
        resources.ApplyResources(Me.uiEngSpeed, "uiEngSpeed")
        Me.uiEngSpeed.DisplayRangesCollection = Nothing
        Me.uiEngSpeed.Name = "uiEngSpeed"
        Me.uiEngSpeed.Strings = Nothing
        Me.uiEngSpeed.TabStop = False
        Me.uiEngSpeed.Units = "RPM"
        Me.uiEngSpeed.UseDescription = True
        Me.uiEngSpeed.Value = ""
        Me.uiEngSpeed.ValueLength = 150
        '
        'uiTimeToMaint
        '
        resources.ApplyResources(Me.uiTimeToMaint, "uiTimeToMaint")
        Me.uiTimeToMaint.DisplayRangesCollection = Nothing
        Me.uiTimeToMaint.Name = "uiTimeToMaint"
        Me.uiTimeToMaint.Strings = Nothing
        Me.uiTimeToMaint.TabStop = False
        Me.uiTimeToMaint.Units = ""
        Me.uiTimeToMaint.UseDescription = True
        Me.uiTimeToMaint.Value = ""
        Me.uiTimeToMaint.ValueLength = 150
        '
        'uiCumEngRunHrs
        '
        resources.ApplyResources(Me.uiCumEngRunHrs, "uiCumEngRunHrs")
        Me.uiCumEngRunHrs.DisplayRangesCollection = Nothing
        Me.uiCumEngRunHrs.Name = "uiCumEngRunHrs"
        Me.uiCumEngRunHrs.Strings = Nothing
        Me.uiCumEngRunHrs.TabStop = False
        Me.uiCumEngRunHrs.Units = "Hrs"
        Me.uiCumEngRunHrs.UseDescription = True
        Me.uiCumEngRunHrs.Value = ""
        Me.uiCumEngRunHrs.ValueLength = 150
        '
        'uiEcuCoolantLevel
        '
        resources.ApplyResources(Me.uiEcuCoolantLevel, "uiEcuCoolantLevel")
        Me.uiEcuCoolantLevel.DisplayRangesCollection = Nothing
        Me.uiEcuCoolantLevel.Name = "uiEcuCoolantLevel"
        Me.uiEcuCoolantLevel.Strings = Nothing
        Me.uiEcuCoolantLevel.TabStop = False
        Me.uiEcuCoolantLevel.Units = "%"
        Me.uiEcuCoolantLevel.UseDescription = True
        Me.uiEcuCoolantLevel.Value = ""
        Me.uiEcuCoolantLevel.ValueLength = 150
        '
        'uiFuelLevel
        '
        resources.ApplyResources(Me.uiFuelLevel, "uiFuelLevel")
        Me.uiFuelLevel.DisplayRangesCollection = Nothing
        Me.uiFuelLevel.Name = "uiFuelLevel"
        Me.uiFuelLevel.Strings = Nothing
        Me.uiFuelLevel.TabStop = False
        Me.uiFuelLevel.Units = "%"
        Me.uiFuelLevel.UseDescription = True
        Me.uiFuelLevel.Value = ""
        Me.uiFuelLevel.ValueLength = 150
        '
        'uiCoolantTemp
        '
        resources.ApplyResources(Me.uiCoolantTemp, "uiCoolantTemp")
        Me.uiCoolantTemp.DisplayRangesCollection = Nothing
        Me.uiCoolantTemp.Name = "uiCoolantTemp"
        Me.uiCoolantTemp.Strings = Nothing
        Me.uiCoolantTemp.TabStop = False
        Me.uiCoolantTemp.Units = "F"
        Me.uiCoolantTemp.UseDescription = True
        Me.uiCoolantTemp.Value = ""
        Me.uiCoolantTemp.ValueLength = 150
        '
        'uiEngOilPressure
        '
        resources.ApplyResources(Me.uiEngOilPressure, "uiEngOilPressure")
        Me.uiEngOilPressure.DisplayRangesCollection = Nothing
        Me.uiEngOilPressure.Name = "uiEngOilPressure"
        Me.uiEngOilPressure.Strings = Nothing
        Me.uiEngOilPressure.TabStop = False
        Me.uiEngOilPressure.Units = "PSI"
        Me.uiEngOilPressure.UseDescription = True
        Me.uiEngOilPressure.Value = ""
        Me.uiEngOilPressure.ValueLength = 150
        '
        'uiDefTank1Level
        '
        resources.ApplyResources(Me.uiDefTank1Level, "uiDefTank1Level")
        Me.uiDefTank1Level.DisplayRangesCollection = Nothing
        Me.uiDefTank1Level.Name = "uiDefTank1Level"
        Me.uiDefTank1Level.Strings = Nothing
        Me.uiDefTank1Level.TabStop = False
        Me.uiDefTank1Level.Units = "%"
        Me.uiDefTank1Level.UseDescription = True
        Me.uiDefTank1Level.Value = ""
        Me.uiDefTank1Level.ValueLength = 150
        '
        'uiDefTank2Level
        '
        resources.ApplyResources(Me.uiDefTank2Level, "uiDefTank2Level")
        Me.uiDefTank2Level.DisplayRangesCollection = Nothing
        Me.uiDefTank2Level.Name = "uiDefTank2Level"
        Me.uiDefTank2Level.Strings = Nothing
        Me.uiDefTank2Level.TabStop = False
        Me.uiDefTank2Level.Units = ""
        Me.uiDefTank2Level.UseDescription = True
        Me.uiDefTank2Level.Value = ""
        Me.uiDefTank2Level.ValueLength = 150
        '
        'MeterEngine
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiEngineGroup)
        Me.Name = "MeterEngine"
        Me.TabText = "<Engine>"
        Me.uiEngineGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
