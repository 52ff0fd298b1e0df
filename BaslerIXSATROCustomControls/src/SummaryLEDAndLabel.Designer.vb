<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SummaryLEDAndLabel
    Inherits UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SummaryLEDAndLabel))
        Me.uiBaslerLED = New Basler.ShapeControls.ShapeEx()
        Me.uiDescription = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'uiBaslerLED
        '
        Me.uiBaslerLED.AlphaBlend = CType(255, Byte)
        Me.uiBaslerLED.BackColor = System.Drawing.Color.Transparent
        Me.uiBaslerLED.BackgroundTexture = Nothing
        Me.uiBaslerLED.BorderOptions = New Basler.ShapeControls.BorderProperties(CType(1, Short), System.Drawing.Color.Silver, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Me.uiBaslerLED.DrawGradiant = True
        Me.uiBaslerLED.DrawTexture = True
        Me.uiBaslerLED.FillColor = System.Drawing.Color.Gray
        Me.uiBaslerLED.ForeColor = System.Drawing.Color.Black
        Me.uiBaslerLED.GradiantOptions = New Basler.ShapeControls.GradiantProperties(System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Gray, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)
        Me.uiBaslerLED.HatchOptions = New Basler.ShapeControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
        resources.ApplyResources(Me.uiBaslerLED, "uiBaslerLED")
        Me.uiBaslerLED.Name = "uiBaslerLED"
        Me.uiBaslerLED.ShadowOptions = New Basler.ShapeControls.ShadowProperties(System.Drawing.Color.DarkGray, Basler.ShapeControls.Shadowpositions.BottomRight, CType(6, Short))
        Me.uiBaslerLED.Shape = Basler.ShapeControls.Shapes.Custom
        Me.uiBaslerLED.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.uiBaslerLED.TextOptions = New Basler.ShapeControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
        '
        'uiDescription
        '
        resources.ApplyResources(Me.uiDescription, "uiDescription")
        Me.uiDescription.Name = "uiDescription"
        '
        'SummaryLEDAndLabel
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiDescription)
        Me.Controls.Add(Me.uiBaslerLED)
        Me.Name = "SummaryLEDAndLabel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiBaslerLED As Basler.ShapeControls.ShapeEx
    Friend WithEvents uiDescription As System.Windows.Forms.Label

End Class
