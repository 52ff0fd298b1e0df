<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterComDateEditor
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

    Friend WithEvents uiClose As System.Windows.Forms.Button
    Friend WithEvents uiUploadData As System.Windows.Forms.Button
    Friend WithEvents uiComDate As System.Windows.Forms.DateTimePicker

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterComDateEditor))
        Me.uiClose = New System.Windows.Forms.Button()
        Me.uiUploadData = New System.Windows.Forms.Button()
        Me.uiComDate = New System.Windows.Forms.DateTimePicker()
        Me.SuspendLayout()
        '
        'uiClose
        '
        Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Name = "uiClose"
        '
        'uiUploadData
        '
        resources.ApplyResources(Me.uiUploadData, "uiUploadData")
        Me.uiUploadData.Name = "uiUploadData"
        '
        'uiComDate
        '
        resources.ApplyResources(Me.uiComDate, "uiComDate")
        Me.uiComDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.uiComDate.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.uiComDate.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.uiComDate.Name = "uiComDate"
        Me.uiComDate.ShowUpDown = True
        '
        'MeterComDateEditor
        '
        Me.AcceptButton = Me.uiUploadData
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.uiClose
        Me.Controls.Add(Me.uiComDate)
        Me.Controls.Add(Me.uiClose)
        Me.Controls.Add(Me.uiUploadData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MeterComDateEditor"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
End Class
