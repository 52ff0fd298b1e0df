<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _60FLView
    Inherits MainLibrary.BaseSettingsView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_60FLView))
        Me.uiTitle = New CustomControls.BaslerTitle()
        Me.ui60FLMainGroup = New CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiBlockImpedance = New CustomControls.BaslerCheckBox()
        Me.uiBlockVoltageControl = New CustomControls.BaslerCheckBox()
        Me.uiBlockPowerPF = New CustomControls.BaslerCheckBox()
        Me.uiBlockPhase = New CustomControls.BaslerCheckBox()
        Me.uiBlockV2 = New CustomControls.BaslerCheckBox()
        Me.uiBlock3V0 = New CustomControls.BaslerCheckBox()
        Me.uiIgnoreBreakerStatus = New CustomControls.BaslerCheckBox()
        Me.ui60FLMainGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'ui60FLMainGroup
        '
        Me.ui60FLMainGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.ui60FLMainGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.ui60FLMainGroup, "ui60FLMainGroup")
        Me.ui60FLMainGroup.Name = "ui60FLMainGroup"
        Me.ui60FLMainGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiBlockImpedance, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBlockVoltageControl, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBlockPowerPF, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBlockPhase, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBlockV2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBlock3V0, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiIgnoreBreakerStatus, 0, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiBlockImpedance
        '
        resources.ApplyResources(Me.uiBlockImpedance, "uiBlockImpedance")
        Me.uiBlockImpedance.Name = "uiBlockImpedance"
        Me.uiBlockImpedance.OldState = False
        Me.uiBlockImpedance.UseVisualStyleBackColor = True
        '
        'uiBlockVoltageControl
        '
        resources.ApplyResources(Me.uiBlockVoltageControl, "uiBlockVoltageControl")
        Me.uiBlockVoltageControl.Name = "uiBlockVoltageControl"
        Me.uiBlockVoltageControl.OldState = False
        Me.uiBlockVoltageControl.UseVisualStyleBackColor = True
        '
        'uiBlockPowerPF
        '
        resources.ApplyResources(Me.uiBlockPowerPF, "uiBlockPowerPF")
        Me.uiBlockPowerPF.Name = "uiBlockPowerPF"
        Me.uiBlockPowerPF.OldState = False
        Me.uiBlockPowerPF.UseVisualStyleBackColor = True
        '
        'uiBlockPhase
        '
        resources.ApplyResources(Me.uiBlockPhase, "uiBlockPhase")
        Me.uiBlockPhase.Name = "uiBlockPhase"
        Me.uiBlockPhase.OldState = False
        Me.uiBlockPhase.UseVisualStyleBackColor = True
        '
        'uiBlockV2
        '
        resources.ApplyResources(Me.uiBlockV2, "uiBlockV2")
        Me.uiBlockV2.Name = "uiBlockV2"
        Me.uiBlockV2.OldState = False
        Me.uiBlockV2.UseVisualStyleBackColor = True
        '
        'uiBlock3V0
        '
        resources.ApplyResources(Me.uiBlock3V0, "uiBlock3V0")
        Me.uiBlock3V0.Name = "uiBlock3V0"
        Me.uiBlock3V0.OldState = False
        Me.uiBlock3V0.UseVisualStyleBackColor = True
        '
        'uiIgnoreBreakerStatus
        '
        resources.ApplyResources(Me.uiIgnoreBreakerStatus, "uiIgnoreBreakerStatus")
        Me.uiIgnoreBreakerStatus.Name = "uiIgnoreBreakerStatus"
        Me.uiIgnoreBreakerStatus.OldState = False
        Me.uiIgnoreBreakerStatus.UseVisualStyleBackColor = True
        '
        '_60FLView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ui60FLMainGroup)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "_60FLView"
        Me.TabText = "<_60FLView>"
        Me.ui60FLMainGroup.ResumeLayout(False)
        Me.ui60FLMainGroup.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTitle As CustomControls.BaslerTitle
    Friend WithEvents ui60FLMainGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiBlockVoltageControl As CustomControls.BaslerCheckBox
    Friend WithEvents uiBlockPhase As CustomControls.BaslerCheckBox
    Friend WithEvents uiBlock3V0 As CustomControls.BaslerCheckBox
    Friend WithEvents uiBlockV2 As CustomControls.BaslerCheckBox
    Friend WithEvents uiBlockImpedance As CustomControls.BaslerCheckBox
    Friend WithEvents uiBlockPowerPF As CustomControls.BaslerCheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents uiIgnoreBreakerStatus As CustomControls.BaslerCheckBox
End Class
