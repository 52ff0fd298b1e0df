<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RS485
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RS485))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiBaud = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiParity = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiAddress = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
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
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTitle.Name = "uiTitle"
        '
        'uiBaud
        '
        Me.uiBaud.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiBaud.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiBaud, "uiBaud")
        Me.uiBaud.Name = "uiBaud"
        Me.uiBaud.OldState = 0
        Me.uiBaud.SelectedIndex = -1
        Me.uiBaud.SelectedItem = Nothing
        Me.uiBaud.Tag1 = Nothing
        '
        'uiParity
        '
        Me.uiParity.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiParity.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiParity, "uiParity")
        Me.uiParity.Name = "uiParity"
        Me.uiParity.OldState = 0
        Me.uiParity.SelectedIndex = -1
        Me.uiParity.SelectedItem = Nothing
        Me.uiParity.Tag1 = Nothing
        '
        'uiAddress
        '
        Me.uiAddress.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiAddress, "uiAddress")
        Me.uiAddress.DeviceData = Nothing
        Me.uiAddress.DeviceFormat = Nothing
        Me.uiAddress.DeviceNumIncrement = Nothing
        Me.uiAddress.DeviceNumMax = Nothing
        Me.uiAddress.DeviceNumMin = Nothing
        Me.uiAddress.DeviceNumZeroAllowed = False
        Me.uiAddress.DeviceScalingFactor = 0
        Me.uiAddress.DisplayUnitCollection = Nothing
        Me.uiAddress.IgnoreDeviceAndSettingsRead = False
        Me.uiAddress.IsValidObject = False
        Me.uiAddress.Name = "uiAddress"
        Me.uiAddress.RangeAttributeCollection = Nothing
        Me.uiAddress.SelectedAltDisplayUnitIndex = -1
        Me.uiAddress.SelectedDisplayUnitIndex = -1
        Me.uiAddress.SelectedRangeAttributesIndex = -1
        Me.uiAddress.TextBoxReadOnly = False
        Me.uiAddress.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiAddress.Unit = ""
        '
        'RS485
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiAddress)
        Me.Controls.Add(Me.uiParity)
        Me.Controls.Add(Me.uiBaud)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "RS485"
        Me.TabText = "<RS485 Configuration>"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiBaud As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiParity As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiAddress As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel

End Class
