Imports Basler.IXSATRO.CustomControls

Partial Class MeterPower
    Inherits AppMeterView

 #Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents uiGenPowerGroup As CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiGenKwHours As CustomControls.BaslerMeterValue
    Friend WithEvents uiGenPf As CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKvaTotal As CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKvaC As CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKvaB As CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKvaA As CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwC As CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwB As CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwA As CustomControls.BaslerMeterValue
    Friend WithEvents GenkVarTotal As CustomControls.BaslerMeterValue
    Friend WithEvents GenkVarC As CustomControls.BaslerMeterValue
    Friend WithEvents GenkVarB As CustomControls.BaslerMeterValue
    Friend WithEvents GenkVarA As CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwTotal As CustomControls.BaslerMeterValue
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterPower))
        Me.uiGenPowerGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.GenkVarTotal = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenKwHours = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.GenkVarC = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenPf = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.GenkVarB = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenKvaTotal = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.GenkVarA = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenKvaC = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenKvaB = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenKvaA = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenKwC = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenKwB = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenKwA = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenKwTotal = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiGenPowerGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiGenPowerGroup
        '
        Me.uiGenPowerGroup.Controls.Add(Me.GenkVarTotal)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwHours)
        Me.uiGenPowerGroup.Controls.Add(Me.GenkVarC)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenPf)
        Me.uiGenPowerGroup.Controls.Add(Me.GenkVarB)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKvaTotal)
        Me.uiGenPowerGroup.Controls.Add(Me.GenkVarA)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKvaC)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKvaB)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKvaA)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwC)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwB)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwA)
        Me.uiGenPowerGroup.Controls.Add(Me.uiGenKwTotal)
        Me.uiGenPowerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiGenPowerGroup, "uiGenPowerGroup")
        Me.uiGenPowerGroup.MinimumColumnWidth = 200
        Me.uiGenPowerGroup.Name = "uiGenPowerGroup"
        Me.uiGenPowerGroup.TabStop = False
        '
        'GenkVarTotal
        '
        resources.ApplyResources(Me.GenkVarTotal, "GenkVarTotal")
        Me.GenkVarTotal.DisplayRangesCollection = Nothing
        Me.GenkVarTotal.Name = "GenkVarTotal"
        Me.GenkVarTotal.Strings = Nothing
        Me.GenkVarTotal.TabStop = False
        Me.GenkVarTotal.Units = ""
        Me.GenkVarTotal.UseDescription = True
        Me.GenkVarTotal.Value = ""
        Me.GenkVarTotal.ValueLength = 150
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
        'GenkVarC
        '
        resources.ApplyResources(Me.GenkVarC, "GenkVarC")
        Me.GenkVarC.DisplayRangesCollection = Nothing
        Me.GenkVarC.Name = "GenkVarC"
        Me.GenkVarC.Strings = Nothing
        Me.GenkVarC.TabStop = False
        Me.GenkVarC.Units = ""
        Me.GenkVarC.UseDescription = True
        Me.GenkVarC.Value = ""
        Me.GenkVarC.ValueLength = 150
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
        'GenkVarB
        '
        resources.ApplyResources(Me.GenkVarB, "GenkVarB")
        Me.GenkVarB.DisplayRangesCollection = Nothing
        Me.GenkVarB.Name = "GenkVarB"
        Me.GenkVarB.Strings = Nothing
        Me.GenkVarB.TabStop = False
        Me.GenkVarB.Units = ""
        Me.GenkVarB.UseDescription = True
        Me.GenkVarB.Value = ""
        Me.GenkVarB.ValueLength = 150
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
        'GenkVarA
        '
        resources.ApplyResources(Me.GenkVarA, "GenkVarA")
        Me.GenkVarA.DisplayRangesCollection = Nothing
        Me.GenkVarA.Name = "GenkVarA"
        Me.GenkVarA.Strings = Nothing
        Me.GenkVarA.TabStop = False
        Me.GenkVarA.Units = ""
        Me.GenkVarA.UseDescription = True
        Me.GenkVarA.Value = ""
        Me.GenkVarA.ValueLength = 150
        '
        'uiGenKvaC
        '
        resources.ApplyResources(Me.uiGenKvaC, "uiGenKvaC")
        Me.uiGenKvaC.DisplayRangesCollection = Nothing
        Me.uiGenKvaC.Name = "uiGenKvaC"
        Me.uiGenKvaC.Strings = Nothing
        Me.uiGenKvaC.TabStop = False
        Me.uiGenKvaC.Units = "kVA"
        Me.uiGenKvaC.UseDescription = True
        Me.uiGenKvaC.Value = ""
        Me.uiGenKvaC.ValueLength = 150
        '
        'uiGenKvaB
        '
        resources.ApplyResources(Me.uiGenKvaB, "uiGenKvaB")
        Me.uiGenKvaB.DisplayRangesCollection = Nothing
        Me.uiGenKvaB.Name = "uiGenKvaB"
        Me.uiGenKvaB.Strings = Nothing
        Me.uiGenKvaB.TabStop = False
        Me.uiGenKvaB.Units = "kVA"
        Me.uiGenKvaB.UseDescription = True
        Me.uiGenKvaB.Value = ""
        Me.uiGenKvaB.ValueLength = 150
        '
        'uiGenKvaA
        '
        resources.ApplyResources(Me.uiGenKvaA, "uiGenKvaA")
        Me.uiGenKvaA.DisplayRangesCollection = Nothing
        Me.uiGenKvaA.Name = "uiGenKvaA"
        Me.uiGenKvaA.Strings = Nothing
        Me.uiGenKvaA.TabStop = False
        Me.uiGenKvaA.Units = "kVA"
        Me.uiGenKvaA.UseDescription = True
        Me.uiGenKvaA.Value = ""
        Me.uiGenKvaA.ValueLength = 150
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
        'MeterPower
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiGenPowerGroup)
        Me.Name = "MeterPower"
        Me.uiGenPowerGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
