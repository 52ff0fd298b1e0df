Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MotorTotalStartsEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MotorTotalStartsEdit))
        Me.BaslerResizingGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTotFailEmergStarts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotFailNormStarts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotSucEmergStarts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotSucNormStarts = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.BaslerResizingGroupBox2.SuspendLayout()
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
        'BaslerResizingGroupBox2
        '
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiTotFailEmergStarts)
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiTotFailNormStarts)
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiTotSucEmergStarts)
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiTotSucNormStarts)
        Me.BaslerResizingGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox2, "BaslerResizingGroupBox2")
        Me.BaslerResizingGroupBox2.Name = "BaslerResizingGroupBox2"
        Me.BaslerResizingGroupBox2.TabStop = False
        '
        'uiTotFailEmergStarts
        '
        Me.uiTotFailEmergStarts.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotFailEmergStarts, "uiTotFailEmergStarts")
        Me.uiTotFailEmergStarts.DeviceData = Nothing
        Me.uiTotFailEmergStarts.DeviceFormat = Nothing
        Me.uiTotFailEmergStarts.DeviceNumIncrement = Nothing
        Me.uiTotFailEmergStarts.DeviceNumMax = Nothing
        Me.uiTotFailEmergStarts.DeviceNumMin = Nothing
        Me.uiTotFailEmergStarts.DeviceNumZeroAllowed = False
        Me.uiTotFailEmergStarts.IgnoreDeviceAndSettingsRead = False
        Me.uiTotFailEmergStarts.IsValidObject = False
        Me.uiTotFailEmergStarts.Name = "uiTotFailEmergStarts"
        Me.uiTotFailEmergStarts.SpecialAltDisplayUnit = Nothing
        Me.uiTotFailEmergStarts.SpecialDisplayUnit = Nothing
        Me.uiTotFailEmergStarts.TextBoxReadOnly = False
        Me.uiTotFailEmergStarts.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotFailEmergStarts.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTotFailEmergStarts.Unit = ""
        Me.uiTotFailEmergStarts.UseSpecialDisplayUnit = False
        '
        'uiTotFailNormStarts
        '
        Me.uiTotFailNormStarts.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotFailNormStarts, "uiTotFailNormStarts")
        Me.uiTotFailNormStarts.DeviceData = Nothing
        Me.uiTotFailNormStarts.DeviceFormat = Nothing
        Me.uiTotFailNormStarts.DeviceNumIncrement = Nothing
        Me.uiTotFailNormStarts.DeviceNumMax = Nothing
        Me.uiTotFailNormStarts.DeviceNumMin = Nothing
        Me.uiTotFailNormStarts.DeviceNumZeroAllowed = False
        Me.uiTotFailNormStarts.IgnoreDeviceAndSettingsRead = False
        Me.uiTotFailNormStarts.IsValidObject = False
        Me.uiTotFailNormStarts.Name = "uiTotFailNormStarts"
        Me.uiTotFailNormStarts.SpecialAltDisplayUnit = Nothing
        Me.uiTotFailNormStarts.SpecialDisplayUnit = Nothing
        Me.uiTotFailNormStarts.TextBoxReadOnly = False
        Me.uiTotFailNormStarts.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotFailNormStarts.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTotFailNormStarts.Unit = ""
        Me.uiTotFailNormStarts.UseSpecialDisplayUnit = False
        '
        'uiTotSucEmergStarts
        '
        Me.uiTotSucEmergStarts.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotSucEmergStarts, "uiTotSucEmergStarts")
        Me.uiTotSucEmergStarts.DeviceData = Nothing
        Me.uiTotSucEmergStarts.DeviceFormat = Nothing
        Me.uiTotSucEmergStarts.DeviceNumIncrement = Nothing
        Me.uiTotSucEmergStarts.DeviceNumMax = Nothing
        Me.uiTotSucEmergStarts.DeviceNumMin = Nothing
        Me.uiTotSucEmergStarts.DeviceNumZeroAllowed = False
        Me.uiTotSucEmergStarts.IgnoreDeviceAndSettingsRead = False
        Me.uiTotSucEmergStarts.IsValidObject = False
        Me.uiTotSucEmergStarts.Name = "uiTotSucEmergStarts"
        Me.uiTotSucEmergStarts.SpecialAltDisplayUnit = Nothing
        Me.uiTotSucEmergStarts.SpecialDisplayUnit = Nothing
        Me.uiTotSucEmergStarts.TextBoxReadOnly = False
        Me.uiTotSucEmergStarts.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotSucEmergStarts.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTotSucEmergStarts.Unit = ""
        Me.uiTotSucEmergStarts.UseSpecialDisplayUnit = False
        '
        'uiTotSucNormStarts
        '
        Me.uiTotSucNormStarts.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotSucNormStarts, "uiTotSucNormStarts")
        Me.uiTotSucNormStarts.DeviceData = Nothing
        Me.uiTotSucNormStarts.DeviceFormat = Nothing
        Me.uiTotSucNormStarts.DeviceNumIncrement = Nothing
        Me.uiTotSucNormStarts.DeviceNumMax = Nothing
        Me.uiTotSucNormStarts.DeviceNumMin = Nothing
        Me.uiTotSucNormStarts.DeviceNumZeroAllowed = False
        Me.uiTotSucNormStarts.IgnoreDeviceAndSettingsRead = False
        Me.uiTotSucNormStarts.IsValidObject = False
        Me.uiTotSucNormStarts.Name = "uiTotSucNormStarts"
        Me.uiTotSucNormStarts.SpecialAltDisplayUnit = Nothing
        Me.uiTotSucNormStarts.SpecialDisplayUnit = Nothing
        Me.uiTotSucNormStarts.TextBoxReadOnly = False
        Me.uiTotSucNormStarts.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotSucNormStarts.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTotSucNormStarts.Unit = ""
        Me.uiTotSucNormStarts.UseSpecialDisplayUnit = False
        '
        'MotorTotalStartsEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BaslerResizingGroupBox2)
        Me.Name = "MotorTotalStartsEdit"
        Me.Controls.SetChildIndex(Me.BaslerResizingGroupBox2, 0)
        Me.BaslerResizingGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaslerResizingGroupBox2 As BaslerGroupBox
    Friend WithEvents uiTotFailEmergStarts As NumericTextBoxAndLabel
    Friend WithEvents uiTotFailNormStarts As NumericTextBoxAndLabel
    Friend WithEvents uiTotSucEmergStarts As NumericTextBoxAndLabel
    Friend WithEvents uiTotSucNormStarts As NumericTextBoxAndLabel
End Class
