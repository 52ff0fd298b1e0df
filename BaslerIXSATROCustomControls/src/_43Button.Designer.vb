<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _43Button
    Inherits System.Windows.Forms.UserControl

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

    Friend WithEvents uiDeEnergizedLED As BaslerLEDAndLabel
    Friend WithEvents uiEnergizedLED As BaslerLEDAndLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_43Button))
        Me.uiSwitchType = New System.Windows.Forms.ComboBox()
        Me.uiTagLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiDeEnergizedLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiEnergizedLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Button = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.SuspendLayout()
        '
        'uiSwitchType
        '
        resources.ApplyResources(Me.uiSwitchType, "uiSwitchType")
        Me.uiSwitchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiSwitchType.FormattingEnabled = True
        Me.uiSwitchType.Name = "uiSwitchType"
        '
        'uiTagLED
        '
        resources.ApplyResources(Me.uiTagLED, "uiTagLED")
        Me.uiTagLED.Bit = 0
        Me.uiTagLED.CaptureMouse = False
        Me.uiTagLED.DisableUpdates = False
        Me.uiTagLED.LEDFixedSize = True
        Me.uiTagLED.LEDState = CType(0, Long)
        Me.uiTagLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiTagLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiTagLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiTagLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiTagLED.LEDState2EndColor = System.Drawing.Color.Gold
        Me.uiTagLED.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiTagLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiTagLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiTagLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiTagLED.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Rectangle
        Me.uiTagLED.Name = "uiTagLED"
        Me.uiTagLED.UseDescription = False
        '
        'uiDeEnergizedLED
        '
        resources.ApplyResources(Me.uiDeEnergizedLED, "uiDeEnergizedLED")
        Me.uiDeEnergizedLED.Bit = 0
        Me.uiDeEnergizedLED.CaptureMouse = False
        Me.uiDeEnergizedLED.DisableUpdates = False
        Me.uiDeEnergizedLED.LEDState = CType(0, Long)
        Me.uiDeEnergizedLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDeEnergizedLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDeEnergizedLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDeEnergizedLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDeEnergizedLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiDeEnergizedLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiDeEnergizedLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDeEnergizedLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiDeEnergizedLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiDeEnergizedLED.Name = "uiDeEnergizedLED"
        Me.uiDeEnergizedLED.TabStop = False
        '
        'uiEnergizedLED
        '
        resources.ApplyResources(Me.uiEnergizedLED, "uiEnergizedLED")
        Me.uiEnergizedLED.Bit = 0
        Me.uiEnergizedLED.CaptureMouse = False
        Me.uiEnergizedLED.DisableUpdates = False
        Me.uiEnergizedLED.LEDState = CType(0, Long)
        Me.uiEnergizedLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEnergizedLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEnergizedLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEnergizedLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEnergizedLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiEnergizedLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiEnergizedLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEnergizedLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiEnergizedLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiEnergizedLED.Name = "uiEnergizedLED"
        Me.uiEnergizedLED.TabStop = False
        '
        'Button
        '
        resources.ApplyResources(Me.Button, "Button")
        Me.Button.HandlesSizing = False
        Me.Button.Initialized = False
        Me.Button.Name = "Button"
        Me.Button.PromptAcceptResult = System.Windows.Forms.DialogResult.No
        Me.Button.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Button.PromptOnClick = False
        Me.Button.ShowFailureMessage = False
        '
        '_43Button
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiSwitchType)
        Me.Controls.Add(Me.uiTagLED)
        Me.Controls.Add(Me.uiDeEnergizedLED)
        Me.Controls.Add(Me.uiEnergizedLED)
        Me.Controls.Add(Me.Button)
        Me.Name = "_43Button"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Button As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiTagLED As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiSwitchType As System.Windows.Forms.ComboBox

End Class
