<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DemandVAEditor
    Inherits Basler.IXSATRO.ScreenLibrary.BaseEditForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DemandVAEditor))
        Me.uiPositiveGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPhaseC = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseB = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseA = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPositiveGroup.SuspendLayout()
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
        'uiPositiveGroup
        '
        Me.uiPositiveGroup.Controls.Add(Me.uiPhaseC)
        Me.uiPositiveGroup.Controls.Add(Me.uiPhaseB)
        Me.uiPositiveGroup.Controls.Add(Me.uiTotal)
        Me.uiPositiveGroup.Controls.Add(Me.uiPhaseA)
        Me.uiPositiveGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiPositiveGroup, "uiPositiveGroup")
        Me.uiPositiveGroup.Name = "uiPositiveGroup"
        Me.uiPositiveGroup.TabStop = False
        '
        'uiPhaseC
        '
        Me.uiPhaseC.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPhaseC, "uiPhaseC")
        Me.uiPhaseC.DeviceData = Nothing
        Me.uiPhaseC.DeviceFormat = Nothing
        Me.uiPhaseC.DeviceNumIncrement = Nothing
        Me.uiPhaseC.DeviceNumMax = Nothing
        Me.uiPhaseC.DeviceNumMin = Nothing
        Me.uiPhaseC.DeviceNumZeroAllowed = False
        Me.uiPhaseC.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseC.IsValidObject = False
        Me.uiPhaseC.Name = "uiPhaseC"
        Me.uiPhaseC.SpecialAltDisplayUnit = Nothing
        Me.uiPhaseC.SpecialDisplayUnit = Nothing
        Me.uiPhaseC.TextBoxReadOnly = False
        Me.uiPhaseC.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseC.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseC.Unit = Nothing
        Me.uiPhaseC.UseSpecialDisplayUnit = False
        '
        'uiPhaseB
        '
        Me.uiPhaseB.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPhaseB, "uiPhaseB")
        Me.uiPhaseB.DeviceData = Nothing
        Me.uiPhaseB.DeviceFormat = Nothing
        Me.uiPhaseB.DeviceNumIncrement = Nothing
        Me.uiPhaseB.DeviceNumMax = Nothing
        Me.uiPhaseB.DeviceNumMin = Nothing
        Me.uiPhaseB.DeviceNumZeroAllowed = False
        Me.uiPhaseB.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseB.IsValidObject = False
        Me.uiPhaseB.Name = "uiPhaseB"
        Me.uiPhaseB.SpecialAltDisplayUnit = Nothing
        Me.uiPhaseB.SpecialDisplayUnit = Nothing
        Me.uiPhaseB.TextBoxReadOnly = False
        Me.uiPhaseB.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseB.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseB.Unit = Nothing
        Me.uiPhaseB.UseSpecialDisplayUnit = False
        '
        'uiTotal
        '
        Me.uiTotal.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotal, "uiTotal")
        Me.uiTotal.DeviceData = Nothing
        Me.uiTotal.DeviceFormat = Nothing
        Me.uiTotal.DeviceNumIncrement = Nothing
        Me.uiTotal.DeviceNumMax = Nothing
        Me.uiTotal.DeviceNumMin = Nothing
        Me.uiTotal.DeviceNumZeroAllowed = False
        Me.uiTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiTotal.IsValidObject = False
        Me.uiTotal.Name = "uiTotal"
        Me.uiTotal.SpecialAltDisplayUnit = Nothing
        Me.uiTotal.SpecialDisplayUnit = Nothing
        Me.uiTotal.TextBoxReadOnly = False
        Me.uiTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotal.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiTotal.Unit = Nothing
        Me.uiTotal.UseSpecialDisplayUnit = False
        '
        'uiPhaseA
        '
        Me.uiPhaseA.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPhaseA, "uiPhaseA")
        Me.uiPhaseA.DeviceData = Nothing
        Me.uiPhaseA.DeviceFormat = Nothing
        Me.uiPhaseA.DeviceNumIncrement = Nothing
        Me.uiPhaseA.DeviceNumMax = Nothing
        Me.uiPhaseA.DeviceNumMin = Nothing
        Me.uiPhaseA.DeviceNumZeroAllowed = False
        Me.uiPhaseA.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseA.IsValidObject = False
        Me.uiPhaseA.Name = "uiPhaseA"
        Me.uiPhaseA.SpecialAltDisplayUnit = Nothing
        Me.uiPhaseA.SpecialDisplayUnit = Nothing
        Me.uiPhaseA.TextBoxReadOnly = False
        Me.uiPhaseA.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseA.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseA.Unit = Nothing
        Me.uiPhaseA.UseSpecialDisplayUnit = False
        '
        'DemandVAEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiPositiveGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "DemandVAEditor"
        Me.TabText = "DemandVAEditor"
        Me.Controls.SetChildIndex(Me.uiPositiveGroup, 0)
        Me.uiPositiveGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiPositiveGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPhaseC As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseB As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotal As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseA As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
End Class
