<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MotorRunningTimeEdit
    Inherits Basler.IXSATRO.ScreenLibrary.BaseEditForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MotorRunningTimeEdit))
        Me.BaslerResizingGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMinutes = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiHours = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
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
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiMinutes)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiHours)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox1, "BaslerResizingGroupBox1")
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.TabStop = False
        '
        'uiMinutes
        '
        resources.ApplyResources(Me.uiMinutes, "uiMinutes")
        Me.uiMinutes.DeviceData = Nothing
        Me.uiMinutes.DeviceFormat = Nothing
        Me.uiMinutes.DeviceNumIncrement = Nothing
        Me.uiMinutes.DeviceNumMax = Nothing
        Me.uiMinutes.DeviceNumMin = Nothing
        Me.uiMinutes.DeviceNumZeroAllowed = False
        Me.uiMinutes.IgnoreDeviceAndSettingsRead = False
        Me.uiMinutes.IsValidObject = False
        Me.uiMinutes.Name = "uiMinutes"
        Me.uiMinutes.SpecialAltDisplayUnit = Nothing
        Me.uiMinutes.SpecialDisplayUnit = Nothing
        Me.uiMinutes.TextBoxReadOnly = False
        Me.uiMinutes.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiMinutes.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiMinutes.Unit = ""
        Me.uiMinutes.UseSpecialDisplayUnit = False
        '
        'uiHours
        '
        resources.ApplyResources(Me.uiHours, "uiHours")
        Me.uiHours.DeviceData = Nothing
        Me.uiHours.DeviceFormat = Nothing
        Me.uiHours.DeviceNumIncrement = Nothing
        Me.uiHours.DeviceNumMax = Nothing
        Me.uiHours.DeviceNumMin = Nothing
        Me.uiHours.DeviceNumZeroAllowed = False
        Me.uiHours.IgnoreDeviceAndSettingsRead = False
        Me.uiHours.IsValidObject = False
        Me.uiHours.Name = "uiHours"
        Me.uiHours.SpecialAltDisplayUnit = Nothing
        Me.uiHours.SpecialDisplayUnit = Nothing
        Me.uiHours.TextBoxReadOnly = False
        Me.uiHours.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiHours.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiHours.Unit = ""
        Me.uiHours.UseSpecialDisplayUnit = False
        '
        'MotorRunningTimeEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.Name = "MotorRunningTimeEdit"
        Me.Controls.SetChildIndex(Me.BaslerResizingGroupBox1, 0)
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaslerResizingGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMinutes As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiHours As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
End Class
