<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BodeSaveOptions
    Inherits BaseRTMView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BodeSaveOptions))
        Me.uiSaveMagnitudeImage = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiSavePhaseImage = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiSaveData = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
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
        'uiSaveMagnitudeImage
        '
        resources.ApplyResources(Me.uiSaveMagnitudeImage, "uiSaveMagnitudeImage")
        Me.uiSaveMagnitudeImage.Name = "uiSaveMagnitudeImage"
        Me.uiSaveMagnitudeImage.OldState = False
        Me.uiSaveMagnitudeImage.UseVisualStyleBackColor = True
        '
        'uiSavePhaseImage
        '
        resources.ApplyResources(Me.uiSavePhaseImage, "uiSavePhaseImage")
        Me.uiSavePhaseImage.Name = "uiSavePhaseImage"
        Me.uiSavePhaseImage.OldState = False
        Me.uiSavePhaseImage.UseVisualStyleBackColor = True
        '
        'uiSaveData
        '
        resources.ApplyResources(Me.uiSaveData, "uiSaveData")
        Me.uiSaveData.Name = "uiSaveData"
        Me.uiSaveData.OldState = False
        Me.uiSaveData.UseVisualStyleBackColor = True
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        Me.uiOK.UseVisualStyleBackColor = True
        '
        'BodeSaveOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiSaveData)
        Me.Controls.Add(Me.uiSavePhaseImage)
        Me.Controls.Add(Me.uiSaveMagnitudeImage)
        Me.Name = "BodeSaveOptions"
        Me.TabText = "Bode Plot Save Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiSaveMagnitudeImage As IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiSavePhaseImage As IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiSaveData As IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiOK As IXSATRO.CustomControls.BaslerButton
End Class
