<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.uiAvailableGrid = New DevExpress.XtraGrid.GridControl()
        Me.uiAvailableGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.uiDeviceNameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.uiDeviceTypeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.uiDeviceBarcodeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.uiFileNameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.uiLogo = New System.Windows.Forms.PictureBox()
        Me.uiCloseButton = New DevExpress.XtraEditors.SimpleButton()
        Me.uiAppDescription = New DevExpress.XtraEditors.LabelControl()
        Me.uiUpload = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.uiSelectLanguage = New DevExpress.XtraEditors.SimpleButton()
        Me.uiConfigure = New DevExpress.XtraEditors.SimpleButton()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiDeleteDevice = New DevExpress.XtraEditors.SimpleButton()
        Me.uiEditDevice = New DevExpress.XtraEditors.SimpleButton()
        Me.uiAddDevice = New DevExpress.XtraEditors.SimpleButton()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.uiAvailableGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiAvailableGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiAvailableGrid
        '
        resources.ApplyResources(Me.uiAvailableGrid, "uiAvailableGrid")
        Me.uiAvailableGrid.MainView = Me.uiAvailableGridView
        Me.uiAvailableGrid.Name = "uiAvailableGrid"
        Me.uiAvailableGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.uiAvailableGridView})
        '
        'uiAvailableGridView
        '
        Me.uiAvailableGridView.ActiveFilterEnabled = False
        Me.uiAvailableGridView.Appearance.FocusedRow.BackColor = CType(resources.GetObject("uiAvailableGridView.Appearance.FocusedRow.BackColor"), System.Drawing.Color)
        Me.uiAvailableGridView.Appearance.FocusedRow.ForeColor = CType(resources.GetObject("uiAvailableGridView.Appearance.FocusedRow.ForeColor"), System.Drawing.Color)
        Me.uiAvailableGridView.Appearance.FocusedRow.Options.UseBackColor = True
        Me.uiAvailableGridView.Appearance.FocusedRow.Options.UseForeColor = True
        Me.uiAvailableGridView.ColumnPanelRowHeight = 40
        Me.uiAvailableGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.uiDeviceNameColumn, Me.uiDeviceTypeColumn, Me.uiDeviceBarcodeColumn, Me.uiFileNameColumn})
        Me.uiAvailableGridView.GridControl = Me.uiAvailableGrid
        Me.uiAvailableGridView.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.uiAvailableGridView.Name = "uiAvailableGridView"
        Me.uiAvailableGridView.OptionsClipboard.CopyColumnHeaders = DevExpress.Utils.DefaultBoolean.[True]
        Me.uiAvailableGridView.OptionsBehavior.Editable = False
        Me.uiAvailableGridView.OptionsCustomization.AllowColumnMoving = False
        Me.uiAvailableGridView.OptionsCustomization.AllowFilter = False
        Me.uiAvailableGridView.OptionsCustomization.AllowGroup = False
        Me.uiAvailableGridView.OptionsCustomization.AllowQuickHideColumns = False
        Me.uiAvailableGridView.OptionsDetail.EnableMasterViewMode = False
        Me.uiAvailableGridView.OptionsFind.AlwaysVisible = True
        Me.uiAvailableGridView.OptionsFind.FindDelay = 750
        Me.uiAvailableGridView.OptionsFind.FindFilterColumns = "BarCode"
        Me.uiAvailableGridView.OptionsFind.FindMode = DevExpress.XtraEditors.FindMode.Always
        Me.uiAvailableGridView.OptionsFind.HighlightFindResults = False
        Me.uiAvailableGridView.OptionsFind.ShowCloseButton = False
        Me.uiAvailableGridView.OptionsFind.ShowFindButton = False
        Me.uiAvailableGridView.OptionsMenu.EnableColumnMenu = False
        Me.uiAvailableGridView.OptionsMenu.EnableFooterMenu = False
        Me.uiAvailableGridView.OptionsMenu.EnableGroupPanelMenu = False
        Me.uiAvailableGridView.OptionsMenu.ShowDateTimeGroupIntervalItems = False
        Me.uiAvailableGridView.OptionsMenu.ShowGroupSortSummaryItems = False
        Me.uiAvailableGridView.OptionsPrint.AutoWidth = False
        Me.uiAvailableGridView.OptionsPrint.PrintDetails = True
        Me.uiAvailableGridView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.uiAvailableGridView.OptionsSelection.EnableAppearanceHideSelection = False
        Me.uiAvailableGridView.OptionsSelection.UseIndicatorForSelection = False
        Me.uiAvailableGridView.OptionsView.ColumnAutoWidth = False
        Me.uiAvailableGridView.OptionsView.ShowGroupPanel = False
        Me.uiAvailableGridView.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.uiAvailableGridView.OptionsView.ShowIndicator = False
        Me.uiAvailableGridView.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'uiDeviceNameColumn
        '
        resources.ApplyResources(Me.uiDeviceNameColumn, "uiDeviceNameColumn")
        Me.uiDeviceNameColumn.FieldName = "Description"
        Me.uiDeviceNameColumn.Name = "uiDeviceNameColumn"
        '
        'uiDeviceTypeColumn
        '
        resources.ApplyResources(Me.uiDeviceTypeColumn, "uiDeviceTypeColumn")
        Me.uiDeviceTypeColumn.FieldName = "DeviceType"
        Me.uiDeviceTypeColumn.Name = "uiDeviceTypeColumn"
        '
        'uiDeviceBarcodeColumn
        '
        resources.ApplyResources(Me.uiDeviceBarcodeColumn, "uiDeviceBarcodeColumn")
        Me.uiDeviceBarcodeColumn.FieldName = "BarCode"
        Me.uiDeviceBarcodeColumn.Name = "uiDeviceBarcodeColumn"
        '
        'uiFileNameColumn
        '
        resources.ApplyResources(Me.uiFileNameColumn, "uiFileNameColumn")
        Me.uiFileNameColumn.FieldName = "FileName"
        Me.uiFileNameColumn.Name = "uiFileNameColumn"
        '
        'uiLogo
        '
        Me.uiLogo.Image = My.Resources.Resources.BElogoVERTICAL_RGBblue_72x54
        resources.ApplyResources(Me.uiLogo, "uiLogo")
        Me.uiLogo.Name = "uiLogo"
        Me.uiLogo.TabStop = False
        '
        'uiCloseButton
        '
        resources.ApplyResources(Me.uiCloseButton, "uiCloseButton")
        Me.uiCloseButton.Name = "uiCloseButton"
        '
        'uiAppDescription
        '
        resources.ApplyResources(Me.uiAppDescription, "uiAppDescription")
        Me.uiAppDescription.Appearance.Font = CType(resources.GetObject("uiAppDescription.Appearance.Font"), System.Drawing.Font)
        Me.uiAppDescription.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.uiAppDescription.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.uiAppDescription.Name = "uiAppDescription"
        '
        'uiUpload
        '
        resources.ApplyResources(Me.uiUpload, "uiUpload")
        Me.uiUpload.Name = "uiUpload"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.uiSelectLanguage)
        Me.PanelControl1.Controls.Add(Me.uiConfigure)
        Me.PanelControl1.Controls.Add(Me.uiCloseButton)
        resources.ApplyResources(Me.PanelControl1, "PanelControl1")
        Me.PanelControl1.Name = "PanelControl1"
        '
        'uiSelectLanguage
        '
        resources.ApplyResources(Me.uiSelectLanguage, "uiSelectLanguage")
        Me.uiSelectLanguage.Name = "uiSelectLanguage"
        '
        'uiConfigure
        '
        resources.ApplyResources(Me.uiConfigure, "uiConfigure")
        Me.uiConfigure.Name = "uiConfigure"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiUpload)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiDeleteDevice)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiEditDevice)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiAddDevice)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiDeleteDevice
        '
        resources.ApplyResources(Me.uiDeleteDevice, "uiDeleteDevice")
        Me.uiDeleteDevice.Name = "uiDeleteDevice"
        '
        'uiEditDevice
        '
        resources.ApplyResources(Me.uiEditDevice, "uiEditDevice")
        Me.uiEditDevice.Name = "uiEditDevice"
        '
        'uiAddDevice
        '
        resources.ApplyResources(Me.uiAddDevice, "uiAddDevice")
        Me.uiAddDevice.Name = "uiAddDevice"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.uiLogo)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiAppDescription)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'MainForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.uiAvailableGrid)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        CType(Me.uiAvailableGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiAvailableGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents uiAddDevice As DevExpress.XtraEditors.SimpleButton
    Private WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Private WithEvents uiConfigure As DevExpress.XtraEditors.SimpleButton
    Private WithEvents uiAvailableGrid As DevExpress.XtraGrid.GridControl
    Private WithEvents uiAvailableGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents uiLogo As PictureBox
    Private WithEvents uiCloseButton As DevExpress.XtraEditors.SimpleButton
    Private WithEvents uiAppDescription As DevExpress.XtraEditors.LabelControl
    Private WithEvents uiUpload As DevExpress.XtraEditors.SimpleButton
    Private WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Private WithEvents uiDeviceNameColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents uiDeviceTypeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents uiDeviceBarcodeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents uiFileNameColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Private WithEvents uiEditDevice As DevExpress.XtraEditors.SimpleButton
    Private WithEvents uiDeleteDevice As DevExpress.XtraEditors.SimpleButton
    Private WithEvents uiSelectLanguage As DevExpress.XtraEditors.SimpleButton
End Class
