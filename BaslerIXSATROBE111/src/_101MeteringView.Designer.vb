<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _101MeteringView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiTitle As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_101MeteringView))
        Me.uiTitle = New System.Windows.Forms.Label()
        Me.uiBlockContainer1 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer1 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me._101Container = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Rectangle = New Basler.ShapeControls.ShapeEx()
        Me.uiSelectedMessage = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Label1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiTripLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiSelectedLED = New Basler.ShapeControls.ShapeEx()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTrip = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCloseLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockContainer1.SuspendLayout()
        Me.uiInfoContainer1.SuspendLayout()
        Me._101Container.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController.Appearance
        '
        Me.uiToolTipController.Appearance.BackColor = CType(resources.GetObject("uiToolTipController.Appearance.BackColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BackColor2 = CType(resources.GetObject("uiToolTipController.Appearance.BackColor2"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BorderColor = CType(resources.GetObject("uiToolTipController.Appearance.BorderColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.Font = CType(resources.GetObject("uiToolTipController.Appearance.Font"), System.Drawing.Font)
        Me.uiToolTipController.Appearance.ForeColor = CType(resources.GetObject("uiToolTipController.Appearance.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.GradientMode = CType(resources.GetObject("uiToolTipController.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        '
        'uiToolTipController.AppearanceTitle
        '
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'uiBlockContainer1
        '
        Me.uiBlockContainer1.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Table
        Me.uiBlockContainer1.ContainerNumberofColumns = 2
        Me.uiBlockContainer1.Controls.Add(Me.uiBlockLED)
        Me.uiBlockContainer1.Controls.Add(Me.uiBlockButton)
        Me.uiBlockContainer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiBlockContainer1, "uiBlockContainer1")
        Me.uiBlockContainer1.Name = "uiBlockContainer1"
        Me.uiBlockContainer1.TabStop = False
        '
        'uiBlockLED
        '
        Me.uiBlockLED.Bit = 1547
        Me.uiBlockLED.ColumnNumber = 2
        resources.ApplyResources(Me.uiBlockLED, "uiBlockLED")
        Me.uiBlockLED.DisableUpdates = False
        Me.uiBlockLED.LEDState = 0
        Me.uiBlockLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED.Name = "uiBlockLED"
        Me.uiBlockLED.UseDescription = False
        '
        'uiBlockButton
        '
        resources.ApplyResources(Me.uiBlockButton, "uiBlockButton")
        Me.uiBlockButton.Initialized = False
        Me.uiBlockButton.Name = "uiBlockButton"
        Me.uiBlockButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton.PromptOnClick = False
        Me.uiBlockButton.ShowFailureMessage = False
        '
        'uiInfoContainer1
        '
        Me.uiInfoContainer1.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Table
        Me.uiInfoContainer1.ContainerNumberofColumns = 2
        Me.uiInfoContainer1.Controls.Add(Me.uiInfoLED)
        Me.uiInfoContainer1.Controls.Add(Me.uiInfoButton)
        Me.uiInfoContainer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiInfoContainer1, "uiInfoContainer1")
        Me.uiInfoContainer1.Name = "uiInfoContainer1"
        Me.uiInfoContainer1.TabStop = False
        '
        'uiInfoLED
        '
        Me.uiInfoLED.Bit = 1548
        Me.uiInfoLED.ColumnNumber = 2
        resources.ApplyResources(Me.uiInfoLED, "uiInfoLED")
        Me.uiInfoLED.DisableUpdates = False
        Me.uiInfoLED.LEDState = 0
        Me.uiInfoLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED.Name = "uiInfoLED"
        Me.uiInfoLED.UseDescription = False
        '
        'uiInfoButton
        '
        resources.ApplyResources(Me.uiInfoButton, "uiInfoButton")
        Me.uiInfoButton.Initialized = False
        Me.uiInfoButton.Name = "uiInfoButton"
        Me.uiInfoButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton.PromptOnClick = False
        Me.uiInfoButton.ShowFailureMessage = False
        '
        '_101Container
        '
        Me._101Container.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Table
        Me._101Container.ContainerSpacingVertical = 20
        Me._101Container.Controls.Add(Me.TableLayoutPanel1)
        Me._101Container.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me._101Container, "_101Container")
        Me._101Container.Name = "_101Container"
        Me._101Container.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Rectangle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSelectedMessage, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiTripLED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSelectedLED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiClose, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiTrip, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCloseLED, 0, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Rectangle
        '
        Me.Rectangle.AlphaBlend = CType(255, Byte)
        Me.Rectangle.BackColor = System.Drawing.Color.GreenYellow
        Me.Rectangle.BackgroundTexture = Nothing
        Me.Rectangle.BorderOptions = New Basler.ShapeControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.Rectangle.DrawGradiant = True
        Me.Rectangle.FillColor = System.Drawing.Color.Green
        Me.Rectangle.ForeColor = System.Drawing.Color.Transparent
        Me.Rectangle.GradiantOptions = New Basler.ShapeControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.Rectangle.HatchOptions = New Basler.ShapeControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        resources.ApplyResources(Me.Rectangle, "Rectangle")
        Me.Rectangle.Name = "Rectangle"
        Me.Rectangle.ShadowOptions = New Basler.ShapeControls.ShadowProperties(System.Drawing.Color.DarkGray, Basler.ShapeControls.Shadowpositions.Bottom_Right, CType(6, Short))
        Me.Rectangle.TabStop = False
        Me.Rectangle.TextOptions = New Basler.ShapeControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
        '
        'uiSelectedMessage
        '
        resources.ApplyResources(Me.uiSelectedMessage, "uiSelectedMessage")
        Me.uiSelectedMessage.ColumnNumber = 2
        Me.uiSelectedMessage.Name = "uiSelectedMessage"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ColumnNumber = 2
        Me.Label1.Name = "Label1"
        '
        'uiTripLED
        '
        Me.uiTripLED.Bit = 1540
        resources.ApplyResources(Me.uiTripLED, "uiTripLED")
        Me.uiTripLED.DisableUpdates = False
        Me.uiTripLED.LEDState = 0
        Me.uiTripLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiTripLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiTripLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiTripLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiTripLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiTripLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiTripLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiTripLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiTripLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiTripLED.Name = "uiTripLED"
        Me.uiTripLED.TabStop = False
        Me.uiTripLED.UseDescription = False
        '
        'uiSelectedLED
        '
        Me.uiSelectedLED.AlphaBlend = CType(255, Byte)
        Me.uiSelectedLED.BackColor = System.Drawing.Color.GreenYellow
        Me.uiSelectedLED.BackgroundTexture = Nothing
        Me.uiSelectedLED.BorderOptions = New Basler.ShapeControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.uiSelectedLED.DrawGradiant = True
        Me.uiSelectedLED.FillColor = System.Drawing.Color.Green
        Me.uiSelectedLED.ForeColor = System.Drawing.Color.Transparent
        Me.uiSelectedLED.GradiantOptions = New Basler.ShapeControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.uiSelectedLED.HatchOptions = New Basler.ShapeControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        resources.ApplyResources(Me.uiSelectedLED, "uiSelectedLED")
        Me.uiSelectedLED.Name = "uiSelectedLED"
        Me.uiSelectedLED.ShadowOptions = New Basler.ShapeControls.ShadowProperties(System.Drawing.Color.DarkGray, Basler.ShapeControls.Shadowpositions.Bottom_Right, CType(6, Short))
        Me.uiSelectedLED.TabStop = False
        Me.uiSelectedLED.TextOptions = New Basler.ShapeControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
        '
        'uiClose
        '
        Me.uiClose.ColumnNumber = 2
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        '
        'uiTrip
        '
        Me.uiTrip.ColumnNumber = 2
        resources.ApplyResources(Me.uiTrip, "uiTrip")
        Me.uiTrip.Initialized = False
        Me.uiTrip.Name = "uiTrip"
        Me.uiTrip.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiTrip.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiTrip.PromptOnClick = False
        Me.uiTrip.ShowFailureMessage = False
        '
        'uiCloseLED
        '
        Me.uiCloseLED.Bit = 1541
        resources.ApplyResources(Me.uiCloseLED, "uiCloseLED")
        Me.uiCloseLED.DisableUpdates = False
        Me.uiCloseLED.LEDState = 0
        Me.uiCloseLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCloseLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiCloseLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiCloseLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCloseLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiCloseLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiCloseLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCloseLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiCloseLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiCloseLED.Name = "uiCloseLED"
        Me.uiCloseLED.TabStop = False
        Me.uiCloseLED.UseDescription = False
        '
        '_101MeteringView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiBlockContainer1)
        Me.Controls.Add(Me.uiInfoContainer1)
        Me.Controls.Add(Me._101Container)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "_101MeteringView"
        Me.TabText = "_101MeteringView"
        Me.uiBlockContainer1.ResumeLayout(False)
        Me.uiInfoContainer1.ResumeLayout(False)
        Me._101Container.ResumeLayout(False)
        Me._101Container.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _101Container As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiInfoContainer1 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer1 As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents Label1 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiTripLED As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiCloseLED As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiTrip As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiInfoLED As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBlockLED As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Rectangle As Basler.ShapeControls.ShapeEx
    Friend WithEvents uiSelectedMessage As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiSelectedLED As Basler.ShapeControls.ShapeEx
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
