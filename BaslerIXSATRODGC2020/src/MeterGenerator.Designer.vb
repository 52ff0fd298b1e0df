<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterGenerator
    Inherits AppMeterView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents uiGenVoltGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiGenCurrentGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiGenPowerGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiBusVoltageGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiVbus As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiBusFreq As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenFreq As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiVa As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiVb As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiVc As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiVab As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiVbc As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiVca As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiIc As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiIb As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiIa As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwHours As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenPf As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKvaTotal As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwC As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwB As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwA As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiSyncGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiVoltDiff As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiSlipAngle As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiSlipFreq As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwTotal As Basler.IXSATRO.CustomControls.BaslerMeterValue

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterGenerator))
        Me.uiGenVoltGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiGenFreq = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiVa = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiVb = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiVc = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiVab = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiVbc = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiVca = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiIc = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiIb = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiIa = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenPowerGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiGenKwHours = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenPf = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKvaTotal = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKwC = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKwB = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKwA = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKwTotal = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiBusVoltageGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiVbus = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiBusFreq = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSyncGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiVoltDiff = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSlipAngle = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSlipFreq = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenVoltGroup.SuspendLayout()
        Me.uiGenCurrentGroup.SuspendLayout()
        Me.uiGenPowerGroup.SuspendLayout()
        Me.uiBusVoltageGroup.SuspendLayout()
        Me.uiSyncGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiGenVoltGroup
        '
        Me.uiGenVoltGroup.Controls.Add(Me.uiGenFreq)
        Me.uiGenVoltGroup.Controls.Add(Me.uiVa)
        Me.uiGenVoltGroup.Controls.Add(Me.uiVb)
        Me.uiGenVoltGroup.Controls.Add(Me.uiVc)
        Me.uiGenVoltGroup.Controls.Add(Me.uiVab)
        Me.uiGenVoltGroup.Controls.Add(Me.uiVbc)
        Me.uiGenVoltGroup.Controls.Add(Me.uiVca)
        Me.uiGenVoltGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGenVoltGroup, "uiGenVoltGroup")
        Me.uiGenVoltGroup.Name = "uiGenVoltGroup"
        Me.uiGenVoltGroup.TabStop = False
        '
        'uiGenFreq
        '
        resources.ApplyResources(Me.uiGenFreq, "uiGenFreq")
        Me.uiGenFreq.DisplayRangesCollection = Nothing
        Me.uiGenFreq.Name = "uiGenFreq"
        Me.uiGenFreq.Strings = Nothing
        Me.uiGenFreq.TabStop = False
        Me.uiGenFreq.Units = "Hz"
        Me.uiGenFreq.UseDescription = True
        Me.uiGenFreq.Value = ""
        Me.uiGenFreq.ValueLength = 150
        '
        'uiVa
        '
        resources.ApplyResources(Me.uiVa, "uiVa")
        Me.uiVa.DisplayRangesCollection = Nothing
        Me.uiVa.Name = "uiVa"
        Me.uiVa.Strings = Nothing
        Me.uiVa.TabStop = False
        Me.uiVa.Units = "Volts"
        Me.uiVa.UseDescription = True
        Me.uiVa.Value = ""
        Me.uiVa.ValueLength = 150
        '
        'uiVb
        '
        resources.ApplyResources(Me.uiVb, "uiVb")
        Me.uiVb.DisplayRangesCollection = Nothing
        Me.uiVb.Name = "uiVb"
        Me.uiVb.Strings = Nothing
        Me.uiVb.TabStop = False
        Me.uiVb.Units = "Volts"
        Me.uiVb.UseDescription = True
        Me.uiVb.Value = ""
        Me.uiVb.ValueLength = 150
        '
        'uiVc
        '
        resources.ApplyResources(Me.uiVc, "uiVc")
        Me.uiVc.DisplayRangesCollection = Nothing
        Me.uiVc.Name = "uiVc"
        Me.uiVc.Strings = Nothing
        Me.uiVc.TabStop = False
        Me.uiVc.Units = "Volts"
        Me.uiVc.UseDescription = True
        Me.uiVc.Value = ""
        Me.uiVc.ValueLength = 150
        '
        'uiVab
        '
        resources.ApplyResources(Me.uiVab, "uiVab")
        Me.uiVab.DisplayRangesCollection = Nothing
        Me.uiVab.Name = "uiVab"
        Me.uiVab.Strings = Nothing
        Me.uiVab.TabStop = False
        Me.uiVab.Units = "Volts"
        Me.uiVab.UseDescription = True
        Me.uiVab.Value = ""
        Me.uiVab.ValueLength = 150
        '
        'uiVbc
        '
        resources.ApplyResources(Me.uiVbc, "uiVbc")
        Me.uiVbc.DisplayRangesCollection = Nothing
        Me.uiVbc.Name = "uiVbc"
        Me.uiVbc.Strings = Nothing
        Me.uiVbc.TabStop = False
        Me.uiVbc.Units = "Volts"
        Me.uiVbc.UseDescription = True
        Me.uiVbc.Value = ""
        Me.uiVbc.ValueLength = 150
        '
        'uiVca
        '
        resources.ApplyResources(Me.uiVca, "uiVca")
        Me.uiVca.DisplayRangesCollection = Nothing
        Me.uiVca.Name = "uiVca"
        Me.uiVca.Strings = Nothing
        Me.uiVca.TabStop = False
        Me.uiVca.Units = "Volts"
        Me.uiVca.UseDescription = True
        Me.uiVca.Value = ""
        Me.uiVca.ValueLength = 150
        '
        'uiGenCurrentGroup
        '
        Me.uiGenCurrentGroup.Controls.Add(Me.uiIc)
        Me.uiGenCurrentGroup.Controls.Add(Me.uiIb)
        Me.uiGenCurrentGroup.Controls.Add(Me.uiIa)
        Me.uiGenCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGenCurrentGroup, "uiGenCurrentGroup")
        Me.uiGenCurrentGroup.Name = "uiGenCurrentGroup"
        Me.uiGenCurrentGroup.TabStop = False
        '
        'uiIc
        '
        resources.ApplyResources(Me.uiIc, "uiIc")
        Me.uiIc.DisplayRangesCollection = Nothing
        Me.uiIc.Name = "uiIc"
        Me.uiIc.Strings = Nothing
        Me.uiIc.TabStop = False
        Me.uiIc.Units = "Amps"
        Me.uiIc.UseDescription = True
        Me.uiIc.Value = ""
        Me.uiIc.ValueLength = 150
        '
        'uiIb
        '
        resources.ApplyResources(Me.uiIb, "uiIb")
        Me.uiIb.DisplayRangesCollection = Nothing
        Me.uiIb.Name = "uiIb"
        Me.uiIb.Strings = Nothing
        Me.uiIb.TabStop = False
        Me.uiIb.Units = "Amps"
        Me.uiIb.UseDescription = True
        Me.uiIb.Value = ""
        Me.uiIb.ValueLength = 150
        '
        'uiIa
        '
        resources.ApplyResources(Me.uiIa, "uiIa")
        Me.uiIa.DisplayRangesCollection = Nothing
        Me.uiIa.Name = "uiIa"
        Me.uiIa.Strings = Nothing
        Me.uiIa.TabStop = False
        Me.uiIa.Units = "Amps"
        Me.uiIa.UseDescription = True
        Me.uiIa.Value = ""
        Me.uiIa.ValueLength = 150
        '
        'uiGenPowerGroup
        '
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwHours)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenPf)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKvaTotal)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwC)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwB)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwA)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwTotal)
        Me.uiGenPowerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGenPowerGroup, "uiGenPowerGroup")
        Me.uiGenPowerGroup.Name = "uiGenPowerGroup"
        Me.uiGenPowerGroup.TabStop = False
        '
        'uiGenKwHours
        '
        resources.ApplyResources(Me.uiGenKwHours, "uiGenKwHours")
        Me.uiGenKwHours.DisplayRangesCollection = Nothing
        Me.uiGenKwHours.Name = "uiGenKwHours"
        Me.uiGenKwHours.Strings = Nothing
        Me.uiGenKwHours.TabStop = False
        Me.uiGenKwHours.Units = ""
        Me.uiGenKwHours.UseDescription = True
        Me.uiGenKwHours.Value = ""
        Me.uiGenKwHours.ValueLength = 150
        '
        'uiGenPf
        '
        resources.ApplyResources(Me.uiGenPf, "uiGenPf")
        Me.uiGenPf.DisplayRangesCollection = Nothing
        Me.uiGenPf.Name = "uiGenPf"
        Me.uiGenPf.Strings = Nothing
        Me.uiGenPf.TabStop = False
        Me.uiGenPf.Units = ""
        Me.uiGenPf.UseDescription = True
        Me.uiGenPf.Value = ""
        Me.uiGenPf.ValueLength = 150
        '
        'uiGenKvaTotal
        '
        resources.ApplyResources(Me.uiGenKvaTotal, "uiGenKvaTotal")
        Me.uiGenKvaTotal.DisplayRangesCollection = Nothing
        Me.uiGenKvaTotal.Name = "uiGenKvaTotal"
        Me.uiGenKvaTotal.Strings = Nothing
        Me.uiGenKvaTotal.TabStop = False
        Me.uiGenKvaTotal.Units = "kVA"
        Me.uiGenKvaTotal.UseDescription = True
        Me.uiGenKvaTotal.Value = ""
        Me.uiGenKvaTotal.ValueLength = 150
        '
        'uiGenKwC
        '
        resources.ApplyResources(Me.uiGenKwC, "uiGenKwC")
        Me.uiGenKwC.DisplayRangesCollection = Nothing
        Me.uiGenKwC.Name = "uiGenKwC"
        Me.uiGenKwC.Strings = Nothing
        Me.uiGenKwC.TabStop = False
        Me.uiGenKwC.Units = "kW"
        Me.uiGenKwC.UseDescription = True
        Me.uiGenKwC.Value = ""
        Me.uiGenKwC.ValueLength = 150
        '
        'uiGenKwB
        '
        resources.ApplyResources(Me.uiGenKwB, "uiGenKwB")
        Me.uiGenKwB.DisplayRangesCollection = Nothing
        Me.uiGenKwB.Name = "uiGenKwB"
        Me.uiGenKwB.Strings = Nothing
        Me.uiGenKwB.TabStop = False
        Me.uiGenKwB.Units = "kW"
        Me.uiGenKwB.UseDescription = True
        Me.uiGenKwB.Value = ""
        Me.uiGenKwB.ValueLength = 150
        '
        'uiGenKwA
        '
        resources.ApplyResources(Me.uiGenKwA, "uiGenKwA")
        Me.uiGenKwA.DisplayRangesCollection = Nothing
        Me.uiGenKwA.Name = "uiGenKwA"
        Me.uiGenKwA.Strings = Nothing
        Me.uiGenKwA.TabStop = False
        Me.uiGenKwA.Units = "kW"
        Me.uiGenKwA.UseDescription = True
        Me.uiGenKwA.Value = ""
        Me.uiGenKwA.ValueLength = 150
        '
        'uiGenKwTotal
        '
        resources.ApplyResources(Me.uiGenKwTotal, "uiGenKwTotal")
        Me.uiGenKwTotal.DisplayRangesCollection = Nothing
        Me.uiGenKwTotal.Name = "uiGenKwTotal"
        Me.uiGenKwTotal.Strings = Nothing
        Me.uiGenKwTotal.TabStop = False
        Me.uiGenKwTotal.Units = "kW"
        Me.uiGenKwTotal.UseDescription = True
        Me.uiGenKwTotal.Value = ""
        Me.uiGenKwTotal.ValueLength = 150
        '
        'uiBusVoltageGroup
        '
        Me.uiBusVoltageGroup.Controls.Add(Me.uiVbus)
        Me.uiBusVoltageGroup.Controls.Add(Me.uiBusFreq)
        Me.uiBusVoltageGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiBusVoltageGroup, "uiBusVoltageGroup")
        Me.uiBusVoltageGroup.Name = "uiBusVoltageGroup"
        Me.uiBusVoltageGroup.TabStop = False
        '
        'uiVbus
        '
        resources.ApplyResources(Me.uiVbus, "uiVbus")
        Me.uiVbus.DisplayRangesCollection = Nothing
        Me.uiVbus.Name = "uiVbus"
        Me.uiVbus.Strings = Nothing
        Me.uiVbus.TabStop = False
        Me.uiVbus.Units = "Volts"
        Me.uiVbus.UseDescription = True
        Me.uiVbus.Value = ""
        Me.uiVbus.ValueLength = 150
        '
        'uiBusFreq
        '
        resources.ApplyResources(Me.uiBusFreq, "uiBusFreq")
        Me.uiBusFreq.DisplayRangesCollection = Nothing
        Me.uiBusFreq.Name = "uiBusFreq"
        Me.uiBusFreq.Strings = Nothing
        Me.uiBusFreq.TabStop = False
        Me.uiBusFreq.Units = "Hz"
        Me.uiBusFreq.UseDescription = True
        Me.uiBusFreq.Value = ""
        Me.uiBusFreq.ValueLength = 150
        '
        'uiSyncGroup
        '
        Me.uiSyncGroup.Controls.Add(Me.uiVoltDiff)
        Me.uiSyncGroup.Controls.Add(Me.uiSlipAngle)
        Me.uiSyncGroup.Controls.Add(Me.uiSlipFreq)
        Me.uiSyncGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSyncGroup, "uiSyncGroup")
        Me.uiSyncGroup.Name = "uiSyncGroup"
        Me.uiSyncGroup.TabStop = False
        '
        'uiVoltDiff
        '
        resources.ApplyResources(Me.uiVoltDiff, "uiVoltDiff")
        Me.uiVoltDiff.DisplayRangesCollection = Nothing
        Me.uiVoltDiff.Name = "uiVoltDiff"
        Me.uiVoltDiff.Strings = Nothing
        Me.uiVoltDiff.TabStop = False
        Me.uiVoltDiff.Units = "Volts"
        Me.uiVoltDiff.UseDescription = True
        Me.uiVoltDiff.Value = ""
        Me.uiVoltDiff.ValueLength = 150
        '
        'uiSlipAngle
        '
        resources.ApplyResources(Me.uiSlipAngle, "uiSlipAngle")
        Me.uiSlipAngle.DisplayRangesCollection = Nothing
        Me.uiSlipAngle.Name = "uiSlipAngle"
        Me.uiSlipAngle.Strings = Nothing
        Me.uiSlipAngle.TabStop = False
        Me.uiSlipAngle.Units = "Degrees"
        Me.uiSlipAngle.UseDescription = True
        Me.uiSlipAngle.Value = ""
        Me.uiSlipAngle.ValueLength = 150
        '
        'uiSlipFreq
        '
        resources.ApplyResources(Me.uiSlipFreq, "uiSlipFreq")
        Me.uiSlipFreq.DisplayRangesCollection = Nothing
        Me.uiSlipFreq.Name = "uiSlipFreq"
        Me.uiSlipFreq.Strings = Nothing
        Me.uiSlipFreq.TabStop = False
        Me.uiSlipFreq.Units = "Hz"
        Me.uiSlipFreq.UseDescription = True
        Me.uiSlipFreq.Value = ""
        Me.uiSlipFreq.ValueLength = 150
        '
        'MeterGenerator
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiSyncGroup)
        Me.Controls.Add(Me.uiBusVoltageGroup)
        Me.Controls.Add(Me.uiGenPowerGroup)
        Me.Controls.Add(Me.uiGenCurrentGroup)
        Me.Controls.Add(Me.uiGenVoltGroup)
        Me.Name = "MeterGenerator"
        Me.TabText = "<Generator>"
        Me.uiGenVoltGroup.ResumeLayout(False)
        Me.uiGenCurrentGroup.ResumeLayout(False)
        Me.uiGenPowerGroup.ResumeLayout(False)
        Me.uiBusVoltageGroup.ResumeLayout(False)
        Me.uiSyncGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
