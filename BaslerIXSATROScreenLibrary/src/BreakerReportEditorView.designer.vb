<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BreakerReportEditorView
    Inherits BaseEditForm
    ' -----------------------Methods-------------------------

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BreakerReportEditorView))
        Me.BaslerResizingGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiDutyC = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiDutyB = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiDutyA = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiOperations = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.BaslerResizingGroupBox1.SuspendLayout()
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
        Me.uiToolTipController.Appearance.Image = CType(resources.GetObject("uiToolTipController.Appearance.Image"), System.Drawing.Image)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.GradientMode = CType(resources.GetObject("uiToolTipController.AppearanceTitle.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.AppearanceTitle.Image = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Image"), System.Drawing.Image)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'BaslerResizingGroupBox1
        '
        resources.ApplyResources(Me.BaslerResizingGroupBox1, "BaslerResizingGroupBox1")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerResizingGroupBox1, CType(resources.GetObject("BaslerResizingGroupBox1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiDutyC)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiDutyB)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiDutyA)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiOperations)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.TabStop = False
        Me.uiToolTipController.SetTitle(Me.BaslerResizingGroupBox1, resources.GetString("BaslerResizingGroupBox1.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerResizingGroupBox1, resources.GetString("BaslerResizingGroupBox1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerResizingGroupBox1, CType(resources.GetObject("BaslerResizingGroupBox1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiDutyC
        '
        resources.ApplyResources(Me.uiDutyC, "uiDutyC")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiDutyC, CType(resources.GetObject("uiDutyC.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiDutyC.AllowUpDownArrows = True
        Me.uiDutyC.DeviceData = Nothing
        Me.uiDutyC.DeviceFormat = Nothing
        Me.uiDutyC.DeviceNumIncrement = Nothing
        Me.uiDutyC.DeviceNumMax = Nothing
        Me.uiDutyC.DeviceNumMin = Nothing
        Me.uiDutyC.DeviceNumZeroAllowed = False
        Me.uiDutyC.IgnoreDeviceAndSettingsRead = False
        Me.uiDutyC.IsValidObject = False
        Me.uiDutyC.Name = "uiDutyC"
        Me.uiDutyC.SpecialAltDisplayUnit = Nothing
        Me.uiDutyC.SpecialDisplayUnit = Nothing
        Me.uiDutyC.TextBoxReadOnly = False
        Me.uiDutyC.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDutyC.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiToolTipController.SetTitle(Me.uiDutyC, resources.GetString("uiDutyC.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiDutyC, resources.GetString("uiDutyC.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiDutyC, CType(resources.GetObject("uiDutyC.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiDutyC.Unit = Nothing
        Me.uiDutyC.UseSideLabel = True
        Me.uiDutyC.UseSpecialDisplayUnit = False
        '
        'uiDutyB
        '
        resources.ApplyResources(Me.uiDutyB, "uiDutyB")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiDutyB, CType(resources.GetObject("uiDutyB.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiDutyB.AllowUpDownArrows = True
        Me.uiDutyB.DeviceData = Nothing
        Me.uiDutyB.DeviceFormat = Nothing
        Me.uiDutyB.DeviceNumIncrement = Nothing
        Me.uiDutyB.DeviceNumMax = Nothing
        Me.uiDutyB.DeviceNumMin = Nothing
        Me.uiDutyB.DeviceNumZeroAllowed = False
        Me.uiDutyB.IgnoreDeviceAndSettingsRead = False
        Me.uiDutyB.IsValidObject = False
        Me.uiDutyB.Name = "uiDutyB"
        Me.uiDutyB.SpecialAltDisplayUnit = Nothing
        Me.uiDutyB.SpecialDisplayUnit = Nothing
        Me.uiDutyB.TextBoxReadOnly = False
        Me.uiDutyB.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDutyB.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiToolTipController.SetTitle(Me.uiDutyB, resources.GetString("uiDutyB.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiDutyB, resources.GetString("uiDutyB.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiDutyB, CType(resources.GetObject("uiDutyB.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiDutyB.Unit = Nothing
        Me.uiDutyB.UseSideLabel = True
        Me.uiDutyB.UseSpecialDisplayUnit = False
        '
        'uiDutyA
        '
        resources.ApplyResources(Me.uiDutyA, "uiDutyA")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiDutyA, CType(resources.GetObject("uiDutyA.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiDutyA.AllowUpDownArrows = True
        Me.uiDutyA.DeviceData = Nothing
        Me.uiDutyA.DeviceFormat = Nothing
        Me.uiDutyA.DeviceNumIncrement = Nothing
        Me.uiDutyA.DeviceNumMax = Nothing
        Me.uiDutyA.DeviceNumMin = Nothing
        Me.uiDutyA.DeviceNumZeroAllowed = False
        Me.uiDutyA.IgnoreDeviceAndSettingsRead = False
        Me.uiDutyA.IsValidObject = False
        Me.uiDutyA.Name = "uiDutyA"
        Me.uiDutyA.SpecialAltDisplayUnit = Nothing
        Me.uiDutyA.SpecialDisplayUnit = Nothing
        Me.uiDutyA.TextBoxReadOnly = False
        Me.uiDutyA.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiDutyA.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiToolTipController.SetTitle(Me.uiDutyA, resources.GetString("uiDutyA.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiDutyA, resources.GetString("uiDutyA.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiDutyA, CType(resources.GetObject("uiDutyA.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiDutyA.Unit = Nothing
        Me.uiDutyA.UseSideLabel = True
        Me.uiDutyA.UseSpecialDisplayUnit = False
        '
        'uiOperations
        '
        resources.ApplyResources(Me.uiOperations, "uiOperations")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiOperations, CType(resources.GetObject("uiOperations.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiOperations.AllowUpDownArrows = True
        Me.uiOperations.DeviceData = Nothing
        Me.uiOperations.DeviceFormat = Nothing
        Me.uiOperations.DeviceNumIncrement = Nothing
        Me.uiOperations.DeviceNumMax = Nothing
        Me.uiOperations.DeviceNumMin = Nothing
        Me.uiOperations.DeviceNumZeroAllowed = False
        Me.uiOperations.IgnoreDeviceAndSettingsRead = False
        Me.uiOperations.IsValidObject = False
        Me.uiOperations.Name = "uiOperations"
        Me.uiOperations.SpecialAltDisplayUnit = Nothing
        Me.uiOperations.SpecialDisplayUnit = Nothing
        Me.uiOperations.TextBoxReadOnly = False
        Me.uiOperations.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiOperations.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiToolTipController.SetTitle(Me.uiOperations, resources.GetString("uiOperations.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiOperations, resources.GetString("uiOperations.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiOperations, CType(resources.GetObject("uiOperations.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiOperations.Unit = Nothing
        Me.uiOperations.UseSideLabel = True
        Me.uiOperations.UseSpecialDisplayUnit = False
        '
        'BreakerReportEditorView
        '
        resources.ApplyResources(Me, "$this")
        Me.uiToolTipController.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "BreakerReportEditorView"
        Me.TabText = "BreakerMonitor"
        Me.uiToolTipController.SetTitle(Me, resources.GetString("$this.Title"))
        Me.uiToolTipController.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me, CType(resources.GetObject("$this.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.Controls.SetChildIndex(Me.BaslerResizingGroupBox1, 0)
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaslerResizingGroupBox1 As CustomControls.BaslerGroupBox
    Friend WithEvents uiDutyC As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDutyB As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiDutyA As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiOperations As CustomControls.NumericTextBoxAndLabel

End Class
