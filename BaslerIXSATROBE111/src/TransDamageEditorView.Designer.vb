Imports System.Windows.Forms
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransDamageEditorView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransDamageEditorView))
        Me.BaslerResizingGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTFCounts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPUCounts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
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
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'BaslerResizingGroupBox1
        '
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiTFCounts)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiPUCounts)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox1, "BaslerResizingGroupBox1")
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.TabStop = False
        '
        'uiTFCounts
        '
        Me.uiTFCounts.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTFCounts, "uiTFCounts")
        Me.uiTFCounts.DeviceData = Nothing
        Me.uiTFCounts.DeviceFormat = Nothing
        Me.uiTFCounts.DeviceNumIncrement = Nothing
        Me.uiTFCounts.DeviceNumMax = Nothing
        Me.uiTFCounts.DeviceNumMin = Nothing
        Me.uiTFCounts.DeviceNumZeroAllowed = False
        Me.uiTFCounts.IgnoreDeviceAndSettingsRead = False
        Me.uiTFCounts.IsValidObject = False
        Me.uiTFCounts.Name = "uiTFCounts"
        Me.uiTFCounts.SpecialAltDisplayUnit = Nothing
        Me.uiTFCounts.SpecialDisplayUnit = Nothing
        Me.uiTFCounts.TextBoxReadOnly = False
        Me.uiTFCounts.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTFCounts.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTFCounts.Unit = Nothing
        Me.uiTFCounts.UseSideLabel = True
        Me.uiTFCounts.UseSpecialDisplayUnit = False
        '
        'uiPUCounts
        '
        Me.uiPUCounts.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPUCounts, "uiPUCounts")
        Me.uiPUCounts.DeviceData = Nothing
        Me.uiPUCounts.DeviceFormat = Nothing
        Me.uiPUCounts.DeviceNumIncrement = Nothing
        Me.uiPUCounts.DeviceNumMax = Nothing
        Me.uiPUCounts.DeviceNumMin = Nothing
        Me.uiPUCounts.DeviceNumZeroAllowed = False
        Me.uiPUCounts.IgnoreDeviceAndSettingsRead = False
        Me.uiPUCounts.IsValidObject = False
        Me.uiPUCounts.Name = "uiPUCounts"
        Me.uiPUCounts.SpecialAltDisplayUnit = Nothing
        Me.uiPUCounts.SpecialDisplayUnit = Nothing
        Me.uiPUCounts.TextBoxReadOnly = False
        Me.uiPUCounts.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPUCounts.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiPUCounts.Unit = Nothing
        Me.uiPUCounts.UseSideLabel = True
        Me.uiPUCounts.UseSpecialDisplayUnit = False
        '
        'TransDamageEditorView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "TransDamageEditorView"
        Me.TabText = "Transformer Damage Editor"
        Me.Controls.SetChildIndex(Me.BaslerResizingGroupBox1, 0)
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaslerResizingGroupBox1 As BaslerGroupBox
    Friend WithEvents uiTFCounts As NumericTextBoxAndLabel
    Friend WithEvents uiPUCounts As NumericTextBoxAndLabel
End Class
