<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _49TCGraph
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_49TCGraph))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiGph = New ZedGraph.ZedGraphControl()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiCurveTypeGrp = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiCurveTypeHot = New System.Windows.Forms.RadioButton()
        Me.uiCurveTypeCold = New System.Windows.Forms.RadioButton()
        Me.uiCurveTypeBoth = New System.Windows.Forms.RadioButton()
        Me.uiUserCurveLegend = New System.Windows.Forms.TableLayoutPanel()
        Me.label8 = New System.Windows.Forms.Label()
        Me.label6 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.uiCurveTypeGrp.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.uiUserCurveLegend.SuspendLayout()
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
        Me.FlowLayoutPanel1.Controls.Add(Me.uiCurveTypeGrp)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiUserCurveLegend)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiCurveTypeGrp
        '
        Me.uiCurveTypeGrp.Controls.Add(Me.TableLayoutPanel2)
        resources.ApplyResources(Me.uiCurveTypeGrp, "uiCurveTypeGrp")
        Me.uiCurveTypeGrp.Name = "uiCurveTypeGrp"
        Me.uiCurveTypeGrp.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.uiCurveTypeHot, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiCurveTypeCold, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiCurveTypeBoth, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'uiCurveTypeHot
        '
        resources.ApplyResources(Me.uiCurveTypeHot, "uiCurveTypeHot")
        Me.uiCurveTypeHot.Name = "uiCurveTypeHot"
        Me.uiCurveTypeHot.UseVisualStyleBackColor = True
        '
        'uiCurveTypeCold
        '
        resources.ApplyResources(Me.uiCurveTypeCold, "uiCurveTypeCold")
        Me.uiCurveTypeCold.Name = "uiCurveTypeCold"
        Me.uiCurveTypeCold.UseVisualStyleBackColor = True
        '
        'uiCurveTypeBoth
        '
        resources.ApplyResources(Me.uiCurveTypeBoth, "uiCurveTypeBoth")
        Me.uiCurveTypeBoth.Checked = True
        Me.uiCurveTypeBoth.Name = "uiCurveTypeBoth"
        Me.uiCurveTypeBoth.TabStop = True
        Me.uiCurveTypeBoth.UseVisualStyleBackColor = True
        '
        'uiUserCurveLegend
        '
        resources.ApplyResources(Me.uiUserCurveLegend, "uiUserCurveLegend")
        Me.uiUserCurveLegend.Controls.Add(Me.label8, 3, 1)
        Me.uiUserCurveLegend.Controls.Add(Me.label6, 3, 0)
        Me.uiUserCurveLegend.Controls.Add(Me.label3, 1, 0)
        Me.uiUserCurveLegend.Controls.Add(Me.Panel5, 2, 1)
        Me.uiUserCurveLegend.Controls.Add(Me.Panel4, 2, 0)
        Me.uiUserCurveLegend.Controls.Add(Me.Label1, 1, 1)
        Me.uiUserCurveLegend.Controls.Add(Me.Panel7, 0, 1)
        Me.uiUserCurveLegend.Controls.Add(Me.Panel3, 0, 0)
        Me.uiUserCurveLegend.Name = "uiUserCurveLegend"
        '
        'label8
        '
        resources.ApplyResources(Me.label8, "label8")
        Me.label8.Name = "label8"
        '
        'label6
        '
        resources.ApplyResources(Me.label6, "label6")
        Me.label6.Name = "label6"
        '
        'label3
        '
        resources.ApplyResources(Me.label3, "label3")
        Me.label3.Name = "label3"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkOrange
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Green
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        '_49TCGraph
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.uiGph)
        Me.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me, "$this")
        Me.Name = "_49TCGraph"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.uiCurveTypeGrp.ResumeLayout(False)
        Me.uiCurveTypeGrp.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.uiUserCurveLegend.ResumeLayout(False)
        Me.uiUserCurveLegend.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents uiGph As ZedGraph.ZedGraphControl
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiCurveTypeGrp As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiCurveTypeHot As System.Windows.Forms.RadioButton
    Friend WithEvents uiCurveTypeCold As System.Windows.Forms.RadioButton
    Friend WithEvents uiCurveTypeBoth As System.Windows.Forms.RadioButton
    Friend WithEvents uiUserCurveLegend As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents label8 As System.Windows.Forms.Label
    Friend WithEvents label6 As System.Windows.Forms.Label
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel

End Class
