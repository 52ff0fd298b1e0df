<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _43View
    Inherits MainLibrary.BaseMeterView

    'Component overrides dispose to clean up the component list.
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

    'Required by the designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiTitle As CustomControls.BaslerTitle
    Friend WithEvents BinaryCheckBox1 As CustomControls.BinaryCheckBox
    Friend WithEvents BinaryCheckBox2 As CustomControls.BinaryCheckBox
    Friend WithEvents ui43Button As CustomControls._43Button
    Friend WithEvents ui143Button As CustomControls._43Button
    Friend WithEvents ui243Button As CustomControls._43Button
    Friend WithEvents ui343Button As CustomControls._43Button
    Friend WithEvents ui443Button As CustomControls._43Button
    Friend WithEvents uiInfoButton1 As CustomControls.BaslerButton
    Friend WithEvents uiInfoLED1 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockLED1 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockButton1 As CustomControls.BaslerButton
    Friend WithEvents uiInfoLED2 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoButton2 As CustomControls.BaslerButton
    Friend WithEvents uiBlockButton2 As CustomControls.BaslerButton
    Friend WithEvents uiInfoLED3 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoButton3 As CustomControls.BaslerButton
    Friend WithEvents uiInfoLED4 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoButton4 As CustomControls.BaslerButton
    Friend WithEvents uiInfoLED5 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoButton5 As CustomControls.BaslerButton
    Friend WithEvents uiBlockButton3 As CustomControls.BaslerButton
    Friend WithEvents uiBlockButton4 As CustomControls.BaslerButton
    Friend WithEvents uiBlockButton5 As CustomControls.BaslerButton
    Friend WithEvents uiBlockLED2 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockLED3 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockLED4 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBlockLED5 As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiInfoContainer1 As CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer1 As CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiInfoContainer2 As CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer2 As CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiInfoContainer3 As CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiInfoContainer4 As CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiInfoContainer5 As CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer3 As CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer4 As CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents uiBlockContainer5 As CustomControls.BaslerLedAndLabelContainer
    'NOTE: The following procedure is required by the component designer
    'It can be modified using the component designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_43View))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.ui43Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.ui143Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.ui243Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.ui343Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.ui443Button = New Basler.IXSATRO.CustomControls._43Button()
        Me.uiInfoButton1 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer1 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED1 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockContainer1 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED1 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton1 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer2 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED2 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton2 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBlockContainer2 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED2 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton2 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer3 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED3 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton3 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer4 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED4 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton4 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer5 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED5 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton5 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBlockContainer3 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED3 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton3 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBlockContainer4 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED4 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton4 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBlockContainer5 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED5 = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton5 = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMainPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_5SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_4SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_3SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_2SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.ui43_1SwitchPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiInfoContainer1.SuspendLayout()
        Me.uiBlockContainer1.SuspendLayout()
        Me.uiInfoContainer2.SuspendLayout()
        Me.uiBlockContainer2.SuspendLayout()
        Me.uiInfoContainer3.SuspendLayout()
        Me.uiInfoContainer4.SuspendLayout()
        Me.uiInfoContainer5.SuspendLayout()
        Me.uiBlockContainer3.SuspendLayout()
        Me.uiBlockContainer4.SuspendLayout()
        Me.uiBlockContainer5.SuspendLayout()
        Me.uiMainPanel.SuspendLayout()
        Me.ui43_5SwitchPanel.SuspendLayout()
        Me.ui43_4SwitchPanel.SuspendLayout()
        Me.ui43_3SwitchPanel.SuspendLayout()
        Me.ui43_2SwitchPanel.SuspendLayout()
        Me.ui43_1SwitchPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = CType(resources.GetObject("uiToolTipController.Appearance.BackColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BackColor2 = CType(resources.GetObject("uiToolTipController.Appearance.BackColor2"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BorderColor = CType(resources.GetObject("uiToolTipController.Appearance.BorderColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.Font = CType(resources.GetObject("uiToolTipController.Appearance.Font"), System.Drawing.Font)
        Me.uiToolTipController.Appearance.FontSizeDelta = CType(resources.GetObject("uiToolTipController.Appearance.FontSizeDelta"), Integer)
        Me.uiToolTipController.Appearance.FontStyleDelta = CType(resources.GetObject("uiToolTipController.Appearance.FontStyleDelta"), System.Drawing.FontStyle)
        Me.uiToolTipController.Appearance.ForeColor = CType(resources.GetObject("uiToolTipController.Appearance.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.GradientMode = CType(resources.GetObject("uiToolTipController.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.Appearance.Image = CType(resources.GetObject("uiToolTipController.Appearance.Image"), System.Drawing.Image)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.FontSizeDelta = CType(resources.GetObject("uiToolTipController.AppearanceTitle.FontSizeDelta"), Integer)
        Me.uiToolTipController.AppearanceTitle.FontStyleDelta = CType(resources.GetObject("uiToolTipController.AppearanceTitle.FontStyleDelta"), System.Drawing.FontStyle)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.GradientMode = CType(resources.GetObject("uiToolTipController.AppearanceTitle.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.AppearanceTitle.Image = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Image"), System.Drawing.Image)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTitle, CType(resources.GetObject("uiTitle.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTitle.Name = "uiTitle"
        Me.uiToolTipController.SetTitle(Me.uiTitle, resources.GetString("uiTitle.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTitle, resources.GetString("uiTitle.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTitle, CType(resources.GetObject("uiTitle.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui43Button
        '
        resources.ApplyResources(Me.ui43Button, "ui43Button")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui43Button, CType(resources.GetObject("ui43Button.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui43Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui43Button.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ui43Button.IsBlocked = False
        Me.ui43Button.IsInformational = False
        Me.ui43Button.IsSelected = False
        Me.ui43Button.IsValidObject = False
        Me.ui43Button.KeysToSend = CType(0, Basler.IXSATRO.CustomControls._43Button.Keys)
        Me.ui43Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MultiMode
        Me.ui43Button.Name = "ui43Button"
        Me.ui43Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Released
        Me.uiToolTipController.SetTitle(Me.ui43Button, resources.GetString("ui43Button.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui43Button, resources.GetString("ui43Button.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui43Button, CType(resources.GetObject("ui43Button.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui143Button
        '
        resources.ApplyResources(Me.ui143Button, "ui143Button")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui143Button, CType(resources.GetObject("ui143Button.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui143Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui143Button.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ui143Button.IsBlocked = False
        Me.ui143Button.IsInformational = False
        Me.ui143Button.IsSelected = False
        Me.ui143Button.IsValidObject = False
        Me.ui143Button.KeysToSend = CType(0, Basler.IXSATRO.CustomControls._43Button.Keys)
        Me.ui143Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MultiMode
        Me.ui143Button.Name = "ui143Button"
        Me.ui143Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Released
        Me.uiToolTipController.SetTitle(Me.ui143Button, resources.GetString("ui143Button.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui143Button, resources.GetString("ui143Button.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui143Button, CType(resources.GetObject("ui143Button.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui243Button
        '
        resources.ApplyResources(Me.ui243Button, "ui243Button")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui243Button, CType(resources.GetObject("ui243Button.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui243Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui243Button.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ui243Button.IsBlocked = False
        Me.ui243Button.IsInformational = False
        Me.ui243Button.IsSelected = False
        Me.ui243Button.IsValidObject = False
        Me.ui243Button.KeysToSend = CType(0, Basler.IXSATRO.CustomControls._43Button.Keys)
        Me.ui243Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MultiMode
        Me.ui243Button.Name = "ui243Button"
        Me.ui243Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Released
        Me.uiToolTipController.SetTitle(Me.ui243Button, resources.GetString("ui243Button.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui243Button, resources.GetString("ui243Button.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui243Button, CType(resources.GetObject("ui243Button.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui343Button
        '
        resources.ApplyResources(Me.ui343Button, "ui343Button")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui343Button, CType(resources.GetObject("ui343Button.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui343Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui343Button.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ui343Button.IsBlocked = False
        Me.ui343Button.IsInformational = False
        Me.ui343Button.IsSelected = False
        Me.ui343Button.IsValidObject = False
        Me.ui343Button.KeysToSend = CType(0, Basler.IXSATRO.CustomControls._43Button.Keys)
        Me.ui343Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MultiMode
        Me.ui343Button.Name = "ui343Button"
        Me.ui343Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Released
        Me.uiToolTipController.SetTitle(Me.ui343Button, resources.GetString("ui343Button.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui343Button, resources.GetString("ui343Button.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui343Button, CType(resources.GetObject("ui343Button.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui443Button
        '
        resources.ApplyResources(Me.ui443Button, "ui443Button")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui443Button, CType(resources.GetObject("ui443Button.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui443Button.BackColor = System.Drawing.SystemColors.Control
        Me.ui443Button.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ui443Button.IsBlocked = False
        Me.ui443Button.IsInformational = False
        Me.ui443Button.IsSelected = False
        Me.ui443Button.IsValidObject = False
        Me.ui443Button.KeysToSend = CType(0, Basler.IXSATRO.CustomControls._43Button.Keys)
        Me.ui443Button.Mode = Basler.IXSATRO.CustomControls._43Button.Modes.MultiMode
        Me.ui443Button.Name = "ui443Button"
        Me.ui443Button.State = Basler.IXSATRO.CustomControls._43Button.ButtonState.Released
        Me.uiToolTipController.SetTitle(Me.ui443Button, resources.GetString("ui443Button.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui443Button, resources.GetString("ui443Button.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui443Button, CType(resources.GetObject("ui443Button.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoButton1
        '
        resources.ApplyResources(Me.uiInfoButton1, "uiInfoButton1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoButton1, CType(resources.GetObject("uiInfoButton1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoButton1.Initialized = False
        Me.uiInfoButton1.Name = "uiInfoButton1"
        Me.uiInfoButton1.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton1.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton1.PromptOnClick = False
        Me.uiInfoButton1.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiInfoButton1, resources.GetString("uiInfoButton1.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoButton1, resources.GetString("uiInfoButton1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoButton1, CType(resources.GetObject("uiInfoButton1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoContainer1
        '
        resources.ApplyResources(Me.uiInfoContainer1, "uiInfoContainer1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoContainer1, CType(resources.GetObject("uiInfoContainer1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoContainer1.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer1.ContainerNumberofColumns = 2
        Me.uiInfoContainer1.Controls.Add(Me.uiInfoLED1)
        Me.uiInfoContainer1.Controls.Add(Me.uiInfoButton1)
        Me.uiInfoContainer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer1.Name = "uiInfoContainer1"
        Me.uiInfoContainer1.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiInfoContainer1, resources.GetString("uiInfoContainer1.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoContainer1, resources.GetString("uiInfoContainer1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoContainer1, CType(resources.GetObject("uiInfoContainer1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoLED1
        '
        resources.ApplyResources(Me.uiInfoLED1, "uiInfoLED1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoLED1, CType(resources.GetObject("uiInfoLED1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoLED1.Bit = 1322
        Me.uiInfoLED1.ColumnNumber = 2
        Me.uiInfoLED1.DisableUpdates = False
        Me.uiInfoLED1.LEDState = 0
        Me.uiInfoLED1.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED1.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED1.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED1.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED1.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED1.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED1.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED1.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED1.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED1.Name = "uiInfoLED1"
        Me.uiToolTipController.SetTitle(Me.uiInfoLED1, resources.GetString("uiInfoLED1.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoLED1, resources.GetString("uiInfoLED1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoLED1, CType(resources.GetObject("uiInfoLED1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiInfoLED1.UseDescription = False
        '
        'uiBlockContainer1
        '
        resources.ApplyResources(Me.uiBlockContainer1, "uiBlockContainer1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockContainer1, CType(resources.GetObject("uiBlockContainer1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockContainer1.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer1.ContainerNumberofColumns = 2
        Me.uiBlockContainer1.Controls.Add(Me.uiBlockLED1)
        Me.uiBlockContainer1.Controls.Add(Me.uiBlockButton1)
        Me.uiBlockContainer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer1.Name = "uiBlockContainer1"
        Me.uiBlockContainer1.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiBlockContainer1, resources.GetString("uiBlockContainer1.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockContainer1, resources.GetString("uiBlockContainer1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockContainer1, CType(resources.GetObject("uiBlockContainer1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBlockLED1
        '
        resources.ApplyResources(Me.uiBlockLED1, "uiBlockLED1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockLED1, CType(resources.GetObject("uiBlockLED1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockLED1.Bit = 1321
        Me.uiBlockLED1.ColumnNumber = 2
        Me.uiBlockLED1.DisableUpdates = False
        Me.uiBlockLED1.LEDState = 0
        Me.uiBlockLED1.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED1.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED1.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED1.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED1.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED1.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED1.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED1.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED1.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED1.Name = "uiBlockLED1"
        Me.uiToolTipController.SetTitle(Me.uiBlockLED1, resources.GetString("uiBlockLED1.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockLED1, resources.GetString("uiBlockLED1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockLED1, CType(resources.GetObject("uiBlockLED1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiBlockLED1.UseDescription = False
        '
        'uiBlockButton1
        '
        resources.ApplyResources(Me.uiBlockButton1, "uiBlockButton1")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockButton1, CType(resources.GetObject("uiBlockButton1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockButton1.Initialized = False
        Me.uiBlockButton1.Name = "uiBlockButton1"
        Me.uiBlockButton1.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton1.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton1.PromptOnClick = False
        Me.uiBlockButton1.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiBlockButton1, resources.GetString("uiBlockButton1.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockButton1, resources.GetString("uiBlockButton1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockButton1, CType(resources.GetObject("uiBlockButton1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoContainer2
        '
        resources.ApplyResources(Me.uiInfoContainer2, "uiInfoContainer2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoContainer2, CType(resources.GetObject("uiInfoContainer2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoContainer2.ColumnNumber = 2
        Me.uiInfoContainer2.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer2.ContainerNumberofColumns = 2
        Me.uiInfoContainer2.Controls.Add(Me.uiInfoLED2)
        Me.uiInfoContainer2.Controls.Add(Me.uiInfoButton2)
        Me.uiInfoContainer2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer2.Name = "uiInfoContainer2"
        Me.uiInfoContainer2.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiInfoContainer2, resources.GetString("uiInfoContainer2.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoContainer2, resources.GetString("uiInfoContainer2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoContainer2, CType(resources.GetObject("uiInfoContainer2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoLED2
        '
        resources.ApplyResources(Me.uiInfoLED2, "uiInfoLED2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoLED2, CType(resources.GetObject("uiInfoLED2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoLED2.Bit = 1354
        Me.uiInfoLED2.ColumnNumber = 2
        Me.uiInfoLED2.DisableUpdates = False
        Me.uiInfoLED2.LEDState = 0
        Me.uiInfoLED2.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED2.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED2.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED2.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED2.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED2.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED2.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED2.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED2.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED2.Name = "uiInfoLED2"
        Me.uiToolTipController.SetTitle(Me.uiInfoLED2, resources.GetString("uiInfoLED2.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoLED2, resources.GetString("uiInfoLED2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoLED2, CType(resources.GetObject("uiInfoLED2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiInfoLED2.UseDescription = False
        '
        'uiInfoButton2
        '
        resources.ApplyResources(Me.uiInfoButton2, "uiInfoButton2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoButton2, CType(resources.GetObject("uiInfoButton2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoButton2.Initialized = False
        Me.uiInfoButton2.Name = "uiInfoButton2"
        Me.uiInfoButton2.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton2.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton2.PromptOnClick = False
        Me.uiInfoButton2.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiInfoButton2, resources.GetString("uiInfoButton2.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoButton2, resources.GetString("uiInfoButton2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoButton2, CType(resources.GetObject("uiInfoButton2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBlockContainer2
        '
        resources.ApplyResources(Me.uiBlockContainer2, "uiBlockContainer2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockContainer2, CType(resources.GetObject("uiBlockContainer2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockContainer2.ColumnNumber = 2
        Me.uiBlockContainer2.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer2.ContainerNumberofColumns = 2
        Me.uiBlockContainer2.Controls.Add(Me.uiBlockLED2)
        Me.uiBlockContainer2.Controls.Add(Me.uiBlockButton2)
        Me.uiBlockContainer2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer2.Name = "uiBlockContainer2"
        Me.uiBlockContainer2.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiBlockContainer2, resources.GetString("uiBlockContainer2.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockContainer2, resources.GetString("uiBlockContainer2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockContainer2, CType(resources.GetObject("uiBlockContainer2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBlockLED2
        '
        resources.ApplyResources(Me.uiBlockLED2, "uiBlockLED2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockLED2, CType(resources.GetObject("uiBlockLED2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockLED2.Bit = 1353
        Me.uiBlockLED2.ColumnNumber = 2
        Me.uiBlockLED2.DisableUpdates = False
        Me.uiBlockLED2.LEDState = 0
        Me.uiBlockLED2.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED2.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED2.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED2.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED2.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED2.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED2.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED2.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED2.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED2.Name = "uiBlockLED2"
        Me.uiToolTipController.SetTitle(Me.uiBlockLED2, resources.GetString("uiBlockLED2.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockLED2, resources.GetString("uiBlockLED2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockLED2, CType(resources.GetObject("uiBlockLED2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiBlockLED2.UseDescription = False
        '
        'uiBlockButton2
        '
        resources.ApplyResources(Me.uiBlockButton2, "uiBlockButton2")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockButton2, CType(resources.GetObject("uiBlockButton2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockButton2.Initialized = False
        Me.uiBlockButton2.Name = "uiBlockButton2"
        Me.uiBlockButton2.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton2.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton2.PromptOnClick = False
        Me.uiBlockButton2.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiBlockButton2, resources.GetString("uiBlockButton2.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockButton2, resources.GetString("uiBlockButton2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockButton2, CType(resources.GetObject("uiBlockButton2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoContainer3
        '
        resources.ApplyResources(Me.uiInfoContainer3, "uiInfoContainer3")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoContainer3, CType(resources.GetObject("uiInfoContainer3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoContainer3.ColumnNumber = 3
        Me.uiInfoContainer3.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer3.ContainerNumberofColumns = 2
        Me.uiInfoContainer3.Controls.Add(Me.uiInfoLED3)
        Me.uiInfoContainer3.Controls.Add(Me.uiInfoButton3)
        Me.uiInfoContainer3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer3.Name = "uiInfoContainer3"
        Me.uiInfoContainer3.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiInfoContainer3, resources.GetString("uiInfoContainer3.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoContainer3, resources.GetString("uiInfoContainer3.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoContainer3, CType(resources.GetObject("uiInfoContainer3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoLED3
        '
        resources.ApplyResources(Me.uiInfoLED3, "uiInfoLED3")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoLED3, CType(resources.GetObject("uiInfoLED3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoLED3.Bit = 1386
        Me.uiInfoLED3.ColumnNumber = 2
        Me.uiInfoLED3.DisableUpdates = False
        Me.uiInfoLED3.LEDState = 0
        Me.uiInfoLED3.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED3.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED3.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED3.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED3.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED3.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED3.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED3.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED3.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED3.Name = "uiInfoLED3"
        Me.uiToolTipController.SetTitle(Me.uiInfoLED3, resources.GetString("uiInfoLED3.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoLED3, resources.GetString("uiInfoLED3.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoLED3, CType(resources.GetObject("uiInfoLED3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiInfoLED3.UseDescription = False
        '
        'uiInfoButton3
        '
        resources.ApplyResources(Me.uiInfoButton3, "uiInfoButton3")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoButton3, CType(resources.GetObject("uiInfoButton3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoButton3.Initialized = False
        Me.uiInfoButton3.Name = "uiInfoButton3"
        Me.uiInfoButton3.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton3.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton3.PromptOnClick = False
        Me.uiInfoButton3.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiInfoButton3, resources.GetString("uiInfoButton3.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoButton3, resources.GetString("uiInfoButton3.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoButton3, CType(resources.GetObject("uiInfoButton3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoContainer4
        '
        resources.ApplyResources(Me.uiInfoContainer4, "uiInfoContainer4")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoContainer4, CType(resources.GetObject("uiInfoContainer4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoContainer4.ColumnNumber = 4
        Me.uiInfoContainer4.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer4.ContainerNumberofColumns = 2
        Me.uiInfoContainer4.Controls.Add(Me.uiInfoLED4)
        Me.uiInfoContainer4.Controls.Add(Me.uiInfoButton4)
        Me.uiInfoContainer4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer4.Name = "uiInfoContainer4"
        Me.uiInfoContainer4.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiInfoContainer4, resources.GetString("uiInfoContainer4.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoContainer4, resources.GetString("uiInfoContainer4.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoContainer4, CType(resources.GetObject("uiInfoContainer4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoLED4
        '
        resources.ApplyResources(Me.uiInfoLED4, "uiInfoLED4")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoLED4, CType(resources.GetObject("uiInfoLED4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoLED4.Bit = 1418
        Me.uiInfoLED4.ColumnNumber = 2
        Me.uiInfoLED4.DisableUpdates = False
        Me.uiInfoLED4.LEDState = 0
        Me.uiInfoLED4.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED4.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED4.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED4.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED4.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED4.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED4.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED4.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED4.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED4.Name = "uiInfoLED4"
        Me.uiToolTipController.SetTitle(Me.uiInfoLED4, resources.GetString("uiInfoLED4.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoLED4, resources.GetString("uiInfoLED4.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoLED4, CType(resources.GetObject("uiInfoLED4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiInfoLED4.UseDescription = False
        '
        'uiInfoButton4
        '
        resources.ApplyResources(Me.uiInfoButton4, "uiInfoButton4")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoButton4, CType(resources.GetObject("uiInfoButton4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoButton4.Initialized = False
        Me.uiInfoButton4.Name = "uiInfoButton4"
        Me.uiInfoButton4.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton4.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton4.PromptOnClick = False
        Me.uiInfoButton4.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiInfoButton4, resources.GetString("uiInfoButton4.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoButton4, resources.GetString("uiInfoButton4.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoButton4, CType(resources.GetObject("uiInfoButton4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoContainer5
        '
        resources.ApplyResources(Me.uiInfoContainer5, "uiInfoContainer5")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoContainer5, CType(resources.GetObject("uiInfoContainer5.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoContainer5.ColumnNumber = 5
        Me.uiInfoContainer5.ContainerMinimumColumnWidth = 20
        Me.uiInfoContainer5.ContainerNumberofColumns = 2
        Me.uiInfoContainer5.Controls.Add(Me.uiInfoLED5)
        Me.uiInfoContainer5.Controls.Add(Me.uiInfoButton5)
        Me.uiInfoContainer5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer5.Name = "uiInfoContainer5"
        Me.uiInfoContainer5.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiInfoContainer5, resources.GetString("uiInfoContainer5.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoContainer5, resources.GetString("uiInfoContainer5.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoContainer5, CType(resources.GetObject("uiInfoContainer5.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInfoLED5
        '
        resources.ApplyResources(Me.uiInfoLED5, "uiInfoLED5")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoLED5, CType(resources.GetObject("uiInfoLED5.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoLED5.Bit = 1450
        Me.uiInfoLED5.ColumnNumber = 2
        Me.uiInfoLED5.DisableUpdates = False
        Me.uiInfoLED5.LEDState = 0
        Me.uiInfoLED5.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED5.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED5.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED5.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED5.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED5.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED5.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiInfoLED5.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED5.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED5.Name = "uiInfoLED5"
        Me.uiToolTipController.SetTitle(Me.uiInfoLED5, resources.GetString("uiInfoLED5.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoLED5, resources.GetString("uiInfoLED5.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoLED5, CType(resources.GetObject("uiInfoLED5.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiInfoLED5.UseDescription = False
        '
        'uiInfoButton5
        '
        resources.ApplyResources(Me.uiInfoButton5, "uiInfoButton5")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInfoButton5, CType(resources.GetObject("uiInfoButton5.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInfoButton5.Initialized = False
        Me.uiInfoButton5.Name = "uiInfoButton5"
        Me.uiInfoButton5.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton5.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton5.PromptOnClick = False
        Me.uiInfoButton5.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiInfoButton5, resources.GetString("uiInfoButton5.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInfoButton5, resources.GetString("uiInfoButton5.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInfoButton5, CType(resources.GetObject("uiInfoButton5.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBlockContainer3
        '
        resources.ApplyResources(Me.uiBlockContainer3, "uiBlockContainer3")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockContainer3, CType(resources.GetObject("uiBlockContainer3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockContainer3.ColumnNumber = 3
        Me.uiBlockContainer3.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer3.ContainerNumberofColumns = 2
        Me.uiBlockContainer3.Controls.Add(Me.uiBlockLED3)
        Me.uiBlockContainer3.Controls.Add(Me.uiBlockButton3)
        Me.uiBlockContainer3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer3.Name = "uiBlockContainer3"
        Me.uiBlockContainer3.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiBlockContainer3, resources.GetString("uiBlockContainer3.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockContainer3, resources.GetString("uiBlockContainer3.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockContainer3, CType(resources.GetObject("uiBlockContainer3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBlockLED3
        '
        resources.ApplyResources(Me.uiBlockLED3, "uiBlockLED3")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockLED3, CType(resources.GetObject("uiBlockLED3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockLED3.Bit = 1385
        Me.uiBlockLED3.ColumnNumber = 2
        Me.uiBlockLED3.DisableUpdates = False
        Me.uiBlockLED3.LEDState = 0
        Me.uiBlockLED3.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED3.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED3.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED3.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED3.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED3.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED3.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED3.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED3.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED3.Name = "uiBlockLED3"
        Me.uiToolTipController.SetTitle(Me.uiBlockLED3, resources.GetString("uiBlockLED3.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockLED3, resources.GetString("uiBlockLED3.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockLED3, CType(resources.GetObject("uiBlockLED3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiBlockLED3.UseDescription = False
        '
        'uiBlockButton3
        '
        resources.ApplyResources(Me.uiBlockButton3, "uiBlockButton3")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockButton3, CType(resources.GetObject("uiBlockButton3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockButton3.Initialized = False
        Me.uiBlockButton3.Name = "uiBlockButton3"
        Me.uiBlockButton3.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton3.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton3.PromptOnClick = False
        Me.uiBlockButton3.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiBlockButton3, resources.GetString("uiBlockButton3.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockButton3, resources.GetString("uiBlockButton3.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockButton3, CType(resources.GetObject("uiBlockButton3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBlockContainer4
        '
        resources.ApplyResources(Me.uiBlockContainer4, "uiBlockContainer4")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockContainer4, CType(resources.GetObject("uiBlockContainer4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockContainer4.ColumnNumber = 4
        Me.uiBlockContainer4.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer4.ContainerNumberofColumns = 2
        Me.uiBlockContainer4.Controls.Add(Me.uiBlockLED4)
        Me.uiBlockContainer4.Controls.Add(Me.uiBlockButton4)
        Me.uiBlockContainer4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer4.Name = "uiBlockContainer4"
        Me.uiBlockContainer4.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiBlockContainer4, resources.GetString("uiBlockContainer4.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockContainer4, resources.GetString("uiBlockContainer4.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockContainer4, CType(resources.GetObject("uiBlockContainer4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBlockLED4
        '
        resources.ApplyResources(Me.uiBlockLED4, "uiBlockLED4")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockLED4, CType(resources.GetObject("uiBlockLED4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockLED4.Bit = 1417
        Me.uiBlockLED4.ColumnNumber = 2
        Me.uiBlockLED4.DisableUpdates = False
        Me.uiBlockLED4.LEDState = 0
        Me.uiBlockLED4.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED4.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED4.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED4.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED4.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED4.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED4.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED4.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED4.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED4.Name = "uiBlockLED4"
        Me.uiToolTipController.SetTitle(Me.uiBlockLED4, resources.GetString("uiBlockLED4.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockLED4, resources.GetString("uiBlockLED4.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockLED4, CType(resources.GetObject("uiBlockLED4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiBlockLED4.UseDescription = False
        '
        'uiBlockButton4
        '
        resources.ApplyResources(Me.uiBlockButton4, "uiBlockButton4")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockButton4, CType(resources.GetObject("uiBlockButton4.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockButton4.Initialized = False
        Me.uiBlockButton4.Name = "uiBlockButton4"
        Me.uiBlockButton4.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton4.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton4.PromptOnClick = False
        Me.uiBlockButton4.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiBlockButton4, resources.GetString("uiBlockButton4.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockButton4, resources.GetString("uiBlockButton4.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockButton4, CType(resources.GetObject("uiBlockButton4.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBlockContainer5
        '
        resources.ApplyResources(Me.uiBlockContainer5, "uiBlockContainer5")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockContainer5, CType(resources.GetObject("uiBlockContainer5.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockContainer5.ColumnNumber = 5
        Me.uiBlockContainer5.ContainerMinimumColumnWidth = 20
        Me.uiBlockContainer5.ContainerNumberofColumns = 2
        Me.uiBlockContainer5.Controls.Add(Me.uiBlockLED5)
        Me.uiBlockContainer5.Controls.Add(Me.uiBlockButton5)
        Me.uiBlockContainer5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer5.Name = "uiBlockContainer5"
        Me.uiBlockContainer5.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiBlockContainer5, resources.GetString("uiBlockContainer5.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockContainer5, resources.GetString("uiBlockContainer5.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockContainer5, CType(resources.GetObject("uiBlockContainer5.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBlockLED5
        '
        resources.ApplyResources(Me.uiBlockLED5, "uiBlockLED5")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockLED5, CType(resources.GetObject("uiBlockLED5.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockLED5.Bit = 1449
        Me.uiBlockLED5.ColumnNumber = 2
        Me.uiBlockLED5.DisableUpdates = False
        Me.uiBlockLED5.LEDState = 0
        Me.uiBlockLED5.LEDState1ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED5.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED5.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED5.LEDState2ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED5.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED5.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED5.LEDState3ColorScheme = CustomControls.LEDState.ColorScheme.Custom
        Me.uiBlockLED5.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED5.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED5.Name = "uiBlockLED5"
        Me.uiToolTipController.SetTitle(Me.uiBlockLED5, resources.GetString("uiBlockLED5.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockLED5, resources.GetString("uiBlockLED5.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockLED5, CType(resources.GetObject("uiBlockLED5.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiBlockLED5.UseDescription = False
        '
        'uiBlockButton5
        '
        resources.ApplyResources(Me.uiBlockButton5, "uiBlockButton5")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBlockButton5, CType(resources.GetObject("uiBlockButton5.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBlockButton5.Initialized = False
        Me.uiBlockButton5.Name = "uiBlockButton5"
        Me.uiBlockButton5.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton5.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton5.PromptOnClick = False
        Me.uiBlockButton5.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiBlockButton5, resources.GetString("uiBlockButton5.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBlockButton5, resources.GetString("uiBlockButton5.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBlockButton5, CType(resources.GetObject("uiBlockButton5.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiMainPanel
        '
        resources.ApplyResources(Me.uiMainPanel, "uiMainPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiMainPanel, CType(resources.GetObject("uiMainPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiMainPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.uiMainPanel.ContainerNumberofColumns = 5
        Me.uiMainPanel.Controls.Add(Me.ui43_5SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer5)
        Me.uiMainPanel.Controls.Add(Me.ui43_4SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer4)
        Me.uiMainPanel.Controls.Add(Me.ui43_3SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer3)
        Me.uiMainPanel.Controls.Add(Me.ui43_2SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer5)
        Me.uiMainPanel.Controls.Add(Me.ui43_1SwitchPanel)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer4)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer2)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer3)
        Me.uiMainPanel.Controls.Add(Me.uiInfoContainer1)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer2)
        Me.uiMainPanel.Controls.Add(Me.uiBlockContainer1)
        Me.uiMainPanel.Name = "uiMainPanel"
        Me.uiToolTipController.SetTitle(Me.uiMainPanel, resources.GetString("uiMainPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiMainPanel, resources.GetString("uiMainPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiMainPanel, CType(resources.GetObject("uiMainPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui43_5SwitchPanel
        '
        resources.ApplyResources(Me.ui43_5SwitchPanel, "ui43_5SwitchPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui43_5SwitchPanel, CType(resources.GetObject("ui43_5SwitchPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui43_5SwitchPanel.ColumnNumber = 5
        Me.ui43_5SwitchPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.ui43_5SwitchPanel.Controls.Add(Me.ui443Button)
        Me.ui43_5SwitchPanel.Name = "ui43_5SwitchPanel"
        Me.uiToolTipController.SetTitle(Me.ui43_5SwitchPanel, resources.GetString("ui43_5SwitchPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui43_5SwitchPanel, resources.GetString("ui43_5SwitchPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui43_5SwitchPanel, CType(resources.GetObject("ui43_5SwitchPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui43_4SwitchPanel
        '
        resources.ApplyResources(Me.ui43_4SwitchPanel, "ui43_4SwitchPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui43_4SwitchPanel, CType(resources.GetObject("ui43_4SwitchPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui43_4SwitchPanel.ColumnNumber = 4
        Me.ui43_4SwitchPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.ui43_4SwitchPanel.Controls.Add(Me.ui343Button)
        Me.ui43_4SwitchPanel.Name = "ui43_4SwitchPanel"
        Me.uiToolTipController.SetTitle(Me.ui43_4SwitchPanel, resources.GetString("ui43_4SwitchPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui43_4SwitchPanel, resources.GetString("ui43_4SwitchPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui43_4SwitchPanel, CType(resources.GetObject("ui43_4SwitchPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui43_3SwitchPanel
        '
        resources.ApplyResources(Me.ui43_3SwitchPanel, "ui43_3SwitchPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui43_3SwitchPanel, CType(resources.GetObject("ui43_3SwitchPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui43_3SwitchPanel.ColumnNumber = 3
        Me.ui43_3SwitchPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.ui43_3SwitchPanel.Controls.Add(Me.ui243Button)
        Me.ui43_3SwitchPanel.Name = "ui43_3SwitchPanel"
        Me.uiToolTipController.SetTitle(Me.ui43_3SwitchPanel, resources.GetString("ui43_3SwitchPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui43_3SwitchPanel, resources.GetString("ui43_3SwitchPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui43_3SwitchPanel, CType(resources.GetObject("ui43_3SwitchPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui43_2SwitchPanel
        '
        resources.ApplyResources(Me.ui43_2SwitchPanel, "ui43_2SwitchPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui43_2SwitchPanel, CType(resources.GetObject("ui43_2SwitchPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui43_2SwitchPanel.ColumnNumber = 2
        Me.ui43_2SwitchPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.ui43_2SwitchPanel.Controls.Add(Me.ui143Button)
        Me.ui43_2SwitchPanel.Name = "ui43_2SwitchPanel"
        Me.uiToolTipController.SetTitle(Me.ui43_2SwitchPanel, resources.GetString("ui43_2SwitchPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui43_2SwitchPanel, resources.GetString("ui43_2SwitchPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui43_2SwitchPanel, CType(resources.GetObject("ui43_2SwitchPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'ui43_1SwitchPanel
        '
        resources.ApplyResources(Me.ui43_1SwitchPanel, "ui43_1SwitchPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.ui43_1SwitchPanel, CType(resources.GetObject("ui43_1SwitchPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.ui43_1SwitchPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.ui43_1SwitchPanel.Controls.Add(Me.ui43Button)
        Me.ui43_1SwitchPanel.Name = "ui43_1SwitchPanel"
        Me.uiToolTipController.SetTitle(Me.ui43_1SwitchPanel, resources.GetString("ui43_1SwitchPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.ui43_1SwitchPanel, resources.GetString("ui43_1SwitchPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.ui43_1SwitchPanel, CType(resources.GetObject("ui43_1SwitchPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        '_43View
        '
        resources.ApplyResources(Me, "$this")
        Me.uiToolTipController.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.Controls.Add(Me.uiMainPanel)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "_43View"
        Me.TabText = "Виртуальные переключатели"
        Me.uiToolTipController.SetTitle(Me, resources.GetString("$this.Title"))
        Me.uiToolTipController.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me, CType(resources.GetObject("$this.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.TransparencyKey = System.Drawing.Color.Transparent
        Me.uiInfoContainer1.ResumeLayout(False)
        Me.uiBlockContainer1.ResumeLayout(False)
        Me.uiInfoContainer2.ResumeLayout(False)
        Me.uiBlockContainer2.ResumeLayout(False)
        Me.uiInfoContainer3.ResumeLayout(False)
        Me.uiInfoContainer4.ResumeLayout(False)
        Me.uiInfoContainer5.ResumeLayout(False)
        Me.uiBlockContainer3.ResumeLayout(False)
        Me.uiBlockContainer4.ResumeLayout(False)
        Me.uiBlockContainer5.ResumeLayout(False)
        Me.uiMainPanel.ResumeLayout(False)
        Me.ui43_5SwitchPanel.ResumeLayout(False)
        Me.ui43_4SwitchPanel.ResumeLayout(False)
        Me.ui43_3SwitchPanel.ResumeLayout(False)
        Me.ui43_2SwitchPanel.ResumeLayout(False)
        Me.ui43_1SwitchPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiMainPanel As CustomControls.BaslerPanel
    Friend WithEvents ui43_5SwitchPanel As CustomControls.BaslerPanel
    Friend WithEvents ui43_4SwitchPanel As CustomControls.BaslerPanel
    Friend WithEvents ui43_3SwitchPanel As CustomControls.BaslerPanel
    Friend WithEvents ui43_2SwitchPanel As CustomControls.BaslerPanel
    Friend WithEvents ui43_1SwitchPanel As CustomControls.BaslerPanel

End Class
