<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterClock
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterClock))
        Me.uiRTClockGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiEdit = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDate = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiTime = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiRTClockGroup.SuspendLayout()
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
        'uiRTClockGroup
        '
        Me.uiRTClockGroup.Controls.Add(Me.uiEdit)
        Me.uiRTClockGroup.Controls.Add(Me.uiDate)
        Me.uiRTClockGroup.Controls.Add(Me.uiTime)
        Me.uiRTClockGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiRTClockGroup, "uiRTClockGroup")
        Me.uiRTClockGroup.Name = "uiRTClockGroup"
        Me.uiRTClockGroup.TabStop = False
        '
        'uiEdit
        '
        resources.ApplyResources(Me.uiEdit, "uiEdit")
        Me.uiEdit.Initialized = False
        Me.uiEdit.Name = "uiEdit"
        Me.uiEdit.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiEdit.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiEdit.PromptOnClick = False
        Me.uiEdit.ShowFailureMessage = False
        '
        'uiDate
        '
        resources.ApplyResources(Me.uiDate, "uiDate")
        Me.uiDate.Name = "uiDate"
        Me.uiDate.Strings = Nothing
        Me.uiDate.TabStop = False
        Me.uiDate.Units = ""
        Me.uiDate.Value = ""
        Me.uiDate.ValueLength = 200
        '
        'uiTime
        '
        resources.ApplyResources(Me.uiTime, "uiTime")
        Me.uiTime.Name = "uiTime"
        Me.uiTime.Strings = Nothing
        Me.uiTime.TabStop = False
        Me.uiTime.Units = ""
        Me.uiTime.Value = ""
        Me.uiTime.ValueLength = 200
        '
        'MeterClock
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiRTClockGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "MeterClock"
        Me.ShowInTaskbar = False
        Me.TabText = "Real-Time Clock Setup"
        Me.uiRTClockGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiRTClockGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTime As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiDate As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEdit As Basler.IXSATRO.CustomControls.BaslerButton
End Class
