<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObjectEditorView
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ObjectEditorView))
        Me.uiObjectID = New System.Windows.Forms.ComboBox()
        Me.uiInputCustomData = New System.Windows.Forms.CheckBox()
        Me.uiGetSettingsParams = New System.Windows.Forms.Button()
        Me.uiSettingName = New System.Windows.Forms.TextBox()
        Me.uiSettingGroup = New System.Windows.Forms.TextBox()
        Me.uiHelpAreaShortDesc = New System.Windows.Forms.TextBox()
        Me.uiHelpFileID = New System.Windows.Forms.TextBox()
        Me.uiHelpAreaShortDescID = New System.Windows.Forms.TextBox()
        Me.uiFullDescription = New System.Windows.Forms.TextBox()
        Me.uiFullDescriptionID = New System.Windows.Forms.TextBox()
        Me.uiDescription = New System.Windows.Forms.TextBox()
        Me.uiDescriptionID = New System.Windows.Forms.TextBox()
        Me.uiUnits = New System.Windows.Forms.TextBox()
        Me.uiSettingKey = New System.Windows.Forms.TextBox()
        Me.uiObjectType = New System.Windows.Forms.ComboBox()
        Me.uiSettingDataType = New System.Windows.Forms.ComboBox()
        Me.uiCancelButton = New System.Windows.Forms.Button()
        Me.uiSaveButton = New System.Windows.Forms.Button()
        Me.uiAddNumericAtrtribute = New System.Windows.Forms.Button()
        Me.uiElementAttributeSelect = New System.Windows.Forms.ComboBox()
        Me.uiElementAttributesMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiNumZeroAllowed = New System.Windows.Forms.CheckBox()
        Me.uiMainGroup = New System.Windows.Forms.GroupBox()
        Me.BaslerLabel11 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel9 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel10 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel12 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel13 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel20 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel14 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel19 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel15 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel18 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel16 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel17 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiNewButton = New System.Windows.Forms.Button()
        Me.uiTabControl = New System.Windows.Forms.TabControl()
        Me.uiElementAttributesTab = New System.Windows.Forms.TabPage()
        Me.BaslerLabel21 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel24 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiNumScaleFactor = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel25 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiElementAttributesList = New Basler.IXSATRO.CustomControls.BaslerListBox()
        Me.BaslerLabel26 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiNumMinimum = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiNumMaximum = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiNumFormat = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiNumIncrement = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiComboDataTab = New System.Windows.Forms.TabPage()
        Me.BaslerLabel33 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiProgramListID = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel32 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiProgramList = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel34 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiDeviceList = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiTestButton = New System.Windows.Forms.Button()
        Me.uiSettingObject = New DevExpress.XtraEditors.GridLookUpEdit()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.uiSettingObjectColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.uiAllFieldsGroupBox = New System.Windows.Forms.GroupBox()
        Me.uiPrintSetting = New System.Windows.Forms.CheckBox()
        Me.uiAccessWrite = New System.Windows.Forms.ComboBox()
        Me.uiAccessRead = New System.Windows.Forms.ComboBox()
        Me.uiCCField = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiDefaultValue = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiUploadOrder = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiDownloadOrder = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel31 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel30 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel29 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel28 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel27 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel22 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiControlType = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiControlName = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel8 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel6 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiViewName = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiElementAttributesMenu.SuspendLayout()
        Me.uiMainGroup.SuspendLayout()
        Me.uiTabControl.SuspendLayout()
        Me.uiElementAttributesTab.SuspendLayout()
        Me.uiComboDataTab.SuspendLayout()
        CType(Me.uiSettingObject.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiAllFieldsGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiObjectID
        '
        resources.ApplyResources(Me.uiObjectID, "uiObjectID")
        Me.uiObjectID.FormattingEnabled = True
        Me.uiObjectID.Name = "uiObjectID"
        Me.uiObjectID.Sorted = True
        '
        'uiInputCustomData
        '
        resources.ApplyResources(Me.uiInputCustomData, "uiInputCustomData")
        Me.uiInputCustomData.Name = "uiInputCustomData"
        Me.uiInputCustomData.UseVisualStyleBackColor = True
        '
        'uiGetSettingsParams
        '
        resources.ApplyResources(Me.uiGetSettingsParams, "uiGetSettingsParams")
        Me.uiGetSettingsParams.Name = "uiGetSettingsParams"
        Me.uiGetSettingsParams.UseVisualStyleBackColor = True
        '
        'uiSettingName
        '
        resources.ApplyResources(Me.uiSettingName, "uiSettingName")
        Me.uiSettingName.Name = "uiSettingName"
        '
        'uiSettingGroup
        '
        resources.ApplyResources(Me.uiSettingGroup, "uiSettingGroup")
        Me.uiSettingGroup.Name = "uiSettingGroup"
        '
        'uiHelpAreaShortDesc
        '
        resources.ApplyResources(Me.uiHelpAreaShortDesc, "uiHelpAreaShortDesc")
        Me.uiHelpAreaShortDesc.Name = "uiHelpAreaShortDesc"
        '
        'uiHelpFileID
        '
        resources.ApplyResources(Me.uiHelpFileID, "uiHelpFileID")
        Me.uiHelpFileID.Name = "uiHelpFileID"
        '
        'uiHelpAreaShortDescID
        '
        resources.ApplyResources(Me.uiHelpAreaShortDescID, "uiHelpAreaShortDescID")
        Me.uiHelpAreaShortDescID.Name = "uiHelpAreaShortDescID"
        '
        'uiFullDescription
        '
        resources.ApplyResources(Me.uiFullDescription, "uiFullDescription")
        Me.uiFullDescription.Name = "uiFullDescription"
        '
        'uiFullDescriptionID
        '
        resources.ApplyResources(Me.uiFullDescriptionID, "uiFullDescriptionID")
        Me.uiFullDescriptionID.Name = "uiFullDescriptionID"
        '
        'uiDescription
        '
        resources.ApplyResources(Me.uiDescription, "uiDescription")
        Me.uiDescription.Name = "uiDescription"
        '
        'uiDescriptionID
        '
        resources.ApplyResources(Me.uiDescriptionID, "uiDescriptionID")
        Me.uiDescriptionID.Name = "uiDescriptionID"
        '
        'uiUnits
        '
        resources.ApplyResources(Me.uiUnits, "uiUnits")
        Me.uiUnits.Name = "uiUnits"
        '
        'uiSettingKey
        '
        resources.ApplyResources(Me.uiSettingKey, "uiSettingKey")
        Me.uiSettingKey.Name = "uiSettingKey"
        '
        'uiObjectType
        '
        Me.uiObjectType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiObjectType.FormattingEnabled = True
        resources.ApplyResources(Me.uiObjectType, "uiObjectType")
        Me.uiObjectType.Name = "uiObjectType"
        '
        'uiSettingDataType
        '
        Me.uiSettingDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiSettingDataType.FormattingEnabled = True
        resources.ApplyResources(Me.uiSettingDataType, "uiSettingDataType")
        Me.uiSettingDataType.Name = "uiSettingDataType"
        '
        'uiCancelButton
        '
        Me.uiCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiCancelButton, "uiCancelButton")
        Me.uiCancelButton.Name = "uiCancelButton"
        Me.uiCancelButton.UseVisualStyleBackColor = True
        '
        'uiSaveButton
        '
        resources.ApplyResources(Me.uiSaveButton, "uiSaveButton")
        Me.uiSaveButton.Name = "uiSaveButton"
        Me.uiSaveButton.UseVisualStyleBackColor = True
        '
        'uiAddNumericAtrtribute
        '
        resources.ApplyResources(Me.uiAddNumericAtrtribute, "uiAddNumericAtrtribute")
        Me.uiAddNumericAtrtribute.Name = "uiAddNumericAtrtribute"
        Me.uiAddNumericAtrtribute.UseVisualStyleBackColor = True
        '
        'uiElementAttributeSelect
        '
        Me.uiElementAttributeSelect.FormattingEnabled = True
        resources.ApplyResources(Me.uiElementAttributeSelect, "uiElementAttributeSelect")
        Me.uiElementAttributeSelect.Name = "uiElementAttributeSelect"
        Me.uiElementAttributeSelect.Sorted = True
        '
        'uiElementAttributesMenu
        '
        Me.uiElementAttributesMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveToolStripMenuItem})
        Me.uiElementAttributesMenu.Name = "uiElementAttributesMenu"
        resources.ApplyResources(Me.uiElementAttributesMenu, "uiElementAttributesMenu")
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        resources.ApplyResources(Me.RemoveToolStripMenuItem, "RemoveToolStripMenuItem")
        '
        'uiNumZeroAllowed
        '
        resources.ApplyResources(Me.uiNumZeroAllowed, "uiNumZeroAllowed")
        Me.uiNumZeroAllowed.Name = "uiNumZeroAllowed"
        Me.uiNumZeroAllowed.UseVisualStyleBackColor = True
        '
        'uiMainGroup
        '
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel11)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel9)
        Me.uiMainGroup.Controls.Add(Me.uiHelpAreaShortDesc)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel10)
        Me.uiMainGroup.Controls.Add(Me.uiHelpFileID)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel12)
        Me.uiMainGroup.Controls.Add(Me.uiSettingGroup)
        Me.uiMainGroup.Controls.Add(Me.uiSettingDataType)
        Me.uiMainGroup.Controls.Add(Me.uiHelpAreaShortDescID)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel13)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel20)
        Me.uiMainGroup.Controls.Add(Me.uiObjectType)
        Me.uiMainGroup.Controls.Add(Me.uiFullDescription)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel14)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel19)
        Me.uiMainGroup.Controls.Add(Me.uiSettingKey)
        Me.uiMainGroup.Controls.Add(Me.uiFullDescriptionID)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel15)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel18)
        Me.uiMainGroup.Controls.Add(Me.uiUnits)
        Me.uiMainGroup.Controls.Add(Me.uiDescription)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel16)
        Me.uiMainGroup.Controls.Add(Me.BaslerLabel17)
        Me.uiMainGroup.Controls.Add(Me.uiDescriptionID)
        resources.ApplyResources(Me.uiMainGroup, "uiMainGroup")
        Me.uiMainGroup.Name = "uiMainGroup"
        Me.uiMainGroup.TabStop = False
        '
        'BaslerLabel11
        '
        resources.ApplyResources(Me.BaslerLabel11, "BaslerLabel11")
        Me.BaslerLabel11.Name = "BaslerLabel11"
        '
        'BaslerLabel9
        '
        resources.ApplyResources(Me.BaslerLabel9, "BaslerLabel9")
        Me.BaslerLabel9.Name = "BaslerLabel9"
        '
        'BaslerLabel10
        '
        resources.ApplyResources(Me.BaslerLabel10, "BaslerLabel10")
        Me.BaslerLabel10.Name = "BaslerLabel10"
        '
        'BaslerLabel12
        '
        resources.ApplyResources(Me.BaslerLabel12, "BaslerLabel12")
        Me.BaslerLabel12.Name = "BaslerLabel12"
        '
        'BaslerLabel13
        '
        resources.ApplyResources(Me.BaslerLabel13, "BaslerLabel13")
        Me.BaslerLabel13.Name = "BaslerLabel13"
        '
        'BaslerLabel20
        '
        resources.ApplyResources(Me.BaslerLabel20, "BaslerLabel20")
        Me.BaslerLabel20.Name = "BaslerLabel20"
        '
        'BaslerLabel14
        '
        resources.ApplyResources(Me.BaslerLabel14, "BaslerLabel14")
        Me.BaslerLabel14.Name = "BaslerLabel14"
        '
        'BaslerLabel19
        '
        resources.ApplyResources(Me.BaslerLabel19, "BaslerLabel19")
        Me.BaslerLabel19.Name = "BaslerLabel19"
        '
        'BaslerLabel15
        '
        resources.ApplyResources(Me.BaslerLabel15, "BaslerLabel15")
        Me.BaslerLabel15.Name = "BaslerLabel15"
        '
        'BaslerLabel18
        '
        resources.ApplyResources(Me.BaslerLabel18, "BaslerLabel18")
        Me.BaslerLabel18.Name = "BaslerLabel18"
        '
        'BaslerLabel16
        '
        resources.ApplyResources(Me.BaslerLabel16, "BaslerLabel16")
        Me.BaslerLabel16.Name = "BaslerLabel16"
        '
        'BaslerLabel17
        '
        resources.ApplyResources(Me.BaslerLabel17, "BaslerLabel17")
        Me.BaslerLabel17.Name = "BaslerLabel17"
        '
        'uiNewButton
        '
        resources.ApplyResources(Me.uiNewButton, "uiNewButton")
        Me.uiNewButton.Name = "uiNewButton"
        Me.uiNewButton.UseVisualStyleBackColor = True
        '
        'uiTabControl
        '
        Me.uiTabControl.Controls.Add(Me.uiElementAttributesTab)
        Me.uiTabControl.Controls.Add(Me.uiComboDataTab)
        resources.ApplyResources(Me.uiTabControl, "uiTabControl")
        Me.uiTabControl.Name = "uiTabControl"
        Me.uiTabControl.SelectedIndex = 0
        '
        'uiElementAttributesTab
        '
        Me.uiElementAttributesTab.BackColor = System.Drawing.SystemColors.Control
        Me.uiElementAttributesTab.Controls.Add(Me.uiAddNumericAtrtribute)
        Me.uiElementAttributesTab.Controls.Add(Me.uiElementAttributeSelect)
        Me.uiElementAttributesTab.Controls.Add(Me.BaslerLabel21)
        Me.uiElementAttributesTab.Controls.Add(Me.BaslerLabel2)
        Me.uiElementAttributesTab.Controls.Add(Me.BaslerLabel24)
        Me.uiElementAttributesTab.Controls.Add(Me.uiNumScaleFactor)
        Me.uiElementAttributesTab.Controls.Add(Me.BaslerLabel25)
        Me.uiElementAttributesTab.Controls.Add(Me.uiElementAttributesList)
        Me.uiElementAttributesTab.Controls.Add(Me.BaslerLabel26)
        Me.uiElementAttributesTab.Controls.Add(Me.uiNumZeroAllowed)
        Me.uiElementAttributesTab.Controls.Add(Me.uiNumMinimum)
        Me.uiElementAttributesTab.Controls.Add(Me.uiNumMaximum)
        Me.uiElementAttributesTab.Controls.Add(Me.uiNumFormat)
        Me.uiElementAttributesTab.Controls.Add(Me.uiNumIncrement)
        resources.ApplyResources(Me.uiElementAttributesTab, "uiElementAttributesTab")
        Me.uiElementAttributesTab.Name = "uiElementAttributesTab"
        '
        'BaslerLabel21
        '
        resources.ApplyResources(Me.BaslerLabel21, "BaslerLabel21")
        Me.BaslerLabel21.Name = "BaslerLabel21"
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'BaslerLabel24
        '
        resources.ApplyResources(Me.BaslerLabel24, "BaslerLabel24")
        Me.BaslerLabel24.Name = "BaslerLabel24"
        '
        'uiNumScaleFactor
        '
        Me.uiNumScaleFactor.Description = ""
        Me.uiNumScaleFactor.DeviceData = ""
        Me.uiNumScaleFactor.IsValidObject = False
        resources.ApplyResources(Me.uiNumScaleFactor, "uiNumScaleFactor")
        Me.uiNumScaleFactor.Name = "uiNumScaleFactor"
        '
        'BaslerLabel25
        '
        resources.ApplyResources(Me.BaslerLabel25, "BaslerLabel25")
        Me.BaslerLabel25.Name = "BaslerLabel25"
        '
        'uiElementAttributesList
        '
        Me.uiElementAttributesList.ContextMenuStrip = Me.uiElementAttributesMenu
        Me.uiElementAttributesList.FormattingEnabled = True
        resources.ApplyResources(Me.uiElementAttributesList, "uiElementAttributesList")
        Me.uiElementAttributesList.Name = "uiElementAttributesList"
        Me.uiElementAttributesList.OldState = 0
        '
        'BaslerLabel26
        '
        resources.ApplyResources(Me.BaslerLabel26, "BaslerLabel26")
        Me.BaslerLabel26.Name = "BaslerLabel26"
        '
        'uiNumMinimum
        '
        Me.uiNumMinimum.Description = ""
        Me.uiNumMinimum.DeviceData = ""
        Me.uiNumMinimum.IsValidObject = False
        resources.ApplyResources(Me.uiNumMinimum, "uiNumMinimum")
        Me.uiNumMinimum.Name = "uiNumMinimum"
        '
        'uiNumMaximum
        '
        Me.uiNumMaximum.Description = ""
        Me.uiNumMaximum.DeviceData = ""
        Me.uiNumMaximum.IsValidObject = False
        resources.ApplyResources(Me.uiNumMaximum, "uiNumMaximum")
        Me.uiNumMaximum.Name = "uiNumMaximum"
        '
        'uiNumFormat
        '
        Me.uiNumFormat.Description = ""
        Me.uiNumFormat.DeviceData = ""
        Me.uiNumFormat.IsValidObject = False
        resources.ApplyResources(Me.uiNumFormat, "uiNumFormat")
        Me.uiNumFormat.Name = "uiNumFormat"
        '
        'uiNumIncrement
        '
        Me.uiNumIncrement.Description = ""
        Me.uiNumIncrement.DeviceData = ""
        Me.uiNumIncrement.IsValidObject = False
        resources.ApplyResources(Me.uiNumIncrement, "uiNumIncrement")
        Me.uiNumIncrement.Name = "uiNumIncrement"
        '
        'uiComboDataTab
        '
        Me.uiComboDataTab.BackColor = System.Drawing.SystemColors.Control
        Me.uiComboDataTab.Controls.Add(Me.BaslerLabel33)
        Me.uiComboDataTab.Controls.Add(Me.uiProgramListID)
        Me.uiComboDataTab.Controls.Add(Me.BaslerLabel32)
        Me.uiComboDataTab.Controls.Add(Me.uiProgramList)
        Me.uiComboDataTab.Controls.Add(Me.BaslerLabel34)
        Me.uiComboDataTab.Controls.Add(Me.uiDeviceList)
        resources.ApplyResources(Me.uiComboDataTab, "uiComboDataTab")
        Me.uiComboDataTab.Name = "uiComboDataTab"
        '
        'BaslerLabel33
        '
        resources.ApplyResources(Me.BaslerLabel33, "BaslerLabel33")
        Me.BaslerLabel33.Name = "BaslerLabel33"
        '
        'uiProgramListID
        '
        Me.uiProgramListID.Description = ""
        Me.uiProgramListID.DeviceData = ""
        Me.uiProgramListID.IsValidObject = False
        resources.ApplyResources(Me.uiProgramListID, "uiProgramListID")
        Me.uiProgramListID.Name = "uiProgramListID"
        '
        'BaslerLabel32
        '
        resources.ApplyResources(Me.BaslerLabel32, "BaslerLabel32")
        Me.BaslerLabel32.Name = "BaslerLabel32"
        '
        'uiProgramList
        '
        Me.uiProgramList.Description = ""
        Me.uiProgramList.DeviceData = "(Insert comma-delimited list of values for display.)"
        Me.uiProgramList.IsValidObject = False
        resources.ApplyResources(Me.uiProgramList, "uiProgramList")
        Me.uiProgramList.Name = "uiProgramList"
        '
        'BaslerLabel34
        '
        resources.ApplyResources(Me.BaslerLabel34, "BaslerLabel34")
        Me.BaslerLabel34.Name = "BaslerLabel34"
        '
        'uiDeviceList
        '
        Me.uiDeviceList.Description = ""
        Me.uiDeviceList.DeviceData = "(Insert comma-delimited list of device-specific values.)"
        Me.uiDeviceList.IsValidObject = False
        resources.ApplyResources(Me.uiDeviceList, "uiDeviceList")
        Me.uiDeviceList.Name = "uiDeviceList"
        '
        'uiTestButton
        '
        resources.ApplyResources(Me.uiTestButton, "uiTestButton")
        Me.uiTestButton.Name = "uiTestButton"
        Me.uiTestButton.UseVisualStyleBackColor = True
        '
        'uiSettingObject
        '
        resources.ApplyResources(Me.uiSettingObject, "uiSettingObject")
        Me.uiSettingObject.Name = "uiSettingObject"
        Me.uiSettingObject.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.uiSettingObject.Properties.AutoComplete = False
        Me.uiSettingObject.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("uiSettingObject.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.uiSettingObject.Properties.ImmediatePopup = True
        Me.uiSettingObject.Properties.NullText = resources.GetString("uiSettingObject.Properties.NullText")
        Me.uiSettingObject.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.uiSettingObject.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.uiSettingObject.Properties.View = Me.GridView1
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.uiSettingObjectColumn})
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.OptionsView.ShowColumnHeaders = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsView.ShowIndicator = False
        '
        'uiSettingObjectColumn
        '
        Me.uiSettingObjectColumn.FieldName = "SettingName"
        Me.uiSettingObjectColumn.Name = "uiSettingObjectColumn"
        resources.ApplyResources(Me.uiSettingObjectColumn, "uiSettingObjectColumn")
        '
        'uiAllFieldsGroupBox
        '
        Me.uiAllFieldsGroupBox.Controls.Add(Me.uiPrintSetting)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.uiAccessWrite)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.uiAccessRead)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.uiCCField)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.uiDefaultValue)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.uiUploadOrder)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.uiDownloadOrder)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.BaslerLabel31)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.BaslerLabel30)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.BaslerLabel29)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.BaslerLabel28)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.BaslerLabel27)
        Me.uiAllFieldsGroupBox.Controls.Add(Me.BaslerLabel22)
        Me.uiAllFieldsGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAllFieldsGroupBox, "uiAllFieldsGroupBox")
        Me.uiAllFieldsGroupBox.Name = "uiAllFieldsGroupBox"
        Me.uiAllFieldsGroupBox.TabStop = False
        '
        'uiPrintSetting
        '
        resources.ApplyResources(Me.uiPrintSetting, "uiPrintSetting")
        Me.uiPrintSetting.Name = "uiPrintSetting"
        Me.uiPrintSetting.UseVisualStyleBackColor = True
        '
        'uiAccessWrite
        '
        Me.uiAccessWrite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiAccessWrite.FormattingEnabled = True
        resources.ApplyResources(Me.uiAccessWrite, "uiAccessWrite")
        Me.uiAccessWrite.Name = "uiAccessWrite"
        '
        'uiAccessRead
        '
        Me.uiAccessRead.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiAccessRead.FormattingEnabled = True
        resources.ApplyResources(Me.uiAccessRead, "uiAccessRead")
        Me.uiAccessRead.Name = "uiAccessRead"
        '
        'uiCCField
        '
        Me.uiCCField.Description = ""
        Me.uiCCField.DeviceData = ""
        Me.uiCCField.IsValidObject = False
        resources.ApplyResources(Me.uiCCField, "uiCCField")
        Me.uiCCField.Name = "uiCCField"
        '
        'uiDefaultValue
        '
        Me.uiDefaultValue.Description = ""
        Me.uiDefaultValue.DeviceData = ""
        Me.uiDefaultValue.IsValidObject = False
        resources.ApplyResources(Me.uiDefaultValue, "uiDefaultValue")
        Me.uiDefaultValue.Name = "uiDefaultValue"
        '
        'uiUploadOrder
        '
        Me.uiUploadOrder.Description = ""
        Me.uiUploadOrder.DeviceData = ""
        Me.uiUploadOrder.IsValidObject = False
        resources.ApplyResources(Me.uiUploadOrder, "uiUploadOrder")
        Me.uiUploadOrder.Name = "uiUploadOrder"
        '
        'uiDownloadOrder
        '
        Me.uiDownloadOrder.Description = ""
        Me.uiDownloadOrder.DeviceData = ""
        Me.uiDownloadOrder.IsValidObject = False
        resources.ApplyResources(Me.uiDownloadOrder, "uiDownloadOrder")
        Me.uiDownloadOrder.Name = "uiDownloadOrder"
        '
        'BaslerLabel31
        '
        resources.ApplyResources(Me.BaslerLabel31, "BaslerLabel31")
        Me.BaslerLabel31.Name = "BaslerLabel31"
        '
        'BaslerLabel30
        '
        resources.ApplyResources(Me.BaslerLabel30, "BaslerLabel30")
        Me.BaslerLabel30.Name = "BaslerLabel30"
        '
        'BaslerLabel29
        '
        resources.ApplyResources(Me.BaslerLabel29, "BaslerLabel29")
        Me.BaslerLabel29.Name = "BaslerLabel29"
        '
        'BaslerLabel28
        '
        resources.ApplyResources(Me.BaslerLabel28, "BaslerLabel28")
        Me.BaslerLabel28.Name = "BaslerLabel28"
        '
        'BaslerLabel27
        '
        resources.ApplyResources(Me.BaslerLabel27, "BaslerLabel27")
        Me.BaslerLabel27.Name = "BaslerLabel27"
        '
        'BaslerLabel22
        '
        resources.ApplyResources(Me.BaslerLabel22, "BaslerLabel22")
        Me.BaslerLabel22.Name = "BaslerLabel22"
        '
        'uiControlType
        '
        resources.ApplyResources(Me.uiControlType, "uiControlType")
        Me.uiControlType.BackColor = System.Drawing.SystemColors.Highlight
        Me.uiControlType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.uiControlType.Name = "uiControlType"
        '
        'uiControlName
        '
        resources.ApplyResources(Me.uiControlName, "uiControlName")
        Me.uiControlName.BackColor = System.Drawing.SystemColors.Highlight
        Me.uiControlName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.uiControlName.Name = "uiControlName"
        '
        'BaslerLabel8
        '
        resources.ApplyResources(Me.BaslerLabel8, "BaslerLabel8")
        Me.BaslerLabel8.Name = "BaslerLabel8"
        '
        'BaslerLabel6
        '
        resources.ApplyResources(Me.BaslerLabel6, "BaslerLabel6")
        Me.BaslerLabel6.Name = "BaslerLabel6"
        '
        'BaslerLabel5
        '
        resources.ApplyResources(Me.BaslerLabel5, "BaslerLabel5")
        Me.BaslerLabel5.Name = "BaslerLabel5"
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'uiViewName
        '
        resources.ApplyResources(Me.uiViewName, "uiViewName")
        Me.uiViewName.BackColor = System.Drawing.SystemColors.Highlight
        Me.uiViewName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.uiViewName.Name = "uiViewName"
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'ObjectEditorView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancelButton
        Me.Controls.Add(Me.uiSettingObject)
        Me.Controls.Add(Me.uiAllFieldsGroupBox)
        Me.Controls.Add(Me.uiTestButton)
        Me.Controls.Add(Me.uiTabControl)
        Me.Controls.Add(Me.uiMainGroup)
        Me.Controls.Add(Me.uiNewButton)
        Me.Controls.Add(Me.uiSaveButton)
        Me.Controls.Add(Me.uiCancelButton)
        Me.Controls.Add(Me.uiSettingName)
        Me.Controls.Add(Me.uiGetSettingsParams)
        Me.Controls.Add(Me.uiInputCustomData)
        Me.Controls.Add(Me.uiControlType)
        Me.Controls.Add(Me.uiControlName)
        Me.Controls.Add(Me.BaslerLabel8)
        Me.Controls.Add(Me.BaslerLabel6)
        Me.Controls.Add(Me.BaslerLabel5)
        Me.Controls.Add(Me.BaslerLabel4)
        Me.Controls.Add(Me.BaslerLabel3)
        Me.Controls.Add(Me.uiViewName)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.uiObjectID)
        Me.KeyPreview = True
        Me.Name = "ObjectEditorView"
        Me.uiElementAttributesMenu.ResumeLayout(False)
        Me.uiMainGroup.ResumeLayout(False)
        Me.uiMainGroup.PerformLayout()
        Me.uiTabControl.ResumeLayout(False)
        Me.uiElementAttributesTab.ResumeLayout(False)
        Me.uiElementAttributesTab.PerformLayout()
        Me.uiComboDataTab.ResumeLayout(False)
        Me.uiComboDataTab.PerformLayout()
        CType(Me.uiSettingObject.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiAllFieldsGroupBox.ResumeLayout(False)
        Me.uiAllFieldsGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiObjectID As System.Windows.Forms.ComboBox
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiViewName As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel6 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel8 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel9 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel10 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel11 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel12 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel13 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel14 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel15 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel16 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel17 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel18 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel19 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel20 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiControlName As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiControlType As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiInputCustomData As System.Windows.Forms.CheckBox
    Friend WithEvents uiGetSettingsParams As System.Windows.Forms.Button
    Friend WithEvents uiSettingName As System.Windows.Forms.TextBox
    Friend WithEvents uiSettingGroup As System.Windows.Forms.TextBox
    Friend WithEvents uiHelpAreaShortDesc As System.Windows.Forms.TextBox
    Friend WithEvents uiHelpFileID As System.Windows.Forms.TextBox
    Friend WithEvents uiHelpAreaShortDescID As System.Windows.Forms.TextBox
    Friend WithEvents uiFullDescription As System.Windows.Forms.TextBox
    Friend WithEvents uiFullDescriptionID As System.Windows.Forms.TextBox
    Friend WithEvents uiDescription As System.Windows.Forms.TextBox
    Friend WithEvents uiDescriptionID As System.Windows.Forms.TextBox
    Friend WithEvents uiUnits As System.Windows.Forms.TextBox
    Friend WithEvents uiSettingKey As System.Windows.Forms.TextBox
    Friend WithEvents uiObjectType As System.Windows.Forms.ComboBox
    Friend WithEvents uiSettingDataType As System.Windows.Forms.ComboBox
    Friend WithEvents uiCancelButton As System.Windows.Forms.Button
    Friend WithEvents uiSaveButton As System.Windows.Forms.Button
    Friend WithEvents uiAllFieldsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents BaslerLabel31 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel30 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel29 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel28 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel27 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCCField As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiDefaultValue As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiUploadOrder As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiDownloadOrder As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiAccessWrite As System.Windows.Forms.ComboBox
    Friend WithEvents uiAccessRead As System.Windows.Forms.ComboBox
    Friend WithEvents uiPrintSetting As System.Windows.Forms.CheckBox
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiNumScaleFactor As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiElementAttributesList As Basler.IXSATRO.CustomControls.BaslerListBox
    Friend WithEvents uiNumZeroAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents uiNumMaximum As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiNumIncrement As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiNumFormat As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiNumMinimum As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel26 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel25 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel24 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel21 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel33 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiProgramListID As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiProgramList As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiDeviceList As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel34 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel32 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiAddNumericAtrtribute As System.Windows.Forms.Button
    Friend WithEvents uiElementAttributeSelect As System.Windows.Forms.ComboBox
    Friend WithEvents uiMainGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiNewButton As System.Windows.Forms.Button
    Friend WithEvents uiTabControl As System.Windows.Forms.TabControl
    Friend WithEvents uiElementAttributesTab As System.Windows.Forms.TabPage
    Friend WithEvents uiComboDataTab As System.Windows.Forms.TabPage
    Friend WithEvents uiElementAttributesMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiTestButton As System.Windows.Forms.Button
    Friend WithEvents BaslerLabel22 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiSettingObject As DevExpress.XtraEditors.GridLookUpEdit
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents uiSettingObjectColumn As DevExpress.XtraGrid.Columns.GridColumn

End Class
