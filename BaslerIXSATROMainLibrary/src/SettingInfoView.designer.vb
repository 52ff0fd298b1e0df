<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingInfoView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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

    Friend WithEvents uiLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiInc As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiDesc As System.Windows.Forms.TextBox
    Friend WithEvents uiMax As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiMin As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiRangeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiIncLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiMaxLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiMinLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiListData As System.Windows.Forms.TextBox
    Friend WithEvents uiOptionsGroup As System.Windows.Forms.GroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingInfoView))
        Me.uiLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiInc = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiIncLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiMax = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiMaxLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiMin = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiMinLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiRangeGroup = New System.Windows.Forms.GroupBox()
        Me.uiDesc = New System.Windows.Forms.TextBox()
        Me.uiOptionsGroup = New System.Windows.Forms.GroupBox()
        Me.uiListData = New System.Windows.Forms.TextBox()
        Me.uiRangeGroup.SuspendLayout()
        Me.uiOptionsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiLabel1
        '
        resources.ApplyResources(Me.uiLabel1, "uiLabel1")
        Me.uiLabel1.Name = "uiLabel1"
        '
        'uiInc
        '
        resources.ApplyResources(Me.uiInc, "uiInc")
        Me.uiInc.Name = "uiInc"
        '
        'uiIncLabel
        '
        resources.ApplyResources(Me.uiIncLabel, "uiIncLabel")
        Me.uiIncLabel.Name = "uiIncLabel"
        '
        'uiMax
        '
        resources.ApplyResources(Me.uiMax, "uiMax")
        Me.uiMax.Name = "uiMax"
        '
        'uiMaxLabel
        '
        resources.ApplyResources(Me.uiMaxLabel, "uiMaxLabel")
        Me.uiMaxLabel.Name = "uiMaxLabel"
        '
        'uiMin
        '
        resources.ApplyResources(Me.uiMin, "uiMin")
        Me.uiMin.Name = "uiMin"
        '
        'uiMinLabel
        '
        resources.ApplyResources(Me.uiMinLabel, "uiMinLabel")
        Me.uiMinLabel.Name = "uiMinLabel"
        '
        'uiRangeGroup
        '
        resources.ApplyResources(Me.uiRangeGroup, "uiRangeGroup")
        Me.uiRangeGroup.Controls.Add(Me.uiMax)
        Me.uiRangeGroup.Controls.Add(Me.uiMaxLabel)
        Me.uiRangeGroup.Controls.Add(Me.uiMin)
        Me.uiRangeGroup.Controls.Add(Me.uiMinLabel)
        Me.uiRangeGroup.Controls.Add(Me.uiIncLabel)
        Me.uiRangeGroup.Controls.Add(Me.uiInc)
        Me.uiRangeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiRangeGroup.Name = "uiRangeGroup"
        Me.uiRangeGroup.TabStop = False
        '
        'uiDesc
        '
        resources.ApplyResources(Me.uiDesc, "uiDesc")
        Me.uiDesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uiDesc.Name = "uiDesc"
        Me.uiDesc.ReadOnly = True
        Me.uiDesc.TabStop = False
        '
        'uiOptionsGroup
        '
        resources.ApplyResources(Me.uiOptionsGroup, "uiOptionsGroup")
        Me.uiOptionsGroup.Controls.Add(Me.uiListData)
        Me.uiOptionsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiOptionsGroup.Name = "uiOptionsGroup"
        Me.uiOptionsGroup.TabStop = False
        '
        'uiListData
        '
        resources.ApplyResources(Me.uiListData, "uiListData")
        Me.uiListData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uiListData.Name = "uiListData"
        Me.uiListData.ReadOnly = True
        Me.uiListData.TabStop = False
        '
        'SettingInfoView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiDesc)
        Me.Controls.Add(Me.uiLabel1)
        Me.Controls.Add(Me.uiOptionsGroup)
        Me.Controls.Add(Me.uiRangeGroup)
        Me.DockAreas = CType((WeifenLuo.WinFormsUI.Docking.DockAreas.Float Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockBottom), WeifenLuo.WinFormsUI.Docking.DockAreas)
        Me.Name = "SettingInfoView"
        Me.TabText = "Setting Information"
        Me.uiRangeGroup.ResumeLayout(False)
        Me.uiRangeGroup.PerformLayout()
        Me.uiOptionsGroup.ResumeLayout(False)
        Me.uiOptionsGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
