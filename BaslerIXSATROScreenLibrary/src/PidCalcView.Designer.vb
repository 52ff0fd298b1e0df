#Region " Namespace Imports "

Option Strict On
Option Explicit On

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PidCalcView
    Inherits MainLibrary.BaseSettingsView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PidCalcView))
        Me.uiRecordGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiRecordList = New Basler.IXSATRO.CustomControls.BaslerListBox
        Me.uiRecordTitle = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiExcitationGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiTe = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiGeneratorInfo = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiTdo = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiUseDefaultTe = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiGainsGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiKp = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiKd = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiKi = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel
        Me.uiKa = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.uiTd = New Basler.IXSATRO.CustomControls.NumericTextBox
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.uiApply = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiRemoveRecord = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiAddRecord = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiRecordGroup.SuspendLayout()
        Me.uiExcitationGroup.SuspendLayout()
        Me.uiGainsGroup.SuspendLayout()
        Me.BaslerEnhancedPanel1.SuspendLayout()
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
        'uiRecordGroup
        '
        Me.uiRecordGroup.Controls.Add(Me.uiRecordList)
        Me.uiRecordGroup.Controls.Add(Me.uiRecordTitle)
        Me.uiRecordGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiRecordGroup, "uiRecordGroup")
        Me.uiRecordGroup.Name = "uiRecordGroup"
        Me.uiRecordGroup.TabStop = False
        '
        'uiRecordList
        '
        resources.ApplyResources(Me.uiRecordList, "uiRecordList")
        Me.uiRecordList.FormattingEnabled = True
        Me.uiRecordList.Name = "uiRecordList"
        Me.uiRecordList.OldState = 0
        '
        'uiRecordTitle
        '
        resources.ApplyResources(Me.uiRecordTitle, "uiRecordTitle")
        Me.uiRecordTitle.Name = "uiRecordTitle"
        '
        'uiExcitationGroup
        '
        resources.ApplyResources(Me.uiExcitationGroup, "uiExcitationGroup")
        Me.uiExcitationGroup.Controls.Add(Me.uiTe)
        Me.uiExcitationGroup.Controls.Add(Me.uiGeneratorInfo)
        Me.uiExcitationGroup.Controls.Add(Me.uiTdo)
        Me.uiExcitationGroup.Controls.Add(Me.uiUseDefaultTe)
        Me.uiExcitationGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiExcitationGroup.Name = "uiExcitationGroup"
        Me.uiExcitationGroup.TabStop = False
        '
        'uiTe
        '
        Me.uiTe.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiTe.ComboBoxMinWidth = 100
        Me.uiTe.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiTe, "uiTe")
        Me.uiTe.DisabledWhileUpdatingDevice = False
        Me.uiTe.Name = "uiTe"
        Me.uiTe.OldState = 0
        Me.uiTe.SelectedIndex = -1
        Me.uiTe.SelectedItem = Nothing
        Me.uiTe.Tag1 = Nothing
        '
        'uiGeneratorInfo
        '
        resources.ApplyResources(Me.uiGeneratorInfo, "uiGeneratorInfo")
        Me.uiGeneratorInfo.DeviceData = ""
        Me.uiGeneratorInfo.IsValidObject = False
        Me.uiGeneratorInfo.Name = "uiGeneratorInfo"
        Me.uiGeneratorInfo.TextBoxMaxLength = 30
        Me.uiGeneratorInfo.TextBoxReadOnly = False
        Me.uiGeneratorInfo.TextBoxSize = New System.Drawing.Size(100, 22)
        '
        'uiTdo
        '
        Me.uiTdo.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiTdo.ComboBoxMinWidth = 100
        Me.uiTdo.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiTdo, "uiTdo")
        Me.uiTdo.DisabledWhileUpdatingDevice = False
        Me.uiTdo.Name = "uiTdo"
        Me.uiTdo.OldState = 0
        Me.uiTdo.SelectedIndex = -1
        Me.uiTdo.SelectedItem = Nothing
        Me.uiTdo.Tag1 = Nothing
        '
        'uiUseDefaultTe
        '
        resources.ApplyResources(Me.uiUseDefaultTe, "uiUseDefaultTe")
        Me.uiUseDefaultTe.Name = "uiUseDefaultTe"
        Me.uiUseDefaultTe.OldState = False
        Me.uiUseDefaultTe.UseVisualStyleBackColor = True
        '
        'uiGainsGroup
        '
        resources.ApplyResources(Me.uiGainsGroup, "uiGainsGroup")
        Me.uiGainsGroup.ContainerLayoutType = CType(3, Basler.IXSATRO.CustomControls.ContainerLayoutType)
        Me.uiGainsGroup.ContainerNumberofColumns = 3
        Me.uiGainsGroup.Controls.Add(Me.uiKp)
        Me.uiGainsGroup.Controls.Add(Me.uiKd)
        Me.uiGainsGroup.Controls.Add(Me.uiKi)
        Me.uiGainsGroup.Controls.Add(Me.BaslerLabel3)
        Me.uiGainsGroup.Controls.Add(Me.BaslerLabel4)
        Me.uiGainsGroup.Controls.Add(Me.BaslerLabel5)
        Me.uiGainsGroup.Controls.Add(Me.BaslerLabel2)
        Me.uiGainsGroup.Controls.Add(Me.BaslerLabel1)
        Me.uiGainsGroup.Controls.Add(Me.uiKa)
        Me.uiGainsGroup.Controls.Add(Me.uiTd)
        Me.uiGainsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGainsGroup.Name = "uiGainsGroup"
        Me.uiGainsGroup.TabStop = False
        '
        'uiKp
        '
        Me.uiKp.BackColor = System.Drawing.SystemColors.InfoText
        Me.uiKp.Description = ""
        Me.uiKp.DeviceData = Nothing
        Me.uiKp.DeviceFormat = Nothing
        Me.uiKp.DeviceNumIncrement = Nothing
        Me.uiKp.DeviceNumMax = Nothing
        Me.uiKp.DeviceNumMin = Nothing
        Me.uiKp.DeviceNumZeroAllowed = False
        Me.uiKp.ForeColor = System.Drawing.SystemColors.Info
        Me.uiKp.HideUnit = False
        Me.uiKp.IgnoreDeviceAndSettingsRead = False
        Me.uiKp.IsValidObject = False
        resources.ApplyResources(Me.uiKp, "uiKp")
        Me.uiKp.Name = "uiKp"
        Me.uiKp.ReadOnly = True
        Me.uiKp.SpecialAltDisplayUnit = Nothing
        Me.uiKp.SpecialDisplayUnit = Nothing
        Me.uiKp.TabStop = False
        Me.uiKp.Unit = Nothing
        Me.uiKp.UnitFormat = Nothing
        Me.uiKp.UseSpecialDisplayUnit = False
        '
        'uiKd
        '
        Me.uiKd.BackColor = System.Drawing.SystemColors.InfoText
        Me.uiKd.Description = ""
        Me.uiKd.DeviceData = Nothing
        Me.uiKd.DeviceFormat = Nothing
        Me.uiKd.DeviceNumIncrement = Nothing
        Me.uiKd.DeviceNumMax = Nothing
        Me.uiKd.DeviceNumMin = Nothing
        Me.uiKd.DeviceNumZeroAllowed = False
        Me.uiKd.ForeColor = System.Drawing.SystemColors.Info
        Me.uiKd.HideUnit = False
        Me.uiKd.IgnoreDeviceAndSettingsRead = False
        Me.uiKd.IsValidObject = False
        resources.ApplyResources(Me.uiKd, "uiKd")
        Me.uiKd.Name = "uiKd"
        Me.uiKd.ReadOnly = True
        Me.uiKd.SpecialAltDisplayUnit = Nothing
        Me.uiKd.SpecialDisplayUnit = Nothing
        Me.uiKd.TabStop = False
        Me.uiKd.Unit = Nothing
        Me.uiKd.UnitFormat = Nothing
        Me.uiKd.UseSpecialDisplayUnit = False
        '
        'uiKi
        '
        Me.uiKi.BackColor = System.Drawing.SystemColors.InfoText
        Me.uiKi.Description = ""
        Me.uiKi.DeviceData = Nothing
        Me.uiKi.DeviceFormat = Nothing
        Me.uiKi.DeviceNumIncrement = Nothing
        Me.uiKi.DeviceNumMax = Nothing
        Me.uiKi.DeviceNumMin = Nothing
        Me.uiKi.DeviceNumZeroAllowed = False
        Me.uiKi.ForeColor = System.Drawing.SystemColors.Info
        Me.uiKi.HideUnit = False
        Me.uiKi.IgnoreDeviceAndSettingsRead = False
        Me.uiKi.IsValidObject = False
        resources.ApplyResources(Me.uiKi, "uiKi")
        Me.uiKi.Name = "uiKi"
        Me.uiKi.ReadOnly = True
        Me.uiKi.SpecialAltDisplayUnit = Nothing
        Me.uiKi.SpecialDisplayUnit = Nothing
        Me.uiKi.TabStop = False
        Me.uiKi.Unit = Nothing
        Me.uiKi.UnitFormat = Nothing
        Me.uiKi.UseSpecialDisplayUnit = False
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.ColumnNumber = 2
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.ColumnNumber = 2
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'BaslerLabel5
        '
        resources.ApplyResources(Me.BaslerLabel5, "BaslerLabel5")
        Me.BaslerLabel5.ColumnNumber = 2
        Me.BaslerLabel5.Name = "BaslerLabel5"
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.ColumnNumber = 2
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.ColumnNumber = 2
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'uiKa
        '
        Me.uiKa.AllowUpDownArrows = True
        Me.uiKa.Description = ""
        Me.uiKa.DeviceData = Nothing
        Me.uiKa.DeviceFormat = Nothing
        Me.uiKa.DeviceNumIncrement = Nothing
        Me.uiKa.DeviceNumMax = Nothing
        Me.uiKa.DeviceNumMin = Nothing
        Me.uiKa.DeviceNumZeroAllowed = False
        Me.uiKa.HideUnit = False
        Me.uiKa.IgnoreDeviceAndSettingsRead = False
        Me.uiKa.IsValidObject = False
        resources.ApplyResources(Me.uiKa, "uiKa")
        Me.uiKa.Name = "uiKa"
        Me.uiKa.SpecialAltDisplayUnit = Nothing
        Me.uiKa.SpecialDisplayUnit = Nothing
        Me.uiKa.Unit = Nothing
        Me.uiKa.UnitFormat = Nothing
        Me.uiKa.UseSpecialDisplayUnit = False
        '
        'uiTd
        '
        Me.uiTd.AllowUpDownArrows = True
        Me.uiTd.Description = ""
        Me.uiTd.DeviceData = Nothing
        Me.uiTd.DeviceFormat = Nothing
        Me.uiTd.DeviceNumIncrement = Nothing
        Me.uiTd.DeviceNumMax = Nothing
        Me.uiTd.DeviceNumMin = Nothing
        Me.uiTd.DeviceNumZeroAllowed = False
        Me.uiTd.HideUnit = False
        Me.uiTd.IgnoreDeviceAndSettingsRead = False
        Me.uiTd.IsValidObject = False
        resources.ApplyResources(Me.uiTd, "uiTd")
        Me.uiTd.Name = "uiTd"
        Me.uiTd.SpecialAltDisplayUnit = Nothing
        Me.uiTd.SpecialDisplayUnit = Nothing
        Me.uiTd.Unit = Nothing
        Me.uiTd.UnitFormat = Nothing
        Me.uiTd.UseSpecialDisplayUnit = False
        '
        'BaslerEnhancedPanel1
        '
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = CType(3, Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType)
        Me.BaslerEnhancedPanel1.ContainerLayoutType = CType(-1, Basler.IXSATRO.CustomControls.ContainerLayoutType)
        Me.BaslerEnhancedPanel1.ContainerNumberofColumns = 4
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiApply)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiClose)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiRemoveRecord)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiAddRecord)
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'uiApply
        '
        Me.uiApply.ColumnNumber = 3
        resources.ApplyResources(Me.uiApply, "uiApply")
        Me.uiApply.Initialized = False
        Me.uiApply.Name = "uiApply"
        Me.uiApply.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiApply.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiApply.PromptOnClick = False
        Me.uiApply.ShowFailureMessage = False
        Me.uiApply.UseVisualStyleBackColor = True
        '
        'uiClose
        '
        Me.uiClose.ColumnNumber = 4
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Initialized = False
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        Me.uiClose.UseVisualStyleBackColor = True
        '
        'uiRemoveRecord
        '
        Me.uiRemoveRecord.ColumnNumber = 2
        resources.ApplyResources(Me.uiRemoveRecord, "uiRemoveRecord")
        Me.uiRemoveRecord.Initialized = False
        Me.uiRemoveRecord.Name = "uiRemoveRecord"
        Me.uiRemoveRecord.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRemoveRecord.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRemoveRecord.PromptOnClick = False
        Me.uiRemoveRecord.ShowFailureMessage = False
        Me.uiRemoveRecord.UseVisualStyleBackColor = True
        '
        'uiAddRecord
        '
        resources.ApplyResources(Me.uiAddRecord, "uiAddRecord")
        Me.uiAddRecord.Initialized = False
        Me.uiAddRecord.Name = "uiAddRecord"
        Me.uiAddRecord.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAddRecord.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAddRecord.PromptOnClick = False
        Me.uiAddRecord.ShowFailureMessage = False
        Me.uiAddRecord.UseVisualStyleBackColor = True
        '
        'PidCalcView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.Controls.Add(Me.uiGainsGroup)
        Me.Controls.Add(Me.uiExcitationGroup)
        Me.Controls.Add(Me.uiRecordGroup)
        Me.Name = "PidCalcView"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TabText = "PidCalcView"
        Me.uiRecordGroup.ResumeLayout(False)
        Me.uiRecordGroup.PerformLayout()
        Me.uiExcitationGroup.ResumeLayout(False)
        Me.uiGainsGroup.ResumeLayout(False)
        Me.uiGainsGroup.PerformLayout()
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region " Controls "

    Friend WithEvents uiRecordGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiRecordList As Basler.IXSATRO.CustomControls.BaslerListBox
    Friend WithEvents uiExcitationGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiUseDefaultTe As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiTe As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiGainsGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiKa As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiTd As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerResizingLabel
    Friend WithEvents BaslerEnhancedPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiApply As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRemoveRecord As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAddRecord As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiKp As Basler.IXSATRO.CustomControls.NumericTextBox
    Friend WithEvents uiKi As Basler.IXSATRO.CustomControls.NumericTextBox
    Public WithEvents uiTdo As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Public WithEvents uiGeneratorInfo As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Public WithEvents uiRecordTitle As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiKd As Basler.IXSATRO.CustomControls.NumericTextBox

#End Region

End Class
