<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterSummary
    Inherits Basler.IXSATRO.IEM_2020.AppMeterView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents uiSummaryGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiTimeToMaint As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiFuelLevel As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngSpeed As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngOilPressure As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCoolantTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiBatteryVolts As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngRuntimeMin As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngRuntimeHour As Basler.IXSATRO.CustomControls.BaslerMeterValue

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterSummary))
        Me.uiSummaryGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiEngRuntimeMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiTimeToMaint = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiFuelLevel = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngSpeed = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngOilPressure = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCoolantTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiBatteryVolts = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngRuntimeHour = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSummaryGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiSummaryGroup
        '
        Me.uiSummaryGroup.Controls.Add(Me.uiEngRuntimeMin)
        Me.uiSummaryGroup.Controls.Add(Me.uiTimeToMaint)
        Me.uiSummaryGroup.Controls.Add(Me.uiFuelLevel)
        Me.uiSummaryGroup.Controls.Add(Me.uiEngSpeed)
        Me.uiSummaryGroup.Controls.Add(Me.uiEngOilPressure)
        Me.uiSummaryGroup.Controls.Add(Me.uiCoolantTemp)
        Me.uiSummaryGroup.Controls.Add(Me.uiBatteryVolts)
        Me.uiSummaryGroup.Controls.Add(Me.uiEngRuntimeHour)
        Me.uiSummaryGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSummaryGroup, "uiSummaryGroup")
        Me.uiSummaryGroup.MinimumColumnWidth = 200
        Me.uiSummaryGroup.Name = "uiSummaryGroup"
        Me.uiSummaryGroup.NumberofColumns = 2
        Me.uiSummaryGroup.TabStop = False
        '
        'uiEngRuntimeMin
        '
        resources.ApplyResources(Me.uiEngRuntimeMin, "uiEngRuntimeMin")
        Me.uiEngRuntimeMin.DisplayRangesCollection = Nothing
        Me.uiEngRuntimeMin.Name = "uiEngRuntimeMin"
        Me.uiEngRuntimeMin.Strings = Nothing
        Me.uiEngRuntimeMin.TabStop = False
        Me.uiEngRuntimeMin.Units = "Min"
        Me.uiEngRuntimeMin.UseDescription = True
        Me.uiEngRuntimeMin.Value = ""
        Me.uiEngRuntimeMin.ValueLength = 150
        '
        'uiTimeToMaint
        '
        resources.ApplyResources(Me.uiTimeToMaint, "uiTimeToMaint")
        Me.uiTimeToMaint.DisplayRangesCollection = Nothing
        Me.uiTimeToMaint.Name = "uiTimeToMaint"
        Me.uiTimeToMaint.Strings = Nothing
        Me.uiTimeToMaint.TabStop = False
        Me.uiTimeToMaint.Units = "Hrs"
        Me.uiTimeToMaint.UseDescription = True
        Me.uiTimeToMaint.Value = ""
        Me.uiTimeToMaint.ValueLength = 150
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
        'uiEngRuntimeHour
        '
        resources.ApplyResources(Me.uiEngRuntimeHour, "uiEngRuntimeHour")
        Me.uiEngRuntimeHour.DisplayRangesCollection = Nothing
        Me.uiEngRuntimeHour.Name = "uiEngRuntimeHour"
        Me.uiEngRuntimeHour.Strings = Nothing
        Me.uiEngRuntimeHour.TabStop = False
        Me.uiEngRuntimeHour.Units = "Hrs"
        Me.uiEngRuntimeHour.UseDescription = True
        Me.uiEngRuntimeHour.Value = ""
        Me.uiEngRuntimeHour.ValueLength = 150
        '
        'MeterSummary
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiSummaryGroup)
        Me.Name = "MeterSummary"
        Me.TabText = "<Summary>"
        Me.uiSummaryGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
