<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemoteModuleView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

#Region " Component Designer "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel3 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel4 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiSerialNumber As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiLocation As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiRemoteModules As System.Windows.Forms.ListView
    Friend WithEvents uiRemoteModuleConfig As System.Windows.Forms.GroupBox
    Friend WithEvents uiRemoteModuleConfigDescription As Basler.IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiOk As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiModify As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiAdd As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiDelete As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiModuleType As System.Windows.Forms.ComboBox
    Friend WithEvents uiModuleTypeOnline As Basler.IXSATRO.CustomControls.BaslerTextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemoteModuleView))
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiOk = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRemoteModules = New System.Windows.Forms.ListView()
        Me.uiRemoteModuleConfig = New System.Windows.Forms.GroupBox()
        Me.uiModuleType = New System.Windows.Forms.ComboBox()
        Me.uiRemoteModuleConfigDescription = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiSerialNumber = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLocation = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiModuleTypeOnline = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiModify = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAdd = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDelete = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRemoteModuleConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'uiOk
        '
        resources.ApplyResources(Me.uiOk, "uiOk")
        Me.uiOk.Name = "uiOk"
        Me.uiOk.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOk.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOk.PromptOnClick = False
        Me.uiOk.ShowFailureMessage = False
        '
        'uiRemoteModules
        '
        resources.ApplyResources(Me.uiRemoteModules, "uiRemoteModules")
        Me.uiRemoteModules.AutoArrange = False
        Me.uiRemoteModules.FullRowSelect = True
        Me.uiRemoteModules.HideSelection = False
        Me.uiRemoteModules.MultiSelect = False
        Me.uiRemoteModules.Name = "uiRemoteModules"
        Me.uiRemoteModules.UseCompatibleStateImageBehavior = False
        '
        'uiRemoteModuleConfig
        '
        resources.ApplyResources(Me.uiRemoteModuleConfig, "uiRemoteModuleConfig")
        Me.uiRemoteModuleConfig.Controls.Add(Me.uiModuleType)
        Me.uiRemoteModuleConfig.Controls.Add(Me.uiRemoteModuleConfigDescription)
        Me.uiRemoteModuleConfig.Controls.Add(Me.uiSerialNumber)
        Me.uiRemoteModuleConfig.Controls.Add(Me.BaslerLabel3)
        Me.uiRemoteModuleConfig.Controls.Add(Me.uiLocation)
        Me.uiRemoteModuleConfig.Controls.Add(Me.BaslerLabel2)
        Me.uiRemoteModuleConfig.Controls.Add(Me.BaslerLabel4)
        Me.uiRemoteModuleConfig.Controls.Add(Me.uiModuleTypeOnline)
        Me.uiRemoteModuleConfig.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiRemoteModuleConfig.Name = "uiRemoteModuleConfig"
        Me.uiRemoteModuleConfig.TabStop = False
        '
        'uiModuleType
        '
        Me.uiModuleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiModuleType, "uiModuleType")
        Me.uiModuleType.Name = "uiModuleType"
        '
        'uiRemoteModuleConfigDescription
        '
        Me.uiRemoteModuleConfigDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uiRemoteModuleConfigDescription.Description = ""
        Me.uiRemoteModuleConfigDescription.DeviceData = ""
        Me.uiRemoteModuleConfigDescription.IsValidObject = False
        resources.ApplyResources(Me.uiRemoteModuleConfigDescription, "uiRemoteModuleConfigDescription")
        Me.uiRemoteModuleConfigDescription.Name = "uiRemoteModuleConfigDescription"
        Me.uiRemoteModuleConfigDescription.ReadOnly = True
        '
        'uiSerialNumber
        '
        Me.uiSerialNumber.Description = ""
        Me.uiSerialNumber.DeviceData = ""
        Me.uiSerialNumber.IsValidObject = False
        resources.ApplyResources(Me.uiSerialNumber, "uiSerialNumber")
        Me.uiSerialNumber.Name = "uiSerialNumber"
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'uiLocation
        '
        Me.uiLocation.Description = ""
        Me.uiLocation.DeviceData = ""
        Me.uiLocation.IsValidObject = False
        resources.ApplyResources(Me.uiLocation, "uiLocation")
        Me.uiLocation.Name = "uiLocation"
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'uiModuleTypeOnline
        '
        Me.uiModuleTypeOnline.Description = ""
        Me.uiModuleTypeOnline.DeviceData = ""
        Me.uiModuleTypeOnline.IsValidObject = False
        resources.ApplyResources(Me.uiModuleTypeOnline, "uiModuleTypeOnline")
        Me.uiModuleTypeOnline.Name = "uiModuleTypeOnline"
        Me.uiModuleTypeOnline.ReadOnly = True
        '
        'uiModify
        '
        resources.ApplyResources(Me.uiModify, "uiModify")
        Me.uiModify.Name = "uiModify"
        Me.uiModify.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiModify.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiModify.PromptOnClick = False
        Me.uiModify.ShowFailureMessage = False
        '
        'uiAdd
        '
        resources.ApplyResources(Me.uiAdd, "uiAdd")
        Me.uiAdd.Name = "uiAdd"
        Me.uiAdd.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAdd.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAdd.PromptOnClick = False
        Me.uiAdd.ShowFailureMessage = False
        '
        'uiDelete
        '
        resources.ApplyResources(Me.uiDelete, "uiDelete")
        Me.uiDelete.Name = "uiDelete"
        Me.uiDelete.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDelete.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDelete.PromptOnClick = False
        Me.uiDelete.ShowFailureMessage = False
        '
        'RemoteModuleView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiDelete)
        Me.Controls.Add(Me.uiAdd)
        Me.Controls.Add(Me.uiModify)
        Me.Controls.Add(Me.uiOk)
        Me.Controls.Add(Me.uiRemoteModuleConfig)
        Me.Controls.Add(Me.uiRemoteModules)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RemoteModuleView"
        Me.ShowInTaskbar = False
        Me.uiRemoteModuleConfig.ResumeLayout(False)
        Me.uiRemoteModuleConfig.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
