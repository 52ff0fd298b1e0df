<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterClockEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterClockEditor))
        Me.uiTime = New System.Windows.Forms.DateTimePicker()
        Me.uiClose = New System.Windows.Forms.Button()
        Me.uiUploadData = New System.Windows.Forms.Button()
        Me.uiDate = New System.Windows.Forms.DateTimePicker()
        Me.BaslerLabel1 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.BaslerLabel2 = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.GroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiManualSetAndUpdate = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiManualSet = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiUsePcTime = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiTime
        '
        resources.ApplyResources(Me.uiTime, "uiTime")
        Me.uiTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.uiTime.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.uiTime.Name = "uiTime"
        Me.uiTime.ShowUpDown = True
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiClose.Name = "uiClose"
        '
        'uiUploadData
        '
        resources.ApplyResources(Me.uiUploadData, "uiUploadData")
        Me.uiUploadData.Name = "uiUploadData"
        '
        'uiDate
        '
        resources.ApplyResources(Me.uiDate, "uiDate")
        Me.uiDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.uiDate.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.uiDate.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.uiDate.Name = "uiDate"
        Me.uiDate.ShowUpDown = True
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
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.uiManualSetAndUpdate)
        Me.GroupBox1.Controls.Add(Me.uiManualSet)
        Me.GroupBox1.Controls.Add(Me.uiUsePcTime)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'uiManualSetAndUpdate
        '
        resources.ApplyResources(Me.uiManualSetAndUpdate, "uiManualSetAndUpdate")
        Me.uiManualSetAndUpdate.Description = ""
        Me.uiManualSetAndUpdate.Name = "uiManualSetAndUpdate"
        Me.uiManualSetAndUpdate.TabStop = True
        '
        'uiManualSet
        '
        resources.ApplyResources(Me.uiManualSet, "uiManualSet")
        Me.uiManualSet.Checked = True
        Me.uiManualSet.Description = ""
        Me.uiManualSet.Name = "uiManualSet"
        Me.uiManualSet.TabStop = True
        '
        'uiUsePcTime
        '
        resources.ApplyResources(Me.uiUsePcTime, "uiUsePcTime")
        Me.uiUsePcTime.Description = ""
        Me.uiUsePcTime.Name = "uiUsePcTime"
        Me.uiUsePcTime.TabStop = True
        '
        'MeterClockEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiClose
        Me.Controls.Add(Me.uiDate)
        Me.Controls.Add(Me.uiTime)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BaslerLabel2)
        Me.Controls.Add(Me.BaslerLabel1)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiUploadData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MeterClockEditor"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiClose As System.Windows.Forms.Button
    Friend WithEvents uiUploadData As System.Windows.Forms.Button
    Friend WithEvents BaslerLabel1 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents BaslerLabel2 As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents uiDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiUsePcTime As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiManualSet As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiManualSetAndUpdate As Basler.IXSATRO.CustomControls.BaslerRadioControl
End Class
