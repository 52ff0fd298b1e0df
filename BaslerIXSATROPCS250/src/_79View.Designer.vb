<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _79View
    Inherits MainLibrary.BaseSettingsView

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
    Friend WithEvents uiGroupBox As CustomControls.BaslerGroupBox
    Friend WithEvents uiTitle As CustomControls.BaslerTitle
    Friend WithEvents BaslerLine1 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine2 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine4 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine6 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine7 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine3 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine5 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine8 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine9 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine10 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine11 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine12 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine13 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine14 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine15 As CustomControls.BaslerLine
    Friend WithEvents uiFailTime As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiResetTime As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMaxTime As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMode As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiRecloseTime4 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRecloseTime3 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRecloseTime2 As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRecloseTime1 As CustomControls.NumericTextBoxAndLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_79View))
        Me.uiGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiMaxTimeMessage = New System.Windows.Forms.Label
        Me.uiMessageImage = New System.Windows.Forms.PictureBox
        Me.ui79MaxImage = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.uiTrip5 = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiTrip4 = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiTrip2 = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiTrip3 = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiTrip1 = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiMode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiRecloseTime4 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiRecloseTime3 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiRecloseTime2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiRecloseTime1 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiMaxTime = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiResetTime = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiFailTime = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.BaslerLine12 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine15 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine14 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine13 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine11 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine10 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine9 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine8 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine5 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine3 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine7 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine6 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine4 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine2 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.BaslerLine1 = New Basler.IXSATRO.CustomControls.BaslerLine
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle
        Me.uiGroupBox.SuspendLayout()
        CType(Me.uiMessageImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ui79MaxImage, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiToolTipController.AppearanceTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiGroupBox
        '
        Me.uiGroupBox.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.None
        Me.uiGroupBox.Controls.Add(Me.uiMaxTimeMessage)
        Me.uiGroupBox.Controls.Add(Me.uiMessageImage)
        Me.uiGroupBox.Controls.Add(Me.ui79MaxImage)
        Me.uiGroupBox.Controls.Add(Me.Label1)
        Me.uiGroupBox.Controls.Add(Me.uiTrip5)
        Me.uiGroupBox.Controls.Add(Me.uiTrip4)
        Me.uiGroupBox.Controls.Add(Me.uiTrip2)
        Me.uiGroupBox.Controls.Add(Me.uiTrip3)
        Me.uiGroupBox.Controls.Add(Me.uiTrip1)
        Me.uiGroupBox.Controls.Add(Me.uiMode)
        Me.uiGroupBox.Controls.Add(Me.uiRecloseTime4)
        Me.uiGroupBox.Controls.Add(Me.uiRecloseTime3)
        Me.uiGroupBox.Controls.Add(Me.uiRecloseTime2)
        Me.uiGroupBox.Controls.Add(Me.uiRecloseTime1)
        Me.uiGroupBox.Controls.Add(Me.uiMaxTime)
        Me.uiGroupBox.Controls.Add(Me.uiResetTime)
        Me.uiGroupBox.Controls.Add(Me.uiFailTime)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine12)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine15)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine14)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine13)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine11)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine10)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine9)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine8)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine5)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine3)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine7)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine6)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine4)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine2)
        Me.uiGroupBox.Controls.Add(Me.BaslerLine1)
        Me.uiGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiGroupBox.Location = New System.Drawing.Point(12, 40)
        Me.uiGroupBox.Name = "uiGroupBox"
        Me.uiGroupBox.Size = New System.Drawing.Size(680, 352)
        Me.uiGroupBox.TabIndex = 1
        Me.uiGroupBox.TabStop = False
        Me.uiGroupBox.Text = "79 Element"
        '
        'uiMaxTimeMessage
        '
        Me.uiMaxTimeMessage.Location = New System.Drawing.Point(260, 304)
        Me.uiMaxTimeMessage.Name = "uiMaxTimeMessage"
        Me.uiMaxTimeMessage.Size = New System.Drawing.Size(344, 36)
        Me.uiMaxTimeMessage.TabIndex = 53
        Me.uiMaxTimeMessage.Text = "The maximum reclose time delay is less than the defined reclose times."
        '
        'uiMessageImage
        '
        Me.uiMessageImage.Image = CType(resources.GetObject("uiMessageImage.Image"), System.Drawing.Image)
        Me.uiMessageImage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiMessageImage.Location = New System.Drawing.Point(240, 304)
        Me.uiMessageImage.Name = "uiMessageImage"
        Me.uiMessageImage.Size = New System.Drawing.Size(16, 16)
        Me.uiMessageImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.uiMessageImage.TabIndex = 51
        Me.uiMessageImage.TabStop = False
        '
        'ui79MaxImage
        '
        Me.ui79MaxImage.Image = CType(resources.GetObject("ui79MaxImage.Image"), System.Drawing.Image)
        Me.ui79MaxImage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ui79MaxImage.Location = New System.Drawing.Point(240, 264)
        Me.ui79MaxImage.Name = "ui79MaxImage"
        Me.ui79MaxImage.Size = New System.Drawing.Size(16, 16)
        Me.ui79MaxImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ui79MaxImage.TabIndex = 50
        Me.ui79MaxImage.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 150)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Sequence Controlled Block"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'uiTrip5
        '
        Me.uiTrip5.AutoSize = True
        Me.uiTrip5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTrip5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTrip5.Location = New System.Drawing.Point(596, 156)
        Me.uiTrip5.Name = "uiTrip5"
        Me.uiTrip5.OldState = False
        Me.uiTrip5.Size = New System.Drawing.Size(71, 18)
        Me.uiTrip5.TabIndex = 10
        Me.uiTrip5.Text = "<Trip 5>"
        Me.uiTrip5.UseVisualStyleBackColor = True
        '
        'uiTrip4
        '
        Me.uiTrip4.AutoSize = True
        Me.uiTrip4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTrip4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTrip4.Location = New System.Drawing.Point(468, 156)
        Me.uiTrip4.Name = "uiTrip4"
        Me.uiTrip4.OldState = False
        Me.uiTrip4.Size = New System.Drawing.Size(71, 18)
        Me.uiTrip4.TabIndex = 9
        Me.uiTrip4.Text = "<Trip 4>"
        Me.uiTrip4.UseVisualStyleBackColor = True
        '
        'uiTrip2
        '
        Me.uiTrip2.AutoSize = True
        Me.uiTrip2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTrip2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTrip2.Location = New System.Drawing.Point(212, 156)
        Me.uiTrip2.Name = "uiTrip2"
        Me.uiTrip2.OldState = False
        Me.uiTrip2.Size = New System.Drawing.Size(71, 18)
        Me.uiTrip2.TabIndex = 7
        Me.uiTrip2.Text = "<Trip 2>"
        Me.uiTrip2.UseVisualStyleBackColor = True
        '
        'uiTrip3
        '
        Me.uiTrip3.AutoSize = True
        Me.uiTrip3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTrip3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTrip3.Location = New System.Drawing.Point(340, 156)
        Me.uiTrip3.Name = "uiTrip3"
        Me.uiTrip3.OldState = False
        Me.uiTrip3.Size = New System.Drawing.Size(71, 18)
        Me.uiTrip3.TabIndex = 8
        Me.uiTrip3.Text = "<Trip 3>"
        Me.uiTrip3.UseVisualStyleBackColor = True
        '
        'uiTrip1
        '
        Me.uiTrip1.AutoSize = True
        Me.uiTrip1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTrip1.Location = New System.Drawing.Point(84, 156)
        Me.uiTrip1.Name = "uiTrip1"
        Me.uiTrip1.OldState = False
        Me.uiTrip1.Size = New System.Drawing.Size(71, 18)
        Me.uiTrip1.TabIndex = 6
        Me.uiTrip1.Text = "<Trip 1>"
        Me.uiTrip1.UseVisualStyleBackColor = True
        '
        'uiMode
        '
        Me.uiMode.AutoResize = True
        Me.uiMode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiMode.ComboBoxMinWidth = 100
        Me.uiMode.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.uiMode.Description = "<Mode>"
        Me.uiMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMode.Location = New System.Drawing.Point(16, 24)
        Me.uiMode.Name = "uiMode"
        Me.uiMode.OldState = Global.Basler.IXSATRO.CustomControls.CurrentState.None
        Me.uiMode.SelectedIndex = -1
        Me.uiMode.SelectedItem = Nothing
        Me.uiMode.Size = New System.Drawing.Size(120, 40)
        Me.uiMode.TabIndex = 0
        Me.uiMode.Tag1 = Nothing
        '
        'uiRecloseTime4
        '
        Me.uiRecloseTime4.AllowUpDownArrows = True
        Me.uiRecloseTime4.AltSideDescription = Nothing
        Me.uiRecloseTime4.Description = "<Reclose Time 4>"
        Me.uiRecloseTime4.DeviceData = Nothing
        Me.uiRecloseTime4.DeviceFormat = Nothing
        Me.uiRecloseTime4.DeviceNumIncrement = Nothing
        Me.uiRecloseTime4.DeviceNumMax = Nothing
        Me.uiRecloseTime4.DeviceNumMin = Nothing
        Me.uiRecloseTime4.DeviceNumZeroAllowed = False
        Me.uiRecloseTime4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiRecloseTime4.IgnoreDeviceAndSettingsRead = False
        Me.uiRecloseTime4.IsValidObject = False
        Me.uiRecloseTime4.Location = New System.Drawing.Point(488, 72)
        Me.uiRecloseTime4.Name = "uiRecloseTime4"
        Me.uiRecloseTime4.SideDescription = Nothing
        Me.uiRecloseTime4.Size = New System.Drawing.Size(120, 36)
        Me.uiRecloseTime4.TabIndex = 4
        Me.uiRecloseTime4.Tag = "UPDATE79SETTINGS"
        Me.uiRecloseTime4.TextBoxReadOnly = False
        Me.uiRecloseTime4.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRecloseTime4.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRecloseTime4.Unit = Nothing
        '
        'uiRecloseTime3
        '
        Me.uiRecloseTime3.AllowUpDownArrows = True
        Me.uiRecloseTime3.AltSideDescription = Nothing
        Me.uiRecloseTime3.Description = "<Reclose Time 3>"
        Me.uiRecloseTime3.DeviceData = Nothing
        Me.uiRecloseTime3.DeviceFormat = Nothing
        Me.uiRecloseTime3.DeviceNumIncrement = Nothing
        Me.uiRecloseTime3.DeviceNumMax = Nothing
        Me.uiRecloseTime3.DeviceNumMin = Nothing
        Me.uiRecloseTime3.DeviceNumZeroAllowed = False
        Me.uiRecloseTime3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiRecloseTime3.IgnoreDeviceAndSettingsRead = False
        Me.uiRecloseTime3.IsValidObject = False
        Me.uiRecloseTime3.Location = New System.Drawing.Point(360, 72)
        Me.uiRecloseTime3.Name = "uiRecloseTime3"
        Me.uiRecloseTime3.SideDescription = Nothing
        Me.uiRecloseTime3.Size = New System.Drawing.Size(120, 36)
        Me.uiRecloseTime3.TabIndex = 3
        Me.uiRecloseTime3.Tag = "UPDATE79SETTINGS"
        Me.uiRecloseTime3.TextBoxReadOnly = False
        Me.uiRecloseTime3.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRecloseTime3.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRecloseTime3.Unit = Nothing
        '
        'uiRecloseTime2
        '
        Me.uiRecloseTime2.AllowUpDownArrows = True
        Me.uiRecloseTime2.AltSideDescription = Nothing
        Me.uiRecloseTime2.Description = "<Reclose Time 2>"
        Me.uiRecloseTime2.DeviceData = Nothing
        Me.uiRecloseTime2.DeviceFormat = Nothing
        Me.uiRecloseTime2.DeviceNumIncrement = Nothing
        Me.uiRecloseTime2.DeviceNumMax = Nothing
        Me.uiRecloseTime2.DeviceNumMin = Nothing
        Me.uiRecloseTime2.DeviceNumZeroAllowed = False
        Me.uiRecloseTime2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiRecloseTime2.IgnoreDeviceAndSettingsRead = False
        Me.uiRecloseTime2.IsValidObject = False
        Me.uiRecloseTime2.Location = New System.Drawing.Point(232, 72)
        Me.uiRecloseTime2.Name = "uiRecloseTime2"
        Me.uiRecloseTime2.SideDescription = Nothing
        Me.uiRecloseTime2.Size = New System.Drawing.Size(120, 36)
        Me.uiRecloseTime2.TabIndex = 2
        Me.uiRecloseTime2.Tag = "UPDATE79SETTINGS"
        Me.uiRecloseTime2.TextBoxReadOnly = False
        Me.uiRecloseTime2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRecloseTime2.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRecloseTime2.Unit = Nothing
        '
        'uiRecloseTime1
        '
        Me.uiRecloseTime1.AllowUpDownArrows = True
        Me.uiRecloseTime1.AltSideDescription = Nothing
        Me.uiRecloseTime1.Description = "<Reclose Time 1>"
        Me.uiRecloseTime1.DeviceData = Nothing
        Me.uiRecloseTime1.DeviceFormat = Nothing
        Me.uiRecloseTime1.DeviceNumIncrement = Nothing
        Me.uiRecloseTime1.DeviceNumMax = Nothing
        Me.uiRecloseTime1.DeviceNumMin = Nothing
        Me.uiRecloseTime1.DeviceNumZeroAllowed = False
        Me.uiRecloseTime1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiRecloseTime1.IgnoreDeviceAndSettingsRead = False
        Me.uiRecloseTime1.IsValidObject = False
        Me.uiRecloseTime1.Location = New System.Drawing.Point(104, 72)
        Me.uiRecloseTime1.Name = "uiRecloseTime1"
        Me.uiRecloseTime1.SideDescription = Nothing
        Me.uiRecloseTime1.Size = New System.Drawing.Size(120, 36)
        Me.uiRecloseTime1.TabIndex = 1
        Me.uiRecloseTime1.Tag = "UPDATE79SETTINGS"
        Me.uiRecloseTime1.TextBoxReadOnly = False
        Me.uiRecloseTime1.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRecloseTime1.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRecloseTime1.Unit = Nothing
        '
        'uiMaxTime
        '
        Me.uiMaxTime.AllowUpDownArrows = True
        Me.uiMaxTime.AltSideDescription = Nothing
        Me.uiMaxTime.Description = "<Maximum Time>"
        Me.uiMaxTime.DeviceData = Nothing
        Me.uiMaxTime.DeviceFormat = Nothing
        Me.uiMaxTime.DeviceNumIncrement = Nothing
        Me.uiMaxTime.DeviceNumMax = Nothing
        Me.uiMaxTime.DeviceNumMin = Nothing
        Me.uiMaxTime.DeviceNumZeroAllowed = False
        Me.uiMaxTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiMaxTime.IgnoreDeviceAndSettingsRead = False
        Me.uiMaxTime.IsValidObject = False
        Me.uiMaxTime.Location = New System.Drawing.Point(260, 244)
        Me.uiMaxTime.Name = "uiMaxTime"
        Me.uiMaxTime.SideDescription = Nothing
        Me.uiMaxTime.Size = New System.Drawing.Size(120, 36)
        Me.uiMaxTime.TabIndex = 12
        Me.uiMaxTime.Tag = "UPDATE79SETTINGS"
        Me.uiMaxTime.TextBoxReadOnly = False
        Me.uiMaxTime.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMaxTime.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMaxTime.Unit = Nothing
        '
        'uiResetTime
        '
        Me.uiResetTime.AllowUpDownArrows = True
        Me.uiResetTime.AltSideDescription = Nothing
        Me.uiResetTime.Description = "<Reset Time>"
        Me.uiResetTime.DeviceData = Nothing
        Me.uiResetTime.DeviceFormat = Nothing
        Me.uiResetTime.DeviceNumIncrement = Nothing
        Me.uiResetTime.DeviceNumMax = Nothing
        Me.uiResetTime.DeviceNumMin = Nothing
        Me.uiResetTime.DeviceNumZeroAllowed = False
        Me.uiResetTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiResetTime.IgnoreDeviceAndSettingsRead = False
        Me.uiResetTime.IsValidObject = False
        Me.uiResetTime.Location = New System.Drawing.Point(260, 188)
        Me.uiResetTime.Name = "uiResetTime"
        Me.uiResetTime.SideDescription = Nothing
        Me.uiResetTime.Size = New System.Drawing.Size(120, 36)
        Me.uiResetTime.TabIndex = 11
        Me.uiResetTime.TextBoxReadOnly = False
        Me.uiResetTime.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiResetTime.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiResetTime.Unit = Nothing
        '
        'uiFailTime
        '
        Me.uiFailTime.AllowUpDownArrows = True
        Me.uiFailTime.AltSideDescription = Nothing
        Me.uiFailTime.Description = "<Fail Time>"
        Me.uiFailTime.DeviceData = Nothing
        Me.uiFailTime.DeviceFormat = Nothing
        Me.uiFailTime.DeviceNumIncrement = Nothing
        Me.uiFailTime.DeviceNumMax = Nothing
        Me.uiFailTime.DeviceNumMin = Nothing
        Me.uiFailTime.DeviceNumZeroAllowed = False
        Me.uiFailTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiFailTime.IgnoreDeviceAndSettingsRead = False
        Me.uiFailTime.IsValidObject = False
        Me.uiFailTime.Location = New System.Drawing.Point(104, 304)
        Me.uiFailTime.Name = "uiFailTime"
        Me.uiFailTime.SideDescription = Nothing
        Me.uiFailTime.Size = New System.Drawing.Size(120, 36)
        Me.uiFailTime.TabIndex = 13
        Me.uiFailTime.TextBoxReadOnly = False
        Me.uiFailTime.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiFailTime.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiFailTime.Unit = Nothing
        '
        'BaslerLine12
        '
        Me.BaslerLine12.IsHorizontal = True
        Me.BaslerLine12.Length = 111
        Me.BaslerLine12.Location = New System.Drawing.Point(92, 128)
        Me.BaslerLine12.Name = "BaslerLine12"
        Me.BaslerLine12.PenWidth = 1.0!
        Me.BaslerLine12.ShowArrows = True
        Me.BaslerLine12.Size = New System.Drawing.Size(120, 10)
        Me.BaslerLine12.TabIndex = 46
        Me.BaslerLine12.TabStop = False
        '
        'BaslerLine15
        '
        Me.BaslerLine15.IsHorizontal = True
        Me.BaslerLine15.Length = 169
        Me.BaslerLine15.Location = New System.Drawing.Point(220, 228)
        Me.BaslerLine15.Name = "BaslerLine15"
        Me.BaslerLine15.PenWidth = 1.0!
        Me.BaslerLine15.ShowArrows = True
        Me.BaslerLine15.Size = New System.Drawing.Size(178, 10)
        Me.BaslerLine15.TabIndex = 49
        Me.BaslerLine15.TabStop = False
        '
        'BaslerLine14
        '
        Me.BaslerLine14.Length = 76
        Me.BaslerLine14.Location = New System.Drawing.Point(400, 180)
        Me.BaslerLine14.Name = "BaslerLine14"
        Me.BaslerLine14.PenWidth = 1.0!
        Me.BaslerLine14.Size = New System.Drawing.Size(1, 76)
        Me.BaslerLine14.TabIndex = 48
        Me.BaslerLine14.TabStop = False
        '
        'BaslerLine13
        '
        Me.BaslerLine13.Length = 88
        Me.BaslerLine13.Location = New System.Drawing.Point(216, 168)
        Me.BaslerLine13.Name = "BaslerLine13"
        Me.BaslerLine13.PenWidth = 1.0!
        Me.BaslerLine13.Size = New System.Drawing.Size(1, 88)
        Me.BaslerLine13.TabIndex = 47
        Me.BaslerLine13.TabStop = False
        '
        'BaslerLine11
        '
        Me.BaslerLine11.IsHorizontal = True
        Me.BaslerLine11.Length = 111
        Me.BaslerLine11.Location = New System.Drawing.Point(220, 128)
        Me.BaslerLine11.Name = "BaslerLine11"
        Me.BaslerLine11.PenWidth = 1.0!
        Me.BaslerLine11.ShowArrows = True
        Me.BaslerLine11.Size = New System.Drawing.Size(120, 10)
        Me.BaslerLine11.TabIndex = 45
        Me.BaslerLine11.TabStop = False
        '
        'BaslerLine10
        '
        Me.BaslerLine10.IsHorizontal = True
        Me.BaslerLine10.Length = 111
        Me.BaslerLine10.Location = New System.Drawing.Point(476, 128)
        Me.BaslerLine10.Name = "BaslerLine10"
        Me.BaslerLine10.PenWidth = 1.0!
        Me.BaslerLine10.ShowArrows = True
        Me.BaslerLine10.Size = New System.Drawing.Size(120, 10)
        Me.BaslerLine10.TabIndex = 44
        Me.BaslerLine10.TabStop = False
        '
        'BaslerLine9
        '
        Me.BaslerLine9.Length = 128
        Me.BaslerLine9.Location = New System.Drawing.Point(88, 168)
        Me.BaslerLine9.Name = "BaslerLine9"
        Me.BaslerLine9.PenWidth = 1.0!
        Me.BaslerLine9.Size = New System.Drawing.Size(1, 128)
        Me.BaslerLine9.TabIndex = 43
        Me.BaslerLine9.TabStop = False
        '
        'BaslerLine8
        '
        Me.BaslerLine8.Length = 128
        Me.BaslerLine8.Location = New System.Drawing.Point(600, 168)
        Me.BaslerLine8.Name = "BaslerLine8"
        Me.BaslerLine8.PenWidth = 1.0!
        Me.BaslerLine8.Size = New System.Drawing.Size(1, 128)
        Me.BaslerLine8.TabIndex = 42
        Me.BaslerLine8.TabStop = False
        '
        'BaslerLine5
        '
        Me.BaslerLine5.Length = 48
        Me.BaslerLine5.Location = New System.Drawing.Point(600, 108)
        Me.BaslerLine5.Name = "BaslerLine5"
        Me.BaslerLine5.PenWidth = 1.0!
        Me.BaslerLine5.Size = New System.Drawing.Size(1, 48)
        Me.BaslerLine5.TabIndex = 41
        Me.BaslerLine5.TabStop = False
        '
        'BaslerLine3
        '
        Me.BaslerLine3.Length = 48
        Me.BaslerLine3.Location = New System.Drawing.Point(344, 108)
        Me.BaslerLine3.Name = "BaslerLine3"
        Me.BaslerLine3.PenWidth = 1.0!
        Me.BaslerLine3.Size = New System.Drawing.Size(1, 48)
        Me.BaslerLine3.TabIndex = 40
        Me.BaslerLine3.TabStop = False
        '
        'BaslerLine7
        '
        Me.BaslerLine7.IsHorizontal = True
        Me.BaslerLine7.Length = 495
        Me.BaslerLine7.Location = New System.Drawing.Point(92, 284)
        Me.BaslerLine7.Name = "BaslerLine7"
        Me.BaslerLine7.PenWidth = 1.0!
        Me.BaslerLine7.ShowArrows = True
        Me.BaslerLine7.Size = New System.Drawing.Size(504, 10)
        Me.BaslerLine7.TabIndex = 39
        Me.BaslerLine7.TabStop = False
        '
        'BaslerLine6
        '
        Me.BaslerLine6.IsHorizontal = True
        Me.BaslerLine6.Length = 111
        Me.BaslerLine6.Location = New System.Drawing.Point(348, 128)
        Me.BaslerLine6.Name = "BaslerLine6"
        Me.BaslerLine6.PenWidth = 1.0!
        Me.BaslerLine6.ShowArrows = True
        Me.BaslerLine6.Size = New System.Drawing.Size(120, 10)
        Me.BaslerLine6.TabIndex = 38
        Me.BaslerLine6.TabStop = False
        '
        'BaslerLine4
        '
        Me.BaslerLine4.Length = 48
        Me.BaslerLine4.Location = New System.Drawing.Point(472, 108)
        Me.BaslerLine4.Name = "BaslerLine4"
        Me.BaslerLine4.PenWidth = 1.0!
        Me.BaslerLine4.Size = New System.Drawing.Size(1, 48)
        Me.BaslerLine4.TabIndex = 36
        Me.BaslerLine4.TabStop = False
        '
        'BaslerLine2
        '
        Me.BaslerLine2.Length = 48
        Me.BaslerLine2.Location = New System.Drawing.Point(216, 108)
        Me.BaslerLine2.Name = "BaslerLine2"
        Me.BaslerLine2.PenWidth = 1.0!
        Me.BaslerLine2.Size = New System.Drawing.Size(1, 48)
        Me.BaslerLine2.TabIndex = 34
        Me.BaslerLine2.TabStop = False
        '
        'BaslerLine1
        '
        Me.BaslerLine1.Length = 48
        Me.BaslerLine1.Location = New System.Drawing.Point(88, 108)
        Me.BaslerLine1.Name = "BaslerLine1"
        Me.BaslerLine1.PenWidth = 1.0!
        Me.BaslerLine1.Size = New System.Drawing.Size(1, 48)
        Me.BaslerLine1.TabIndex = 33
        Me.BaslerLine1.TabStop = False
        '
        'uiTitle
        '
        Me.uiTitle.AutoSize = True
        Me.uiTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(80, 20)
        Me.uiTitle.TabIndex = 0
        Me.uiTitle.Text = "Recloser"
        '
        '_79View
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(721, 432)
        Me.Controls.Add(Me.uiGroupBox)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "_79View"
        Me.TabText = "<79 Settings>"
        Me.Text = "<79 Settings>"
        Me.uiGroupBox.ResumeLayout(False)
        Me.uiGroupBox.PerformLayout()
        CType(Me.uiMessageImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ui79MaxImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTrip5 As CustomControls.BaslerCheckBox
    Friend WithEvents uiTrip4 As CustomControls.BaslerCheckBox
    Friend WithEvents uiTrip2 As CustomControls.BaslerCheckBox
    Friend WithEvents uiTrip3 As CustomControls.BaslerCheckBox
    Friend WithEvents uiTrip1 As CustomControls.BaslerCheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ui79MaxImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiMessageImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiMaxTimeMessage As System.Windows.Forms.Label
End Class
