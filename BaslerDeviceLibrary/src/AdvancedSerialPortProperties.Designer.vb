<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancedSerialPortProperties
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvancedSerialPortProperties))
        Me.uiBaudRate = New System.Windows.Forms.ComboBox
        Me.uiFlowControl = New Basler.IXSATRO.CustomControls.BaslerCheckBox
        Me.uiOK = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiDataBits = New System.Windows.Forms.ComboBox
        Me.uiParity = New System.Windows.Forms.ComboBox
        Me.uiStopBits = New System.Windows.Forms.ComboBox
        Me.uiStopBitsLabel = New System.Windows.Forms.Label
        Me.uiParityLabel = New System.Windows.Forms.Label
        Me.uiBaudRateLabel = New System.Windows.Forms.Label
        Me.uiDataBitsLabel = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiBaudRate
        '
        resources.ApplyResources(Me.uiBaudRate, "uiBaudRate")
        Me.uiBaudRate.BackColor = System.Drawing.SystemColors.Control
        Me.uiBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiBaudRate.Name = "uiBaudRate"
        '
        'uiFlowControl
        '
        resources.ApplyResources(Me.uiFlowControl, "uiFlowControl")
        Me.uiFlowControl.Name = "uiFlowControl"
        Me.uiFlowControl.OldState = False
        Me.uiFlowControl.UseVisualStyleBackColor = True
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Initialized = False
        Me.uiOK.Name = "uiOK"
        Me.uiOK.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiOK.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiOK.PromptOnClick = False
        Me.uiOK.ShowFailureMessage = False
        Me.uiOK.UseVisualStyleBackColor = True
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancel.Initialized = False
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCancel.PromptOnClick = False
        Me.uiCancel.ShowFailureMessage = False
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uiDataBits
        '
        resources.ApplyResources(Me.uiDataBits, "uiDataBits")
        Me.uiDataBits.BackColor = System.Drawing.SystemColors.Control
        Me.uiDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiDataBits.Name = "uiDataBits"
        '
        'uiParity
        '
        resources.ApplyResources(Me.uiParity, "uiParity")
        Me.uiParity.BackColor = System.Drawing.SystemColors.Control
        Me.uiParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiParity.Name = "uiParity"
        '
        'uiStopBits
        '
        resources.ApplyResources(Me.uiStopBits, "uiStopBits")
        Me.uiStopBits.BackColor = System.Drawing.SystemColors.Control
        Me.uiStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiStopBits.Name = "uiStopBits"
        '
        'uiStopBitsLabel
        '
        resources.ApplyResources(Me.uiStopBitsLabel, "uiStopBitsLabel")
        Me.uiStopBitsLabel.Name = "uiStopBitsLabel"
        '
        'uiParityLabel
        '
        resources.ApplyResources(Me.uiParityLabel, "uiParityLabel")
        Me.uiParityLabel.Name = "uiParityLabel"
        '
        'uiBaudRateLabel
        '
        resources.ApplyResources(Me.uiBaudRateLabel, "uiBaudRateLabel")
        Me.uiBaudRateLabel.Name = "uiBaudRateLabel"
        '
        'uiDataBitsLabel
        '
        resources.ApplyResources(Me.uiDataBitsLabel, "uiDataBitsLabel")
        Me.uiDataBitsLabel.Name = "uiDataBitsLabel"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.uiFlowControl, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.uiParityLabel, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiBaudRateLabel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiStopBitsLabel, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.uiParity, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.uiDataBits, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.uiDataBitsLabel, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.uiStopBits, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.uiBaudRate, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 2, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.uiCancel, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.uiOK, 0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'AdvancedSerialPortProperties
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "AdvancedSerialPortProperties"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents uiOK As Basler.IXSATRO.CustomControls.BaslerButton
    Private WithEvents uiCancel As Basler.IXSATRO.CustomControls.BaslerButton
    Private WithEvents uiDataBits As System.Windows.Forms.ComboBox
    Private WithEvents uiParity As System.Windows.Forms.ComboBox
    Private WithEvents uiStopBits As System.Windows.Forms.ComboBox
    Private WithEvents uiBaudRate As System.Windows.Forms.ComboBox
    Private WithEvents uiFlowControl As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Private WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents uiStopBitsLabel As System.Windows.Forms.Label
    Private WithEvents uiParityLabel As System.Windows.Forms.Label
    Private WithEvents uiBaudRateLabel As System.Windows.Forms.Label
    Private WithEvents uiDataBitsLabel As System.Windows.Forms.Label
    Private WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
End Class
