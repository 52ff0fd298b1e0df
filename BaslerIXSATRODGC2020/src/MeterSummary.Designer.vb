Partial Class MeterSummary
    Inherits AppMeterView

    Friend WithEvents uiSummaryGroup As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiGenKvaA As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenVoltsCa As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenVoltsBc As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwTotal As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKvaB As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenVoltsAb As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwC As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenVoltsAn As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiTimeToMaint As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwB As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenVoltsBn As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiFuelLevel As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwA As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKvaC As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngSpeed As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenAmpsC As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKvaTotal As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngLoad As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenAmpsB As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenVoltsCn As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngOilPressure As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenAmpsA As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenPf As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiCoolantTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiBusFreq As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenFreq As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiBatteryVolts As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiBusVolts As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiGenKwHours As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents GenkVarTotal As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents GenkVarC As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents GenkVarB As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents GenkVarA As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngRuntimeMin As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuInjRailPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuFuelUsed As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuFuelTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuOilTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuIntercoolerTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuFuelPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuCoolantPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuFuelRate As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuBoostPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuIntakeTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents ChargeAirTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRTDInput8Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRTDInput7Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRTDInput6Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRTDInput5Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRTDInput4Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRTDInput3Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRTDInput2Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiRTDInput1Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiThermCpl1Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiThermCpl2Value As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEngRuntimeHrs As Basler.IXSATRO.CustomControls.BaslerMeterValue
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterSummary))
        Me.uiSummaryGroup = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiThermCpl1Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiThermCpl2Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiRTDInput8Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.GenkVarTotal = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiRTDInput7Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.GenkVarC = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiRTDInput6Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.GenkVarB = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiRTDInput5Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.GenkVarA = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiRTDInput4Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKvaTotal = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiRTDInput3Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKvaA = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiRTDInput2Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenVoltsCa = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiRTDInput1Value = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenVoltsBc = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKwTotal = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKvaB = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenVoltsAb = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKwC = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenVoltsAn = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKwB = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenVoltsBn = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKwA = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKvaC = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenAmpsC = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenAmpsB = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenVoltsCn = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenAmpsA = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenPf = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiBusFreq = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenFreq = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiBusVolts = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiGenKwHours = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.ChargeAirTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuIntakeTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuBoostPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuFuelRate = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuCoolantPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuFuelPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuIntercoolerTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuOilTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuFuelTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuFuelUsed = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEcuInjRailPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiTimeToMaint = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiFuelLevel = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngSpeed = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngLoad = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngOilPressure = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiCoolantTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiBatteryVolts = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngRuntimeHrs = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiEngRuntimeMin = New Basler.IXSATRO.CustomControls.BaslerMeterValue
        Me.uiSummaryGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiSummaryGroup
        '
        Me.uiSummaryGroup.Controls.Add(Me.uiThermCpl1Value)
        Me.uiSummaryGroup.Controls.Add(Me.uiThermCpl2Value)
        Me.uiSummaryGroup.Controls.Add(Me.uiRTDInput8Value)
        Me.uiSummaryGroup.Controls.Add(Me.GenkVarTotal)
        Me.uiSummaryGroup.Controls.Add(Me.uiRTDInput7Value)
        Me.uiSummaryGroup.Controls.Add(Me.GenkVarC)
        Me.uiSummaryGroup.Controls.Add(Me.uiRTDInput6Value)
        Me.uiSummaryGroup.Controls.Add(Me.GenkVarB)
        Me.uiSummaryGroup.Controls.Add(Me.uiRTDInput5Value)
        Me.uiSummaryGroup.Controls.Add(Me.GenkVarA)
        Me.uiSummaryGroup.Controls.Add(Me.uiRTDInput4Value)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenKvaTotal)
        Me.uiSummaryGroup.Controls.Add(Me.uiRTDInput3Value)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenKvaA)
        Me.uiSummaryGroup.Controls.Add(Me.uiRTDInput2Value)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenVoltsCa)
        Me.uiSummaryGroup.Controls.Add(Me.uiRTDInput1Value)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenVoltsBc)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenKwTotal)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenKvaB)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenVoltsAb)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenKwC)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenVoltsAn)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenKwB)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenVoltsBn)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenKwA)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenKvaC)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenAmpsC)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenAmpsB)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenVoltsCn)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenAmpsA)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenPf)
        Me.uiSummaryGroup.Controls.Add(Me.uiBusFreq)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenFreq)
        Me.uiSummaryGroup.Controls.Add(Me.uiBusVolts)
        Me.uiSummaryGroup.Controls.Add(Me.uiGenKwHours)
        Me.uiSummaryGroup.Controls.Add(Me.ChargeAirTemp)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuIntakeTemp)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuBoostPres)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuFuelRate)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuCoolantPres)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuFuelPres)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuIntercoolerTemp)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuOilTemp)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuFuelTemp)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuFuelUsed)
        Me.uiSummaryGroup.Controls.Add(Me.uiEcuInjRailPres)
        Me.uiSummaryGroup.Controls.Add(Me.uiTimeToMaint)
        Me.uiSummaryGroup.Controls.Add(Me.uiFuelLevel)
        Me.uiSummaryGroup.Controls.Add(Me.uiEngSpeed)
        Me.uiSummaryGroup.Controls.Add(Me.uiEngLoad)
        Me.uiSummaryGroup.Controls.Add(Me.uiEngOilPressure)
        Me.uiSummaryGroup.Controls.Add(Me.uiCoolantTemp)
        Me.uiSummaryGroup.Controls.Add(Me.uiBatteryVolts)
        Me.uiSummaryGroup.Controls.Add(Me.uiEngRuntimeHrs)
        Me.uiSummaryGroup.Controls.Add(Me.uiEngRuntimeMin)
        Me.uiSummaryGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSummaryGroup, "uiSummaryGroup")
        Me.uiSummaryGroup.MinimumColumnWidth = 200
        Me.uiSummaryGroup.Name = "uiSummaryGroup"
        Me.uiSummaryGroup.NumberofColumns = 2
        Me.uiSummaryGroup.TabStop = False
        '
        'uiThermCpl1Value
        '
        Me.uiThermCpl1Value.ColumnNumber = 2
        resources.ApplyResources(Me.uiThermCpl1Value, "uiThermCpl1Value")
        Me.uiThermCpl1Value.DisplayRangesCollection = Nothing
        Me.uiThermCpl1Value.Name = "uiThermCpl1Value"
        Me.uiThermCpl1Value.OutOfRangeValue = "NC"
        Me.uiThermCpl1Value.Strings = Nothing
        Me.uiThermCpl1Value.TabStop = False
        Me.uiThermCpl1Value.Units = "F"
        Me.uiThermCpl1Value.UseDescription = True
        Me.uiThermCpl1Value.Value = ""
        Me.uiThermCpl1Value.ValueLength = 150
        '
        'uiThermCpl2Value
        '
        Me.uiThermCpl2Value.ColumnNumber = 2
        resources.ApplyResources(Me.uiThermCpl2Value, "uiThermCpl2Value")
        Me.uiThermCpl2Value.DisplayRangesCollection = Nothing
        Me.uiThermCpl2Value.Name = "uiThermCpl2Value"
        Me.uiThermCpl2Value.OutOfRangeValue = "NC"
        Me.uiThermCpl2Value.Strings = Nothing
        Me.uiThermCpl2Value.TabStop = False
        Me.uiThermCpl2Value.Units = "F"
        Me.uiThermCpl2Value.UseDescription = True
        Me.uiThermCpl2Value.Value = ""
        Me.uiThermCpl2Value.ValueLength = 150
        '
        'uiRTDInput8Value
        '
        resources.ApplyResources(Me.uiRTDInput8Value, "uiRTDInput8Value")
        Me.uiRTDInput8Value.DisplayRangesCollection = Nothing
        Me.uiRTDInput8Value.Name = "uiRTDInput8Value"
        Me.uiRTDInput8Value.OutOfRangeValue = "NC"
        Me.uiRTDInput8Value.Strings = Nothing
        Me.uiRTDInput8Value.TabStop = False
        Me.uiRTDInput8Value.Units = "cF"
        Me.uiRTDInput8Value.UseDescription = True
        Me.uiRTDInput8Value.Value = ""
        Me.uiRTDInput8Value.ValueLength = 150
        '
        'GenkVarTotal
        '
        Me.GenkVarTotal.ColumnNumber = 2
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
        'uiRTDInput7Value
        '
        resources.ApplyResources(Me.uiRTDInput7Value, "uiRTDInput7Value")
        Me.uiRTDInput7Value.DisplayRangesCollection = Nothing
        Me.uiRTDInput7Value.Name = "uiRTDInput7Value"
        Me.uiRTDInput7Value.OutOfRangeValue = "NC"
        Me.uiRTDInput7Value.Strings = Nothing
        Me.uiRTDInput7Value.TabStop = False
        Me.uiRTDInput7Value.Units = "cF"
        Me.uiRTDInput7Value.UseDescription = True
        Me.uiRTDInput7Value.Value = ""
        Me.uiRTDInput7Value.ValueLength = 150
        '
        'GenkVarC
        '
        Me.GenkVarC.ColumnNumber = 2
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
        'uiRTDInput6Value
        '
        resources.ApplyResources(Me.uiRTDInput6Value, "uiRTDInput6Value")
        Me.uiRTDInput6Value.DisplayRangesCollection = Nothing
        Me.uiRTDInput6Value.Name = "uiRTDInput6Value"
        Me.uiRTDInput6Value.OutOfRangeValue = "NC"
        Me.uiRTDInput6Value.Strings = Nothing
        Me.uiRTDInput6Value.TabStop = False
        Me.uiRTDInput6Value.Units = "cF"
        Me.uiRTDInput6Value.UseDescription = True
        Me.uiRTDInput6Value.Value = ""
        Me.uiRTDInput6Value.ValueLength = 150
        '
        'GenkVarB
        '
        Me.GenkVarB.ColumnNumber = 2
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
        'uiRTDInput5Value
        '
        resources.ApplyResources(Me.uiRTDInput5Value, "uiRTDInput5Value")
        Me.uiRTDInput5Value.DisplayRangesCollection = Nothing
        Me.uiRTDInput5Value.Name = "uiRTDInput5Value"
        Me.uiRTDInput5Value.OutOfRangeValue = "NC"
        Me.uiRTDInput5Value.Strings = Nothing
        Me.uiRTDInput5Value.TabStop = False
        Me.uiRTDInput5Value.Units = "cF"
        Me.uiRTDInput5Value.UseDescription = True
        Me.uiRTDInput5Value.Value = ""
        Me.uiRTDInput5Value.ValueLength = 150
        '
        'GenkVarA
        '
        Me.GenkVarA.ColumnNumber = 2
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
        'uiRTDInput4Value
        '
        resources.ApplyResources(Me.uiRTDInput4Value, "uiRTDInput4Value")
        Me.uiRTDInput4Value.DisplayRangesCollection = Nothing
        Me.uiRTDInput4Value.Name = "uiRTDInput4Value"
        Me.uiRTDInput4Value.OutOfRangeValue = "NC"
        Me.uiRTDInput4Value.Strings = Nothing
        Me.uiRTDInput4Value.TabStop = False
        Me.uiRTDInput4Value.Units = "cF"
        Me.uiRTDInput4Value.UseDescription = True
        Me.uiRTDInput4Value.Value = ""
        Me.uiRTDInput4Value.ValueLength = 150
        '
        'uiGenKvaTotal
        '
        Me.uiGenKvaTotal.ColumnNumber = 2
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
        'uiRTDInput3Value
        '
        resources.ApplyResources(Me.uiRTDInput3Value, "uiRTDInput3Value")
        Me.uiRTDInput3Value.DisplayRangesCollection = Nothing
        Me.uiRTDInput3Value.Name = "uiRTDInput3Value"
        Me.uiRTDInput3Value.OutOfRangeValue = "NC"
        Me.uiRTDInput3Value.Strings = Nothing
        Me.uiRTDInput3Value.TabStop = False
        Me.uiRTDInput3Value.Units = "cF"
        Me.uiRTDInput3Value.UseDescription = True
        Me.uiRTDInput3Value.Value = ""
        Me.uiRTDInput3Value.ValueLength = 150
        '
        'uiGenKvaA
        '
        Me.uiGenKvaA.ColumnNumber = 2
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
        'uiRTDInput2Value
        '
        resources.ApplyResources(Me.uiRTDInput2Value, "uiRTDInput2Value")
        Me.uiRTDInput2Value.DisplayRangesCollection = Nothing
        Me.uiRTDInput2Value.Name = "uiRTDInput2Value"
        Me.uiRTDInput2Value.OutOfRangeValue = "NC"
        Me.uiRTDInput2Value.Strings = Nothing
        Me.uiRTDInput2Value.TabStop = False
        Me.uiRTDInput2Value.Units = "cF"
        Me.uiRTDInput2Value.UseDescription = True
        Me.uiRTDInput2Value.Value = ""
        Me.uiRTDInput2Value.ValueLength = 150
        '
        'uiGenVoltsCa
        '
        Me.uiGenVoltsCa.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenVoltsCa, "uiGenVoltsCa")
        Me.uiGenVoltsCa.DisplayRangesCollection = Nothing
        Me.uiGenVoltsCa.Name = "uiGenVoltsCa"
        Me.uiGenVoltsCa.Strings = Nothing
        Me.uiGenVoltsCa.TabStop = False
        Me.uiGenVoltsCa.Units = "Volts"
        Me.uiGenVoltsCa.UseDescription = True
        Me.uiGenVoltsCa.Value = ""
        Me.uiGenVoltsCa.ValueLength = 150
        '
        'uiRTDInput1Value
        '
        resources.ApplyResources(Me.uiRTDInput1Value, "uiRTDInput1Value")
        Me.uiRTDInput1Value.DisplayRangesCollection = Nothing
        Me.uiRTDInput1Value.Name = "uiRTDInput1Value"
        Me.uiRTDInput1Value.OutOfRangeValue = "NC"
        Me.uiRTDInput1Value.Strings = Nothing
        Me.uiRTDInput1Value.TabStop = False
        Me.uiRTDInput1Value.Units = "cF"
        Me.uiRTDInput1Value.UseDescription = True
        Me.uiRTDInput1Value.Value = ""
        Me.uiRTDInput1Value.ValueLength = 150
        '
        'uiGenVoltsBc
        '
        Me.uiGenVoltsBc.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenVoltsBc, "uiGenVoltsBc")
        Me.uiGenVoltsBc.DisplayRangesCollection = Nothing
        Me.uiGenVoltsBc.Name = "uiGenVoltsBc"
        Me.uiGenVoltsBc.Strings = Nothing
        Me.uiGenVoltsBc.TabStop = False
        Me.uiGenVoltsBc.Units = "Volts"
        Me.uiGenVoltsBc.UseDescription = True
        Me.uiGenVoltsBc.Value = ""
        Me.uiGenVoltsBc.ValueLength = 150
        '
        'uiGenKwTotal
        '
        Me.uiGenKwTotal.ColumnNumber = 2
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
        'uiGenKvaB
        '
        Me.uiGenKvaB.ColumnNumber = 2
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
        'uiGenVoltsAb
        '
        Me.uiGenVoltsAb.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenVoltsAb, "uiGenVoltsAb")
        Me.uiGenVoltsAb.DisplayRangesCollection = Nothing
        Me.uiGenVoltsAb.Name = "uiGenVoltsAb"
        Me.uiGenVoltsAb.Strings = Nothing
        Me.uiGenVoltsAb.TabStop = False
        Me.uiGenVoltsAb.Units = "Volts"
        Me.uiGenVoltsAb.UseDescription = True
        Me.uiGenVoltsAb.Value = ""
        Me.uiGenVoltsAb.ValueLength = 150
        '
        'uiGenKwC
        '
        Me.uiGenKwC.ColumnNumber = 2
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
        'uiGenVoltsAn
        '
        Me.uiGenVoltsAn.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenVoltsAn, "uiGenVoltsAn")
        Me.uiGenVoltsAn.DisplayRangesCollection = Nothing
        Me.uiGenVoltsAn.Name = "uiGenVoltsAn"
        Me.uiGenVoltsAn.Strings = Nothing
        Me.uiGenVoltsAn.TabStop = False
        Me.uiGenVoltsAn.Units = "Volts"
        Me.uiGenVoltsAn.UseDescription = True
        Me.uiGenVoltsAn.Value = ""
        Me.uiGenVoltsAn.ValueLength = 150
        '
        'uiGenKwB
        '
        Me.uiGenKwB.ColumnNumber = 2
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
        'uiGenVoltsBn
        '
        Me.uiGenVoltsBn.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenVoltsBn, "uiGenVoltsBn")
        Me.uiGenVoltsBn.DisplayRangesCollection = Nothing
        Me.uiGenVoltsBn.Name = "uiGenVoltsBn"
        Me.uiGenVoltsBn.Strings = Nothing
        Me.uiGenVoltsBn.TabStop = False
        Me.uiGenVoltsBn.Units = "Volts"
        Me.uiGenVoltsBn.UseDescription = True
        Me.uiGenVoltsBn.Value = ""
        Me.uiGenVoltsBn.ValueLength = 150
        '
        'uiGenKwA
        '
        Me.uiGenKwA.ColumnNumber = 2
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
        'uiGenKvaC
        '
        Me.uiGenKvaC.ColumnNumber = 2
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
        'uiGenAmpsC
        '
        Me.uiGenAmpsC.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenAmpsC, "uiGenAmpsC")
        Me.uiGenAmpsC.DisplayRangesCollection = Nothing
        Me.uiGenAmpsC.Name = "uiGenAmpsC"
        Me.uiGenAmpsC.Strings = Nothing
        Me.uiGenAmpsC.TabStop = False
        Me.uiGenAmpsC.Units = "Amps"
        Me.uiGenAmpsC.UseDescription = True
        Me.uiGenAmpsC.Value = ""
        Me.uiGenAmpsC.ValueLength = 150
        '
        'uiGenAmpsB
        '
        Me.uiGenAmpsB.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenAmpsB, "uiGenAmpsB")
        Me.uiGenAmpsB.DisplayRangesCollection = Nothing
        Me.uiGenAmpsB.Name = "uiGenAmpsB"
        Me.uiGenAmpsB.Strings = Nothing
        Me.uiGenAmpsB.TabStop = False
        Me.uiGenAmpsB.Units = "Amps"
        Me.uiGenAmpsB.UseDescription = True
        Me.uiGenAmpsB.Value = ""
        Me.uiGenAmpsB.ValueLength = 150
        '
        'uiGenVoltsCn
        '
        Me.uiGenVoltsCn.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenVoltsCn, "uiGenVoltsCn")
        Me.uiGenVoltsCn.DisplayRangesCollection = Nothing
        Me.uiGenVoltsCn.Name = "uiGenVoltsCn"
        Me.uiGenVoltsCn.Strings = Nothing
        Me.uiGenVoltsCn.TabStop = False
        Me.uiGenVoltsCn.Units = "Volts"
        Me.uiGenVoltsCn.UseDescription = True
        Me.uiGenVoltsCn.Value = ""
        Me.uiGenVoltsCn.ValueLength = 150
        '
        'uiGenAmpsA
        '
        Me.uiGenAmpsA.ColumnNumber = 2
        resources.ApplyResources(Me.uiGenAmpsA, "uiGenAmpsA")
        Me.uiGenAmpsA.DisplayRangesCollection = Nothing
        Me.uiGenAmpsA.Name = "uiGenAmpsA"
        Me.uiGenAmpsA.Strings = Nothing
        Me.uiGenAmpsA.TabStop = False
        Me.uiGenAmpsA.Units = "Amps"
        Me.uiGenAmpsA.UseDescription = True
        Me.uiGenAmpsA.Value = ""
        Me.uiGenAmpsA.ValueLength = 150
        '
        'uiGenPf
        '
        Me.uiGenPf.ColumnNumber = 2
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
        'uiBusFreq
        '
        Me.uiBusFreq.ColumnNumber = 2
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
        'uiGenFreq
        '
        Me.uiGenFreq.ColumnNumber = 2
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
        'uiBusVolts
        '
        Me.uiBusVolts.ColumnNumber = 2
        resources.ApplyResources(Me.uiBusVolts, "uiBusVolts")
        Me.uiBusVolts.DisplayRangesCollection = Nothing
        Me.uiBusVolts.Name = "uiBusVolts"
        Me.uiBusVolts.Strings = Nothing
        Me.uiBusVolts.TabStop = False
        Me.uiBusVolts.Units = "Volts"
        Me.uiBusVolts.UseDescription = True
        Me.uiBusVolts.Value = ""
        Me.uiBusVolts.ValueLength = 150
        '
        'uiGenKwHours
        '
        Me.uiGenKwHours.ColumnNumber = 2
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
        'ChargeAirTemp
        '
        resources.ApplyResources(Me.ChargeAirTemp, "ChargeAirTemp")
        Me.ChargeAirTemp.DisplayRangesCollection = Nothing
        Me.ChargeAirTemp.Name = "ChargeAirTemp"
        Me.ChargeAirTemp.Strings = Nothing
        Me.ChargeAirTemp.TabStop = False
        Me.ChargeAirTemp.Units = "Hrs"
        Me.ChargeAirTemp.UseDescription = True
        Me.ChargeAirTemp.Value = ""
        Me.ChargeAirTemp.ValueLength = 150
        '
        'uiEcuIntakeTemp
        '
        resources.ApplyResources(Me.uiEcuIntakeTemp, "uiEcuIntakeTemp")
        Me.uiEcuIntakeTemp.DisplayRangesCollection = Nothing
        Me.uiEcuIntakeTemp.Name = "uiEcuIntakeTemp"
        Me.uiEcuIntakeTemp.Strings = Nothing
        Me.uiEcuIntakeTemp.TabStop = False
        Me.uiEcuIntakeTemp.Units = ""
        Me.uiEcuIntakeTemp.UseDescription = True
        Me.uiEcuIntakeTemp.Value = ""
        Me.uiEcuIntakeTemp.ValueLength = 150
        '
        'uiEcuBoostPres
        '
        resources.ApplyResources(Me.uiEcuBoostPres, "uiEcuBoostPres")
        Me.uiEcuBoostPres.DisplayRangesCollection = Nothing
        Me.uiEcuBoostPres.Name = "uiEcuBoostPres"
        Me.uiEcuBoostPres.Strings = Nothing
        Me.uiEcuBoostPres.TabStop = False
        Me.uiEcuBoostPres.Units = "Hrs"
        Me.uiEcuBoostPres.UseDescription = True
        Me.uiEcuBoostPres.Value = ""
        Me.uiEcuBoostPres.ValueLength = 150
        '
        'uiEcuFuelRate
        '
        resources.ApplyResources(Me.uiEcuFuelRate, "uiEcuFuelRate")
        Me.uiEcuFuelRate.DisplayRangesCollection = Nothing
        Me.uiEcuFuelRate.Name = "uiEcuFuelRate"
        Me.uiEcuFuelRate.Strings = Nothing
        Me.uiEcuFuelRate.TabStop = False
        Me.uiEcuFuelRate.Units = "Hrs"
        Me.uiEcuFuelRate.UseDescription = True
        Me.uiEcuFuelRate.Value = ""
        Me.uiEcuFuelRate.ValueLength = 150
        '
        'uiEcuCoolantPres
        '
        resources.ApplyResources(Me.uiEcuCoolantPres, "uiEcuCoolantPres")
        Me.uiEcuCoolantPres.DisplayRangesCollection = Nothing
        Me.uiEcuCoolantPres.Name = "uiEcuCoolantPres"
        Me.uiEcuCoolantPres.Strings = Nothing
        Me.uiEcuCoolantPres.TabStop = False
        Me.uiEcuCoolantPres.Units = "Hrs"
        Me.uiEcuCoolantPres.UseDescription = True
        Me.uiEcuCoolantPres.Value = ""
        Me.uiEcuCoolantPres.ValueLength = 150
        '
        'uiEcuFuelPres
        '
        resources.ApplyResources(Me.uiEcuFuelPres, "uiEcuFuelPres")
        Me.uiEcuFuelPres.DisplayRangesCollection = Nothing
        Me.uiEcuFuelPres.Name = "uiEcuFuelPres"
        Me.uiEcuFuelPres.Strings = Nothing
        Me.uiEcuFuelPres.TabStop = False
        Me.uiEcuFuelPres.Units = ""
        Me.uiEcuFuelPres.UseDescription = True
        Me.uiEcuFuelPres.Value = ""
        Me.uiEcuFuelPres.ValueLength = 150
        '
        'uiEcuIntercoolerTemp
        '
        resources.ApplyResources(Me.uiEcuIntercoolerTemp, "uiEcuIntercoolerTemp")
        Me.uiEcuIntercoolerTemp.DisplayRangesCollection = Nothing
        Me.uiEcuIntercoolerTemp.Name = "uiEcuIntercoolerTemp"
        Me.uiEcuIntercoolerTemp.Strings = Nothing
        Me.uiEcuIntercoolerTemp.TabStop = False
        Me.uiEcuIntercoolerTemp.Units = "Hrs"
        Me.uiEcuIntercoolerTemp.UseDescription = True
        Me.uiEcuIntercoolerTemp.Value = ""
        Me.uiEcuIntercoolerTemp.ValueLength = 150
        '
        'uiEcuOilTemp
        '
        resources.ApplyResources(Me.uiEcuOilTemp, "uiEcuOilTemp")
        Me.uiEcuOilTemp.DisplayRangesCollection = Nothing
        Me.uiEcuOilTemp.Name = "uiEcuOilTemp"
        Me.uiEcuOilTemp.Strings = Nothing
        Me.uiEcuOilTemp.TabStop = False
        Me.uiEcuOilTemp.Units = ""
        Me.uiEcuOilTemp.UseDescription = True
        Me.uiEcuOilTemp.Value = ""
        Me.uiEcuOilTemp.ValueLength = 150
        '
        'uiEcuFuelTemp
        '
        resources.ApplyResources(Me.uiEcuFuelTemp, "uiEcuFuelTemp")
        Me.uiEcuFuelTemp.DisplayRangesCollection = Nothing
        Me.uiEcuFuelTemp.Name = "uiEcuFuelTemp"
        Me.uiEcuFuelTemp.Strings = Nothing
        Me.uiEcuFuelTemp.TabStop = False
        Me.uiEcuFuelTemp.Units = "Hrs"
        Me.uiEcuFuelTemp.UseDescription = True
        Me.uiEcuFuelTemp.Value = ""
        Me.uiEcuFuelTemp.ValueLength = 150
        '
        'uiEcuFuelUsed
        '
        resources.ApplyResources(Me.uiEcuFuelUsed, "uiEcuFuelUsed")
        Me.uiEcuFuelUsed.DisplayRangesCollection = Nothing
        Me.uiEcuFuelUsed.Name = "uiEcuFuelUsed"
        Me.uiEcuFuelUsed.Strings = Nothing
        Me.uiEcuFuelUsed.TabStop = False
        Me.uiEcuFuelUsed.Units = "Hrs"
        Me.uiEcuFuelUsed.UseDescription = True
        Me.uiEcuFuelUsed.Value = ""
        Me.uiEcuFuelUsed.ValueLength = 150
        '
        'uiEcuInjRailPres
        '
        resources.ApplyResources(Me.uiEcuInjRailPres, "uiEcuInjRailPres")
        Me.uiEcuInjRailPres.DisplayRangesCollection = Nothing
        Me.uiEcuInjRailPres.Name = "uiEcuInjRailPres"
        Me.uiEcuInjRailPres.Strings = Nothing
        Me.uiEcuInjRailPres.TabStop = False
        Me.uiEcuInjRailPres.Units = ""
        Me.uiEcuInjRailPres.UseDescription = True
        Me.uiEcuInjRailPres.Value = ""
        Me.uiEcuInjRailPres.ValueLength = 150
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
        'uiEngLoad
        '
        resources.ApplyResources(Me.uiEngLoad, "uiEngLoad")
        Me.uiEngLoad.DisplayRangesCollection = Nothing
        Me.uiEngLoad.Name = "uiEngLoad"
        Me.uiEngLoad.Strings = Nothing
        Me.uiEngLoad.TabStop = False
        Me.uiEngLoad.Units = "%"
        Me.uiEngLoad.UseDescription = True
        Me.uiEngLoad.Value = ""
        Me.uiEngLoad.ValueLength = 150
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
        'uiEngRuntimeHrs
        '
        resources.ApplyResources(Me.uiEngRuntimeHrs, "uiEngRuntimeHrs")
        Me.uiEngRuntimeHrs.DisplayRangesCollection = Nothing
        Me.uiEngRuntimeHrs.Name = "uiEngRuntimeHrs"
        Me.uiEngRuntimeHrs.Strings = Nothing
        Me.uiEngRuntimeHrs.TabStop = False
        Me.uiEngRuntimeHrs.Units = "Hrs"
        Me.uiEngRuntimeHrs.UseDescription = True
        Me.uiEngRuntimeHrs.Value = ""
        Me.uiEngRuntimeHrs.ValueLength = 150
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
