<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DnpScalingView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DnpScalingView))
        Me.uiSourceList = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
        Me.uiSaveButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiViewText = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiSelectedScaleFactor = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiScaleFactor = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSourceListLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiSelectedItemGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiMaxValue = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiMaxLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiMinValue = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiMinLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSelectedItemGroup.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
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
        'uiSourceList
        '
        resources.ApplyResources(Me.uiSourceList, "uiSourceList")
        Me.uiSourceList.FullRowSelect = True
        Me.uiSourceList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.uiSourceList.HideSelection = False
        Me.uiSourceList.MultiSelect = False
        Me.uiSourceList.Name = "uiSourceList"
        Me.uiSourceList.UseCompatibleStateImageBehavior = False
        Me.uiSourceList.View = System.Windows.Forms.View.Details
        '
        'uiSaveButton
        '
        resources.ApplyResources(Me.uiSaveButton, "uiSaveButton")
        Me.uiSaveButton.Initialized = False
        Me.uiSaveButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiSaveButton.Name = "uiSaveButton"
        Me.uiSaveButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSaveButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSaveButton.PromptOnClick = False
        Me.uiSaveButton.ShowFailureMessage = False
        Me.uiSaveButton.UseVisualStyleBackColor = True
        '
        'uiViewText
        '
        resources.ApplyResources(Me.uiViewText, "uiViewText")
        Me.uiViewText.Name = "uiViewText"
        '
        'uiSelectedScaleFactor
        '
        resources.ApplyResources(Me.uiSelectedScaleFactor, "uiSelectedScaleFactor")
        Me.uiSelectedScaleFactor.Name = "uiSelectedScaleFactor"
        '
        'uiScaleFactor
        '
        resources.ApplyResources(Me.uiScaleFactor, "uiScaleFactor")
        Me.uiScaleFactor.DeviceData = Nothing
        Me.uiScaleFactor.DeviceFormat = Nothing
        Me.uiScaleFactor.DeviceNumIncrement = Nothing
        Me.uiScaleFactor.DeviceNumMax = Nothing
        Me.uiScaleFactor.DeviceNumMin = Nothing
        Me.uiScaleFactor.DeviceNumZeroAllowed = False
        Me.uiScaleFactor.IgnoreDeviceAndSettingsRead = False
        Me.uiScaleFactor.IsValidObject = False
        Me.uiScaleFactor.Name = "uiScaleFactor"
        Me.uiScaleFactor.TextBoxReadOnly = False
        Me.uiScaleFactor.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiScaleFactor.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiScaleFactor.Unit = Nothing
        '
        'uiSourceListLabel
        '
        resources.ApplyResources(Me.uiSourceListLabel, "uiSourceListLabel")
        Me.uiSourceListLabel.Name = "uiSourceListLabel"
        '
        'uiSelectedItemGroup
        '
        resources.ApplyResources(Me.uiSelectedItemGroup, "uiSelectedItemGroup")
        Me.uiSelectedItemGroup.ColumnNumber = 2
        Me.uiSelectedItemGroup.Controls.Add(Me.uiMaxValue)
        Me.uiSelectedItemGroup.Controls.Add(Me.uiSelectedScaleFactor)
        Me.uiSelectedItemGroup.Controls.Add(Me.uiMaxLabel)
        Me.uiSelectedItemGroup.Controls.Add(Me.uiScaleFactor)
        Me.uiSelectedItemGroup.Controls.Add(Me.uiMinValue)
        Me.uiSelectedItemGroup.Controls.Add(Me.uiMinLabel)
        Me.uiSelectedItemGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FlowLayoutPanel1.SetFlowBreak(Me.uiSelectedItemGroup, True)
        Me.uiSelectedItemGroup.Name = "uiSelectedItemGroup"
        Me.uiSelectedItemGroup.TabStop = False
        '
        'uiMaxValue
        '
        resources.ApplyResources(Me.uiMaxValue, "uiMaxValue")
        Me.uiMaxValue.Name = "uiMaxValue"
        '
        'uiMaxLabel
        '
        resources.ApplyResources(Me.uiMaxLabel, "uiMaxLabel")
        Me.uiMaxLabel.Name = "uiMaxLabel"
        '
        'uiMinValue
        '
        resources.ApplyResources(Me.uiMinValue, "uiMinValue")
        Me.uiMinValue.Name = "uiMinValue"
        '
        'uiMinLabel
        '
        resources.ApplyResources(Me.uiMinLabel, "uiMinLabel")
        Me.uiMinLabel.Name = "uiMinLabel"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSelectedItemGroup)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.uiSourceListLabel)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiSourceList)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'DnpScalingView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiSaveButton)
        Me.Controls.Add(Me.uiViewText)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "DnpScalingView"
        Me.TabText = "DnpScalingView"
        Me.uiSelectedItemGroup.ResumeLayout(False)
        Me.uiSelectedItemGroup.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiSourceList As CustomControls.BaslerListView
    Friend WithEvents uiSaveButton As CustomControls.BaslerButton
    Friend WithEvents uiViewText As CustomControls.BaslerTitle
    Friend WithEvents uiSourceListLabel As CustomControls.BaslerResizingLabel
    Friend WithEvents uiScaleFactor As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSelectedScaleFactor As CustomControls.BaslerResizingLabel
    Friend WithEvents uiSelectedItemGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiMinLabel As CustomControls.BaslerResizingLabel
    Friend WithEvents uiMinValue As CustomControls.BaslerResizingLabel
    Friend WithEvents uiMaxValue As CustomControls.BaslerResizingLabel
    Friend WithEvents uiMaxLabel As CustomControls.BaslerResizingLabel
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
End Class
