<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceInfoView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not (components Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiDeviceID As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents BaslerLabel5 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiStationID As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiStationIDLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents DeviceInfoGroupBox As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents IdentificationGroupBox As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiAppBuild As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiBootVersion As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiSN As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiAppPartNo As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiAppVerList As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiAppVerListTestMode As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiModelNo As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiLangVersion As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiLangPartNo As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiStyleNumber As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
    Friend WithEvents uiUserID As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiUserIDLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiAppVersion As Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceInfoView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiStationID = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.uiStationIDLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiDeviceID = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.DeviceInfoGroupBox = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiStyleNumber = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiLangPartNo = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiLangVersion = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiModelNo = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiAppPartNo = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiSN = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiBootVersion = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiAppBuild = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiAppVersion = New Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel
        Me.uiAppVerList = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uiAppVerListTestMode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.IdentificationGroupBox = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
        Me.uiUserID = New Basler.IXSATRO.CustomControls.BaslerTextBox
        Me.uiUserIDLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.DeviceInfoGroupBox.SuspendLayout()
        Me.IdentificationGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Tag = "0"
        '
        'uiStationID
        '
        Me.uiStationID.DeviceData = ""
        resources.ApplyResources(Me.uiStationID, "uiStationID")
        Me.uiStationID.IsValidObject = False
        Me.uiStationID.Name = "uiStationID"
        '
        'uiStationIDLabel
        '
        resources.ApplyResources(Me.uiStationIDLabel, "uiStationIDLabel")
        Me.uiStationIDLabel.Name = "uiStationIDLabel"
        '
        'uiDeviceID
        '
        Me.uiDeviceID.DeviceData = ""
        resources.ApplyResources(Me.uiDeviceID, "uiDeviceID")
        Me.uiDeviceID.IsValidObject = False
        Me.uiDeviceID.Name = "uiDeviceID"
        '
        'BaslerLabel5
        '
        resources.ApplyResources(Me.BaslerLabel5, "BaslerLabel5")
        Me.BaslerLabel5.Name = "BaslerLabel5"
        '
        'DeviceInfoGroupBox
        '
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiStyleNumber)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiLangPartNo)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiLangVersion)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiModelNo)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiAppPartNo)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiSN)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiBootVersion)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiAppBuild)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiAppVersion)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiAppVerList)
        Me.DeviceInfoGroupBox.Controls.Add(Me.uiAppVerListTestMode)
        Me.DeviceInfoGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.DeviceInfoGroupBox, "DeviceInfoGroupBox")
        Me.DeviceInfoGroupBox.Name = "DeviceInfoGroupBox"
        Me.DeviceInfoGroupBox.NumberofColumns = 2
        Me.DeviceInfoGroupBox.TabStop = False
        '
        'uiStyleNumber
        '
        Me.uiStyleNumber.AutoResize = True
        Me.uiStyleNumber.ColumnNumber = 2
        resources.ApplyResources(Me.uiStyleNumber, "uiStyleNumber")
        Me.uiStyleNumber.DeviceData = ""
        Me.uiStyleNumber.IsValidObject = False
        Me.uiStyleNumber.Name = "uiStyleNumber"
        Me.uiStyleNumber.TextBoxMaxLength = 32767
        Me.uiStyleNumber.TextBoxReadOnly = True
        Me.uiStyleNumber.TextBoxSize = New System.Drawing.Size(240, 20)
        '
        'uiLangPartNo
        '
        Me.uiLangPartNo.AutoResize = True
        Me.uiLangPartNo.ColumnNumber = 2
        resources.ApplyResources(Me.uiLangPartNo, "uiLangPartNo")
        Me.uiLangPartNo.DeviceData = ""
        Me.uiLangPartNo.IsValidObject = False
        Me.uiLangPartNo.Name = "uiLangPartNo"
        Me.uiLangPartNo.TextBoxMaxLength = 32767
        Me.uiLangPartNo.TextBoxReadOnly = True
        Me.uiLangPartNo.TextBoxSize = New System.Drawing.Size(240, 20)
        '
        'uiLangVersion
        '
        Me.uiLangVersion.AutoResize = True
        Me.uiLangVersion.ColumnNumber = 2
        resources.ApplyResources(Me.uiLangVersion, "uiLangVersion")
        Me.uiLangVersion.DeviceData = ""
        Me.uiLangVersion.IsValidObject = False
        Me.uiLangVersion.Name = "uiLangVersion"
        Me.uiLangVersion.TextBoxMaxLength = 32767
        Me.uiLangVersion.TextBoxReadOnly = True
        Me.uiLangVersion.TextBoxSize = New System.Drawing.Size(240, 20)
        '
        'uiModelNo
        '
        Me.uiModelNo.AutoResize = True
        Me.uiModelNo.ColumnNumber = 2
        resources.ApplyResources(Me.uiModelNo, "uiModelNo")
        Me.uiModelNo.DeviceData = ""
        Me.uiModelNo.IsValidObject = False
        Me.uiModelNo.Name = "uiModelNo"
        Me.uiModelNo.TextBoxMaxLength = 32767
        Me.uiModelNo.TextBoxReadOnly = True
        Me.uiModelNo.TextBoxSize = New System.Drawing.Size(240, 20)
        '
        'uiAppPartNo
        '
        Me.uiAppPartNo.AutoResize = True
        resources.ApplyResources(Me.uiAppPartNo, "uiAppPartNo")
        Me.uiAppPartNo.DeviceData = ""
        Me.uiAppPartNo.IsValidObject = False
        Me.uiAppPartNo.Name = "uiAppPartNo"
        Me.uiAppPartNo.TextBoxMaxLength = 32767
        Me.uiAppPartNo.TextBoxReadOnly = True
        Me.uiAppPartNo.TextBoxSize = New System.Drawing.Size(240, 20)
        '
        'uiSN
        '
        Me.uiSN.AutoResize = True
        Me.uiSN.ColumnNumber = 2
        resources.ApplyResources(Me.uiSN, "uiSN")
        Me.uiSN.DeviceData = ""
        Me.uiSN.IsValidObject = False
        Me.uiSN.Name = "uiSN"
        Me.uiSN.TextBoxMaxLength = 32767
        Me.uiSN.TextBoxReadOnly = True
        Me.uiSN.TextBoxSize = New System.Drawing.Size(240, 20)
        '
        'uiBootVersion
        '
        Me.uiBootVersion.AutoResize = True
        resources.ApplyResources(Me.uiBootVersion, "uiBootVersion")
        Me.uiBootVersion.DeviceData = ""
        Me.uiBootVersion.IsValidObject = False
        Me.uiBootVersion.Name = "uiBootVersion"
        Me.uiBootVersion.TextBoxMaxLength = 32767
        Me.uiBootVersion.TextBoxReadOnly = True
        Me.uiBootVersion.TextBoxSize = New System.Drawing.Size(240, 20)
        '
        'uiAppBuild
        '
        Me.uiAppBuild.AutoResize = True
        resources.ApplyResources(Me.uiAppBuild, "uiAppBuild")
        Me.uiAppBuild.DeviceData = ""
        Me.uiAppBuild.IsValidObject = False
        Me.uiAppBuild.Name = "uiAppBuild"
        Me.uiAppBuild.TextBoxMaxLength = 32767
        Me.uiAppBuild.TextBoxReadOnly = True
        Me.uiAppBuild.TextBoxSize = New System.Drawing.Size(240, 20)
        '
        'uiAppVersion
        '
        Me.uiAppVersion.AllowDrop = True
        Me.uiAppVersion.AutoResize = True
        resources.ApplyResources(Me.uiAppVersion, "uiAppVersion")
        Me.uiAppVersion.DeviceData = ""
        Me.uiAppVersion.IsValidObject = False
        Me.uiAppVersion.Name = "uiAppVersion"
        Me.uiAppVersion.TextBoxMaxLength = 32767
        Me.uiAppVersion.TextBoxReadOnly = True
        Me.uiAppVersion.TextBoxSize = New System.Drawing.Size(240, 20)
        '
        'uiAppVerList
        '
        Me.uiAppVerList.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAppVerList.ComboBoxSize = New System.Drawing.Size(240, 21)
        resources.ApplyResources(Me.uiAppVerList, "uiAppVerList")
        Me.uiAppVerList.Name = "uiAppVerList"
        Me.uiAppVerList.OldState = 0
        Me.uiAppVerList.SelectedIndex = -1
        Me.uiAppVerList.SelectedItem = Nothing
        Me.uiAppVerList.Tag1 = Nothing
        '
        'uiAppVerListTestMode
        '
        Me.uiAppVerListTestMode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAppVerListTestMode.ComboBoxSize = New System.Drawing.Size(240, 21)
        resources.ApplyResources(Me.uiAppVerListTestMode, "uiAppVerListTestMode")
        Me.uiAppVerListTestMode.Name = "uiAppVerListTestMode"
        Me.uiAppVerListTestMode.OldState = 0
        Me.uiAppVerListTestMode.SelectedIndex = -1
        Me.uiAppVerListTestMode.SelectedItem = Nothing
        Me.uiAppVerListTestMode.Tag1 = Nothing
        '
        'IdentificationGroupBox
        '
        Me.IdentificationGroupBox.Controls.Add(Me.uiUserID)
        Me.IdentificationGroupBox.Controls.Add(Me.uiStationID)
        Me.IdentificationGroupBox.Controls.Add(Me.uiUserIDLabel)
        Me.IdentificationGroupBox.Controls.Add(Me.uiStationIDLabel)
        Me.IdentificationGroupBox.Controls.Add(Me.uiDeviceID)
        Me.IdentificationGroupBox.Controls.Add(Me.BaslerLabel5)
        Me.IdentificationGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.IdentificationGroupBox, "IdentificationGroupBox")
        Me.IdentificationGroupBox.Name = "IdentificationGroupBox"
        Me.IdentificationGroupBox.TabStop = False
        '
        'uiUserID
        '
        Me.uiUserID.DeviceData = ""
        resources.ApplyResources(Me.uiUserID, "uiUserID")
        Me.uiUserID.IsValidObject = False
        Me.uiUserID.Name = "uiUserID"
        '
        'uiUserIDLabel
        '
        resources.ApplyResources(Me.uiUserIDLabel, "uiUserIDLabel")
        Me.uiUserIDLabel.Name = "uiUserIDLabel"
        '
        'DeviceInfoView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.IdentificationGroupBox)
        Me.Controls.Add(Me.DeviceInfoGroupBox)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "DeviceInfoView"
        Me.TabText = "DeviceInfoView"
        Me.DeviceInfoGroupBox.ResumeLayout(False)
        Me.IdentificationGroupBox.ResumeLayout(False)
        Me.IdentificationGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
