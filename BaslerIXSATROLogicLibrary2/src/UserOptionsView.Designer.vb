<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserOptionsView
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserOptionsView))
        Me.uiCancel = New System.Windows.Forms.Button()
        Me.uiOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.uiLogicGateSymbolType = New System.Windows.Forms.ComboBox()
        Me.uiLogicGateSymbolTypeLabel = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.uiLogicLegendState = New System.Windows.Forms.CheckBox()
        Me.uiScalingFactorsGroup = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.uiCounterScaleFactor = New System.Windows.Forms.TextBox()
        Me.uiTimerScaleFactor = New System.Windows.Forms.TextBox()
        Me.uiSimulationDelayGroup = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiSimulationDelay = New System.Windows.Forms.TextBox()
        Me.uiTextColorGroup = New System.Windows.Forms.GroupBox()
        Me.uiTextColorSelect = New System.Windows.Forms.Button()
        Me.uiLogic1ColorGroup = New System.Windows.Forms.GroupBox()
        Me.uiLogic1Sample = New System.Windows.Forms.Label()
        Me.uiLogic1ColorSelect = New System.Windows.Forms.Button()
        Me.uiLogic0ColorGroup = New System.Windows.Forms.GroupBox()
        Me.uiLogic0Sample = New System.Windows.Forms.Label()
        Me.uiLogic0ColorSelect = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.uiScalingFactorsGroup.SuspendLayout()
        Me.uiSimulationDelayGroup.SuspendLayout()
        Me.uiTextColorGroup.SuspendLayout()
        Me.uiLogic1ColorGroup.SuspendLayout()
        Me.uiLogic0ColorGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        Me.uiOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.uiLogicGateSymbolType)
        Me.GroupBox1.Controls.Add(Me.uiLogicGateSymbolTypeLabel)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'uiLogicGateSymbolType
        '
        resources.ApplyResources(Me.uiLogicGateSymbolType, "uiLogicGateSymbolType")
        Me.uiLogicGateSymbolType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiLogicGateSymbolType.FormattingEnabled = True
        Me.uiLogicGateSymbolType.Name = "uiLogicGateSymbolType"
        '
        'uiLogicGateSymbolTypeLabel
        '
        resources.ApplyResources(Me.uiLogicGateSymbolTypeLabel, "uiLogicGateSymbolTypeLabel")
        Me.uiLogicGateSymbolTypeLabel.Name = "uiLogicGateSymbolTypeLabel"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.uiLogicLegendState)
        Me.GroupBox2.Controls.Add(Me.uiScalingFactorsGroup)
        Me.GroupBox2.Controls.Add(Me.uiSimulationDelayGroup)
        Me.GroupBox2.Controls.Add(Me.uiTextColorGroup)
        Me.GroupBox2.Controls.Add(Me.uiLogic1ColorGroup)
        Me.GroupBox2.Controls.Add(Me.uiLogic0ColorGroup)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'uiLogicLegendState
        '
        resources.ApplyResources(Me.uiLogicLegendState, "uiLogicLegendState")
        Me.uiLogicLegendState.Name = "uiLogicLegendState"
        Me.uiLogicLegendState.UseVisualStyleBackColor = True
        '
        'uiScalingFactorsGroup
        '
        resources.ApplyResources(Me.uiScalingFactorsGroup, "uiScalingFactorsGroup")
        Me.uiScalingFactorsGroup.Controls.Add(Me.Label3)
        Me.uiScalingFactorsGroup.Controls.Add(Me.Label2)
        Me.uiScalingFactorsGroup.Controls.Add(Me.uiCounterScaleFactor)
        Me.uiScalingFactorsGroup.Controls.Add(Me.uiTimerScaleFactor)
        Me.uiScalingFactorsGroup.Name = "uiScalingFactorsGroup"
        Me.uiScalingFactorsGroup.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'uiCounterScaleFactor
        '
        resources.ApplyResources(Me.uiCounterScaleFactor, "uiCounterScaleFactor")
        Me.uiCounterScaleFactor.Name = "uiCounterScaleFactor"
        '
        'uiTimerScaleFactor
        '
        resources.ApplyResources(Me.uiTimerScaleFactor, "uiTimerScaleFactor")
        Me.uiTimerScaleFactor.Name = "uiTimerScaleFactor"
        '
        'uiSimulationDelayGroup
        '
        resources.ApplyResources(Me.uiSimulationDelayGroup, "uiSimulationDelayGroup")
        Me.uiSimulationDelayGroup.Controls.Add(Me.Label1)
        Me.uiSimulationDelayGroup.Controls.Add(Me.uiSimulationDelay)
        Me.uiSimulationDelayGroup.Name = "uiSimulationDelayGroup"
        Me.uiSimulationDelayGroup.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiSimulationDelay
        '
        resources.ApplyResources(Me.uiSimulationDelay, "uiSimulationDelay")
        Me.uiSimulationDelay.Name = "uiSimulationDelay"
        '
        'uiTextColorGroup
        '
        resources.ApplyResources(Me.uiTextColorGroup, "uiTextColorGroup")
        Me.uiTextColorGroup.Controls.Add(Me.uiTextColorSelect)
        Me.uiTextColorGroup.Name = "uiTextColorGroup"
        Me.uiTextColorGroup.TabStop = False
        '
        'uiTextColorSelect
        '
        resources.ApplyResources(Me.uiTextColorSelect, "uiTextColorSelect")
        Me.uiTextColorSelect.Name = "uiTextColorSelect"
        Me.uiTextColorSelect.UseVisualStyleBackColor = True
        '
        'uiLogic1ColorGroup
        '
        resources.ApplyResources(Me.uiLogic1ColorGroup, "uiLogic1ColorGroup")
        Me.uiLogic1ColorGroup.Controls.Add(Me.uiLogic1Sample)
        Me.uiLogic1ColorGroup.Controls.Add(Me.uiLogic1ColorSelect)
        Me.uiLogic1ColorGroup.Name = "uiLogic1ColorGroup"
        Me.uiLogic1ColorGroup.TabStop = False
        '
        'uiLogic1Sample
        '
        resources.ApplyResources(Me.uiLogic1Sample, "uiLogic1Sample")
        Me.uiLogic1Sample.Name = "uiLogic1Sample"
        '
        'uiLogic1ColorSelect
        '
        resources.ApplyResources(Me.uiLogic1ColorSelect, "uiLogic1ColorSelect")
        Me.uiLogic1ColorSelect.Name = "uiLogic1ColorSelect"
        Me.uiLogic1ColorSelect.UseVisualStyleBackColor = True
        '
        'uiLogic0ColorGroup
        '
        resources.ApplyResources(Me.uiLogic0ColorGroup, "uiLogic0ColorGroup")
        Me.uiLogic0ColorGroup.Controls.Add(Me.uiLogic0Sample)
        Me.uiLogic0ColorGroup.Controls.Add(Me.uiLogic0ColorSelect)
        Me.uiLogic0ColorGroup.Name = "uiLogic0ColorGroup"
        Me.uiLogic0ColorGroup.TabStop = False
        '
        'uiLogic0Sample
        '
        resources.ApplyResources(Me.uiLogic0Sample, "uiLogic0Sample")
        Me.uiLogic0Sample.Name = "uiLogic0Sample"
        '
        'uiLogic0ColorSelect
        '
        resources.ApplyResources(Me.uiLogic0ColorSelect, "uiLogic0ColorSelect")
        Me.uiLogic0ColorSelect.Name = "uiLogic0ColorSelect"
        Me.uiLogic0ColorSelect.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCancel, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'UserOptionsView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancel
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserOptionsView"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.uiScalingFactorsGroup.ResumeLayout(False)
        Me.uiScalingFactorsGroup.PerformLayout()
        Me.uiSimulationDelayGroup.ResumeLayout(False)
        Me.uiSimulationDelayGroup.PerformLayout()
        Me.uiTextColorGroup.ResumeLayout(False)
        Me.uiLogic1ColorGroup.ResumeLayout(False)
        Me.uiLogic1ColorGroup.PerformLayout()
        Me.uiLogic0ColorGroup.ResumeLayout(False)
        Me.uiLogic0ColorGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiCancel As System.Windows.Forms.Button
    Friend WithEvents uiOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents uiLogicGateSymbolType As System.Windows.Forms.ComboBox
    Friend WithEvents uiLogicGateSymbolTypeLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents uiLogic1ColorGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiLogic1Sample As System.Windows.Forms.Label
    Friend WithEvents uiLogic1ColorSelect As System.Windows.Forms.Button
    Friend WithEvents uiLogic0ColorGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiLogic0ColorSelect As System.Windows.Forms.Button
    Friend WithEvents uiScalingFactorsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents uiCounterScaleFactor As System.Windows.Forms.TextBox
    Friend WithEvents uiTimerScaleFactor As System.Windows.Forms.TextBox
    Friend WithEvents uiSimulationDelayGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiSimulationDelay As System.Windows.Forms.TextBox
    Friend WithEvents uiTextColorGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiTextColorSelect As System.Windows.Forms.Button
    Friend WithEvents uiLogic0Sample As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiLogicLegendState As System.Windows.Forms.CheckBox
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
