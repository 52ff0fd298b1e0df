Option Explicit On
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _101MeteringView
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
    Friend WithEvents uiTitle As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uiTitle = New System.Windows.Forms.Label()
        Me._101Container = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiSelectedLED = New Basler.ShapeControls.ShapeEx()
        Me.uiSelectedMessage = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Rectangle = New Basler.ShapeControls.ShapeEx()
        Me.Label1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiCloseLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiTripLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiTrip = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiInfoContainer1 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiInfoLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiInfoButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiBlockContainer1 = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer()
        Me.uiBlockLED = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiBlockButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me._101Container.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiInfoContainer1.SuspendLayout()
        Me.uiBlockContainer1.SuspendLayout()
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
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.uiToolTipController.AppearanceTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiTitle
        '
        Me.uiTitle.AutoSize = True
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(193, 20)
        Me.uiTitle.TabIndex = 38
        Me.uiTitle.Text = "Breaker Control Switch"
        '
        '_101Container
        '
        Me._101Container.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Dynamic
        Me._101Container.ContainerSpacingVertical = 20
        Me._101Container.Controls.Add(Me.TableLayoutPanel1)
        Me._101Container.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._101Container.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._101Container.Location = New System.Drawing.Point(12, 36)
        Me._101Container.Name = "_101Container"
        Me._101Container.Size = New System.Drawing.Size(140, 150)
        Me._101Container.TabIndex = 49
        Me._101Container.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.uiSelectedLED, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSelectedMessage, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Rectangle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCloseLED, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiTripLED, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiTrip, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiClose, 1, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 14)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(111, 118)
        Me.TableLayoutPanel1.TabIndex = 52
        '
        'uiSelectedLED
        '
        Me.uiSelectedLED.AlphaBlend = CType(255, Byte)
        Me.uiSelectedLED.BackColor = System.Drawing.Color.GreenYellow
        Me.uiSelectedLED.BackgroundTexture = Nothing
        Me.uiSelectedLED.BorderOptions = New Basler.ShapeControls.BorderProperties(CType(2, Short), System.Drawing.Color.Transparent, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.uiSelectedLED.DrawGradiant = True
        Me.uiSelectedLED.FillColor = System.Drawing.Color.Green
        Me.uiSelectedLED.ForeColor = System.Drawing.Color.Transparent
        Me.uiSelectedLED.GradiantOptions = New Basler.ShapeControls.GradiantProperties(System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Gray, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)
        Me.uiSelectedLED.HatchOptions = New Basler.ShapeControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.uiSelectedLED.Location = New System.Drawing.Point(3, 100)
        Me.uiSelectedLED.Name = "uiSelectedLED"
        Me.uiSelectedLED.ShadowOptions = New Basler.ShapeControls.ShadowProperties(System.Drawing.Color.DarkGray, Basler.ShapeControls.Shadowpositions.DownRight, CType(6, Short))
        Me.uiSelectedLED.Shape = Basler.ShapeControls.Shapes.RoundRectangle
        Me.uiSelectedLED.Size = New System.Drawing.Size(20, 8)
        Me.uiSelectedLED.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.uiSelectedLED.TabIndex = 54
        Me.uiSelectedLED.TabStop = False
        Me.uiSelectedLED.Text = "ShapeEx5"
        Me.uiSelectedLED.TextOptions = New Basler.ShapeControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
        '
        'uiSelectedMessage
        '
        Me.uiSelectedMessage.AutoSize = True
        Me.uiSelectedMessage.ColumnNumber = 2
        Me.uiSelectedMessage.Location = New System.Drawing.Point(35, 102)
        Me.uiSelectedMessage.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.uiSelectedMessage.Name = "uiSelectedMessage"
        Me.uiSelectedMessage.Size = New System.Drawing.Size(76, 16)
        Me.uiSelectedMessage.TabIndex = 52
        Me.uiSelectedMessage.Text = "<Selected>"
        '
        'Rectangle
        '
        Me.Rectangle.AlphaBlend = CType(255, Byte)
        Me.Rectangle.BackColor = System.Drawing.Color.GreenYellow
        Me.Rectangle.BackgroundTexture = Nothing
        Me.Rectangle.BorderOptions = New Basler.ShapeControls.BorderProperties(CType(2, Short), System.Drawing.Color.Transparent, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.Rectangle.DrawGradiant = True
        Me.Rectangle.FillColor = System.Drawing.Color.Green
        Me.Rectangle.ForeColor = System.Drawing.Color.Transparent
        Me.Rectangle.GradiantOptions = New Basler.ShapeControls.GradiantProperties(System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Gray, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)
        Me.Rectangle.HatchOptions = New Basler.ShapeControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        Me.Rectangle.Location = New System.Drawing.Point(0, 15)
        Me.Rectangle.Margin = New System.Windows.Forms.Padding(0, 15, 15, 0)
        Me.Rectangle.Name = "Rectangle"
        Me.Rectangle.ShadowOptions = New Basler.ShapeControls.ShadowProperties(System.Drawing.Color.DarkGray, Basler.ShapeControls.Shadowpositions.DownRight, CType(6, Short))
        Me.Rectangle.Shape = Basler.ShapeControls.Shapes.RoundRectangle
        Me.Rectangle.Size = New System.Drawing.Size(20, 8)
        Me.Rectangle.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Rectangle.TabIndex = 53
        Me.Rectangle.TabStop = False
        Me.Rectangle.Text = "ShapeEx5"
        Me.Rectangle.TextOptions = New Basler.ShapeControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ColumnNumber = 2
        Me.Label1.Location = New System.Drawing.Point(35, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0, 10, 0, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 16)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Tagged"
        '
        'uiCloseLED
        '
        Me.uiCloseLED.Bit = 1541
        Me.uiCloseLED.Description = ""
        Me.uiCloseLED.DisableUpdates = False
        Me.uiCloseLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiCloseLED.LEDState = Basler.IXSATRO.CustomControls.LEDState.OffGraySolidStateFlag
        Me.uiCloseLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiCloseLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiCloseLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiCloseLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiCloseLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiCloseLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiCloseLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiCloseLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiCloseLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiCloseLED.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Square3D
        Me.uiCloseLED.Location = New System.Drawing.Point(0, 69)
        Me.uiCloseLED.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.uiCloseLED.Name = "uiCloseLED"
        Me.uiCloseLED.Size = New System.Drawing.Size(13, 16)
        Me.uiCloseLED.TabIndex = 48
        Me.uiCloseLED.TabStop = False
        Me.uiCloseLED.UseDescription = False
        '
        'uiTripLED
        '
        Me.uiTripLED.Bit = 1540
        Me.uiTripLED.Description = ""
        Me.uiTripLED.DisableUpdates = False
        Me.uiTripLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiTripLED.LEDState = Basler.IXSATRO.CustomControls.LEDState.OffGraySolidStateFlag
        Me.uiTripLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiTripLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiTripLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiTripLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiTripLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiTripLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiTripLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiTripLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiTripLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiTripLED.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Square3D
        Me.uiTripLED.Location = New System.Drawing.Point(0, 36)
        Me.uiTripLED.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.uiTripLED.Name = "uiTripLED"
        Me.uiTripLED.Size = New System.Drawing.Size(13, 16)
        Me.uiTripLED.TabIndex = 47
        Me.uiTripLED.TabStop = False
        Me.uiTripLED.UseDescription = False
        '
        'uiTrip
        '
        Me.uiTrip.ColumnNumber = 2
        Me.uiTrip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiTrip.Initialized = False
        Me.uiTrip.Location = New System.Drawing.Point(38, 34)
        Me.uiTrip.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiTrip.Name = "uiTrip"
        Me.uiTrip.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiTrip.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiTrip.PromptOnClick = False
        Me.uiTrip.ShowFailureMessage = False
        Me.uiTrip.Size = New System.Drawing.Size(68, 27)
        Me.uiTrip.TabIndex = 45
        Me.uiTrip.Text = "TRIP"
        '
        'uiClose
        '
        Me.uiClose.ColumnNumber = 2
        Me.uiClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiClose.Initialized = False
        Me.uiClose.Location = New System.Drawing.Point(38, 67)
        Me.uiClose.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        Me.uiClose.Size = New System.Drawing.Size(68, 27)
        Me.uiClose.TabIndex = 46
        Me.uiClose.Text = "CLOSE"
        '
        'uiInfoContainer1
        '
        Me.uiInfoContainer1.ContainerNumberofColumns = 2
        Me.uiInfoContainer1.Controls.Add(Me.uiInfoLED)
        Me.uiInfoContainer1.Controls.Add(Me.uiInfoButton)
        Me.uiInfoContainer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoContainer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiInfoContainer1.Location = New System.Drawing.Point(16, 180)
        Me.uiInfoContainer1.Name = "uiInfoContainer1"
        Me.uiInfoContainer1.Size = New System.Drawing.Size(112, 56)
        Me.uiInfoContainer1.TabIndex = 50
        Me.uiInfoContainer1.TabStop = False
        Me.uiInfoContainer1.Text = "Info Tag"
        '
        'uiInfoLED
        '
        Me.uiInfoLED.Bit = 1548
        Me.uiInfoLED.ColumnNumber = 2
        Me.uiInfoLED.Description = ""
        Me.uiInfoLED.DisableUpdates = False
        Me.uiInfoLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiInfoLED.LEDState = Basler.IXSATRO.CustomControls.LEDState.OffGraySolidStateFlag
        Me.uiInfoLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiInfoLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiInfoLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiInfoLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiInfoLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiInfoLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiInfoLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiInfoLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiInfoLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiInfoLED.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Square3D
        Me.uiInfoLED.Location = New System.Drawing.Point(76, 26)
        Me.uiInfoLED.Name = "uiInfoLED"
        Me.uiInfoLED.Size = New System.Drawing.Size(13, 16)
        Me.uiInfoLED.TabIndex = 53
        Me.uiInfoLED.UseDescription = False
        '
        'uiInfoButton
        '
        Me.uiInfoButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiInfoButton.Initialized = False
        Me.uiInfoButton.Location = New System.Drawing.Point(16, 24)
        Me.uiInfoButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiInfoButton.Name = "uiInfoButton"
        Me.uiInfoButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiInfoButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiInfoButton.PromptOnClick = False
        Me.uiInfoButton.ShowFailureMessage = False
        Me.uiInfoButton.Size = New System.Drawing.Size(63, 23)
        Me.uiInfoButton.TabIndex = 52
        Me.uiInfoButton.Text = "Reset"
        '
        'uiBlockContainer1
        '
        Me.uiBlockContainer1.ContainerNumberofColumns = 2
        Me.uiBlockContainer1.Controls.Add(Me.uiBlockLED)
        Me.uiBlockContainer1.Controls.Add(Me.uiBlockButton)
        Me.uiBlockContainer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockContainer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiBlockContainer1.Location = New System.Drawing.Point(16, 248)
        Me.uiBlockContainer1.Name = "uiBlockContainer1"
        Me.uiBlockContainer1.Size = New System.Drawing.Size(112, 56)
        Me.uiBlockContainer1.TabIndex = 51
        Me.uiBlockContainer1.TabStop = False
        Me.uiBlockContainer1.Text = "Block Tag"
        '
        'uiBlockLED
        '
        Me.uiBlockLED.Bit = 1547
        Me.uiBlockLED.ColumnNumber = 2
        Me.uiBlockLED.Description = ""
        Me.uiBlockLED.DisableUpdates = False
        Me.uiBlockLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiBlockLED.LEDState = Basler.IXSATRO.CustomControls.LEDState.OffGraySolidStateFlag
        Me.uiBlockLED.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiBlockLED.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBlockLED.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBlockLED.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiBlockLED.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBlockLED.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBlockLED.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Flat
        Me.uiBlockLED.LEDState3EndColor = System.Drawing.Color.Red
        Me.uiBlockLED.LEDState3StartColor = System.Drawing.Color.LightSalmon
        Me.uiBlockLED.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Square3D
        Me.uiBlockLED.Location = New System.Drawing.Point(78, 26)
        Me.uiBlockLED.Name = "uiBlockLED"
        Me.uiBlockLED.Size = New System.Drawing.Size(13, 16)
        Me.uiBlockLED.TabIndex = 43
        Me.uiBlockLED.UseDescription = False
        '
        'uiBlockButton
        '
        Me.uiBlockButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiBlockButton.Initialized = False
        Me.uiBlockButton.Location = New System.Drawing.Point(18, 24)
        Me.uiBlockButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiBlockButton.Name = "uiBlockButton"
        Me.uiBlockButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBlockButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBlockButton.PromptOnClick = False
        Me.uiBlockButton.ShowFailureMessage = False
        Me.uiBlockButton.Size = New System.Drawing.Size(63, 23)
        Me.uiBlockButton.TabIndex = 42
        Me.uiBlockButton.Text = "Reset"
        '
        '_101MeteringView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(592, 387)
        Me.Controls.Add(Me.uiBlockContainer1)
        Me.Controls.Add(Me.uiInfoContainer1)
        Me.Controls.Add(Me._101Container)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "_101MeteringView"
        Me.TabText = "_101MeteringView"
        Me.Text = "_101MeteringView"
        Me._101Container.ResumeLayout(False)
        Me._101Container.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiInfoContainer1.ResumeLayout(False)
        Me.uiBlockContainer1.ResumeLayout(False)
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
