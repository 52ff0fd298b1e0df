<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _49TCCopyCurveToView
    Inherits Basler.IXSATRO.MainLibrary.BaseForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_49TCCopyCurveToView))
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.BaslerGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiCurve1 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiCurve2 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiCurve3 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerGroupBox1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiCancel
        '
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Initialized = False
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        '
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.Controls.Add(Me.FlowLayoutPanel1)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox1, "BaslerGroupBox1")
        Me.BaslerGroupBox1.GrowOnly = True
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.TabStop = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.uiCurve1)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiCurve2)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiCurve3)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiCurve1
        '
        resources.ApplyResources(Me.uiCurve1, "uiCurve1")
        Me.uiCurve1.Description = ""
        Me.uiCurve1.Name = "uiCurve1"
        Me.uiCurve1.TabStop = True
        '
        'uiCurve2
        '
        resources.ApplyResources(Me.uiCurve2, "uiCurve2")
        Me.uiCurve2.Description = ""
        Me.uiCurve2.Name = "uiCurve2"
        Me.uiCurve2.TabStop = True
        '
        'uiCurve3
        '
        resources.ApplyResources(Me.uiCurve3, "uiCurve3")
        Me.uiCurve3.Description = ""
        Me.uiCurve3.Name = "uiCurve3"
        Me.uiCurve3.TabStop = True
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        '_49TCCopyCurveToView
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCancel)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.BaslerGroupBox1)
        Me.Controls.Add(Me.uiTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "_49TCCopyCurveToView"
        Me.ShowInTaskbar = False
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCurve3 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiCurve2 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiCurve1 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
