<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnalysisConfigurationView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnalysisConfigurationView))
        Me.uiParameters = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn4 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn6 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn7 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiPlot1Edit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.TreeListColumn8 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiPlot2Edit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.TreeListColumn9 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiPlot3Edit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.TreeListColumn10 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiPlot4Edit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.TreeListColumn11 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiPlot5Edit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.TreeListColumn12 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiPlot6Edit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.TreeListColumn13 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiParm5 = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiParm4 = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiParm3 = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiParm2 = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiParm1 = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiParm0 = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        CType(Me.uiParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPlot1Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPlot2Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPlot3Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPlot4Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPlot5Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPlot6Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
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
        'uiParameters
        '
        Me.uiParameters.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn1, Me.TreeListColumn2, Me.TreeListColumn4, Me.TreeListColumn6, Me.TreeListColumn7, Me.TreeListColumn8, Me.TreeListColumn9, Me.TreeListColumn10, Me.TreeListColumn11, Me.TreeListColumn12, Me.TreeListColumn13})
        resources.ApplyResources(Me.uiParameters, "uiParameters")
        Me.uiParameters.Name = "uiParameters"
        Me.uiParameters.OptionsFilter.AllowColumnMRUFilterList = False
        Me.uiParameters.OptionsFilter.AllowFilterEditor = False
        Me.uiParameters.OptionsFilter.AllowMRUFilterList = False
        Me.uiParameters.OptionsFind.FindFilterColumns = ""
        Me.uiParameters.OptionsMenu.EnableColumnMenu = False
        Me.uiParameters.OptionsMenu.EnableFooterMenu = False
        Me.uiParameters.OptionsMenu.ShowAutoFilterRowItem = False
        Me.uiParameters.OptionsView.ShowIndicator = False
        Me.uiParameters.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.uiPlot1Edit, Me.uiPlot2Edit, Me.uiPlot3Edit, Me.uiPlot4Edit, Me.uiPlot5Edit, Me.uiPlot6Edit})
        '
        'TreeListColumn1
        '
        resources.ApplyResources(Me.TreeListColumn1, "TreeListColumn1")
        Me.TreeListColumn1.FieldName = "ID"
        Me.TreeListColumn1.Name = "TreeListColumn1"
        Me.TreeListColumn1.OptionsColumn.AllowEdit = False
        Me.TreeListColumn1.OptionsColumn.AllowMove = False
        Me.TreeListColumn1.OptionsColumn.AllowSort = False
        '
        'TreeListColumn2
        '
        resources.ApplyResources(Me.TreeListColumn2, "TreeListColumn2")
        Me.TreeListColumn2.FieldName = "ParentID"
        Me.TreeListColumn2.Name = "TreeListColumn2"
        Me.TreeListColumn2.OptionsColumn.AllowEdit = False
        Me.TreeListColumn2.OptionsColumn.AllowMove = False
        Me.TreeListColumn2.OptionsColumn.AllowSort = False
        '
        'TreeListColumn4
        '
        resources.ApplyResources(Me.TreeListColumn4, "TreeListColumn4")
        Me.TreeListColumn4.FieldName = "Description"
        Me.TreeListColumn4.Name = "TreeListColumn4"
        Me.TreeListColumn4.OptionsColumn.AllowEdit = False
        Me.TreeListColumn4.OptionsColumn.AllowMove = False
        Me.TreeListColumn4.OptionsColumn.AllowSort = False
        '
        'TreeListColumn6
        '
        resources.ApplyResources(Me.TreeListColumn6, "TreeListColumn6")
        Me.TreeListColumn6.FieldName = "EnumValue"
        Me.TreeListColumn6.Name = "TreeListColumn6"
        Me.TreeListColumn6.OptionsColumn.AllowEdit = False
        Me.TreeListColumn6.OptionsColumn.AllowMove = False
        Me.TreeListColumn6.OptionsColumn.AllowSort = False
        '
        'TreeListColumn7
        '
        Me.TreeListColumn7.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumn7.AppearanceHeader.TextOptions.WordWrap = CType(2, DevExpress.Utils.WordWrap)
        resources.ApplyResources(Me.TreeListColumn7, "TreeListColumn7")
        Me.TreeListColumn7.ColumnEdit = Me.uiPlot1Edit
        Me.TreeListColumn7.FieldName = "Plot1"
        Me.TreeListColumn7.Name = "TreeListColumn7"
        Me.TreeListColumn7.OptionsColumn.AllowMove = False
        Me.TreeListColumn7.OptionsColumn.AllowSort = False
        '
        'uiPlot1Edit
        '
        resources.ApplyResources(Me.uiPlot1Edit, "uiPlot1Edit")
        Me.uiPlot1Edit.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.uiPlot1Edit.Name = "uiPlot1Edit"
        '
        'TreeListColumn8
        '
        Me.TreeListColumn8.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumn8.AppearanceHeader.TextOptions.WordWrap = CType(2, DevExpress.Utils.WordWrap)
        resources.ApplyResources(Me.TreeListColumn8, "TreeListColumn8")
        Me.TreeListColumn8.ColumnEdit = Me.uiPlot2Edit
        Me.TreeListColumn8.FieldName = "Plot2"
        Me.TreeListColumn8.Name = "TreeListColumn8"
        Me.TreeListColumn8.OptionsColumn.AllowMove = False
        Me.TreeListColumn8.OptionsColumn.AllowSort = False
        '
        'uiPlot2Edit
        '
        resources.ApplyResources(Me.uiPlot2Edit, "uiPlot2Edit")
        Me.uiPlot2Edit.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.uiPlot2Edit.Name = "uiPlot2Edit"
        '
        'TreeListColumn9
        '
        Me.TreeListColumn9.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumn9.AppearanceHeader.TextOptions.WordWrap = CType(2, DevExpress.Utils.WordWrap)
        resources.ApplyResources(Me.TreeListColumn9, "TreeListColumn9")
        Me.TreeListColumn9.ColumnEdit = Me.uiPlot3Edit
        Me.TreeListColumn9.FieldName = "Plot3"
        Me.TreeListColumn9.Name = "TreeListColumn9"
        Me.TreeListColumn9.OptionsColumn.AllowMove = False
        Me.TreeListColumn9.OptionsColumn.AllowSort = False
        '
        'uiPlot3Edit
        '
        resources.ApplyResources(Me.uiPlot3Edit, "uiPlot3Edit")
        Me.uiPlot3Edit.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.uiPlot3Edit.Name = "uiPlot3Edit"
        '
        'TreeListColumn10
        '
        Me.TreeListColumn10.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumn10.AppearanceHeader.TextOptions.WordWrap = CType(2, DevExpress.Utils.WordWrap)
        resources.ApplyResources(Me.TreeListColumn10, "TreeListColumn10")
        Me.TreeListColumn10.ColumnEdit = Me.uiPlot4Edit
        Me.TreeListColumn10.FieldName = "Plot4"
        Me.TreeListColumn10.Name = "TreeListColumn10"
        Me.TreeListColumn10.OptionsColumn.AllowMove = False
        Me.TreeListColumn10.OptionsColumn.AllowSort = False
        '
        'uiPlot4Edit
        '
        resources.ApplyResources(Me.uiPlot4Edit, "uiPlot4Edit")
        Me.uiPlot4Edit.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.uiPlot4Edit.Name = "uiPlot4Edit"
        '
        'TreeListColumn11
        '
        Me.TreeListColumn11.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumn11.AppearanceHeader.TextOptions.WordWrap = CType(2, DevExpress.Utils.WordWrap)
        resources.ApplyResources(Me.TreeListColumn11, "TreeListColumn11")
        Me.TreeListColumn11.ColumnEdit = Me.uiPlot5Edit
        Me.TreeListColumn11.FieldName = "Plot5"
        Me.TreeListColumn11.Name = "TreeListColumn11"
        Me.TreeListColumn11.OptionsColumn.AllowMove = False
        Me.TreeListColumn11.OptionsColumn.AllowSort = False
        '
        'uiPlot5Edit
        '
        resources.ApplyResources(Me.uiPlot5Edit, "uiPlot5Edit")
        Me.uiPlot5Edit.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.uiPlot5Edit.Name = "uiPlot5Edit"
        '
        'TreeListColumn12
        '
        Me.TreeListColumn12.AppearanceHeader.Options.UseTextOptions = True
        Me.TreeListColumn12.AppearanceHeader.TextOptions.WordWrap = CType(2, DevExpress.Utils.WordWrap)
        resources.ApplyResources(Me.TreeListColumn12, "TreeListColumn12")
        Me.TreeListColumn12.ColumnEdit = Me.uiPlot6Edit
        Me.TreeListColumn12.FieldName = "Plot6"
        Me.TreeListColumn12.Name = "TreeListColumn12"
        Me.TreeListColumn12.OptionsColumn.AllowMove = False
        Me.TreeListColumn12.OptionsColumn.AllowSort = False
        '
        'uiPlot6Edit
        '
        resources.ApplyResources(Me.uiPlot6Edit, "uiPlot6Edit")
        Me.uiPlot6Edit.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.uiPlot6Edit.Name = "uiPlot6Edit"
        '
        'TreeListColumn13
        '
        resources.ApplyResources(Me.TreeListColumn13, "TreeListColumn13")
        Me.TreeListColumn13.FieldName = "Visible"
        Me.TreeListColumn13.Name = "TreeListColumn13"
        Me.TreeListColumn13.OptionsColumn.AllowMove = False
        Me.TreeListColumn13.OptionsColumn.AllowSort = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.uiParm5)
        Me.Panel1.Controls.Add(Me.uiParm4)
        Me.Panel1.Controls.Add(Me.uiParm3)
        Me.Panel1.Controls.Add(Me.uiParm2)
        Me.Panel1.Controls.Add(Me.uiParm1)
        Me.Panel1.Controls.Add(Me.uiParm0)
        Me.Panel1.Name = "Panel1"
        '
        'uiParm5
        '
        Me.uiParm5.Description = ""
        Me.uiParm5.DisabledWhileUpdatingDevice = False
        Me.uiParm5.DisableMouseWheelScrool = True
        Me.uiParm5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiParm5, "uiParm5")
        Me.uiParm5.FormattingEnabled = True
        Me.uiParm5.Name = "uiParm5"
        Me.uiParm5.OldState = 0
        Me.uiParm5.Tag1 = Nothing
        '
        'uiParm4
        '
        Me.uiParm4.Description = ""
        Me.uiParm4.DisabledWhileUpdatingDevice = False
        Me.uiParm4.DisableMouseWheelScrool = True
        Me.uiParm4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiParm4, "uiParm4")
        Me.uiParm4.FormattingEnabled = True
        Me.uiParm4.Name = "uiParm4"
        Me.uiParm4.OldState = 0
        Me.uiParm4.Tag1 = Nothing
        '
        'uiParm3
        '
        Me.uiParm3.Description = ""
        Me.uiParm3.DisabledWhileUpdatingDevice = False
        Me.uiParm3.DisableMouseWheelScrool = True
        Me.uiParm3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiParm3, "uiParm3")
        Me.uiParm3.FormattingEnabled = True
        Me.uiParm3.Name = "uiParm3"
        Me.uiParm3.OldState = 0
        Me.uiParm3.Tag1 = Nothing
        '
        'uiParm2
        '
        Me.uiParm2.Description = ""
        Me.uiParm2.DisabledWhileUpdatingDevice = False
        Me.uiParm2.DisableMouseWheelScrool = True
        Me.uiParm2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiParm2, "uiParm2")
        Me.uiParm2.FormattingEnabled = True
        Me.uiParm2.Name = "uiParm2"
        Me.uiParm2.OldState = 0
        Me.uiParm2.Tag1 = Nothing
        '
        'uiParm1
        '
        Me.uiParm1.Description = ""
        Me.uiParm1.DisabledWhileUpdatingDevice = False
        Me.uiParm1.DisableMouseWheelScrool = True
        Me.uiParm1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiParm1, "uiParm1")
        Me.uiParm1.FormattingEnabled = True
        Me.uiParm1.Name = "uiParm1"
        Me.uiParm1.OldState = 0
        Me.uiParm1.Tag1 = Nothing
        '
        'uiParm0
        '
        Me.uiParm0.Description = ""
        Me.uiParm0.DisabledWhileUpdatingDevice = False
        Me.uiParm0.DisableMouseWheelScrool = True
        Me.uiParm0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiParm0, "uiParm0")
        Me.uiParm0.FormattingEnabled = True
        Me.uiParm0.Name = "uiParm0"
        Me.uiParm0.OldState = 0
        Me.uiParm0.Tag1 = Nothing
        '
        'AnalysisConfigurationView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiParameters)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "AnalysisConfigurationView"
        Me.TabText = "AnalysisConfigurationView"
        CType(Me.uiParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPlot1Edit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPlot2Edit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPlot3Edit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPlot4Edit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPlot5Edit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPlot6Edit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents uiParameters As DevExpress.XtraTreeList.TreeList
    Private WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents TreeListColumn2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents TreeListColumn4 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents TreeListColumn6 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents TreeListColumn7 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents TreeListColumn8 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents TreeListColumn9 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents TreeListColumn10 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents TreeListColumn11 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents TreeListColumn12 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents uiPlot1Edit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents uiPlot2Edit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents uiPlot3Edit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents uiPlot4Edit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents uiPlot5Edit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents uiPlot6Edit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents TreeListColumn13 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents uiParm0 As IXSATRO.CustomControls.BaslerComboBox
    Private WithEvents uiParm5 As IXSATRO.CustomControls.BaslerComboBox
    Private WithEvents uiParm4 As IXSATRO.CustomControls.BaslerComboBox
    Private WithEvents uiParm3 As IXSATRO.CustomControls.BaslerComboBox
    Private WithEvents uiParm2 As IXSATRO.CustomControls.BaslerComboBox
    Private WithEvents uiParm1 As IXSATRO.CustomControls.BaslerComboBox
End Class
