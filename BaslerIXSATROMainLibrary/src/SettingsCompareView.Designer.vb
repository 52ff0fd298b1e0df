<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsCompareView
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsCompareView))
        Me.uiLeftSelected = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiRightSelected = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiNumSettings = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiNumSettingsDiffs = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPrint = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSettingsList = New DevExpress.XtraTreeList.TreeList()
        Me.uiLeftColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiEqualsColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiRightColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiNumSettingsMissing = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiShowAllLogic = New System.Windows.Forms.RadioButton()
        Me.uiShowLogicDiffs = New System.Windows.Forms.RadioButton()
        Me.uiShowAllSettings = New System.Windows.Forms.RadioButton()
        Me.uiShowSettingsDiffs = New System.Windows.Forms.RadioButton()
        Me.uiShowAllDnp = New System.Windows.Forms.RadioButton()
        Me.uiIncludeMissing = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiShowDnpDiffs = New System.Windows.Forms.RadioButton()
        Me.BaslerGroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.uiSettingsList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BaslerGroupBox1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiLeftSelected
        '
        resources.ApplyResources(Me.uiLeftSelected, "uiLeftSelected")
        Me.uiLeftSelected.BackColor = System.Drawing.Color.White
        Me.uiLeftSelected.Description = ""
        Me.uiLeftSelected.DeviceData = ""
        Me.uiLeftSelected.IsValidObject = False
        Me.uiLeftSelected.Name = "uiLeftSelected"
        Me.uiLeftSelected.ReadOnly = True
        '
        'uiRightSelected
        '
        resources.ApplyResources(Me.uiRightSelected, "uiRightSelected")
        Me.uiRightSelected.BackColor = System.Drawing.Color.White
        Me.uiRightSelected.Description = ""
        Me.uiRightSelected.DeviceData = ""
        Me.uiRightSelected.IsValidObject = False
        Me.uiRightSelected.Name = "uiRightSelected"
        Me.uiRightSelected.ReadOnly = True
        '
        'uiNumSettings
        '
        resources.ApplyResources(Me.uiNumSettings, "uiNumSettings")
        Me.uiNumSettings.Name = "uiNumSettings"
        '
        'uiNumSettingsDiffs
        '
        resources.ApplyResources(Me.uiNumSettingsDiffs, "uiNumSettingsDiffs")
        Me.uiNumSettingsDiffs.Name = "uiNumSettingsDiffs"
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        '
        'uiPrint
        '
        resources.ApplyResources(Me.uiPrint, "uiPrint")
        Me.uiPrint.Initialized = False
        Me.uiPrint.Name = "uiPrint"
        Me.uiPrint.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPrint.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPrint.PromptOnClick = False
        Me.uiPrint.ShowFailureMessage = False
        '
        'uiSettingsList
        '
        resources.ApplyResources(Me.uiSettingsList, "uiSettingsList")
        Me.uiSettingsList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.uiLeftColumn, Me.uiEqualsColumn, Me.uiRightColumn})
        Me.uiSettingsList.Name = "uiSettingsList"
        Me.uiSettingsList.OptionsBehavior.Editable = False
        Me.uiSettingsList.OptionsBehavior.EnableFiltering = True
        Me.uiSettingsList.OptionsMenu.EnableColumnMenu = False
        Me.uiSettingsList.OptionsSelection.InvertSelection = True
        Me.uiSettingsList.OptionsView.ShowFilterPanelMode = DevExpress.XtraTreeList.ShowFilterPanelMode.Never
        Me.uiSettingsList.OptionsView.ShowHorzLines = False
        Me.uiSettingsList.OptionsView.ShowIndicator = False
        Me.uiSettingsList.OptionsView.ShowRoot = False
        Me.uiSettingsList.OptionsView.ShowVertLines = False
        '
        'uiLeftColumn
        '
        resources.ApplyResources(Me.uiLeftColumn, "uiLeftColumn")
        Me.uiLeftColumn.FieldName = "LeftSetting"
        Me.uiLeftColumn.Name = "uiLeftColumn"
        Me.uiLeftColumn.OptionsFilter.AllowFilter = False
        '
        'uiEqualsColumn
        '
        resources.ApplyResources(Me.uiEqualsColumn, "uiEqualsColumn")
        Me.uiEqualsColumn.FieldName = "Sign"
        Me.uiEqualsColumn.Name = "uiEqualsColumn"
        Me.uiEqualsColumn.OptionsColumn.AllowSize = False
        Me.uiEqualsColumn.OptionsColumn.FixedWidth = True
        Me.uiEqualsColumn.OptionsFilter.AllowFilter = False
        '
        'uiRightColumn
        '
        resources.ApplyResources(Me.uiRightColumn, "uiRightColumn")
        Me.uiRightColumn.FieldName = "RightSetting"
        Me.uiRightColumn.Name = "uiRightColumn"
        Me.uiRightColumn.OptionsFilter.AllowFilter = False
        '
        'uiNumSettingsMissing
        '
        resources.ApplyResources(Me.uiNumSettingsMissing, "uiNumSettingsMissing")
        Me.uiNumSettingsMissing.Name = "uiNumSettingsMissing"
        '
        'uiShowAllLogic
        '
        resources.ApplyResources(Me.uiShowAllLogic, "uiShowAllLogic")
        Me.uiShowAllLogic.Name = "uiShowAllLogic"
        Me.uiShowAllLogic.TabStop = True
        '
        'uiShowLogicDiffs
        '
        resources.ApplyResources(Me.uiShowLogicDiffs, "uiShowLogicDiffs")
        Me.FlowLayoutPanel1.SetFlowBreak(Me.uiShowLogicDiffs, True)
        Me.uiShowLogicDiffs.Name = "uiShowLogicDiffs"
        Me.uiShowLogicDiffs.TabStop = True
        '
        'uiShowAllSettings
        '
        resources.ApplyResources(Me.uiShowAllSettings, "uiShowAllSettings")
        Me.uiShowAllSettings.Name = "uiShowAllSettings"
        Me.uiShowAllSettings.TabStop = True
        '
        'uiShowSettingsDiffs
        '
        resources.ApplyResources(Me.uiShowSettingsDiffs, "uiShowSettingsDiffs")
        Me.uiShowSettingsDiffs.Name = "uiShowSettingsDiffs"
        Me.uiShowSettingsDiffs.TabStop = True
        '
        'uiShowAllDnp
        '
        resources.ApplyResources(Me.uiShowAllDnp, "uiShowAllDnp")
        Me.uiShowAllDnp.Name = "uiShowAllDnp"
        Me.uiShowAllDnp.TabStop = True
        '
        'uiIncludeMissing
        '
        resources.ApplyResources(Me.uiIncludeMissing, "uiIncludeMissing")
        Me.uiIncludeMissing.Checked = True
        Me.uiIncludeMissing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FlowLayoutPanel1.SetFlowBreak(Me.uiIncludeMissing, True)
        Me.uiIncludeMissing.Name = "uiIncludeMissing"
        Me.uiIncludeMissing.OldState = False
        Me.uiIncludeMissing.UseVisualStyleBackColor = True
        '
        'uiShowDnpDiffs
        '
        resources.ApplyResources(Me.uiShowDnpDiffs, "uiShowDnpDiffs")
        Me.uiShowDnpDiffs.Name = "uiShowDnpDiffs"
        Me.uiShowDnpDiffs.TabStop = True
        '
        'BaslerGroupBox1
        '
        resources.ApplyResources(Me.BaslerGroupBox1, "BaslerGroupBox1")
        Me.BaslerGroupBox1.Controls.Add(Me.FlowLayoutPanel1)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.TabStop = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiShowAllSettings)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiShowSettingsDiffs)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIncludeMissing)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiShowAllLogic)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiShowLogicDiffs)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiShowAllDnp)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiShowDnpDiffs)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'SettingsCompareView
        '
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiClose
        Me.Controls.Add(Me.uiNumSettingsMissing)
        Me.Controls.Add(Me.uiSettingsList)
        Me.Controls.Add(Me.uiPrint)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiNumSettingsDiffs)
        Me.Controls.Add(Me.uiNumSettings)
        Me.Controls.Add(Me.uiRightSelected)
        Me.Controls.Add(Me.uiLeftSelected)
        Me.Controls.Add(Me.BaslerGroupBox1)
        Me.Name = "SettingsCompareView"
        Me.ShowInTaskbar = False
        CType(Me.uiSettingsList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.BaslerGroupBox1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.BaslerGroupBox1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiLeftSelected As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiRightSelected As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiNumSettings As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiNumSettingsDiffs As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiPrint As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSettingsList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents uiLeftColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents uiEqualsColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents uiRightColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents uiNumSettingsMissing As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiShowAllLogic As System.Windows.Forms.RadioButton
    Friend WithEvents uiShowLogicDiffs As System.Windows.Forms.RadioButton
    Friend WithEvents uiShowAllSettings As System.Windows.Forms.RadioButton
    Friend WithEvents uiShowSettingsDiffs As System.Windows.Forms.RadioButton
    Friend WithEvents uiShowAllDnp As System.Windows.Forms.RadioButton
    Friend WithEvents uiIncludeMissing As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiShowDnpDiffs As System.Windows.Forms.RadioButton
    Friend WithEvents BaslerGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
