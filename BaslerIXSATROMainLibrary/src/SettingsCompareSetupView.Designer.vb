Imports Basler.IXSATRO.CustomControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsCompareSetupView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents uiLeftFromMemory As BaslerRadioControl
    Friend WithEvents BaslerLabel1 As BaslerLabel
    Friend WithEvents BaslerLabel2 As BaslerLabel
    Friend WithEvents uiLeftSourceGroupBox As GroupBox
    Friend WithEvents uiLeftFromDisk As BaslerRadioControl
    Friend WithEvents uiLeftFromUnit As BaslerRadioControl
    Friend WithEvents uiRightSourceGroupBox As GroupBox
    Friend WithEvents uiRightFromUnit As BaslerRadioControl
    Friend WithEvents uiRightFromMemory As BaslerRadioControl
    Friend WithEvents uiRightFromDisk As BaslerRadioControl
    Friend WithEvents uiLeftSelectUnit As BaslerButton
    Friend WithEvents uiRightSelectUnit As BaslerButton
    Friend WithEvents BaslerLabel3 As BaslerLabel
    Friend WithEvents BaslerLabel4 As BaslerLabel
    Friend WithEvents uiCompare As BaslerButton
    Friend WithEvents uiClose As BaslerButton
    Friend WithEvents uiRightOpen As Button
    Friend WithEvents uiLeftOpen As Button
    Friend WithEvents uiLeftSource As BaslerTextBox
    Friend WithEvents uiRightSource As BaslerTextBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsCompareSetupView))
        Me.uiLeftSourceGroupBox = New System.Windows.Forms.GroupBox()
        Me.uiLeftFromUnit = New BaslerRadioControl()
        Me.uiLeftFromMemory = New BaslerRadioControl()
        Me.uiLeftFromDisk = New BaslerRadioControl()
        Me.uiRightSourceGroupBox = New System.Windows.Forms.GroupBox()
        Me.uiRightFromUnit = New BaslerRadioControl()
        Me.uiRightFromMemory = New BaslerRadioControl()
        Me.uiRightFromDisk = New BaslerRadioControl()
        Me.BaslerLabel1 = New BaslerLabel()
        Me.BaslerLabel2 = New BaslerLabel()
        Me.uiLeftSelectUnit = New BaslerButton()
        Me.uiLeftSource = New BaslerTextBox()
        Me.uiRightSource = New BaslerTextBox()
        Me.uiRightSelectUnit = New BaslerButton()
        Me.BaslerLabel3 = New BaslerLabel()
        Me.BaslerLabel4 = New BaslerLabel()
        Me.uiCompare = New BaslerButton()
        Me.uiClose = New BaslerButton()
        Me.uiRightOpen = New System.Windows.Forms.Button()
        Me.uiLeftOpen = New System.Windows.Forms.Button()
        Me.uiLeftSourceGroupBox.SuspendLayout()
        Me.uiRightSourceGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiLeftSourceGroupBox
        '
        resources.ApplyResources(Me.uiLeftSourceGroupBox, "uiLeftSourceGroupBox")
        Me.uiLeftSourceGroupBox.Controls.Add(Me.uiLeftFromUnit)
        Me.uiLeftSourceGroupBox.Controls.Add(Me.uiLeftFromMemory)
        Me.uiLeftSourceGroupBox.Controls.Add(Me.uiLeftFromDisk)
        Me.uiLeftSourceGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiLeftSourceGroupBox.Name = "uiLeftSourceGroupBox"
        Me.uiLeftSourceGroupBox.TabStop = False
        '
        'uiLeftFromUnit
        '
        resources.ApplyResources(Me.uiLeftFromUnit, "uiLeftFromUnit")
        Me.uiLeftFromUnit.Description = ""
        Me.uiLeftFromUnit.Name = "uiLeftFromUnit"
        Me.uiLeftFromUnit.TabStop = True
        '
        'uiLeftFromMemory
        '
        resources.ApplyResources(Me.uiLeftFromMemory, "uiLeftFromMemory")
        Me.uiLeftFromMemory.Description = ""
        Me.uiLeftFromMemory.Name = "uiLeftFromMemory"
        Me.uiLeftFromMemory.TabStop = True
        '
        'uiLeftFromDisk
        '
        resources.ApplyResources(Me.uiLeftFromDisk, "uiLeftFromDisk")
        Me.uiLeftFromDisk.Description = ""
        Me.uiLeftFromDisk.Name = "uiLeftFromDisk"
        Me.uiLeftFromDisk.TabStop = True
        '
        'uiRightSourceGroupBox
        '
        resources.ApplyResources(Me.uiRightSourceGroupBox, "uiRightSourceGroupBox")
        Me.uiRightSourceGroupBox.Controls.Add(Me.uiRightFromUnit)
        Me.uiRightSourceGroupBox.Controls.Add(Me.uiRightFromMemory)
        Me.uiRightSourceGroupBox.Controls.Add(Me.uiRightFromDisk)
        Me.uiRightSourceGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiRightSourceGroupBox.Name = "uiRightSourceGroupBox"
        Me.uiRightSourceGroupBox.TabStop = False
        '
        'uiRightFromUnit
        '
        resources.ApplyResources(Me.uiRightFromUnit, "uiRightFromUnit")
        Me.uiRightFromUnit.Description = ""
        Me.uiRightFromUnit.Name = "uiRightFromUnit"
        Me.uiRightFromUnit.TabStop = True
        '
        'uiRightFromMemory
        '
        resources.ApplyResources(Me.uiRightFromMemory, "uiRightFromMemory")
        Me.uiRightFromMemory.Description = ""
        Me.uiRightFromMemory.Name = "uiRightFromMemory"
        Me.uiRightFromMemory.TabStop = True
        '
        'uiRightFromDisk
        '
        resources.ApplyResources(Me.uiRightFromDisk, "uiRightFromDisk")
        Me.uiRightFromDisk.Description = ""
        Me.uiRightFromDisk.Name = "uiRightFromDisk"
        Me.uiRightFromDisk.TabStop = True
        '
        'BaslerLabel1
        '
        resources.ApplyResources(Me.BaslerLabel1, "BaslerLabel1")
        Me.BaslerLabel1.Name = "BaslerLabel1"
        '
        'BaslerLabel2
        '
        resources.ApplyResources(Me.BaslerLabel2, "BaslerLabel2")
        Me.BaslerLabel2.Name = "BaslerLabel2"
        '
        'uiLeftSelectUnit
        '
        resources.ApplyResources(Me.uiLeftSelectUnit, "uiLeftSelectUnit")
        Me.uiLeftSelectUnit.Initialized = False
        Me.uiLeftSelectUnit.Name = "uiLeftSelectUnit"
        Me.uiLeftSelectUnit.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiLeftSelectUnit.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiLeftSelectUnit.PromptOnClick = False
        Me.uiLeftSelectUnit.ShowFailureMessage = False
        '
        'uiLeftSource
        '
        resources.ApplyResources(Me.uiLeftSource, "uiLeftSource")
        Me.uiLeftSource.BackColor = System.Drawing.Color.White
        Me.uiLeftSource.Description = ""
        Me.uiLeftSource.DeviceData = ""
        Me.uiLeftSource.IsValidObject = False
        Me.uiLeftSource.Name = "uiLeftSource"
        Me.uiLeftSource.ReadOnly = True
        '
        'uiRightSource
        '
        resources.ApplyResources(Me.uiRightSource, "uiRightSource")
        Me.uiRightSource.BackColor = System.Drawing.Color.White
        Me.uiRightSource.Description = ""
        Me.uiRightSource.DeviceData = ""
        Me.uiRightSource.IsValidObject = False
        Me.uiRightSource.Name = "uiRightSource"
        Me.uiRightSource.ReadOnly = True
        '
        'uiRightSelectUnit
        '
        resources.ApplyResources(Me.uiRightSelectUnit, "uiRightSelectUnit")
        Me.uiRightSelectUnit.Initialized = False
        Me.uiRightSelectUnit.Name = "uiRightSelectUnit"
        Me.uiRightSelectUnit.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRightSelectUnit.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRightSelectUnit.PromptOnClick = False
        Me.uiRightSelectUnit.ShowFailureMessage = False
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'uiCompare
        '
        resources.ApplyResources(Me.uiCompare, "uiCompare")
        Me.uiCompare.Initialized = False
        Me.uiCompare.Name = "uiCompare"
        Me.uiCompare.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCompare.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCompare.PromptOnClick = False
        Me.uiCompare.ShowFailureMessage = False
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
        'uiRightOpen
        '
        resources.ApplyResources(Me.uiRightOpen, "uiRightOpen")
        Me.uiRightOpen.Name = "uiRightOpen"
        '
        'uiLeftOpen
        '
        resources.ApplyResources(Me.uiLeftOpen, "uiLeftOpen")
        Me.uiLeftOpen.Name = "uiLeftOpen"
        '
        'SettingsCompareSetupView
        '
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiClose
        Me.ControlBox = False
        Me.Controls.Add(Me.uiLeftOpen)
        Me.Controls.Add(Me.uiRightOpen)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiCompare)
        Me.Controls.Add(Me.uiRightSource)
        Me.Controls.Add(Me.BaslerLabel3)
        Me.Controls.Add(Me.BaslerLabel4)
        Me.Controls.Add(Me.uiLeftSource)
        Me.Controls.Add(Me.BaslerLabel2)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.uiRightSelectUnit)
        Me.Controls.Add(Me.uiLeftSelectUnit)
        Me.Controls.Add(Me.uiRightSourceGroupBox)
        Me.Controls.Add(Me.uiLeftSourceGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "SettingsCompareSetupView"
        Me.ShowInTaskbar = False
        Me.uiLeftSourceGroupBox.ResumeLayout(False)
        Me.uiLeftSourceGroupBox.PerformLayout()
        Me.uiRightSourceGroupBox.ResumeLayout(False)
        Me.uiRightSourceGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
