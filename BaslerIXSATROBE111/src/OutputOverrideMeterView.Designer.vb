<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputOverrideMeterView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OutputOverrideMeterView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.Output6Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output5Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output4Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output3Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output2Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output1Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output6StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output5StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output4StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output3StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output2StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output1StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output6ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output5ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output4ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output3ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output2ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output1ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output6ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output5ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output4ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output3ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output2ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output1ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output6ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output5ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output4ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output3ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output2ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output1ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output6Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output5Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output4Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output3Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output2Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output1Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output6StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output5StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output4StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output3StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output2StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output1StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderStateStatus = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderState = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderControlStatus = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.HeaderControl = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.LedContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.BaslerSpacer2 = New Basler.IXSATRO.CustomControls.BaslerSpacer()
        Me.BaslerSpacer1 = New Basler.IXSATRO.CustomControls.BaslerSpacer()
        Me.Output9ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output8ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output7ActionButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output9Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output8Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output7Label = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output7StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output8StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output9StaticLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Output9StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output8StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output7StateStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output7Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output8Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output9Control = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Output7ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output8ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output9ControlStatus = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.Output9ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output8ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.Output7ActionList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.LedContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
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
        'Output6Label
        '
        resources.ApplyResources(Me.Output6Label, "Output6Label")
        Me.Output6Label.ColumnNumber = 7
        Me.Output6Label.Name = "Output6Label"
        Me.Output6Label.Tag = ""
        '
        'Output5Label
        '
        resources.ApplyResources(Me.Output5Label, "Output5Label")
        Me.Output5Label.ColumnNumber = 7
        Me.Output5Label.Name = "Output5Label"
        Me.Output5Label.Tag = ""
        '
        'Output4Label
        '
        resources.ApplyResources(Me.Output4Label, "Output4Label")
        Me.Output4Label.ColumnNumber = 7
        Me.Output4Label.Name = "Output4Label"
        Me.Output4Label.Tag = ""
        '
        'Output3Label
        '
        resources.ApplyResources(Me.Output3Label, "Output3Label")
        Me.Output3Label.ColumnNumber = 7
        Me.Output3Label.Name = "Output3Label"
        Me.Output3Label.Tag = ""
        '
        'Output2Label
        '
        resources.ApplyResources(Me.Output2Label, "Output2Label")
        Me.Output2Label.ColumnNumber = 7
        Me.Output2Label.Name = "Output2Label"
        Me.Output2Label.Tag = ""
        '
        'Output1Label
        '
        resources.ApplyResources(Me.Output1Label, "Output1Label")
        Me.Output1Label.ColumnNumber = 7
        Me.Output1Label.Name = "Output1Label"
        Me.Output1Label.Tag = ""
        '
        'Output6StateStatus
        '
        Me.Output6StateStatus.Bit = 0
        Me.Output6StateStatus.ColumnNumber = 6
        resources.ApplyResources(Me.Output6StateStatus, "Output6StateStatus")
        Me.Output6StateStatus.DisableUpdates = False
        Me.Output6StateStatus.LEDState = 0
        Me.Output6StateStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output6StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output6StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output6StateStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output6StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output6StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output6StateStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output6StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output6StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output6StateStatus.Name = "Output6StateStatus"
        Me.Output6StateStatus.UseDescription = False
        '
        'Output5StateStatus
        '
        Me.Output5StateStatus.Bit = 0
        Me.Output5StateStatus.ColumnNumber = 6
        resources.ApplyResources(Me.Output5StateStatus, "Output5StateStatus")
        Me.Output5StateStatus.DisableUpdates = False
        Me.Output5StateStatus.LEDState = 0
        Me.Output5StateStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output5StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output5StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output5StateStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output5StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output5StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output5StateStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output5StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output5StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output5StateStatus.Name = "Output5StateStatus"
        Me.Output5StateStatus.UseDescription = False
        '
        'Output4StateStatus
        '
        Me.Output4StateStatus.Bit = 0
        Me.Output4StateStatus.ColumnNumber = 6
        resources.ApplyResources(Me.Output4StateStatus, "Output4StateStatus")
        Me.Output4StateStatus.DisableUpdates = False
        Me.Output4StateStatus.LEDState = 0
        Me.Output4StateStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output4StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output4StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output4StateStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output4StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output4StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output4StateStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output4StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output4StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output4StateStatus.Name = "Output4StateStatus"
        Me.Output4StateStatus.UseDescription = False
        '
        'Output3StateStatus
        '
        Me.Output3StateStatus.Bit = 0
        Me.Output3StateStatus.ColumnNumber = 6
        resources.ApplyResources(Me.Output3StateStatus, "Output3StateStatus")
        Me.Output3StateStatus.DisableUpdates = False
        Me.Output3StateStatus.LEDState = 0
        Me.Output3StateStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output3StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output3StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output3StateStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output3StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output3StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output3StateStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output3StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output3StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output3StateStatus.Name = "Output3StateStatus"
        Me.Output3StateStatus.UseDescription = False
        '
        'Output2StateStatus
        '
        Me.Output2StateStatus.Bit = 0
        Me.Output2StateStatus.ColumnNumber = 6
        resources.ApplyResources(Me.Output2StateStatus, "Output2StateStatus")
        Me.Output2StateStatus.DisableUpdates = False
        Me.Output2StateStatus.LEDState = 0
        Me.Output2StateStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output2StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output2StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output2StateStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output2StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output2StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output2StateStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output2StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output2StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output2StateStatus.Name = "Output2StateStatus"
        Me.Output2StateStatus.UseDescription = False
        '
        'Output1StateStatus
        '
        Me.Output1StateStatus.Bit = 0
        Me.Output1StateStatus.ColumnNumber = 6
        resources.ApplyResources(Me.Output1StateStatus, "Output1StateStatus")
        Me.Output1StateStatus.DisableUpdates = False
        Me.Output1StateStatus.LEDState = 0
        Me.Output1StateStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output1StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output1StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output1StateStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output1StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output1StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output1StateStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output1StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output1StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output1StateStatus.Name = "Output1StateStatus"
        Me.Output1StateStatus.UseDescription = False
        '
        'Output6ActionButton
        '
        resources.ApplyResources(Me.Output6ActionButton, "Output6ActionButton")
        Me.Output6ActionButton.ColumnNumber = 5
        Me.Output6ActionButton.Image = Global.Basler.IXSATRO.BE1_11.My.Resources.Resources.go
        Me.Output6ActionButton.Initialized = False
        Me.Output6ActionButton.Name = "Output6ActionButton"
        Me.Output6ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output6ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output6ActionButton.PromptOnClick = False
        Me.Output6ActionButton.ShowFailureMessage = False
        Me.Output6ActionButton.UseVisualStyleBackColor = True
        '
        'Output5ActionButton
        '
        resources.ApplyResources(Me.Output5ActionButton, "Output5ActionButton")
        Me.Output5ActionButton.ColumnNumber = 5
        Me.Output5ActionButton.Image = Global.Basler.IXSATRO.BE1_11.My.Resources.Resources.go
        Me.Output5ActionButton.Initialized = False
        Me.Output5ActionButton.Name = "Output5ActionButton"
        Me.Output5ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output5ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output5ActionButton.PromptOnClick = False
        Me.Output5ActionButton.ShowFailureMessage = False
        Me.Output5ActionButton.UseVisualStyleBackColor = True
        '
        'Output4ActionButton
        '
        resources.ApplyResources(Me.Output4ActionButton, "Output4ActionButton")
        Me.Output4ActionButton.ColumnNumber = 5
        Me.Output4ActionButton.Image = Global.Basler.IXSATRO.BE1_11.My.Resources.Resources.go
        Me.Output4ActionButton.Initialized = False
        Me.Output4ActionButton.Name = "Output4ActionButton"
        Me.Output4ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output4ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output4ActionButton.PromptOnClick = False
        Me.Output4ActionButton.ShowFailureMessage = False
        Me.Output4ActionButton.UseVisualStyleBackColor = True
        '
        'Output3ActionButton
        '
        resources.ApplyResources(Me.Output3ActionButton, "Output3ActionButton")
        Me.Output3ActionButton.ColumnNumber = 5
        Me.Output3ActionButton.Image = Global.Basler.IXSATRO.BE1_11.My.Resources.Resources.go
        Me.Output3ActionButton.Initialized = False
        Me.Output3ActionButton.Name = "Output3ActionButton"
        Me.Output3ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output3ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output3ActionButton.PromptOnClick = False
        Me.Output3ActionButton.ShowFailureMessage = False
        Me.Output3ActionButton.UseVisualStyleBackColor = True
        '
        'Output2ActionButton
        '
        resources.ApplyResources(Me.Output2ActionButton, "Output2ActionButton")
        Me.Output2ActionButton.ColumnNumber = 5
        Me.Output2ActionButton.Image = Global.Basler.IXSATRO.BE1_11.My.Resources.Resources.go
        Me.Output2ActionButton.Initialized = False
        Me.Output2ActionButton.Name = "Output2ActionButton"
        Me.Output2ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output2ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output2ActionButton.PromptOnClick = False
        Me.Output2ActionButton.ShowFailureMessage = False
        Me.Output2ActionButton.UseVisualStyleBackColor = True
        '
        'Output1ActionButton
        '
        resources.ApplyResources(Me.Output1ActionButton, "Output1ActionButton")
        Me.Output1ActionButton.ColumnNumber = 5
        Me.Output1ActionButton.Image = Global.Basler.IXSATRO.BE1_11.My.Resources.Resources.go
        Me.Output1ActionButton.Initialized = False
        Me.Output1ActionButton.Name = "Output1ActionButton"
        Me.Output1ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output1ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output1ActionButton.PromptOnClick = False
        Me.Output1ActionButton.ShowFailureMessage = False
        Me.Output1ActionButton.UseVisualStyleBackColor = True
        '
        'Output6ActionList
        '
        Me.Output6ActionList.ColumnNumber = 4
        Me.Output6ActionList.ComboBoxMinWidth = 75
        Me.Output6ActionList.Description = ""
        Me.Output6ActionList.DisabledWhileUpdatingDevice = False
        Me.Output6ActionList.DisableMouseWheelScrool = True
        Me.Output6ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Output6ActionList, "Output6ActionList")
        Me.Output6ActionList.Name = "Output6ActionList"
        Me.Output6ActionList.OldState = 0
        Me.Output6ActionList.Tag1 = Nothing
        '
        'Output5ActionList
        '
        Me.Output5ActionList.ColumnNumber = 4
        Me.Output5ActionList.ComboBoxMinWidth = 75
        Me.Output5ActionList.Description = ""
        Me.Output5ActionList.DisabledWhileUpdatingDevice = False
        Me.Output5ActionList.DisableMouseWheelScrool = True
        Me.Output5ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Output5ActionList, "Output5ActionList")
        Me.Output5ActionList.Name = "Output5ActionList"
        Me.Output5ActionList.OldState = 0
        Me.Output5ActionList.Tag1 = Nothing
        '
        'Output4ActionList
        '
        Me.Output4ActionList.ColumnNumber = 4
        Me.Output4ActionList.ComboBoxMinWidth = 75
        Me.Output4ActionList.Description = ""
        Me.Output4ActionList.DisabledWhileUpdatingDevice = False
        Me.Output4ActionList.DisableMouseWheelScrool = True
        Me.Output4ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Output4ActionList, "Output4ActionList")
        Me.Output4ActionList.Name = "Output4ActionList"
        Me.Output4ActionList.OldState = 0
        Me.Output4ActionList.Tag1 = Nothing
        '
        'Output3ActionList
        '
        Me.Output3ActionList.ColumnNumber = 4
        Me.Output3ActionList.ComboBoxMinWidth = 75
        Me.Output3ActionList.Description = ""
        Me.Output3ActionList.DisabledWhileUpdatingDevice = False
        Me.Output3ActionList.DisableMouseWheelScrool = True
        Me.Output3ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Output3ActionList, "Output3ActionList")
        Me.Output3ActionList.Name = "Output3ActionList"
        Me.Output3ActionList.OldState = 0
        Me.Output3ActionList.Tag1 = Nothing
        '
        'Output2ActionList
        '
        Me.Output2ActionList.ColumnNumber = 4
        Me.Output2ActionList.ComboBoxMinWidth = 75
        Me.Output2ActionList.Description = ""
        Me.Output2ActionList.DisabledWhileUpdatingDevice = False
        Me.Output2ActionList.DisableMouseWheelScrool = True
        Me.Output2ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Output2ActionList, "Output2ActionList")
        Me.Output2ActionList.Name = "Output2ActionList"
        Me.Output2ActionList.OldState = 0
        Me.Output2ActionList.Tag1 = Nothing
        '
        'Output1ActionList
        '
        Me.Output1ActionList.ColumnNumber = 4
        Me.Output1ActionList.ComboBoxMinWidth = 75
        Me.Output1ActionList.Description = ""
        Me.Output1ActionList.DisabledWhileUpdatingDevice = False
        Me.Output1ActionList.DisableMouseWheelScrool = True
        Me.Output1ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Output1ActionList, "Output1ActionList")
        Me.Output1ActionList.Name = "Output1ActionList"
        Me.Output1ActionList.OldState = 0
        Me.Output1ActionList.Tag1 = Nothing
        '
        'Output6ControlStatus
        '
        Me.Output6ControlStatus.Bit = 0
        Me.Output6ControlStatus.ColumnNumber = 3
        resources.ApplyResources(Me.Output6ControlStatus, "Output6ControlStatus")
        Me.Output6ControlStatus.DisableUpdates = False
        Me.Output6ControlStatus.LEDState = 0
        Me.Output6ControlStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output6ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output6ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output6ControlStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output6ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output6ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output6ControlStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output6ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output6ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output6ControlStatus.Name = "Output6ControlStatus"
        Me.Output6ControlStatus.UseDescription = False
        '
        'Output5ControlStatus
        '
        Me.Output5ControlStatus.Bit = 0
        Me.Output5ControlStatus.ColumnNumber = 3
        resources.ApplyResources(Me.Output5ControlStatus, "Output5ControlStatus")
        Me.Output5ControlStatus.DisableUpdates = False
        Me.Output5ControlStatus.LEDState = 0
        Me.Output5ControlStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output5ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output5ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output5ControlStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output5ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output5ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output5ControlStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output5ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output5ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output5ControlStatus.Name = "Output5ControlStatus"
        Me.Output5ControlStatus.UseDescription = False
        '
        'Output4ControlStatus
        '
        Me.Output4ControlStatus.Bit = 0
        Me.Output4ControlStatus.ColumnNumber = 3
        resources.ApplyResources(Me.Output4ControlStatus, "Output4ControlStatus")
        Me.Output4ControlStatus.DisableUpdates = False
        Me.Output4ControlStatus.LEDState = 0
        Me.Output4ControlStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output4ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output4ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output4ControlStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output4ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output4ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output4ControlStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output4ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output4ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output4ControlStatus.Name = "Output4ControlStatus"
        Me.Output4ControlStatus.UseDescription = False
        '
        'Output3ControlStatus
        '
        Me.Output3ControlStatus.Bit = 0
        Me.Output3ControlStatus.ColumnNumber = 3
        resources.ApplyResources(Me.Output3ControlStatus, "Output3ControlStatus")
        Me.Output3ControlStatus.DisableUpdates = False
        Me.Output3ControlStatus.LEDState = 0
        Me.Output3ControlStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output3ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output3ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output3ControlStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output3ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output3ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output3ControlStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output3ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output3ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output3ControlStatus.Name = "Output3ControlStatus"
        Me.Output3ControlStatus.UseDescription = False
        '
        'Output2ControlStatus
        '
        Me.Output2ControlStatus.Bit = 0
        Me.Output2ControlStatus.ColumnNumber = 3
        resources.ApplyResources(Me.Output2ControlStatus, "Output2ControlStatus")
        Me.Output2ControlStatus.DisableUpdates = False
        Me.Output2ControlStatus.LEDState = 0
        Me.Output2ControlStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output2ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output2ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output2ControlStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output2ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output2ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output2ControlStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output2ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output2ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output2ControlStatus.Name = "Output2ControlStatus"
        Me.Output2ControlStatus.UseDescription = False
        '
        'Output1ControlStatus
        '
        Me.Output1ControlStatus.Bit = 0
        Me.Output1ControlStatus.ColumnNumber = 3
        resources.ApplyResources(Me.Output1ControlStatus, "Output1ControlStatus")
        Me.Output1ControlStatus.DisableUpdates = False
        Me.Output1ControlStatus.LEDState = 0
        Me.Output1ControlStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output1ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output1ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output1ControlStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output1ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output1ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output1ControlStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output1ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output1ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output1ControlStatus.Name = "Output1ControlStatus"
        Me.Output1ControlStatus.UseDescription = False
        '
        'Output6Control
        '
        resources.ApplyResources(Me.Output6Control, "Output6Control")
        Me.Output6Control.ColumnNumber = 2
        Me.Output6Control.Initialized = False
        Me.Output6Control.Name = "Output6Control"
        Me.Output6Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output6Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output6Control.PromptOnClick = False
        Me.Output6Control.ShowFailureMessage = False
        Me.Output6Control.UseVisualStyleBackColor = True
        '
        'Output5Control
        '
        resources.ApplyResources(Me.Output5Control, "Output5Control")
        Me.Output5Control.ColumnNumber = 2
        Me.Output5Control.Initialized = False
        Me.Output5Control.Name = "Output5Control"
        Me.Output5Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output5Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output5Control.PromptOnClick = False
        Me.Output5Control.ShowFailureMessage = False
        Me.Output5Control.UseVisualStyleBackColor = True
        '
        'Output4Control
        '
        resources.ApplyResources(Me.Output4Control, "Output4Control")
        Me.Output4Control.ColumnNumber = 2
        Me.Output4Control.Initialized = False
        Me.Output4Control.Name = "Output4Control"
        Me.Output4Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output4Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output4Control.PromptOnClick = False
        Me.Output4Control.ShowFailureMessage = False
        Me.Output4Control.UseVisualStyleBackColor = True
        '
        'Output3Control
        '
        resources.ApplyResources(Me.Output3Control, "Output3Control")
        Me.Output3Control.ColumnNumber = 2
        Me.Output3Control.Initialized = False
        Me.Output3Control.Name = "Output3Control"
        Me.Output3Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output3Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output3Control.PromptOnClick = False
        Me.Output3Control.ShowFailureMessage = False
        Me.Output3Control.UseVisualStyleBackColor = True
        '
        'Output2Control
        '
        resources.ApplyResources(Me.Output2Control, "Output2Control")
        Me.Output2Control.ColumnNumber = 2
        Me.Output2Control.Initialized = False
        Me.Output2Control.Name = "Output2Control"
        Me.Output2Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output2Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output2Control.PromptOnClick = False
        Me.Output2Control.ShowFailureMessage = False
        Me.Output2Control.UseVisualStyleBackColor = True
        '
        'Output1Control
        '
        resources.ApplyResources(Me.Output1Control, "Output1Control")
        Me.Output1Control.ColumnNumber = 2
        Me.Output1Control.Initialized = False
        Me.Output1Control.Name = "Output1Control"
        Me.Output1Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output1Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output1Control.PromptOnClick = False
        Me.Output1Control.ShowFailureMessage = False
        Me.Output1Control.UseVisualStyleBackColor = True
        '
        'Output6StaticLabel
        '
        resources.ApplyResources(Me.Output6StaticLabel, "Output6StaticLabel")
        Me.Output6StaticLabel.Name = "Output6StaticLabel"
        '
        'Output5StaticLabel
        '
        resources.ApplyResources(Me.Output5StaticLabel, "Output5StaticLabel")
        Me.Output5StaticLabel.Name = "Output5StaticLabel"
        '
        'Output4StaticLabel
        '
        resources.ApplyResources(Me.Output4StaticLabel, "Output4StaticLabel")
        Me.Output4StaticLabel.Name = "Output4StaticLabel"
        '
        'Output3StaticLabel
        '
        resources.ApplyResources(Me.Output3StaticLabel, "Output3StaticLabel")
        Me.Output3StaticLabel.Name = "Output3StaticLabel"
        '
        'Output2StaticLabel
        '
        resources.ApplyResources(Me.Output2StaticLabel, "Output2StaticLabel")
        Me.Output2StaticLabel.Name = "Output2StaticLabel"
        '
        'Output1StaticLabel
        '
        resources.ApplyResources(Me.Output1StaticLabel, "Output1StaticLabel")
        Me.Output1StaticLabel.Name = "Output1StaticLabel"
        '
        'HeaderLabel
        '
        resources.ApplyResources(Me.HeaderLabel, "HeaderLabel")
        Me.HeaderLabel.ColumnNumber = 7
        Me.HeaderLabel.Name = "HeaderLabel"
        '
        'HeaderStateStatus
        '
        resources.ApplyResources(Me.HeaderStateStatus, "HeaderStateStatus")
        Me.HeaderStateStatus.ColumnNumber = 6
        Me.HeaderStateStatus.Name = "HeaderStateStatus"
        '
        'HeaderState
        '
        resources.ApplyResources(Me.HeaderState, "HeaderState")
        Me.HeaderState.ColumnNumber = 4
        Me.HeaderState.Name = "HeaderState"
        '
        'HeaderControlStatus
        '
        resources.ApplyResources(Me.HeaderControlStatus, "HeaderControlStatus")
        Me.HeaderControlStatus.ColumnNumber = 3
        Me.HeaderControlStatus.Name = "HeaderControlStatus"
        '
        'HeaderControl
        '
        resources.ApplyResources(Me.HeaderControl, "HeaderControl")
        Me.HeaderControl.ColumnNumber = 2
        Me.HeaderControl.Name = "HeaderControl"
        '
        'LedContainer
        '
        Me.LedContainer.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.NeverIgnore
        Me.LedContainer.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Table
        Me.LedContainer.ContainerNumberofColumns = 7
        Me.LedContainer.ContainerSpacingVertical = 10
        Me.LedContainer.Controls.Add(Me.BaslerSpacer2)
        Me.LedContainer.Controls.Add(Me.BaslerSpacer1)
        Me.LedContainer.Controls.Add(Me.Output6ActionButton)
        Me.LedContainer.Controls.Add(Me.Output6Label)
        Me.LedContainer.Controls.Add(Me.Output5ActionButton)
        Me.LedContainer.Controls.Add(Me.HeaderControl)
        Me.LedContainer.Controls.Add(Me.Output4ActionButton)
        Me.LedContainer.Controls.Add(Me.Output9ActionButton)
        Me.LedContainer.Controls.Add(Me.Output5Label)
        Me.LedContainer.Controls.Add(Me.Output8ActionButton)
        Me.LedContainer.Controls.Add(Me.Output3ActionButton)
        Me.LedContainer.Controls.Add(Me.HeaderControlStatus)
        Me.LedContainer.Controls.Add(Me.Output7ActionButton)
        Me.LedContainer.Controls.Add(Me.Output2ActionButton)
        Me.LedContainer.Controls.Add(Me.Output9Label)
        Me.LedContainer.Controls.Add(Me.Output4Label)
        Me.LedContainer.Controls.Add(Me.Output8Label)
        Me.LedContainer.Controls.Add(Me.Output1ActionButton)
        Me.LedContainer.Controls.Add(Me.Output7Label)
        Me.LedContainer.Controls.Add(Me.HeaderState)
        Me.LedContainer.Controls.Add(Me.Output7StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output3Label)
        Me.LedContainer.Controls.Add(Me.Output8StaticLabel)
        Me.LedContainer.Controls.Add(Me.HeaderStateStatus)
        Me.LedContainer.Controls.Add(Me.Output2Label)
        Me.LedContainer.Controls.Add(Me.Output9StaticLabel)
        Me.LedContainer.Controls.Add(Me.HeaderLabel)
        Me.LedContainer.Controls.Add(Me.Output1Label)
        Me.LedContainer.Controls.Add(Me.Output1StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output9StateStatus)
        Me.LedContainer.Controls.Add(Me.Output6StateStatus)
        Me.LedContainer.Controls.Add(Me.Output2StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output8StateStatus)
        Me.LedContainer.Controls.Add(Me.Output5StateStatus)
        Me.LedContainer.Controls.Add(Me.Output3StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output7StateStatus)
        Me.LedContainer.Controls.Add(Me.Output4StateStatus)
        Me.LedContainer.Controls.Add(Me.Output7Control)
        Me.LedContainer.Controls.Add(Me.Output4StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output8Control)
        Me.LedContainer.Controls.Add(Me.Output3StateStatus)
        Me.LedContainer.Controls.Add(Me.Output9Control)
        Me.LedContainer.Controls.Add(Me.Output5StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output2StateStatus)
        Me.LedContainer.Controls.Add(Me.Output6StaticLabel)
        Me.LedContainer.Controls.Add(Me.Output1StateStatus)
        Me.LedContainer.Controls.Add(Me.Output7ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output1Control)
        Me.LedContainer.Controls.Add(Me.Output2Control)
        Me.LedContainer.Controls.Add(Me.Output8ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output3Control)
        Me.LedContainer.Controls.Add(Me.Output4Control)
        Me.LedContainer.Controls.Add(Me.Output9ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output5Control)
        Me.LedContainer.Controls.Add(Me.Output6Control)
        Me.LedContainer.Controls.Add(Me.Output1ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output9ActionList)
        Me.LedContainer.Controls.Add(Me.Output6ActionList)
        Me.LedContainer.Controls.Add(Me.Output2ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output8ActionList)
        Me.LedContainer.Controls.Add(Me.Output5ActionList)
        Me.LedContainer.Controls.Add(Me.Output3ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output7ActionList)
        Me.LedContainer.Controls.Add(Me.Output4ActionList)
        Me.LedContainer.Controls.Add(Me.Output4ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output3ActionList)
        Me.LedContainer.Controls.Add(Me.Output5ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output2ActionList)
        Me.LedContainer.Controls.Add(Me.Output6ControlStatus)
        Me.LedContainer.Controls.Add(Me.Output1ActionList)
        Me.LedContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.LedContainer, "LedContainer")
        Me.LedContainer.Name = "LedContainer"
        Me.LedContainer.TabStop = False
        '
        'BaslerSpacer2
        '
        Me.BaslerSpacer2.ColumnNumber = 5
        resources.ApplyResources(Me.BaslerSpacer2, "BaslerSpacer2")
        Me.BaslerSpacer2.Name = "BaslerSpacer2"
        '
        'BaslerSpacer1
        '
        resources.ApplyResources(Me.BaslerSpacer1, "BaslerSpacer1")
        Me.BaslerSpacer1.Name = "BaslerSpacer1"
        '
        'Output9ActionButton
        '
        resources.ApplyResources(Me.Output9ActionButton, "Output9ActionButton")
        Me.Output9ActionButton.ColumnNumber = 5
        Me.Output9ActionButton.Image = Global.Basler.IXSATRO.BE1_11.My.Resources.Resources.go
        Me.Output9ActionButton.Initialized = False
        Me.Output9ActionButton.Name = "Output9ActionButton"
        Me.Output9ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output9ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output9ActionButton.PromptOnClick = False
        Me.Output9ActionButton.ShowFailureMessage = False
        Me.Output9ActionButton.UseVisualStyleBackColor = True
        '
        'Output8ActionButton
        '
        resources.ApplyResources(Me.Output8ActionButton, "Output8ActionButton")
        Me.Output8ActionButton.ColumnNumber = 5
        Me.Output8ActionButton.Image = Global.Basler.IXSATRO.BE1_11.My.Resources.Resources.go
        Me.Output8ActionButton.Initialized = False
        Me.Output8ActionButton.Name = "Output8ActionButton"
        Me.Output8ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output8ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output8ActionButton.PromptOnClick = False
        Me.Output8ActionButton.ShowFailureMessage = False
        Me.Output8ActionButton.UseVisualStyleBackColor = True
        '
        'Output7ActionButton
        '
        resources.ApplyResources(Me.Output7ActionButton, "Output7ActionButton")
        Me.Output7ActionButton.ColumnNumber = 5
        Me.Output7ActionButton.Image = Global.Basler.IXSATRO.BE1_11.My.Resources.Resources.go
        Me.Output7ActionButton.Initialized = False
        Me.Output7ActionButton.Name = "Output7ActionButton"
        Me.Output7ActionButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output7ActionButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output7ActionButton.PromptOnClick = False
        Me.Output7ActionButton.ShowFailureMessage = False
        Me.Output7ActionButton.UseVisualStyleBackColor = True
        '
        'Output9Label
        '
        resources.ApplyResources(Me.Output9Label, "Output9Label")
        Me.Output9Label.ColumnNumber = 7
        Me.Output9Label.Name = "Output9Label"
        Me.Output9Label.Tag = ""
        '
        'Output8Label
        '
        resources.ApplyResources(Me.Output8Label, "Output8Label")
        Me.Output8Label.ColumnNumber = 7
        Me.Output8Label.Name = "Output8Label"
        Me.Output8Label.Tag = ""
        '
        'Output7Label
        '
        resources.ApplyResources(Me.Output7Label, "Output7Label")
        Me.Output7Label.ColumnNumber = 7
        Me.Output7Label.Name = "Output7Label"
        Me.Output7Label.Tag = ""
        '
        'Output7StaticLabel
        '
        resources.ApplyResources(Me.Output7StaticLabel, "Output7StaticLabel")
        Me.Output7StaticLabel.Name = "Output7StaticLabel"
        '
        'Output8StaticLabel
        '
        resources.ApplyResources(Me.Output8StaticLabel, "Output8StaticLabel")
        Me.Output8StaticLabel.Name = "Output8StaticLabel"
        '
        'Output9StaticLabel
        '
        resources.ApplyResources(Me.Output9StaticLabel, "Output9StaticLabel")
        Me.Output9StaticLabel.Name = "Output9StaticLabel"
        '
        'Output9StateStatus
        '
        Me.Output9StateStatus.Bit = 0
        Me.Output9StateStatus.ColumnNumber = 6
        resources.ApplyResources(Me.Output9StateStatus, "Output9StateStatus")
        Me.Output9StateStatus.DisableUpdates = False
        Me.Output9StateStatus.LEDState = 0
        Me.Output9StateStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output9StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output9StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output9StateStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output9StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output9StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output9StateStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output9StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output9StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output9StateStatus.Name = "Output9StateStatus"
        Me.Output9StateStatus.UseDescription = False
        '
        'Output8StateStatus
        '
        Me.Output8StateStatus.Bit = 0
        Me.Output8StateStatus.ColumnNumber = 6
        resources.ApplyResources(Me.Output8StateStatus, "Output8StateStatus")
        Me.Output8StateStatus.DisableUpdates = False
        Me.Output8StateStatus.LEDState = 0
        Me.Output8StateStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output8StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output8StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output8StateStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output8StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output8StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output8StateStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output8StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output8StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output8StateStatus.Name = "Output8StateStatus"
        Me.Output8StateStatus.UseDescription = False
        '
        'Output7StateStatus
        '
        Me.Output7StateStatus.Bit = 0
        Me.Output7StateStatus.ColumnNumber = 6
        resources.ApplyResources(Me.Output7StateStatus, "Output7StateStatus")
        Me.Output7StateStatus.DisableUpdates = False
        Me.Output7StateStatus.LEDState = 0
        Me.Output7StateStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output7StateStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output7StateStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output7StateStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output7StateStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output7StateStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output7StateStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output7StateStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output7StateStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output7StateStatus.Name = "Output7StateStatus"
        Me.Output7StateStatus.UseDescription = False
        '
        'Output7Control
        '
        resources.ApplyResources(Me.Output7Control, "Output7Control")
        Me.Output7Control.ColumnNumber = 2
        Me.Output7Control.Initialized = False
        Me.Output7Control.Name = "Output7Control"
        Me.Output7Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output7Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output7Control.PromptOnClick = False
        Me.Output7Control.ShowFailureMessage = False
        Me.Output7Control.UseVisualStyleBackColor = True
        '
        'Output8Control
        '
        resources.ApplyResources(Me.Output8Control, "Output8Control")
        Me.Output8Control.ColumnNumber = 2
        Me.Output8Control.Initialized = False
        Me.Output8Control.Name = "Output8Control"
        Me.Output8Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output8Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output8Control.PromptOnClick = False
        Me.Output8Control.ShowFailureMessage = False
        Me.Output8Control.UseVisualStyleBackColor = True
        '
        'Output9Control
        '
        resources.ApplyResources(Me.Output9Control, "Output9Control")
        Me.Output9Control.ColumnNumber = 2
        Me.Output9Control.Initialized = False
        Me.Output9Control.Name = "Output9Control"
        Me.Output9Control.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.Output9Control.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.Output9Control.PromptOnClick = False
        Me.Output9Control.ShowFailureMessage = False
        Me.Output9Control.UseVisualStyleBackColor = True
        '
        'Output7ControlStatus
        '
        Me.Output7ControlStatus.Bit = 0
        Me.Output7ControlStatus.ColumnNumber = 3
        resources.ApplyResources(Me.Output7ControlStatus, "Output7ControlStatus")
        Me.Output7ControlStatus.DisableUpdates = False
        Me.Output7ControlStatus.LEDState = 0
        Me.Output7ControlStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output7ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output7ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output7ControlStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output7ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output7ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output7ControlStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output7ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output7ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output7ControlStatus.Name = "Output7ControlStatus"
        Me.Output7ControlStatus.UseDescription = False
        '
        'Output8ControlStatus
        '
        Me.Output8ControlStatus.Bit = 0
        Me.Output8ControlStatus.ColumnNumber = 3
        resources.ApplyResources(Me.Output8ControlStatus, "Output8ControlStatus")
        Me.Output8ControlStatus.DisableUpdates = False
        Me.Output8ControlStatus.LEDState = 0
        Me.Output8ControlStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output8ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output8ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output8ControlStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output8ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output8ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output8ControlStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output8ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output8ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output8ControlStatus.Name = "Output8ControlStatus"
        Me.Output8ControlStatus.UseDescription = False
        '
        'Output9ControlStatus
        '
        Me.Output9ControlStatus.Bit = 0
        Me.Output9ControlStatus.ColumnNumber = 3
        resources.ApplyResources(Me.Output9ControlStatus, "Output9ControlStatus")
        Me.Output9ControlStatus.DisableUpdates = False
        Me.Output9ControlStatus.LEDState = 0
        Me.Output9ControlStatus.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output9ControlStatus.LEDState1EndColor = System.Drawing.Color.Gray
        Me.Output9ControlStatus.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.Output9ControlStatus.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output9ControlStatus.LEDState2EndColor = System.Drawing.Color.Green
        Me.Output9ControlStatus.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.Output9ControlStatus.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom_Color
        Me.Output9ControlStatus.LEDState3EndColor = System.Drawing.Color.Red
        Me.Output9ControlStatus.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.Output9ControlStatus.Name = "Output9ControlStatus"
        Me.Output9ControlStatus.UseDescription = False
        '
        'Output9ActionList
        '
        Me.Output9ActionList.ColumnNumber = 4
        Me.Output9ActionList.ComboBoxMinWidth = 75
        Me.Output9ActionList.Description = ""
        Me.Output9ActionList.DisabledWhileUpdatingDevice = False
        Me.Output9ActionList.DisableMouseWheelScrool = True
        Me.Output9ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Output9ActionList, "Output9ActionList")
        Me.Output9ActionList.Name = "Output9ActionList"
        Me.Output9ActionList.OldState = 0
        Me.Output9ActionList.Tag1 = Nothing
        '
        'Output8ActionList
        '
        Me.Output8ActionList.ColumnNumber = 4
        Me.Output8ActionList.ComboBoxMinWidth = 75
        Me.Output8ActionList.Description = ""
        Me.Output8ActionList.DisabledWhileUpdatingDevice = False
        Me.Output8ActionList.DisableMouseWheelScrool = True
        Me.Output8ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Output8ActionList, "Output8ActionList")
        Me.Output8ActionList.Name = "Output8ActionList"
        Me.Output8ActionList.OldState = 0
        Me.Output8ActionList.Tag1 = Nothing
        '
        'Output7ActionList
        '
        Me.Output7ActionList.ColumnNumber = 4
        Me.Output7ActionList.ComboBoxMinWidth = 75
        Me.Output7ActionList.Description = ""
        Me.Output7ActionList.DisabledWhileUpdatingDevice = False
        Me.Output7ActionList.DisableMouseWheelScrool = True
        Me.Output7ActionList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Output7ActionList, "Output7ActionList")
        Me.Output7ActionList.Name = "Output7ActionList"
        Me.Output7ActionList.OldState = 0
        Me.Output7ActionList.Tag1 = Nothing
        '
        'OutputOverrideMeterView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.LedContainer)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "OutputOverrideMeterView"
        Me.TabText = "OutputOverrideMeterView"
        Me.LedContainer.ResumeLayout(False)
        Me.LedContainer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents HeaderControl As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents HeaderLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents HeaderStateStatus As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents HeaderState As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents HeaderControlStatus As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output6StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output5StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output4StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output3StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output2StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output1StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output6Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output5Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output4Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output3Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output2Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output1Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output1ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output6ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output5ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output4ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output3ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output2ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output1ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output1ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output6ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output5ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output4ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output3ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output2ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output5ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output4ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output3ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output2ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output6ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output6StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output5StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output4StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output3StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output2StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output1StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output6Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output5Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output4Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output3Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output2Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output1Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents LedContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer
    Friend WithEvents Output9ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output8ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output7ActionButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output9Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output8Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output7Label As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output7StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output8StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output9StaticLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents Output9StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output8StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output7StateStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output7Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output8Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output9Control As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents Output7ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output8ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output9ControlStatus As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents Output9ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output8ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents Output7ActionList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents BaslerSpacer2 As Basler.IXSATRO.CustomControls.BaslerSpacer
    Friend WithEvents BaslerSpacer1 As Basler.IXSATRO.CustomControls.BaslerSpacer

End Class
