Partial Class DeviceEditorView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents BaslerLabel1 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel2 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiType As IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents BaslerLabel3 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCommand As IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents BaslerLabel4 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiSend As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiClose As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiValue As IXSATRO.CustomControls.BaslerTextBox
    Friend WithEvents uiOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents uiClearButton As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents BaslerLabel5 As IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUartProtocolSelection As IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents uiAppendDataCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents uiKey As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceEditorView))
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiValue = New Basler.IXSATRO.CustomControls.BaslerTextBox()
        Me.uiType = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.BaslerLabel3 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiCommand = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.BaslerLabel4 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiSend = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiOutput = New System.Windows.Forms.RichTextBox()
        Me.uiClearButton = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiUartProtocolSelection = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.BaslerLabel5 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiAppendDataCheckbox = New System.Windows.Forms.CheckBox()
        Me.uiKey = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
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
        'uiValue
        '
        resources.ApplyResources(Me.uiValue, "uiValue")
        Me.uiValue.Description = ""
        Me.uiValue.DeviceData = ""
        Me.uiValue.IsValidObject = False
        Me.uiValue.Name = "uiValue"
        '
        'uiType
        '
        Me.uiType.Description = ""
        Me.uiType.DisableMouseWheelScrool = True
        Me.uiType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiType, "uiType")
        Me.uiType.Name = "uiType"
        Me.uiType.OldState = Basler.IXSATRO.CustomControls.Enumerations.PreviousState.Enabled
        Me.uiType.Tag1 = Nothing
        '
        'BaslerLabel3
        '
        resources.ApplyResources(Me.BaslerLabel3, "BaslerLabel3")
        Me.BaslerLabel3.Name = "BaslerLabel3"
        '
        'uiCommand
        '
        Me.uiCommand.Description = ""
        Me.uiCommand.DisableMouseWheelScrool = True
        Me.uiCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiCommand, "uiCommand")
        Me.uiCommand.Name = "uiCommand"
        Me.uiCommand.OldState = Basler.IXSATRO.CustomControls.Enumerations.PreviousState.Enabled
        Me.uiCommand.Tag1 = Nothing
        '
        'BaslerLabel4
        '
        resources.ApplyResources(Me.BaslerLabel4, "BaslerLabel4")
        Me.BaslerLabel4.Name = "BaslerLabel4"
        '
        'uiSend
        '
        resources.ApplyResources(Me.uiSend, "uiSend")
        Me.uiSend.Name = "uiSend"
        Me.uiSend.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSend.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSend.PromptOnClick = False
        Me.uiSend.ShowFailureMessage = False
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Name = "uiClose"
        Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClose.PromptOnClick = False
        Me.uiClose.ShowFailureMessage = False
        '
        'uiOutput
        '
        resources.ApplyResources(Me.uiOutput, "uiOutput")
        Me.uiOutput.BackColor = System.Drawing.Color.DimGray
        Me.uiOutput.ForeColor = System.Drawing.Color.White
        Me.uiOutput.Name = "uiOutput"
        Me.uiOutput.ReadOnly = True
        '
        'uiClearButton
        '
        resources.ApplyResources(Me.uiClearButton, "uiClearButton")
        Me.uiClearButton.Name = "uiClearButton"
        Me.uiClearButton.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClearButton.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClearButton.PromptOnClick = False
        Me.uiClearButton.ShowFailureMessage = False
        '
        'uiUartProtocolSelection
        '
        Me.uiUartProtocolSelection.Description = ""
        Me.uiUartProtocolSelection.DisableMouseWheelScrool = True
        Me.uiUartProtocolSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiUartProtocolSelection, "uiUartProtocolSelection")
        Me.uiUartProtocolSelection.Name = "uiUartProtocolSelection"
        Me.uiUartProtocolSelection.OldState = Basler.IXSATRO.CustomControls.Enumerations.PreviousState.Enabled
        Me.uiUartProtocolSelection.Tag1 = Nothing
        '
        'BaslerLabel5
        '
        resources.ApplyResources(Me.BaslerLabel5, "BaslerLabel5")
        Me.BaslerLabel5.Name = "BaslerLabel5"
        '
        'uiAppendDataCheckbox
        '
        resources.ApplyResources(Me.uiAppendDataCheckbox, "uiAppendDataCheckbox")
        Me.uiAppendDataCheckbox.Name = "uiAppendDataCheckbox"
        '
        'uiKey
        '
        resources.ApplyResources(Me.uiKey, "uiKey")
        Me.uiKey.Name = "uiKey"
        '
        'DeviceEditorView
        '
        Me.AcceptButton = Me.uiSend
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiKey)
        Me.Controls.Add(Me.uiAppendDataCheckbox)
        Me.Controls.Add(Me.BaslerLabel5)
        Me.Controls.Add(Me.uiUartProtocolSelection)
        Me.Controls.Add(Me.uiClearButton)
        Me.Controls.Add(Me.uiOutput)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiSend)
        Me.Controls.Add(Me.BaslerLabel4)
        Me.Controls.Add(Me.uiCommand)
        Me.Controls.Add(Me.BaslerLabel3)
        Me.Controls.Add(Me.uiType)
        Me.Controls.Add(Me.uiValue)
        Me.Controls.Add(Me.BaslerLabel2)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Name = "DeviceEditorView"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
