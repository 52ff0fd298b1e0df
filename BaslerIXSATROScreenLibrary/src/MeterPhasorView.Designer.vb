<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterPhasorView
    Inherits MainLibrary.BaseMeterView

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
    Friend WithEvents uiBaslerCheckedListBox As CustomControls.BaslerCheckedListBox
    Friend WithEvents BaslerLabel1 As CustomControls.BaslerLabel
    Friend WithEvents uiGrid As CustomControls.BaslerZedGraphControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterPhasorView))
        Me.uiGrid = New Basler.IXSATRO.CustomControls.BaslerZedGraphControl()
        Me.uiBaslerCheckedListBox = New Basler.IXSATRO.CustomControls.BaslerCheckedListBox()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiZoomBarControl = New DevExpress.XtraEditors.ZoomTrackBarControl()
        CType(Me.uiZoomBarControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiZoomBarControl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'uiGrid
        '
        Me.uiGrid.IsEnableHPan = False
        Me.uiGrid.IsEnableHZoom = False
        Me.uiGrid.IsEnableVPan = False
        Me.uiGrid.IsEnableVZoom = False
        Me.uiGrid.IsShowContextMenu = False
        resources.ApplyResources(Me.uiGrid, "uiGrid")
        Me.uiGrid.Name = "uiGrid"
        Me.uiGrid.ScrollGrace = 0.0R
        Me.uiGrid.ScrollMaxX = 0.0R
        Me.uiGrid.ScrollMaxY = 0.0R
        Me.uiGrid.ScrollMaxY2 = 0.0R
        Me.uiGrid.ScrollMinX = 0.0R
        Me.uiGrid.ScrollMinY = 0.0R
        Me.uiGrid.ScrollMinY2 = 0.0R
        '
        'uiBaslerCheckedListBox
        '
        Me.uiBaslerCheckedListBox.AllowDrop = True
        Me.uiBaslerCheckedListBox.CheckOnClick = True
        resources.ApplyResources(Me.uiBaslerCheckedListBox, "uiBaslerCheckedListBox")
        Me.uiBaslerCheckedListBox.FormattingEnabled = True
        Me.uiBaslerCheckedListBox.Name = "uiBaslerCheckedListBox"
        Me.uiBaslerCheckedListBox.ThreeDCheckBoxes = True
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'uiZoomBarControl
        '
        resources.ApplyResources(Me.uiZoomBarControl, "uiZoomBarControl")
        Me.uiZoomBarControl.Name = "uiZoomBarControl"
        Me.uiZoomBarControl.Properties.Maximum = 200
        Me.uiZoomBarControl.Properties.Middle = 5
        Me.uiZoomBarControl.Properties.Orientation = CType(resources.GetObject("uiZoomBarControl.Properties.Orientation"), System.Windows.Forms.Orientation)
        Me.uiZoomBarControl.Properties.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
        Me.uiZoomBarControl.Value = 100
        '
        'MeterPhasorView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiZoomBarControl)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.uiBaslerCheckedListBox)
        Me.Controls.Add(Me.uiGrid)
        Me.DisableAutoFont = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "MeterPhasorView"
        Me.ShowInTaskbar = False
        Me.TabText = "Phasor Diagram"
        CType(Me.uiZoomBarControl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiZoomBarControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiZoomBarControl As DevExpress.XtraEditors.ZoomTrackBarControl
End Class
