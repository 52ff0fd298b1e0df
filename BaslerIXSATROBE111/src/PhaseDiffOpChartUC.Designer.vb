<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PhaseDiffOpChartUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PhaseDiffOpChartUC))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiGph = New ZedGraph.ZedGraphControl()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiUTripLegend = New System.Windows.Forms.Panel()
        Me.uiUTripLabel = New System.Windows.Forms.Label()
        Me.uiTripLegend = New System.Windows.Forms.Panel()
        Me.uiTripLabel = New System.Windows.Forms.Label()
        Me.uiAlarmLegend = New System.Windows.Forms.Panel()
        Me.uiAlarmLabel = New System.Windows.Forms.Label()
        Me.uiHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiShowUnrestrainedGraph = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'uiGph
        '
        resources.ApplyResources(Me.uiGph, "uiGph")
        Me.uiGph.BackColor = System.Drawing.SystemColors.Control
        Me.uiGph.EditModifierKeys = System.Windows.Forms.Keys.None
        Me.uiGph.IsEnableHPan = False
        Me.uiGph.IsEnableHZoom = False
        Me.uiGph.IsEnableVPan = False
        Me.uiGph.IsEnableVZoom = False
        Me.uiGph.Name = "uiGph"
        Me.uiGph.ScrollGrace = 0R
        Me.uiGph.ScrollMaxX = 0R
        Me.uiGph.ScrollMaxY = 0R
        Me.uiGph.ScrollMaxY2 = 0R
        Me.uiGph.ScrollMinX = 0R
        Me.uiGph.ScrollMinY = 0R
        Me.uiGph.ScrollMinY2 = 0R
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiUTripLegend)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiUTripLabel)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTripLegend)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTripLabel)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiAlarmLegend)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiAlarmLabel)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiUTripLegend
        '
        Me.uiUTripLegend.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.uiUTripLegend, "uiUTripLegend")
        Me.uiUTripLegend.Name = "uiUTripLegend"
        '
        'uiUTripLabel
        '
        resources.ApplyResources(Me.uiUTripLabel, "uiUTripLabel")
        Me.uiUTripLabel.Name = "uiUTripLabel"
        '
        'uiTripLegend
        '
        Me.uiTripLegend.BackColor = System.Drawing.Color.DodgerBlue
        resources.ApplyResources(Me.uiTripLegend, "uiTripLegend")
        Me.uiTripLegend.Name = "uiTripLegend"
        '
        'uiTripLabel
        '
        resources.ApplyResources(Me.uiTripLabel, "uiTripLabel")
        Me.uiTripLabel.Name = "uiTripLabel"
        '
        'uiAlarmLegend
        '
        Me.uiAlarmLegend.BackColor = System.Drawing.Color.DarkOrange
        resources.ApplyResources(Me.uiAlarmLegend, "uiAlarmLegend")
        Me.uiAlarmLegend.Name = "uiAlarmLegend"
        '
        'uiAlarmLabel
        '
        resources.ApplyResources(Me.uiAlarmLabel, "uiAlarmLabel")
        Me.uiAlarmLabel.Name = "uiAlarmLabel"
        '
        'uiHelp
        '
        resources.ApplyResources(Me.uiHelp, "uiHelp")
        Me.uiHelp.Name = "uiHelp"
        Me.uiHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiShowUnrestrainedGraph, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiShowUnrestrainedGraph
        '
        resources.ApplyResources(Me.uiShowUnrestrainedGraph, "uiShowUnrestrainedGraph")
        Me.uiShowUnrestrainedGraph.Name = "uiShowUnrestrainedGraph"
        Me.uiShowUnrestrainedGraph.UseVisualStyleBackColor = True
        '
        'PhaseDiffOpChartUC
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiHelp)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.uiGph)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "PhaseDiffOpChartUC"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents uiGph As ZedGraph.ZedGraphControl
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiUTripLegend As System.Windows.Forms.Panel
    Friend WithEvents uiUTripLabel As System.Windows.Forms.Label
    Friend WithEvents uiTripLegend As System.Windows.Forms.Panel
    Friend WithEvents uiTripLabel As System.Windows.Forms.Label
    Friend WithEvents uiAlarmLegend As System.Windows.Forms.Panel
    Friend WithEvents uiAlarmLabel As System.Windows.Forms.Label
    Friend WithEvents uiHelp As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiShowUnrestrainedGraph As System.Windows.Forms.CheckBox
End Class
