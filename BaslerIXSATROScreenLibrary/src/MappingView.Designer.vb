<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MappingView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MappingView))
        Me.uiClearButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiResetButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMoveDownButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMoveUpButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSaveButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSourceDetails = New System.Windows.Forms.RichTextBox()
        Me.uiSourceList = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
        Me.uiDestinationList = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
        Me.uiRemoveAllButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRemoveButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAddAllButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAddButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiViewText = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiButtonPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiButtonPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiSourceListLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiDestinationListLabel = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiButtonPanel1.SuspendLayout()
        Me.uiButtonPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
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
        'uiClearButton
        '
        Me.uiClearButton.BackColor = System.Drawing.SystemColors.Control
        Me.uiClearButton.ColumnNumber = 2
        resources.ApplyResources(Me.uiClearButton, "uiClearButton")
        Me.uiClearButton.Initialized = False
        Me.uiClearButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiClearButton.Name = "uiClearButton"
        Me.uiClearButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClearButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClearButton.PromptOnClick = False
        Me.uiClearButton.ShowFailureMessage = False
        Me.uiClearButton.UseVisualStyleBackColor = False
        '
        'uiResetButton
        '
        Me.uiResetButton.BackColor = System.Drawing.SystemColors.Control
        Me.uiResetButton.ColumnNumber = 3
        resources.ApplyResources(Me.uiResetButton, "uiResetButton")
        Me.uiResetButton.Initialized = False
        Me.uiResetButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiResetButton.Name = "uiResetButton"
        Me.uiResetButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiResetButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiResetButton.PromptOnClick = False
        Me.uiResetButton.ShowFailureMessage = False
        Me.uiResetButton.UseVisualStyleBackColor = False
        '
        'uiMoveDownButton
        '
        Me.uiMoveDownButton.BackColor = System.Drawing.SystemColors.Control
        Me.uiMoveDownButton.ColumnNumber = 2
        resources.ApplyResources(Me.uiMoveDownButton, "uiMoveDownButton")
        Me.uiMoveDownButton.Initialized = False
        Me.uiMoveDownButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiMoveDownButton.Name = "uiMoveDownButton"
        Me.uiMoveDownButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiMoveDownButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiMoveDownButton.PromptOnClick = False
        Me.uiMoveDownButton.ShowFailureMessage = False
        Me.uiMoveDownButton.UseVisualStyleBackColor = False
        '
        'uiMoveUpButton
        '
        Me.uiMoveUpButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.uiMoveUpButton, "uiMoveUpButton")
        Me.uiMoveUpButton.Initialized = False
        Me.uiMoveUpButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiMoveUpButton.Name = "uiMoveUpButton"
        Me.uiMoveUpButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiMoveUpButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiMoveUpButton.PromptOnClick = False
        Me.uiMoveUpButton.ShowFailureMessage = False
        Me.uiMoveUpButton.UseVisualStyleBackColor = False
        '
        'uiSaveButton
        '
        Me.uiSaveButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.uiSaveButton, "uiSaveButton")
        Me.uiSaveButton.Initialized = False
        Me.uiSaveButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiSaveButton.Name = "uiSaveButton"
        Me.uiSaveButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSaveButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSaveButton.PromptOnClick = False
        Me.uiSaveButton.ShowFailureMessage = False
        Me.uiSaveButton.UseVisualStyleBackColor = False
        '
        'uiSourceDetails
        '
        Me.uiSourceDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TableLayoutPanel1.SetColumnSpan(Me.uiSourceDetails, 3)
        resources.ApplyResources(Me.uiSourceDetails, "uiSourceDetails")
        Me.uiSourceDetails.Name = "uiSourceDetails"
        Me.uiSourceDetails.ReadOnly = True
        '
        'uiSourceList
        '
        resources.ApplyResources(Me.uiSourceList, "uiSourceList")
        Me.uiSourceList.FullRowSelect = True
        Me.uiSourceList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.uiSourceList.HideSelection = False
        Me.uiSourceList.Name = "uiSourceList"
        Me.uiSourceList.UseCompatibleStateImageBehavior = False
        Me.uiSourceList.View = System.Windows.Forms.View.Details
        '
        'uiDestinationList
        '
        Me.uiDestinationList.ColumnNumber = 3
        resources.ApplyResources(Me.uiDestinationList, "uiDestinationList")
        Me.uiDestinationList.FullRowSelect = True
        Me.uiDestinationList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.uiDestinationList.HideSelection = False
        Me.uiDestinationList.Name = "uiDestinationList"
        Me.uiDestinationList.UseCompatibleStateImageBehavior = False
        Me.uiDestinationList.View = System.Windows.Forms.View.Details
        '
        'uiRemoveAllButton
        '
        Me.uiRemoveAllButton.ColumnNumber = 2
        resources.ApplyResources(Me.uiRemoveAllButton, "uiRemoveAllButton")
        Me.uiRemoveAllButton.Initialized = False
        Me.uiRemoveAllButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiRemoveAllButton.Name = "uiRemoveAllButton"
        Me.uiRemoveAllButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRemoveAllButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRemoveAllButton.PromptOnClick = False
        Me.uiRemoveAllButton.ShowFailureMessage = False
        Me.uiRemoveAllButton.UseVisualStyleBackColor = True
        '
        'uiRemoveButton
        '
        Me.uiRemoveButton.ColumnNumber = 2
        resources.ApplyResources(Me.uiRemoveButton, "uiRemoveButton")
        Me.uiRemoveButton.Initialized = False
        Me.uiRemoveButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiRemoveButton.Name = "uiRemoveButton"
        Me.uiRemoveButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRemoveButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRemoveButton.PromptOnClick = False
        Me.uiRemoveButton.ShowFailureMessage = False
        Me.uiRemoveButton.UseVisualStyleBackColor = True
        '
        'uiAddAllButton
        '
        Me.uiAddAllButton.ColumnNumber = 2
        resources.ApplyResources(Me.uiAddAllButton, "uiAddAllButton")
        Me.uiAddAllButton.Initialized = False
        Me.uiAddAllButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiAddAllButton.Name = "uiAddAllButton"
        Me.uiAddAllButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAddAllButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAddAllButton.PromptOnClick = False
        Me.uiAddAllButton.ShowFailureMessage = False
        Me.uiAddAllButton.UseVisualStyleBackColor = True
        '
        'uiAddButton
        '
        Me.uiAddButton.ColumnNumber = 2
        resources.ApplyResources(Me.uiAddButton, "uiAddButton")
        Me.uiAddButton.Initialized = False
        Me.uiAddButton.MinimumSize = New System.Drawing.Size(63, 23)
        Me.uiAddButton.Name = "uiAddButton"
        Me.uiAddButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAddButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAddButton.PromptOnClick = False
        Me.uiAddButton.ShowFailureMessage = False
        Me.uiAddButton.UseVisualStyleBackColor = True
        '
        'uiViewText
        '
        resources.ApplyResources(Me.uiViewText, "uiViewText")
        Me.uiViewText.Name = "uiViewText"
        '
        'uiButtonPanel1
        '
        resources.ApplyResources(Me.uiButtonPanel1, "uiButtonPanel1")
        Me.uiButtonPanel1.Controls.Add(Me.uiClearButton)
        Me.uiButtonPanel1.Controls.Add(Me.uiSaveButton)
        Me.uiButtonPanel1.Controls.Add(Me.uiResetButton)
        Me.uiButtonPanel1.Name = "uiButtonPanel1"
        '
        'uiButtonPanel2
        '
        resources.ApplyResources(Me.uiButtonPanel2, "uiButtonPanel2")
        Me.uiButtonPanel2.Controls.Add(Me.uiMoveUpButton)
        Me.uiButtonPanel2.Controls.Add(Me.uiMoveDownButton)
        Me.uiButtonPanel2.Name = "uiButtonPanel2"
        '
        'uiSourceListLabel
        '
        resources.ApplyResources(Me.uiSourceListLabel, "uiSourceListLabel")
        Me.uiSourceListLabel.Name = "uiSourceListLabel"
        '
        'uiDestinationListLabel
        '
        resources.ApplyResources(Me.uiDestinationListLabel, "uiDestinationListLabel")
        Me.uiDestinationListLabel.ColumnNumber = 3
        Me.uiDestinationListLabel.Name = "uiDestinationListLabel"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiButtonPanel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSourceDetails, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiDestinationList, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSourceList, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiButtonPanel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSourceListLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiDestinationListLabel, 2, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiAddButton)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiAddAllButton)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiRemoveButton)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiRemoveAllButton)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'MappingView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.uiViewText)
        Me.Name = "MappingView"
        Me.TabText = "MappingView"
        Me.uiButtonPanel1.ResumeLayout(False)
        Me.uiButtonPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiClearButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiResetButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiMoveDownButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiMoveUpButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSaveButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSourceDetails As System.Windows.Forms.RichTextBox
    Friend WithEvents uiSourceList As Basler.IXSATRO.CustomControls.BaslerListView
    Friend WithEvents uiDestinationList As Basler.IXSATRO.CustomControls.BaslerListView
    Friend WithEvents uiRemoveAllButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRemoveButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAddAllButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAddButton As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiViewText As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiButtonPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiDestinationListLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents uiSourceListLabel As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiButtonPanel2 As System.Windows.Forms.FlowLayoutPanel

End Class
