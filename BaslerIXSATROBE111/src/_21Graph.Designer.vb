<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _21Graph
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_21Graph))
        Me.uiGph = New ZedGraph.ZedGraphControl()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.uiUTripArea = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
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
        Me.uiGph.ScrollGrace = 0.0R
        Me.uiGph.ScrollMaxX = 0.0R
        Me.uiGph.ScrollMaxY = 0.0R
        Me.uiGph.ScrollMaxY2 = 0.0R
        Me.uiGph.ScrollMinX = 0.0R
        Me.uiGph.ScrollMinY = 0.0R
        Me.uiGph.ScrollMinY2 = 0.0R
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiUTripArea, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.MediumBlue
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'uiUTripArea
        '
        resources.ApplyResources(Me.uiUTripArea, "uiUTripArea")
        Me.uiUTripArea.Name = "uiUTripArea"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Green
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        '_21Graph
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.uiGph)
        resources.ApplyResources(Me, "$this")
        Me.Name = "_21Graph"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents uiGph As ZedGraph.ZedGraphControl
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents uiUTripArea As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel

End Class
