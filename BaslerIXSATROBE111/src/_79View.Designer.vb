<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _79View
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

    Friend WithEvents uiGroupBox As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents BaslerLine1 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine2 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine4 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine6 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine7 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine3 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine5 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine8 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine9 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine10 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine11 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine12 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine13 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine14 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents BaslerLine15 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents uiFailTime As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiResetTime As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMaxTime As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMode As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiRecloseTime4 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRecloseTime3 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRecloseTime2 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRecloseTime1 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_79View))
        Me.uiGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiMode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiMaxTimeMessage = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiMessageImage = New System.Windows.Forms.PictureBox()
        Me.ui79MaxImage = New System.Windows.Forms.PictureBox()
        Me.uiTrip5 = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiTrip4 = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiTrip2 = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiTrip3 = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiTrip1 = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiRecloseTime4 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRecloseTime3 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRecloseTime2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRecloseTime1 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMaxTime = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiResetTime = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiFailTime = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.BaslerLine12 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine15 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine14 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine13 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine11 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine10 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine9 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine8 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine5 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine3 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine7 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine6 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine4 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine2 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine1 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiGroupBox.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.uiMessageImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ui79MaxImage, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.uiToolTipController.Rounded = True
        Me.uiToolTipController.RoundRadius = 4
        '
        'uiGroupBox
        '
        Me.uiGroupBox.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Dock
        Me.uiGroupBox.Controls.Add(Me.TableLayoutPanel1)
        Me.uiGroupBox.Controls.Add(Me.uiMaxTimeMessage)
        Me.uiGroupBox.Controls.Add(Me.Label1)
        Me.uiGroupBox.Controls.Add(Me.uiMessageImage)
        Me.uiGroupBox.Controls.Add(Me.ui79MaxImage)
        Me.uiGroupBox.Controls.Add(Me.uiTrip5)
        Me.uiGroupBox.Controls.Add(Me.uiTrip4)
        Me.uiGroupBox.Controls.Add(Me.uiTrip2)
        Me.uiGroupBox.Controls.Add(Me.uiTrip3)
        Me.uiGroupBox.Controls.Add(Me.uiTrip1)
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
        resources.ApplyResources(Me.uiGroupBox, "uiGroupBox")
        Me.uiGroupBox.Name = "uiGroupBox"
        Me.uiGroupBox.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiMode, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiMode
        '
        Me.uiMode.AutoResize = True
        Me.uiMode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiMode.ComboBoxMinWidth = 100
        Me.uiMode.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiMode, "uiMode")
        Me.uiMode.DisabledWhileUpdatingDevice = False
        Me.uiMode.Name = "uiMode"
        Me.uiMode.OldState = 0
        Me.uiMode.SelectedIndex = -1
        Me.uiMode.SelectedItem = Nothing
        Me.uiMode.Tag1 = Nothing
        '
        'uiMaxTimeMessage
        '
        resources.ApplyResources(Me.uiMaxTimeMessage, "uiMaxTimeMessage")
        Me.uiMaxTimeMessage.Name = "uiMaxTimeMessage"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiMessageImage
        '
        resources.ApplyResources(Me.uiMessageImage, "uiMessageImage")
        Me.uiMessageImage.Name = "uiMessageImage"
        Me.uiMessageImage.TabStop = False
        '
        'ui79MaxImage
        '
        resources.ApplyResources(Me.ui79MaxImage, "ui79MaxImage")
        Me.ui79MaxImage.Name = "ui79MaxImage"
        Me.ui79MaxImage.TabStop = False
        '
        'uiTrip5
        '
        resources.ApplyResources(Me.uiTrip5, "uiTrip5")
        Me.uiTrip5.Name = "uiTrip5"
        Me.uiTrip5.OldState = False
        Me.uiTrip5.UseVisualStyleBackColor = True
        '
        'uiTrip4
        '
        resources.ApplyResources(Me.uiTrip4, "uiTrip4")
        Me.uiTrip4.Name = "uiTrip4"
        Me.uiTrip4.OldState = False
        Me.uiTrip4.UseVisualStyleBackColor = True
        '
        'uiTrip2
        '
        resources.ApplyResources(Me.uiTrip2, "uiTrip2")
        Me.uiTrip2.Name = "uiTrip2"
        Me.uiTrip2.OldState = False
        Me.uiTrip2.UseVisualStyleBackColor = True
        '
        'uiTrip3
        '
        resources.ApplyResources(Me.uiTrip3, "uiTrip3")
        Me.uiTrip3.Name = "uiTrip3"
        Me.uiTrip3.OldState = False
        Me.uiTrip3.UseVisualStyleBackColor = True
        '
        'uiTrip1
        '
        resources.ApplyResources(Me.uiTrip1, "uiTrip1")
        Me.uiTrip1.Name = "uiTrip1"
        Me.uiTrip1.OldState = False
        Me.uiTrip1.UseVisualStyleBackColor = True
        '
        'uiRecloseTime4
        '
        Me.uiRecloseTime4.AllowUpDownArrows = True
        Me.uiRecloseTime4.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRecloseTime4, "uiRecloseTime4")
        Me.uiRecloseTime4.DeviceData = Nothing
        Me.uiRecloseTime4.DeviceFormat = Nothing
        Me.uiRecloseTime4.DeviceNumIncrement = Nothing
        Me.uiRecloseTime4.DeviceNumMax = Nothing
        Me.uiRecloseTime4.DeviceNumMin = Nothing
        Me.uiRecloseTime4.DeviceNumZeroAllowed = False
        Me.uiRecloseTime4.HideUnit = False
        Me.uiRecloseTime4.IgnoreDeviceAndSettingsRead = False
        Me.uiRecloseTime4.IsValidObject = False
        Me.uiRecloseTime4.Name = "uiRecloseTime4"
        Me.uiRecloseTime4.SpecialAltDisplayUnit = Nothing
        Me.uiRecloseTime4.SpecialDisplayUnit = Nothing
        Me.uiRecloseTime4.Tag = "UPDATE79SETTINGS"
        Me.uiRecloseTime4.TextBoxReadOnly = False
        Me.uiRecloseTime4.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRecloseTime4.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRecloseTime4.Unit = Nothing
        Me.uiRecloseTime4.UnitFormat = Nothing
        Me.uiRecloseTime4.UseSpecialDisplayUnit = False
        '
        'uiRecloseTime3
        '
        Me.uiRecloseTime3.AllowUpDownArrows = True
        Me.uiRecloseTime3.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRecloseTime3, "uiRecloseTime3")
        Me.uiRecloseTime3.DeviceData = Nothing
        Me.uiRecloseTime3.DeviceFormat = Nothing
        Me.uiRecloseTime3.DeviceNumIncrement = Nothing
        Me.uiRecloseTime3.DeviceNumMax = Nothing
        Me.uiRecloseTime3.DeviceNumMin = Nothing
        Me.uiRecloseTime3.DeviceNumZeroAllowed = False
        Me.uiRecloseTime3.HideUnit = False
        Me.uiRecloseTime3.IgnoreDeviceAndSettingsRead = False
        Me.uiRecloseTime3.IsValidObject = False
        Me.uiRecloseTime3.Name = "uiRecloseTime3"
        Me.uiRecloseTime3.SpecialAltDisplayUnit = Nothing
        Me.uiRecloseTime3.SpecialDisplayUnit = Nothing
        Me.uiRecloseTime3.Tag = "UPDATE79SETTINGS"
        Me.uiRecloseTime3.TextBoxReadOnly = False
        Me.uiRecloseTime3.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRecloseTime3.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRecloseTime3.Unit = Nothing
        Me.uiRecloseTime3.UnitFormat = Nothing
        Me.uiRecloseTime3.UseSpecialDisplayUnit = False
        '
        'uiRecloseTime2
        '
        Me.uiRecloseTime2.AllowUpDownArrows = True
        Me.uiRecloseTime2.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRecloseTime2, "uiRecloseTime2")
        Me.uiRecloseTime2.DeviceData = Nothing
        Me.uiRecloseTime2.DeviceFormat = Nothing
        Me.uiRecloseTime2.DeviceNumIncrement = Nothing
        Me.uiRecloseTime2.DeviceNumMax = Nothing
        Me.uiRecloseTime2.DeviceNumMin = Nothing
        Me.uiRecloseTime2.DeviceNumZeroAllowed = False
        Me.uiRecloseTime2.HideUnit = False
        Me.uiRecloseTime2.IgnoreDeviceAndSettingsRead = False
        Me.uiRecloseTime2.IsValidObject = False
        Me.uiRecloseTime2.Name = "uiRecloseTime2"
        Me.uiRecloseTime2.SpecialAltDisplayUnit = Nothing
        Me.uiRecloseTime2.SpecialDisplayUnit = Nothing
        Me.uiRecloseTime2.Tag = "UPDATE79SETTINGS"
        Me.uiRecloseTime2.TextBoxReadOnly = False
        Me.uiRecloseTime2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRecloseTime2.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRecloseTime2.Unit = Nothing
        Me.uiRecloseTime2.UnitFormat = Nothing
        Me.uiRecloseTime2.UseSpecialDisplayUnit = False
        '
        'uiRecloseTime1
        '
        Me.uiRecloseTime1.AllowUpDownArrows = True
        Me.uiRecloseTime1.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiRecloseTime1, "uiRecloseTime1")
        Me.uiRecloseTime1.DeviceData = Nothing
        Me.uiRecloseTime1.DeviceFormat = Nothing
        Me.uiRecloseTime1.DeviceNumIncrement = Nothing
        Me.uiRecloseTime1.DeviceNumMax = Nothing
        Me.uiRecloseTime1.DeviceNumMin = Nothing
        Me.uiRecloseTime1.DeviceNumZeroAllowed = False
        Me.uiRecloseTime1.HideUnit = False
        Me.uiRecloseTime1.IgnoreDeviceAndSettingsRead = False
        Me.uiRecloseTime1.IsValidObject = False
        Me.uiRecloseTime1.Name = "uiRecloseTime1"
        Me.uiRecloseTime1.SpecialAltDisplayUnit = Nothing
        Me.uiRecloseTime1.SpecialDisplayUnit = Nothing
        Me.uiRecloseTime1.Tag = "UPDATE79SETTINGS"
        Me.uiRecloseTime1.TextBoxReadOnly = False
        Me.uiRecloseTime1.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiRecloseTime1.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiRecloseTime1.Unit = Nothing
        Me.uiRecloseTime1.UnitFormat = Nothing
        Me.uiRecloseTime1.UseSpecialDisplayUnit = False
        '
        'uiMaxTime
        '
        Me.uiMaxTime.AllowUpDownArrows = True
        Me.uiMaxTime.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiMaxTime, "uiMaxTime")
        Me.uiMaxTime.DeviceData = Nothing
        Me.uiMaxTime.DeviceFormat = Nothing
        Me.uiMaxTime.DeviceNumIncrement = Nothing
        Me.uiMaxTime.DeviceNumMax = Nothing
        Me.uiMaxTime.DeviceNumMin = Nothing
        Me.uiMaxTime.DeviceNumZeroAllowed = False
        Me.uiMaxTime.HideUnit = False
        Me.uiMaxTime.IgnoreDeviceAndSettingsRead = False
        Me.uiMaxTime.IsValidObject = False
        Me.uiMaxTime.Name = "uiMaxTime"
        Me.uiMaxTime.SpecialAltDisplayUnit = Nothing
        Me.uiMaxTime.SpecialDisplayUnit = Nothing
        Me.uiMaxTime.Tag = "UPDATE79SETTINGS"
        Me.uiMaxTime.TextBoxReadOnly = False
        Me.uiMaxTime.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMaxTime.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMaxTime.Unit = Nothing
        Me.uiMaxTime.UnitFormat = Nothing
        Me.uiMaxTime.UseSpecialDisplayUnit = False
        '
        'uiResetTime
        '
        Me.uiResetTime.AllowUpDownArrows = True
        Me.uiResetTime.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiResetTime, "uiResetTime")
        Me.uiResetTime.DeviceData = Nothing
        Me.uiResetTime.DeviceFormat = Nothing
        Me.uiResetTime.DeviceNumIncrement = Nothing
        Me.uiResetTime.DeviceNumMax = Nothing
        Me.uiResetTime.DeviceNumMin = Nothing
        Me.uiResetTime.DeviceNumZeroAllowed = False
        Me.uiResetTime.HideUnit = False
        Me.uiResetTime.IgnoreDeviceAndSettingsRead = False
        Me.uiResetTime.IsValidObject = False
        Me.uiResetTime.Name = "uiResetTime"
        Me.uiResetTime.SpecialAltDisplayUnit = Nothing
        Me.uiResetTime.SpecialDisplayUnit = Nothing
        Me.uiResetTime.TextBoxReadOnly = False
        Me.uiResetTime.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiResetTime.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiResetTime.Unit = Nothing
        Me.uiResetTime.UnitFormat = Nothing
        Me.uiResetTime.UseSpecialDisplayUnit = False
        '
        'uiFailTime
        '
        Me.uiFailTime.AllowUpDownArrows = True
        Me.uiFailTime.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiFailTime, "uiFailTime")
        Me.uiFailTime.DeviceData = Nothing
        Me.uiFailTime.DeviceFormat = Nothing
        Me.uiFailTime.DeviceNumIncrement = Nothing
        Me.uiFailTime.DeviceNumMax = Nothing
        Me.uiFailTime.DeviceNumMin = Nothing
        Me.uiFailTime.DeviceNumZeroAllowed = False
        Me.uiFailTime.HideUnit = False
        Me.uiFailTime.IgnoreDeviceAndSettingsRead = False
        Me.uiFailTime.IsValidObject = False
        Me.uiFailTime.Name = "uiFailTime"
        Me.uiFailTime.SpecialAltDisplayUnit = Nothing
        Me.uiFailTime.SpecialDisplayUnit = Nothing
        Me.uiFailTime.TextBoxReadOnly = False
        Me.uiFailTime.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiFailTime.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiFailTime.Unit = Nothing
        Me.uiFailTime.UnitFormat = Nothing
        Me.uiFailTime.UseSpecialDisplayUnit = False
        '
        'BaslerLine12
        '
        Me.BaslerLine12.IsHorizontal = True
        Me.BaslerLine12.Length = 112
        resources.ApplyResources(Me.BaslerLine12, "BaslerLine12")
        Me.BaslerLine12.Name = "BaslerLine12"
        Me.BaslerLine12.PenWidth = 1.0!
        Me.BaslerLine12.ShowArrows = True
        Me.BaslerLine12.TabStop = False
        '
        'BaslerLine15
        '
        Me.BaslerLine15.IsHorizontal = True
        Me.BaslerLine15.Length = 167
        resources.ApplyResources(Me.BaslerLine15, "BaslerLine15")
        Me.BaslerLine15.Name = "BaslerLine15"
        Me.BaslerLine15.PenWidth = 1.0!
        Me.BaslerLine15.ShowArrows = True
        Me.BaslerLine15.TabStop = False
        '
        'BaslerLine14
        '
        Me.BaslerLine14.Length = 76
        resources.ApplyResources(Me.BaslerLine14, "BaslerLine14")
        Me.BaslerLine14.Name = "BaslerLine14"
        Me.BaslerLine14.PenWidth = 1.0!
        Me.BaslerLine14.TabStop = False
        '
        'BaslerLine13
        '
        Me.BaslerLine13.Length = 88
        resources.ApplyResources(Me.BaslerLine13, "BaslerLine13")
        Me.BaslerLine13.Name = "BaslerLine13"
        Me.BaslerLine13.PenWidth = 1.0!
        Me.BaslerLine13.TabStop = False
        '
        'BaslerLine11
        '
        Me.BaslerLine11.IsHorizontal = True
        Me.BaslerLine11.Length = 111
        resources.ApplyResources(Me.BaslerLine11, "BaslerLine11")
        Me.BaslerLine11.Name = "BaslerLine11"
        Me.BaslerLine11.PenWidth = 1.0!
        Me.BaslerLine11.ShowArrows = True
        Me.BaslerLine11.TabStop = False
        '
        'BaslerLine10
        '
        Me.BaslerLine10.IsHorizontal = True
        Me.BaslerLine10.Length = 111
        resources.ApplyResources(Me.BaslerLine10, "BaslerLine10")
        Me.BaslerLine10.Name = "BaslerLine10"
        Me.BaslerLine10.PenWidth = 1.0!
        Me.BaslerLine10.ShowArrows = True
        Me.BaslerLine10.TabStop = False
        '
        'BaslerLine9
        '
        Me.BaslerLine9.Length = 128
        resources.ApplyResources(Me.BaslerLine9, "BaslerLine9")
        Me.BaslerLine9.Name = "BaslerLine9"
        Me.BaslerLine9.PenWidth = 1.0!
        Me.BaslerLine9.TabStop = False
        '
        'BaslerLine8
        '
        Me.BaslerLine8.Length = 128
        resources.ApplyResources(Me.BaslerLine8, "BaslerLine8")
        Me.BaslerLine8.Name = "BaslerLine8"
        Me.BaslerLine8.PenWidth = 1.0!
        Me.BaslerLine8.TabStop = False
        '
        'BaslerLine5
        '
        Me.BaslerLine5.Length = 48
        resources.ApplyResources(Me.BaslerLine5, "BaslerLine5")
        Me.BaslerLine5.Name = "BaslerLine5"
        Me.BaslerLine5.PenWidth = 1.0!
        Me.BaslerLine5.TabStop = False
        '
        'BaslerLine3
        '
        Me.BaslerLine3.Length = 48
        resources.ApplyResources(Me.BaslerLine3, "BaslerLine3")
        Me.BaslerLine3.Name = "BaslerLine3"
        Me.BaslerLine3.PenWidth = 1.0!
        Me.BaslerLine3.TabStop = False
        '
        'BaslerLine7
        '
        Me.BaslerLine7.IsHorizontal = True
        Me.BaslerLine7.Length = 494
        resources.ApplyResources(Me.BaslerLine7, "BaslerLine7")
        Me.BaslerLine7.Name = "BaslerLine7"
        Me.BaslerLine7.PenWidth = 1.0!
        Me.BaslerLine7.ShowArrows = True
        Me.BaslerLine7.TabStop = False
        '
        'BaslerLine6
        '
        Me.BaslerLine6.IsHorizontal = True
        Me.BaslerLine6.Length = 111
        resources.ApplyResources(Me.BaslerLine6, "BaslerLine6")
        Me.BaslerLine6.Name = "BaslerLine6"
        Me.BaslerLine6.PenWidth = 1.0!
        Me.BaslerLine6.ShowArrows = True
        Me.BaslerLine6.TabStop = False
        '
        'BaslerLine4
        '
        Me.BaslerLine4.Length = 48
        resources.ApplyResources(Me.BaslerLine4, "BaslerLine4")
        Me.BaslerLine4.Name = "BaslerLine4"
        Me.BaslerLine4.PenWidth = 1.0!
        Me.BaslerLine4.TabStop = False
        '
        'BaslerLine2
        '
        Me.BaslerLine2.Length = 48
        resources.ApplyResources(Me.BaslerLine2, "BaslerLine2")
        Me.BaslerLine2.Name = "BaslerLine2"
        Me.BaslerLine2.PenWidth = 1.0!
        Me.BaslerLine2.TabStop = False
        '
        'BaslerLine1
        '
        Me.BaslerLine1.Length = 48
        resources.ApplyResources(Me.BaslerLine1, "BaslerLine1")
        Me.BaslerLine1.Name = "BaslerLine1"
        Me.BaslerLine1.PenWidth = 1.0!
        Me.BaslerLine1.TabStop = False
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTitle.Name = "uiTitle"
        '
        '_79View
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiGroupBox)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "_79View"
        Me.TabText = "<79 Settings>"
        Me.uiGroupBox.ResumeLayout(False)
        Me.uiGroupBox.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.uiMessageImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ui79MaxImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTrip5 As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiTrip4 As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiTrip2 As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiTrip3 As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiTrip1 As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ui79MaxImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiMessageImage As System.Windows.Forms.PictureBox
    Friend WithEvents uiMaxTimeMessage As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
