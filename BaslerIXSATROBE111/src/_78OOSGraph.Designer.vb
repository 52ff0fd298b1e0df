<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _78OOSGraph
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_78OOSGraph))
        Me.uiGph = New ZedGraph.ZedGraphControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLabel2 = New System.Windows.Forms.Label()
        Me.uiColor2 = New System.Windows.Forms.Panel()
        Me.uiLabel1 = New System.Windows.Forms.Label()
        Me.uiColor1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiLabel2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiColor2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLabel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiColor1, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiLabel2
        '
        resources.ApplyResources(Me.uiLabel2, "uiLabel2")
        Me.uiLabel2.Name = "uiLabel2"
        '
        'uiColor2
        '
        Me.uiColor2.BackColor = System.Drawing.Color.MediumBlue
        resources.ApplyResources(Me.uiColor2, "uiColor2")
        Me.uiColor2.Name = "uiColor2"
        '
        'uiLabel1
        '
        resources.ApplyResources(Me.uiLabel1, "uiLabel1")
        Me.uiLabel1.Name = "uiLabel1"
        '
        'uiColor1
        '
        Me.uiColor1.BackColor = System.Drawing.Color.Green
        resources.ApplyResources(Me.uiColor1, "uiColor1")
        Me.uiColor1.Name = "uiColor1"
        '
        '_78OOSGraph
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.uiGph)
        Me.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me, "$this")
        Me.Name = "_78OOSGraph"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents uiGph As ZedGraph.ZedGraphControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uiLabel2 As System.Windows.Forms.Label
    Friend WithEvents uiColor2 As System.Windows.Forms.Panel
    Friend WithEvents uiLabel1 As System.Windows.Forms.Label
    Friend WithEvents uiColor1 As System.Windows.Forms.Panel

End Class
