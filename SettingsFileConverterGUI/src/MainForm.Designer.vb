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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.uiFileToConvertLabel = New System.Windows.Forms.Label()
        Me.uiFileToConvert = New System.Windows.Forms.TextBox()
        Me.uiNewSettingsFile = New System.Windows.Forms.TextBox()
        Me.uiNewSettingsFileLabel = New System.Windows.Forms.Label()
        Me.uiConvert = New System.Windows.Forms.Button()
        Me.uiExit = New System.Windows.Forms.Button()
        Me.uiFileToConvertSelect = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiNewSettingsFileSelect = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'uiFileToConvertLabel
        '
        Me.uiFileToConvertLabel.AutoSize = True
        Me.uiFileToConvertLabel.Location = New System.Drawing.Point(12, 9)
        Me.uiFileToConvertLabel.Name = "uiFileToConvertLabel"
        Me.uiFileToConvertLabel.Size = New System.Drawing.Size(113, 13)
        Me.uiFileToConvertLabel.TabIndex = 0
        Me.uiFileToConvertLabel.Text = "Setings File to Convert"
        '
        'uiFileToConvert
        '
        Me.uiFileToConvert.Location = New System.Drawing.Point(12, 25)
        Me.uiFileToConvert.Name = "uiFileToConvert"
        Me.uiFileToConvert.ReadOnly = True
        Me.uiFileToConvert.Size = New System.Drawing.Size(360, 20)
        Me.uiFileToConvert.TabIndex = 1
        '
        'uiNewSettingsFile
        '
        Me.uiNewSettingsFile.Location = New System.Drawing.Point(12, 76)
        Me.uiNewSettingsFile.Name = "uiNewSettingsFile"
        Me.uiNewSettingsFile.ReadOnly = True
        Me.uiNewSettingsFile.Size = New System.Drawing.Size(360, 20)
        Me.uiNewSettingsFile.TabIndex = 3
        '
        'uiNewSettingsFileLabel
        '
        Me.uiNewSettingsFileLabel.AutoSize = True
        Me.uiNewSettingsFileLabel.Location = New System.Drawing.Point(12, 60)
        Me.uiNewSettingsFileLabel.Name = "uiNewSettingsFileLabel"
        Me.uiNewSettingsFileLabel.Size = New System.Drawing.Size(120, 13)
        Me.uiNewSettingsFileLabel.TabIndex = 2
        Me.uiNewSettingsFileLabel.Text = "New Settings File Name"
        '
        'uiConvert
        '
        Me.uiConvert.Enabled = False
        Me.uiConvert.Location = New System.Drawing.Point(238, 111)
        Me.uiConvert.Name = "uiConvert"
        Me.uiConvert.Size = New System.Drawing.Size(75, 23)
        Me.uiConvert.TabIndex = 4
        Me.uiConvert.Text = "Convert"
        Me.uiConvert.UseVisualStyleBackColor = True
        '
        'uiExit
        '
        Me.uiExit.Location = New System.Drawing.Point(319, 111)
        Me.uiExit.Name = "uiExit"
        Me.uiExit.Size = New System.Drawing.Size(75, 23)
        Me.uiExit.TabIndex = 5
        Me.uiExit.Text = "Exit"
        Me.uiExit.UseVisualStyleBackColor = True
        '
        'uiFileToConvertSelect
        '
        Me.uiFileToConvertSelect.Image = CType(resources.GetObject("uiFileToConvertSelect.Image"), System.Drawing.Image)
        Me.uiFileToConvertSelect.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uiFileToConvertSelect.Location = New System.Drawing.Point(373, 25)
        Me.uiFileToConvertSelect.Name = "uiFileToConvertSelect"
        Me.uiFileToConvertSelect.Size = New System.Drawing.Size(21, 20)
        Me.uiFileToConvertSelect.TabIndex = 6
        Me.uiFileToConvertSelect.UseVisualStyleBackColor = True
        '
        'uiNewSettingsFileSelect
        '
        Me.uiNewSettingsFileSelect.Enabled = False
        Me.uiNewSettingsFileSelect.Image = CType(resources.GetObject("uiNewSettingsFileSelect.Image"), System.Drawing.Image)
        Me.uiNewSettingsFileSelect.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uiNewSettingsFileSelect.Location = New System.Drawing.Point(373, 76)
        Me.uiNewSettingsFileSelect.Name = "uiNewSettingsFileSelect"
        Me.uiNewSettingsFileSelect.Size = New System.Drawing.Size(21, 20)
        Me.uiNewSettingsFileSelect.TabIndex = 7
        Me.uiNewSettingsFileSelect.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 147)
        Me.Controls.Add(Me.uiNewSettingsFileSelect)
        Me.Controls.Add(Me.uiFileToConvertSelect)
        Me.Controls.Add(Me.uiExit)
        Me.Controls.Add(Me.uiConvert)
        Me.Controls.Add(Me.uiNewSettingsFile)
        Me.Controls.Add(Me.uiNewSettingsFileLabel)
        Me.Controls.Add(Me.uiFileToConvert)
        Me.Controls.Add(Me.uiFileToConvertLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IXSATROPlus Settings File Converter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiFileToConvertLabel As System.Windows.Forms.Label
    Friend WithEvents uiFileToConvert As System.Windows.Forms.TextBox
    Friend WithEvents uiNewSettingsFile As System.Windows.Forms.TextBox
    Friend WithEvents uiNewSettingsFileLabel As System.Windows.Forms.Label
    Friend WithEvents uiConvert As System.Windows.Forms.Button
    Friend WithEvents uiExit As System.Windows.Forms.Button
    Friend WithEvents uiFileToConvertSelect As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents uiNewSettingsFileSelect As System.Windows.Forms.Button

End Class
