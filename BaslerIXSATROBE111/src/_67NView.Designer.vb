Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _67NView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiCTSelectionGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSource = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiMode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiPolarizationGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui67N_Q = New Basler.IXSATRO.CustomControls.BinaryCheckBox()
        Me.ui67N_V = New Basler.IXSATRO.CustomControls.BinaryCheckBox()
        Me.ui67N_IG = New Basler.IXSATRO.CustomControls.BinaryCheckBox()
        Me.ui67N_ZeroSequenceModes = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.ui67N_V0IN = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.ui67N_V0IG = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.ui67N_VXIN = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.ui67N_VXIG = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.ui51LESettingGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMinFwdLoadZ = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPosFwdAngle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNegFwdAngle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMinRevLoadZ = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPosRevAngle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNegRevAngle = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.ui51LEGraph = New Basler.IXSATRO.CustomControls.BaslerZedGraphControl()
        Me.uiLegendGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiLegendColor = New System.Windows.Forms.Panel()
        Me.uiLegendText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'uiTitle
        '
        Me.uiTitle.AutoSize = True
        Me.uiTitle.Location = New System.Drawing.Point(12, 8)
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Text = "67N Directional Ground"
        '
        'uiSource
        '
        Me.uiSource.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.uiSource.Location = New System.Drawing.Point(10, 22)
        Me.uiSource.Size = New System.Drawing.Size(300, 24)
        Me.uiSource.Name = "uiSource"
        Me.uiSource.Text = "CT Source"
        '
        'uiMode
        '
        Me.uiMode.ComboBoxSize = New System.Drawing.Size(120, 21)
        Me.uiMode.Location = New System.Drawing.Point(10, 50)
        Me.uiMode.Size = New System.Drawing.Size(300, 24)
        Me.uiMode.Name = "uiMode"
        Me.uiMode.Text = "Mode"
        '
        'uiCTSelectionGroup
        '
        Me.uiCTSelectionGroup.Controls.Add(Me.uiSource)
        Me.uiCTSelectionGroup.Controls.Add(Me.uiMode)
        Me.uiCTSelectionGroup.Location = New System.Drawing.Point(12, 40)
        Me.uiCTSelectionGroup.Size = New System.Drawing.Size(320, 84)
        Me.uiCTSelectionGroup.Name = "uiCTSelectionGroup"
        Me.uiCTSelectionGroup.TabStop = False
        Me.uiCTSelectionGroup.Text = "CT Selection"
        '
        'ui67N_Q
        '
        Me.ui67N_Q.AutoSize = True
        Me.ui67N_Q.Location = New System.Drawing.Point(10, 22)
        Me.ui67N_Q.Size = New System.Drawing.Size(290, 18)
        Me.ui67N_Q.Name = "ui67N_Q"
        Me.ui67N_Q.Text = "Negative Sequence Polarization (Q)"
        Me.ui67N_Q.UseVisualStyleBackColor = True
        '
        'ui67N_V
        '
        Me.ui67N_V.AutoSize = True
        Me.ui67N_V.Location = New System.Drawing.Point(10, 46)
        Me.ui67N_V.Size = New System.Drawing.Size(290, 18)
        Me.ui67N_V.Name = "ui67N_V"
        Me.ui67N_V.Text = "Zero Sequence Polarization (V)"
        Me.ui67N_V.UseVisualStyleBackColor = True
        '
        'ui67N_IG
        '
        Me.ui67N_IG.AutoSize = True
        Me.ui67N_IG.Location = New System.Drawing.Point(10, 70)
        Me.ui67N_IG.Size = New System.Drawing.Size(290, 18)
        Me.ui67N_IG.Name = "ui67N_IG"
        Me.ui67N_IG.Text = "Zero Sequence Current Polarization (IG)"
        Me.ui67N_IG.UseVisualStyleBackColor = True
        '
        'ui67N_V0IN
        '
        Me.ui67N_V0IN.AutoSize = True
        Me.ui67N_V0IN.Location = New System.Drawing.Point(16, 20)
        Me.ui67N_V0IN.Size = New System.Drawing.Size(80, 18)
        Me.ui67N_V0IN.Name = "ui67N_V0IN"
        Me.ui67N_V0IN.Text = "V0IN"
        Me.ui67N_V0IN.UseVisualStyleBackColor = True
        '
        'ui67N_V0IG
        '
        Me.ui67N_V0IG.AutoSize = True
        Me.ui67N_V0IG.Location = New System.Drawing.Point(16, 44)
        Me.ui67N_V0IG.Size = New System.Drawing.Size(80, 18)
        Me.ui67N_V0IG.Name = "ui67N_V0IG"
        Me.ui67N_V0IG.Text = "V0IG"
        Me.ui67N_V0IG.UseVisualStyleBackColor = True
        '
        'ui67N_VXIN
        '
        Me.ui67N_VXIN.AutoSize = True
        Me.ui67N_VXIN.Location = New System.Drawing.Point(16, 68)
        Me.ui67N_VXIN.Size = New System.Drawing.Size(80, 18)
        Me.ui67N_VXIN.Name = "ui67N_VXIN"
        Me.ui67N_VXIN.Text = "VXIN"
        Me.ui67N_VXIN.UseVisualStyleBackColor = True
        '
        'ui67N_VXIG
        '
        Me.ui67N_VXIG.AutoSize = True
        Me.ui67N_VXIG.Location = New System.Drawing.Point(16, 92)
        Me.ui67N_VXIG.Size = New System.Drawing.Size(80, 18)
        Me.ui67N_VXIG.Name = "ui67N_VXIG"
        Me.ui67N_VXIG.Text = "VXIG"
        Me.ui67N_VXIG.UseVisualStyleBackColor = True
        '
        'ui67N_ZeroSequenceModes
        '
        Me.ui67N_ZeroSequenceModes.Controls.Add(Me.ui67N_V0IN)
        Me.ui67N_ZeroSequenceModes.Controls.Add(Me.ui67N_V0IG)
        Me.ui67N_ZeroSequenceModes.Controls.Add(Me.ui67N_VXIN)
        Me.ui67N_ZeroSequenceModes.Controls.Add(Me.ui67N_VXIG)
        Me.ui67N_ZeroSequenceModes.Location = New System.Drawing.Point(24, 94)
        Me.ui67N_ZeroSequenceModes.Size = New System.Drawing.Size(200, 122)
        Me.ui67N_ZeroSequenceModes.Name = "ui67N_ZeroSequenceModes"
        Me.ui67N_ZeroSequenceModes.TabStop = False
        Me.ui67N_ZeroSequenceModes.Text = "Zero Sequence Modes"
        '
        'uiPolarizationGroup
        '
        Me.uiPolarizationGroup.Controls.Add(Me.ui67N_Q)
        Me.uiPolarizationGroup.Controls.Add(Me.ui67N_V)
        Me.uiPolarizationGroup.Controls.Add(Me.ui67N_IG)
        Me.uiPolarizationGroup.Controls.Add(Me.ui67N_ZeroSequenceModes)
        Me.uiPolarizationGroup.Location = New System.Drawing.Point(12, 132)
        Me.uiPolarizationGroup.Size = New System.Drawing.Size(320, 226)
        Me.uiPolarizationGroup.Name = "uiPolarizationGroup"
        Me.uiPolarizationGroup.TabStop = False
        Me.uiPolarizationGroup.Text = "Polarization Method(s)"
        '
        'uiMinFwdLoadZ
        '
        Me.uiMinFwdLoadZ.TextBoxSize = New System.Drawing.Size(80, 20)
        Me.uiMinFwdLoadZ.Location = New System.Drawing.Point(10, 22)
        Me.uiMinFwdLoadZ.Size = New System.Drawing.Size(300, 24)
        Me.uiMinFwdLoadZ.Name = "uiMinFwdLoadZ"
        Me.uiMinFwdLoadZ.Text = "Min Forward Load Z"
        '
        'uiPosFwdAngle
        '
        Me.uiPosFwdAngle.TextBoxSize = New System.Drawing.Size(80, 20)
        Me.uiPosFwdAngle.Location = New System.Drawing.Point(10, 50)
        Me.uiPosFwdAngle.Size = New System.Drawing.Size(300, 24)
        Me.uiPosFwdAngle.Name = "uiPosFwdAngle"
        Me.uiPosFwdAngle.Text = "Positive Forward Angle"
        '
        'uiNegFwdAngle
        '
        Me.uiNegFwdAngle.TextBoxSize = New System.Drawing.Size(80, 20)
        Me.uiNegFwdAngle.Location = New System.Drawing.Point(10, 78)
        Me.uiNegFwdAngle.Size = New System.Drawing.Size(300, 24)
        Me.uiNegFwdAngle.Name = "uiNegFwdAngle"
        Me.uiNegFwdAngle.Text = "Negative Forward Angle"
        '
        'uiMinRevLoadZ
        '
        Me.uiMinRevLoadZ.TextBoxSize = New System.Drawing.Size(80, 20)
        Me.uiMinRevLoadZ.Location = New System.Drawing.Point(10, 106)
        Me.uiMinRevLoadZ.Size = New System.Drawing.Size(300, 24)
        Me.uiMinRevLoadZ.Name = "uiMinRevLoadZ"
        Me.uiMinRevLoadZ.Text = "Min Reverse Load Z"
        '
        'uiPosRevAngle
        '
        Me.uiPosRevAngle.TextBoxSize = New System.Drawing.Size(80, 20)
        Me.uiPosRevAngle.Location = New System.Drawing.Point(10, 134)
        Me.uiPosRevAngle.Size = New System.Drawing.Size(300, 24)
        Me.uiPosRevAngle.Name = "uiPosRevAngle"
        Me.uiPosRevAngle.Text = "Positive Reverse Angle"
        '
        'uiNegRevAngle
        '
        Me.uiNegRevAngle.TextBoxSize = New System.Drawing.Size(80, 20)
        Me.uiNegRevAngle.Location = New System.Drawing.Point(10, 162)
        Me.uiNegRevAngle.Size = New System.Drawing.Size(300, 24)
        Me.uiNegRevAngle.Name = "uiNegRevAngle"
        Me.uiNegRevAngle.Text = "Negative Reverse Angle"
        '
        'ui51LESettingGroup
        '
        Me.ui51LESettingGroup.Controls.Add(Me.uiMinFwdLoadZ)
        Me.ui51LESettingGroup.Controls.Add(Me.uiPosFwdAngle)
        Me.ui51LESettingGroup.Controls.Add(Me.uiNegFwdAngle)
        Me.ui51LESettingGroup.Controls.Add(Me.uiMinRevLoadZ)
        Me.ui51LESettingGroup.Controls.Add(Me.uiPosRevAngle)
        Me.ui51LESettingGroup.Controls.Add(Me.uiNegRevAngle)
        Me.ui51LESettingGroup.Location = New System.Drawing.Point(344, 40)
        Me.ui51LESettingGroup.Size = New System.Drawing.Size(320, 198)
        Me.ui51LESettingGroup.Name = "ui51LESettingGroup"
        Me.ui51LESettingGroup.TabStop = False
        Me.ui51LESettingGroup.Text = "51 Load Encroachment"
        '
        'ui51LEGraph
        '
        Me.ui51LEGraph.Location = New System.Drawing.Point(344, 246)
        Me.ui51LEGraph.Size = New System.Drawing.Size(320, 280)
        Me.ui51LEGraph.Name = "ui51LEGraph"
        '
        'uiLegendColor
        '
        Me.uiLegendColor.BackColor = System.Drawing.Color.LightSteelBlue
        Me.uiLegendColor.Location = New System.Drawing.Point(10, 22)
        Me.uiLegendColor.Size = New System.Drawing.Size(20, 14)
        Me.uiLegendColor.Name = "uiLegendColor"
        '
        'uiLegendText
        '
        Me.uiLegendText.AutoSize = True
        Me.uiLegendText.Location = New System.Drawing.Point(36, 22)
        Me.uiLegendText.Name = "uiLegendText"
        Me.uiLegendText.Text = "Load region (51 blocked)"
        '
        'uiLegendGroup
        '
        Me.uiLegendGroup.Controls.Add(Me.uiLegendColor)
        Me.uiLegendGroup.Controls.Add(Me.uiLegendText)
        Me.uiLegendGroup.Location = New System.Drawing.Point(344, 534)
        Me.uiLegendGroup.Size = New System.Drawing.Size(320, 46)
        Me.uiLegendGroup.Name = "uiLegendGroup"
        Me.uiLegendGroup.TabStop = False
        Me.uiLegendGroup.Text = "Legend"
        '
        '_67NView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(680, 720)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiCTSelectionGroup)
        Me.Controls.Add(Me.uiPolarizationGroup)
        Me.Controls.Add(Me.ui51LESettingGroup)
        Me.Controls.Add(Me.ui51LEGraph)
        Me.Controls.Add(Me.uiLegendGroup)
        Me.Name = "_67NView"
        Me.TabText = "67N"
        Me.Text = "67N"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiCTSelectionGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSource As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiMode As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiPolarizationGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui67N_Q As Basler.IXSATRO.CustomControls.BinaryCheckBox
    Friend WithEvents ui67N_V As Basler.IXSATRO.CustomControls.BinaryCheckBox
    Friend WithEvents ui67N_IG As Basler.IXSATRO.CustomControls.BinaryCheckBox
    Friend WithEvents ui67N_ZeroSequenceModes As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents ui67N_V0IN As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents ui67N_V0IG As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents ui67N_VXIN As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents ui67N_VXIG As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents ui51LESettingGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMinFwdLoadZ As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPosFwdAngle As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegFwdAngle As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiMinRevLoadZ As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPosRevAngle As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegRevAngle As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents ui51LEGraph As Basler.IXSATRO.CustomControls.BaslerZedGraphControl
    Friend WithEvents uiLegendGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiLegendColor As System.Windows.Forms.Panel
    Friend WithEvents uiLegendText As System.Windows.Forms.Label

End Class
