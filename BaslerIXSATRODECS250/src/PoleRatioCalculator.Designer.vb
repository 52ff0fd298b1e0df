<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PoleRatioCalculator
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PoleRatioCalculator))
        Me.BaslerEnhancedPanel7 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerEnhancedPanel4 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerEnhancedPanel3 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerEnhancedPanel6 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiDivider = New System.Windows.Forms.Label()
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.lblPRGeneratorPoles = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGeneratorPoles = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.BaslerEnhancedPanel2 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.lblPRExciterPoles = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiExciterPoles = New Basler.IXSATRO.CustomControls.NumericTextBox()
        Me.uiEqualsSign = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiPoleRatio = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.BaslerEnhancedPanel5 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiOk = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerEnhancedPanel7.SuspendLayout()
        Me.BaslerEnhancedPanel4.SuspendLayout()
        Me.BaslerEnhancedPanel3.SuspendLayout()
        Me.BaslerEnhancedPanel6.SuspendLayout()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.BaslerEnhancedPanel2.SuspendLayout()
        Me.BaslerEnhancedPanel5.SuspendLayout()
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
        'BaslerEnhancedPanel7
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel7, "BaslerEnhancedPanel7")
        Me.BaslerEnhancedPanel7.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.CenterColumnControls
        Me.BaslerEnhancedPanel7.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ALL
        Me.BaslerEnhancedPanel7.ContainerIgnoreTopPaddingWhenCaptionIsBlank = False
        Me.BaslerEnhancedPanel7.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.STANDARD_CONTAINER
        Me.BaslerEnhancedPanel7.Controls.Add(Me.BaslerEnhancedPanel4)
        Me.BaslerEnhancedPanel7.Name = "BaslerEnhancedPanel7"
        '
        'BaslerEnhancedPanel4
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel4, "BaslerEnhancedPanel4")
        Me.BaslerEnhancedPanel4.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ALL
        Me.BaslerEnhancedPanel4.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.STANDARD_CONTAINER
        Me.BaslerEnhancedPanel4.ContainerNumberofColumns = 3
        Me.BaslerEnhancedPanel4.Controls.Add(Me.BaslerEnhancedPanel3)
        Me.BaslerEnhancedPanel4.Controls.Add(Me.uiEqualsSign)
        Me.BaslerEnhancedPanel4.Controls.Add(Me.uiPoleRatio)
        Me.BaslerEnhancedPanel4.Name = "BaslerEnhancedPanel4"
        '
        'BaslerEnhancedPanel3
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel3, "BaslerEnhancedPanel3")
        Me.BaslerEnhancedPanel3.ColumnNumber = 3
        Me.BaslerEnhancedPanel3.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ALL
        Me.BaslerEnhancedPanel3.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.STANDARD_CONTAINER
        Me.BaslerEnhancedPanel3.Controls.Add(Me.BaslerEnhancedPanel6)
        Me.BaslerEnhancedPanel3.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.BaslerEnhancedPanel3.Controls.Add(Me.BaslerEnhancedPanel2)
        Me.BaslerEnhancedPanel3.Name = "BaslerEnhancedPanel3"
        '
        'BaslerEnhancedPanel6
        '
        Me.BaslerEnhancedPanel6.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ALL
        Me.BaslerEnhancedPanel6.ContainerIgnoreTopPaddingWhenCaptionIsBlank = False
        Me.BaslerEnhancedPanel6.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.NO_CONTAINER
        Me.BaslerEnhancedPanel6.Controls.Add(Me.uiDivider)
        resources.ApplyResources(Me.BaslerEnhancedPanel6, "BaslerEnhancedPanel6")
        Me.BaslerEnhancedPanel6.Name = "BaslerEnhancedPanel6"
        '
        'uiDivider
        '
        resources.ApplyResources(Me.uiDivider, "uiDivider")
        Me.uiDivider.BackColor = System.Drawing.SystemColors.Control
        Me.uiDivider.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiDivider.Name = "uiDivider"
        '
        'BaslerEnhancedPanel1
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ALL
        Me.BaslerEnhancedPanel1.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.STANDARD_CONTAINER
        Me.BaslerEnhancedPanel1.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel1.Controls.Add(Me.lblPRGeneratorPoles)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiGeneratorPoles)
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'lblPRGeneratorPoles
        '
        resources.ApplyResources(Me.lblPRGeneratorPoles, "lblPRGeneratorPoles")
        Me.lblPRGeneratorPoles.ColumnNumber = 2
        Me.lblPRGeneratorPoles.Name = "lblPRGeneratorPoles"
        '
        'uiGeneratorPoles
        '
        Me.uiGeneratorPoles.Description = ""
        Me.uiGeneratorPoles.DeviceData = Nothing
        Me.uiGeneratorPoles.DeviceFormat = Nothing
        Me.uiGeneratorPoles.DeviceNumIncrement = Nothing
        Me.uiGeneratorPoles.DeviceNumMax = Nothing
        Me.uiGeneratorPoles.DeviceNumMin = Nothing
        Me.uiGeneratorPoles.DeviceNumZeroAllowed = False
        Me.uiGeneratorPoles.HideUnit = False
        Me.uiGeneratorPoles.IgnoreDeviceAndSettingsRead = False
        Me.uiGeneratorPoles.IsValidObject = False
        resources.ApplyResources(Me.uiGeneratorPoles, "uiGeneratorPoles")
        Me.uiGeneratorPoles.Name = "uiGeneratorPoles"
        Me.uiGeneratorPoles.SpecialAltDisplayUnit = Nothing
        Me.uiGeneratorPoles.SpecialDisplayUnit = Nothing
        Me.uiGeneratorPoles.Unit = Nothing
        Me.uiGeneratorPoles.UnitFormat = Nothing
        Me.uiGeneratorPoles.UseSpecialDisplayUnit = False
        '
        'BaslerEnhancedPanel2
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel2, "BaslerEnhancedPanel2")
        Me.BaslerEnhancedPanel2.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ALL
        Me.BaslerEnhancedPanel2.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.STANDARD_CONTAINER
        Me.BaslerEnhancedPanel2.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel2.Controls.Add(Me.lblPRExciterPoles)
        Me.BaslerEnhancedPanel2.Controls.Add(Me.uiExciterPoles)
        Me.BaslerEnhancedPanel2.Name = "BaslerEnhancedPanel2"
        '
        'lblPRExciterPoles
        '
        resources.ApplyResources(Me.lblPRExciterPoles, "lblPRExciterPoles")
        Me.lblPRExciterPoles.ColumnNumber = 2
        Me.lblPRExciterPoles.Name = "lblPRExciterPoles"
        '
        'uiExciterPoles
        '
        Me.uiExciterPoles.Description = ""
        Me.uiExciterPoles.DeviceData = Nothing
        Me.uiExciterPoles.DeviceFormat = Nothing
        Me.uiExciterPoles.DeviceNumIncrement = Nothing
        Me.uiExciterPoles.DeviceNumMax = Nothing
        Me.uiExciterPoles.DeviceNumMin = Nothing
        Me.uiExciterPoles.DeviceNumZeroAllowed = False
        Me.uiExciterPoles.HideUnit = False
        Me.uiExciterPoles.IgnoreDeviceAndSettingsRead = False
        Me.uiExciterPoles.IsValidObject = False
        resources.ApplyResources(Me.uiExciterPoles, "uiExciterPoles")
        Me.uiExciterPoles.Name = "uiExciterPoles"
        Me.uiExciterPoles.SpecialAltDisplayUnit = Nothing
        Me.uiExciterPoles.SpecialDisplayUnit = Nothing
        Me.uiExciterPoles.Unit = Nothing
        Me.uiExciterPoles.UnitFormat = Nothing
        Me.uiExciterPoles.UseSpecialDisplayUnit = False
        '
        'uiEqualsSign
        '
        resources.ApplyResources(Me.uiEqualsSign, "uiEqualsSign")
        Me.uiEqualsSign.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.LeftColumnControls
        Me.uiEqualsSign.ColumnNumber = 2
        Me.uiEqualsSign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiEqualsSign.Name = "uiEqualsSign"
        '
        'uiPoleRatio
        '
        Me.uiPoleRatio.AllowDrop = True
        resources.ApplyResources(Me.uiPoleRatio, "uiPoleRatio")
        Me.uiPoleRatio.BackColor = System.Drawing.Color.Black
        Me.uiPoleRatio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uiPoleRatio.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.LeftColumnControls
        Me.uiPoleRatio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPoleRatio.ForeColor = System.Drawing.Color.SkyBlue
        Me.uiPoleRatio.Name = "uiPoleRatio"
        Me.uiPoleRatio.Tag = ""
        '
        'BaslerEnhancedPanel5
        '
        Me.BaslerEnhancedPanel5.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.RightColumnControls
        Me.BaslerEnhancedPanel5.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.ALL
        Me.BaslerEnhancedPanel5.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel5.Controls.Add(Me.uiCancel)
        Me.BaslerEnhancedPanel5.Controls.Add(Me.uiOk)
        resources.ApplyResources(Me.BaslerEnhancedPanel5, "BaslerEnhancedPanel5")
        Me.BaslerEnhancedPanel5.Name = "BaslerEnhancedPanel5"
        '
        'uiCancel
        '
        Me.uiCancel.ColumnNumber = 2
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uiOk
        '
        resources.ApplyResources(Me.uiOk, "uiOk")
        Me.uiOk.Initialized = False
        Me.uiOk.Name = "uiOk"
        Me.uiOk.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOk.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOk.PromptOnClick = False
        Me.uiOk.ShowFailureMessage = False
        Me.uiOk.UseVisualStyleBackColor = True
        '
        'PoleRatioCalculator
        '
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.BaslerEnhancedPanel5)
        Me.Controls.Add(Me.BaslerEnhancedPanel7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PoleRatioCalculator"
        Me.TabText = "Pole Ratio Calculator"
        Me.BaslerEnhancedPanel7.ResumeLayout(False)
        Me.BaslerEnhancedPanel7.PerformLayout()
        Me.BaslerEnhancedPanel4.ResumeLayout(False)
        Me.BaslerEnhancedPanel4.PerformLayout()
        Me.BaslerEnhancedPanel3.ResumeLayout(False)
        Me.BaslerEnhancedPanel3.PerformLayout()
        Me.BaslerEnhancedPanel6.ResumeLayout(False)
        Me.BaslerEnhancedPanel6.PerformLayout()
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.BaslerEnhancedPanel1.PerformLayout()
        Me.BaslerEnhancedPanel2.ResumeLayout(False)
        Me.BaslerEnhancedPanel2.PerformLayout()
        Me.BaslerEnhancedPanel5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerEnhancedPanel7 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedPanel4 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedPanel3 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedPanel6 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiDivider As System.Windows.Forms.Label
    Friend WithEvents BaslerEnhancedPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents lblPRGeneratorPoles As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiGeneratorPoles As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents BaslerEnhancedPanel2 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents lblPRExciterPoles As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiExciterPoles As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiEqualsSign As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiPoleRatio As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerEnhancedPanel5 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOk As Basler.IXSATRO.CustomControls.BaslerButton
End Class
