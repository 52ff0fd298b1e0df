<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceInfoView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
        Me.uiGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiAppVerList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiAppVersion = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiBootVersion = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiAppBuild = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiModelNo = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiSN = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiAppPartNo = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel3 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel4 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel5 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel6 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel7 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiAppVerListTestMode = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.IdentificationGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiDeviceID = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiGroupBox1.SuspendLayout()
        Me.IdentificationGroupBox.SuspendLayout()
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
        'uiGroupBox1
        '
        Me.uiGroupBox1.ContainerNumberofColumns = 2
        Me.uiGroupBox1.Controls.Add(Me.uiAppVerList)
        Me.uiGroupBox1.Controls.Add(Me.uiAppVersion)
        Me.uiGroupBox1.Controls.Add(Me.uiBootVersion)
        Me.uiGroupBox1.Controls.Add(Me.uiAppBuild)
        Me.uiGroupBox1.Controls.Add(Me.uiModelNo)
        Me.uiGroupBox1.Controls.Add(Me.uiSN)
        Me.uiGroupBox1.Controls.Add(Me.uiAppPartNo)
        Me.uiGroupBox1.Controls.Add(Me.uiLabel2)
        Me.uiGroupBox1.Controls.Add(Me.uiLabel3)
        Me.uiGroupBox1.Controls.Add(Me.uiLabel4)
        Me.uiGroupBox1.Controls.Add(Me.uiLabel5)
        Me.uiGroupBox1.Controls.Add(Me.uiLabel6)
        Me.uiGroupBox1.Controls.Add(Me.uiLabel7)
        Me.uiGroupBox1.Controls.Add(Me.uiAppVerListTestMode)
        Me.uiGroupBox1.Controls.Add(Me.uiLabel1)
        Me.uiGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.uiGroupBox1.Location = New System.Drawing.Point(12, 40)
        Me.uiGroupBox1.Name = "uiGroupBox1"
        Me.uiGroupBox1.Size = New System.Drawing.Size(532, 252)
        Me.uiGroupBox1.TabIndex = 3
        Me.uiGroupBox1.TabStop = False
        '
        'uiAppVerList
        '
        Me.uiAppVerList.ComboBoxMinWidth = 240
        Me.uiAppVerList.Description = ""
        Me.uiAppVerList.DisabledWhileUpdatingDevice = False
        Me.uiAppVerList.DisableMouseWheelScrool = True
        Me.uiAppVerList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiAppVerList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiAppVerList.Location = New System.Drawing.Point(12, 40)
        Me.uiAppVerList.Name = "uiAppVerList"
        Me.uiAppVerList.OldState = 0
        Me.uiAppVerList.Size = New System.Drawing.Size(240, 21)
        Me.uiAppVerList.TabIndex = 2
        Me.uiAppVerList.Tag1 = Nothing
        '
        'uiAppVersion
        '
        Me.uiAppVersion.AllowDrop = True
        Me.uiAppVersion.CausesValidation = False
        Me.uiAppVersion.Description = ""
        Me.uiAppVersion.DeviceData = ""
        Me.uiAppVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiAppVersion.IsValidObject = False
        Me.uiAppVersion.Location = New System.Drawing.Point(12, 88)
        Me.uiAppVersion.Name = "uiAppVersion"
        Me.uiAppVersion.ReadOnly = True
        Me.uiAppVersion.Size = New System.Drawing.Size(240, 20)
        Me.uiAppVersion.TabIndex = 7
        Me.uiAppVersion.TabStop = False
        '
        'uiBootVersion
        '
        Me.uiBootVersion.CausesValidation = False
        Me.uiBootVersion.Description = ""
        Me.uiBootVersion.DeviceData = ""
        Me.uiBootVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiBootVersion.IsValidObject = False
        Me.uiBootVersion.Location = New System.Drawing.Point(12, 132)
        Me.uiBootVersion.Name = "uiBootVersion"
        Me.uiBootVersion.ReadOnly = True
        Me.uiBootVersion.Size = New System.Drawing.Size(240, 20)
        Me.uiBootVersion.TabIndex = 10
        Me.uiBootVersion.TabStop = False
        '
        'uiAppBuild
        '
        Me.uiAppBuild.CausesValidation = False
        Me.uiAppBuild.Description = ""
        Me.uiAppBuild.DeviceData = ""
        Me.uiAppBuild.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiAppBuild.IsValidObject = False
        Me.uiAppBuild.Location = New System.Drawing.Point(12, 176)
        Me.uiAppBuild.Name = "uiAppBuild"
        Me.uiAppBuild.ReadOnly = True
        Me.uiAppBuild.Size = New System.Drawing.Size(240, 20)
        Me.uiAppBuild.TabIndex = 13
        Me.uiAppBuild.TabStop = False
        '
        'uiModelNo
        '
        Me.uiModelNo.CausesValidation = False
        Me.uiModelNo.ColumnNumber = 2
        Me.uiModelNo.Description = ""
        Me.uiModelNo.DeviceData = ""
        Me.uiModelNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiModelNo.IsValidObject = False
        Me.uiModelNo.Location = New System.Drawing.Point(272, 88)
        Me.uiModelNo.Name = "uiModelNo"
        Me.uiModelNo.ReadOnly = True
        Me.uiModelNo.Size = New System.Drawing.Size(240, 20)
        Me.uiModelNo.TabIndex = 8
        Me.uiModelNo.TabStop = False
        '
        'uiSN
        '
        Me.uiSN.CausesValidation = False
        Me.uiSN.Description = ""
        Me.uiSN.DeviceData = ""
        Me.uiSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiSN.IsValidObject = False
        Me.uiSN.Location = New System.Drawing.Point(12, 220)
        Me.uiSN.Name = "uiSN"
        Me.uiSN.ReadOnly = True
        Me.uiSN.Size = New System.Drawing.Size(240, 20)
        Me.uiSN.TabIndex = 16
        Me.uiSN.TabStop = False
        '
        'uiAppPartNo
        '
        Me.uiAppPartNo.CausesValidation = False
        Me.uiAppPartNo.ColumnNumber = 2
        Me.uiAppPartNo.Description = ""
        Me.uiAppPartNo.DeviceData = ""
        Me.uiAppPartNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiAppPartNo.IsValidObject = False
        Me.uiAppPartNo.Location = New System.Drawing.Point(272, 40)
        Me.uiAppPartNo.Name = "uiAppPartNo"
        Me.uiAppPartNo.ReadOnly = True
        Me.uiAppPartNo.Size = New System.Drawing.Size(240, 20)
        Me.uiAppPartNo.TabIndex = 4
        Me.uiAppPartNo.TabStop = False
        '
        'uiLabel2
        '
        Me.uiLabel2.AutoSize = True
        Me.uiLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiLabel2.Location = New System.Drawing.Point(12, 72)
        Me.uiLabel2.Name = "uiLabel2"
        Me.uiLabel2.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.uiLabel2.Size = New System.Drawing.Size(105, 13)
        Me.uiLabel2.TabIndex = 5
        Me.uiLabel2.Text = "Application Version"
        '
        'uiLabel3
        '
        Me.uiLabel3.AutoSize = True
        Me.uiLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiLabel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiLabel3.Location = New System.Drawing.Point(12, 116)
        Me.uiLabel3.Name = "uiLabel3"
        Me.uiLabel3.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.uiLabel3.Size = New System.Drawing.Size(103, 13)
        Me.uiLabel3.TabIndex = 9
        Me.uiLabel3.Text = "Boot Code Version"
        '
        'uiLabel4
        '
        Me.uiLabel4.AutoSize = True
        Me.uiLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiLabel4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiLabel4.Location = New System.Drawing.Point(12, 160)
        Me.uiLabel4.Name = "uiLabel4"
        Me.uiLabel4.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.uiLabel4.Size = New System.Drawing.Size(119, 13)
        Me.uiLabel4.TabIndex = 12
        Me.uiLabel4.Text = "Application Build Date"
        '
        'uiLabel5
        '
        Me.uiLabel5.AutoSize = True
        Me.uiLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiLabel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiLabel5.Location = New System.Drawing.Point(12, 204)
        Me.uiLabel5.Name = "uiLabel5"
        Me.uiLabel5.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.uiLabel5.Size = New System.Drawing.Size(81, 13)
        Me.uiLabel5.TabIndex = 15
        Me.uiLabel5.Text = "Serial Number"
        '
        'uiLabel6
        '
        Me.uiLabel6.AutoSize = True
        Me.uiLabel6.ColumnNumber = 2
        Me.uiLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiLabel6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiLabel6.Location = New System.Drawing.Point(272, 24)
        Me.uiLabel6.Name = "uiLabel6"
        Me.uiLabel6.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.uiLabel6.Size = New System.Drawing.Size(129, 13)
        Me.uiLabel6.TabIndex = 1
        Me.uiLabel6.Text = "Application Part Number"
        '
        'uiLabel7
        '
        Me.uiLabel7.AutoSize = True
        Me.uiLabel7.ColumnNumber = 2
        Me.uiLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiLabel7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiLabel7.Location = New System.Drawing.Point(272, 72)
        Me.uiLabel7.Name = "uiLabel7"
        Me.uiLabel7.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.uiLabel7.Size = New System.Drawing.Size(84, 13)
        Me.uiLabel7.TabIndex = 6
        Me.uiLabel7.Text = "Model Number"
        '
        'uiAppVerListTestMode
        '
        Me.uiAppVerListTestMode.ComboBoxMinWidth = 240
        Me.uiAppVerListTestMode.Description = ""
        Me.uiAppVerListTestMode.DisabledWhileUpdatingDevice = False
        Me.uiAppVerListTestMode.DisableMouseWheelScrool = True
        Me.uiAppVerListTestMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiAppVerListTestMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiAppVerListTestMode.Location = New System.Drawing.Point(12, 40)
        Me.uiAppVerListTestMode.Name = "uiAppVerListTestMode"
        Me.uiAppVerListTestMode.OldState = 0
        Me.uiAppVerListTestMode.Size = New System.Drawing.Size(240, 21)
        Me.uiAppVerListTestMode.TabIndex = 3
        Me.uiAppVerListTestMode.Tag1 = Nothing
        Me.uiAppVerListTestMode.Visible = False
        '
        'uiLabel1
        '
        Me.uiLabel1.AutoSize = True
        Me.uiLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiLabel1.Location = New System.Drawing.Point(12, 24)
        Me.uiLabel1.Name = "uiLabel1"
        Me.uiLabel1.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.uiLabel1.Size = New System.Drawing.Size(105, 13)
        Me.uiLabel1.TabIndex = 0
        Me.uiLabel1.Text = "Application Version"
        '
        'uiTitle
        '
        Me.uiTitle.AutoSize = True
        Me.uiTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.uiTitle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Size = New System.Drawing.Size(120, 20)
        Me.uiTitle.TabIndex = 2
        Me.uiTitle.Tag = "0"
        Me.uiTitle.Text = "<Device Info>"
        '
        'IdentificationGroupBox
        '
        Me.IdentificationGroupBox.Controls.Add(Me.uiDeviceID)
        Me.IdentificationGroupBox.Controls.Add(Me.BaslerLabel5)
        Me.IdentificationGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IdentificationGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.IdentificationGroupBox.Location = New System.Drawing.Point(16, 303)
        Me.IdentificationGroupBox.Name = "IdentificationGroupBox"
        Me.IdentificationGroupBox.Size = New System.Drawing.Size(532, 63)
        Me.IdentificationGroupBox.TabIndex = 4
        Me.IdentificationGroupBox.TabStop = False
        Me.IdentificationGroupBox.Text = "Identification"
        '
        'uiDeviceID
        '
        Me.uiDeviceID.Description = ""
        Me.uiDeviceID.DeviceData = ""
        Me.uiDeviceID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uiDeviceID.IsValidObject = False
        Me.uiDeviceID.Location = New System.Drawing.Point(16, 34)
        Me.uiDeviceID.Name = "uiDeviceID"
        Me.uiDeviceID.Size = New System.Drawing.Size(400, 20)
        Me.uiDeviceID.TabIndex = 1
        Me.uiDeviceID.UserLabelTextBox = True
        '
        'BaslerLabel5
        '
        Me.BaslerLabel5.AutoSize = True
        Me.BaslerLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BaslerLabel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BaslerLabel5.Location = New System.Drawing.Point(16, 18)
        Me.BaslerLabel5.Name = "BaslerLabel5"
        Me.BaslerLabel5.Size = New System.Drawing.Size(55, 13)
        Me.BaslerLabel5.TabIndex = 0
        Me.BaslerLabel5.Text = "Device ID"
        '
        'DeviceInfoView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(600, 576)
        Me.Controls.Add(Me.IdentificationGroupBox)
        Me.Controls.Add(Me.uiGroupBox1)
        Me.Controls.Add(Me.uiTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DeviceInfoView"
        Me.TabText = "DeviceInfoView"
        Me.Text = "DeviceInfoView"
        Me.uiGroupBox1.ResumeLayout(False)
        Me.uiGroupBox1.PerformLayout()
        Me.IdentificationGroupBox.ResumeLayout(False)
        Me.IdentificationGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiAppVerList As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents uiAppVersion As Basler.IXSATRO.CustomControls.BaslerResizingTextBox
    Friend WithEvents uiBootVersion As Basler.IXSATRO.CustomControls.BaslerResizingTextBox
    Friend WithEvents uiAppBuild As Basler.IXSATRO.CustomControls.BaslerResizingTextBox
    Friend WithEvents uiModelNo As Basler.IXSATRO.CustomControls.BaslerResizingTextBox
    Friend WithEvents uiSN As Basler.IXSATRO.CustomControls.BaslerResizingTextBox
    Friend WithEvents uiAppPartNo As Basler.IXSATRO.CustomControls.BaslerResizingTextBox
    Friend WithEvents uiLabel2 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel3 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel4 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel5 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel6 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel7 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiAppVerListTestMode As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents uiLabel1 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents IdentificationGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiDeviceID As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
End Class
