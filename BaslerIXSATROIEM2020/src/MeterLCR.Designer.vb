<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterLCR
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'Control overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing AndAlso components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiLogicControlRelay2 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLCRStatusContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiLogicControlRelay7 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay6 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay5 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay4 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay3 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay10 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay8 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay9 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay11 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay12 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay15 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay14 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay13 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay16 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLogicControlRelay1 As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterLCR))
        Me.uiLogicControlRelay1 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay2 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLCRStatusContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
        Me.uiLogicControlRelay16 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay15 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay14 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay13 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay12 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay11 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay10 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay9 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay8 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay7 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay6 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay5 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay4 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLogicControlRelay3 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLCRStatusContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiLogicControlRelay1
        '
        resources.ApplyResources(Me.uiLogicControlRelay1, "uiLogicControlRelay1")
        Me.uiLogicControlRelay1.Bit = 0
        Me.uiLogicControlRelay1.LEDState = 0
        Me.uiLogicControlRelay1.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay1.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay1.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay1.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay1.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay1.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay1.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay1.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay1.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay1.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay1.Name = "uiLogicControlRelay1"
        Me.uiLogicControlRelay1.TabStop = False
        Me.uiLogicControlRelay1.UseDescription = True
        '
        'uiLogicControlRelay2
        '
        resources.ApplyResources(Me.uiLogicControlRelay2, "uiLogicControlRelay2")
        Me.uiLogicControlRelay2.Bit = 1
        Me.uiLogicControlRelay2.LEDState = 0
        Me.uiLogicControlRelay2.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay2.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay2.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay2.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay2.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay2.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay2.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay2.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay2.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay2.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay2.Name = "uiLogicControlRelay2"
        Me.uiLogicControlRelay2.TabStop = False
        Me.uiLogicControlRelay2.UseDescription = True
        '
        'uiLCRStatusContainer
        '
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay16)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay15)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay14)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay13)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay12)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay11)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay10)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay9)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay8)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay7)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay6)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay5)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay4)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay3)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay2)
        Me.uiLCRStatusContainer.Controls.Add(Me.uiLogicControlRelay1)
        Me.uiLCRStatusContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiLCRStatusContainer, "uiLCRStatusContainer")
        Me.uiLCRStatusContainer.MinimumColumnWidth = 200
        Me.uiLCRStatusContainer.Name = "uiLCRStatusContainer"
        Me.uiLCRStatusContainer.TabStop = False
        '
        'uiLogicControlRelay16
        '
        resources.ApplyResources(Me.uiLogicControlRelay16, "uiLogicControlRelay16")
        Me.uiLogicControlRelay16.Bit = 15
        Me.uiLogicControlRelay16.LEDState = 0
        Me.uiLogicControlRelay16.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay16.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay16.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay16.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay16.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay16.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay16.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay16.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay16.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay16.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay16.Name = "uiLogicControlRelay16"
        Me.uiLogicControlRelay16.TabStop = False
        Me.uiLogicControlRelay16.UseDescription = True
        '
        'uiLogicControlRelay15
        '
        resources.ApplyResources(Me.uiLogicControlRelay15, "uiLogicControlRelay15")
        Me.uiLogicControlRelay15.Bit = 14
        Me.uiLogicControlRelay15.LEDState = 0
        Me.uiLogicControlRelay15.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay15.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay15.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay15.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay15.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay15.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay15.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay15.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay15.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay15.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay15.Name = "uiLogicControlRelay15"
        Me.uiLogicControlRelay15.TabStop = False
        Me.uiLogicControlRelay15.UseDescription = True
        '
        'uiLogicControlRelay14
        '
        resources.ApplyResources(Me.uiLogicControlRelay14, "uiLogicControlRelay14")
        Me.uiLogicControlRelay14.Bit = 13
        Me.uiLogicControlRelay14.LEDState = 0
        Me.uiLogicControlRelay14.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay14.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay14.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay14.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay14.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay14.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay14.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay14.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay14.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay14.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay14.Name = "uiLogicControlRelay14"
        Me.uiLogicControlRelay14.TabStop = False
        Me.uiLogicControlRelay14.UseDescription = True
        '
        'uiLogicControlRelay13
        '
        resources.ApplyResources(Me.uiLogicControlRelay13, "uiLogicControlRelay13")
        Me.uiLogicControlRelay13.Bit = 12
        Me.uiLogicControlRelay13.LEDState = 0
        Me.uiLogicControlRelay13.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay13.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay13.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay13.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay13.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay13.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay13.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay13.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay13.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay13.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay13.Name = "uiLogicControlRelay13"
        Me.uiLogicControlRelay13.TabStop = False
        Me.uiLogicControlRelay13.UseDescription = True
        '
        'uiLogicControlRelay12
        '
        resources.ApplyResources(Me.uiLogicControlRelay12, "uiLogicControlRelay12")
        Me.uiLogicControlRelay12.Bit = 11
        Me.uiLogicControlRelay12.LEDState = 0
        Me.uiLogicControlRelay12.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay12.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay12.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay12.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay12.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay12.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay12.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay12.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay12.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay12.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay12.Name = "uiLogicControlRelay12"
        Me.uiLogicControlRelay12.TabStop = False
        Me.uiLogicControlRelay12.UseDescription = True
        '
        'uiLogicControlRelay11
        '
        resources.ApplyResources(Me.uiLogicControlRelay11, "uiLogicControlRelay11")
        Me.uiLogicControlRelay11.Bit = 10
        Me.uiLogicControlRelay11.LEDState = 0
        Me.uiLogicControlRelay11.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay11.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay11.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay11.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay11.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay11.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay11.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay11.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay11.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay11.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay11.Name = "uiLogicControlRelay11"
        Me.uiLogicControlRelay11.TabStop = False
        Me.uiLogicControlRelay11.UseDescription = True
        '
        'uiLogicControlRelay10
        '
        resources.ApplyResources(Me.uiLogicControlRelay10, "uiLogicControlRelay10")
        Me.uiLogicControlRelay10.Bit = 9
        Me.uiLogicControlRelay10.LEDState = 0
        Me.uiLogicControlRelay10.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay10.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay10.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay10.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay10.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay10.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay10.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay10.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay10.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay10.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay10.Name = "uiLogicControlRelay10"
        Me.uiLogicControlRelay10.TabStop = False
        Me.uiLogicControlRelay10.UseDescription = True
        '
        'uiLogicControlRelay9
        '
        resources.ApplyResources(Me.uiLogicControlRelay9, "uiLogicControlRelay9")
        Me.uiLogicControlRelay9.Bit = 8
        Me.uiLogicControlRelay9.LEDState = 0
        Me.uiLogicControlRelay9.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay9.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay9.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay9.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay9.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay9.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay9.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay9.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay9.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay9.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay9.Name = "uiLogicControlRelay9"
        Me.uiLogicControlRelay9.TabStop = False
        Me.uiLogicControlRelay9.UseDescription = True
        '
        'uiLogicControlRelay8
        '
        resources.ApplyResources(Me.uiLogicControlRelay8, "uiLogicControlRelay8")
        Me.uiLogicControlRelay8.Bit = 7
        Me.uiLogicControlRelay8.LEDState = 0
        Me.uiLogicControlRelay8.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay8.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay8.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay8.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay8.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay8.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay8.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay8.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay8.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay8.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay8.Name = "uiLogicControlRelay8"
        Me.uiLogicControlRelay8.TabStop = False
        Me.uiLogicControlRelay8.UseDescription = True
        '
        'uiLogicControlRelay7
        '
        resources.ApplyResources(Me.uiLogicControlRelay7, "uiLogicControlRelay7")
        Me.uiLogicControlRelay7.Bit = 6
        Me.uiLogicControlRelay7.LEDState = 0
        Me.uiLogicControlRelay7.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay7.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay7.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay7.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay7.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay7.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay7.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay7.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay7.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay7.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay7.Name = "uiLogicControlRelay7"
        Me.uiLogicControlRelay7.TabStop = False
        Me.uiLogicControlRelay7.UseDescription = True
        '
        'uiLogicControlRelay6
        '
        resources.ApplyResources(Me.uiLogicControlRelay6, "uiLogicControlRelay6")
        Me.uiLogicControlRelay6.Bit = 5
        Me.uiLogicControlRelay6.LEDState = 0
        Me.uiLogicControlRelay6.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay6.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay6.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay6.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay6.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay6.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay6.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay6.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay6.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay6.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay6.Name = "uiLogicControlRelay6"
        Me.uiLogicControlRelay6.TabStop = False
        Me.uiLogicControlRelay6.UseDescription = True
        '
        'uiLogicControlRelay5
        '
        resources.ApplyResources(Me.uiLogicControlRelay5, "uiLogicControlRelay5")
        Me.uiLogicControlRelay5.Bit = 4
        Me.uiLogicControlRelay5.LEDState = 0
        Me.uiLogicControlRelay5.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay5.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay5.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay5.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay5.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay5.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay5.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay5.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay5.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay5.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay5.Name = "uiLogicControlRelay5"
        Me.uiLogicControlRelay5.TabStop = False
        Me.uiLogicControlRelay5.UseDescription = True
        '
        'uiLogicControlRelay4
        '
        resources.ApplyResources(Me.uiLogicControlRelay4, "uiLogicControlRelay4")
        Me.uiLogicControlRelay4.Bit = 3
        Me.uiLogicControlRelay4.LEDState = 0
        Me.uiLogicControlRelay4.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay4.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay4.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay4.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay4.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay4.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay4.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay4.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay4.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay4.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay4.Name = "uiLogicControlRelay4"
        Me.uiLogicControlRelay4.TabStop = False
        Me.uiLogicControlRelay4.UseDescription = True
        '
        'uiLogicControlRelay3
        '
        resources.ApplyResources(Me.uiLogicControlRelay3, "uiLogicControlRelay3")
        Me.uiLogicControlRelay3.Bit = 2
        Me.uiLogicControlRelay3.LEDState = 0
        Me.uiLogicControlRelay3.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay3.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLogicControlRelay3.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLogicControlRelay3.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay3.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLogicControlRelay3.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLogicControlRelay3.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiLogicControlRelay3.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLogicControlRelay3.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLogicControlRelay3.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Standard
        Me.uiLogicControlRelay3.Name = "uiLogicControlRelay3"
        Me.uiLogicControlRelay3.TabStop = False
        Me.uiLogicControlRelay3.UseDescription = True
        '
        'MeterLCR
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiLCRStatusContainer)
        Me.Name = "MeterLCR"
        Me.TabText = "<LCRStatus>"
        Me.uiLCRStatusContainer.ResumeLayout(False)
        Me.uiLCRStatusContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
