<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterTargets
    Inherits MainLibrary.BaseMeterView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterTargets))
        Me.uiTargetGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiReset = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTargetsList = New Basler.IXSATRO.CustomControls.BaslerMeterListBox()
        Me.uiTargetGroupBox.SuspendLayout()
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
        'uiTargetGroupBox
        '
        Me.uiTargetGroupBox.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.StandardCollapsed
        Me.uiTargetGroupBox.Controls.Add(Me.uiReset)
        Me.uiTargetGroupBox.Controls.Add(Me.uiTargetsList)
        Me.uiTargetGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTargetGroupBox, "uiTargetGroupBox")
        Me.uiTargetGroupBox.Name = "uiTargetGroupBox"
        Me.uiTargetGroupBox.TabStop = False
        '
        'uiReset
        '
        resources.ApplyResources(Me.uiReset, "uiReset")
        Me.uiReset.HandlesSizing = False
        Me.uiReset.Initialized = False
        Me.uiReset.Name = "uiReset"
        Me.uiReset.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiReset.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiReset.PromptOnClick = False
        Me.uiReset.ShowFailureMessage = False
        '
        'uiTargetsList
        '
        Me.uiTargetsList.BackColor = System.Drawing.Color.Black
        Me.uiTargetsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uiTargetsList, "uiTargetsList")
        Me.uiTargetsList.ForeColor = System.Drawing.Color.Red
        Me.uiTargetsList.IsAutoSized = True
        Me.uiTargetsList.IsBitMapped = False
        Me.uiTargetsList.MaxItemsToShow = 20
        Me.uiTargetsList.MinItemsToShow = 5
        Me.uiTargetsList.Name = "uiTargetsList"
        Me.uiTargetsList.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.uiTargetsList.TimeUntilNextUpdate = 0
        Me.uiTargetsList.UpdateRateMs = 5000
        '
        'MeterTargets
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiTargetGroupBox)
        Me.Name = "MeterTargets"
        Me.TabText = "MeterTargets"
        Me.uiTargetGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiTargetGroupBox As CustomControls.BaslerGroupBox
    Friend WithEvents uiReset As CustomControls.BaslerButton
    Friend WithEvents uiTargetsList As CustomControls.BaslerMeterListBox
End Class
