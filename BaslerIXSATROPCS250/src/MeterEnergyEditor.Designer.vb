<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterEnergyEditor
    Inherits ScreenLibrary.BaseEditForm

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
        Me.BaslerResizingGroupBox1 = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTotalVarGroup = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiNegVarTotal = New IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPosVarTotal = New IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotalWattGroup = New IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiNegWattTotal = New IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPosWattTotal = New IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.BaslerResizingGroupBox1.SuspendLayout()
        Me.uiTotalVarGroup.SuspendLayout()
        Me.uiTotalWattGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'BaslerResizingGroupBox1
        '
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiTotalVarGroup)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiTotalWattGroup)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BaslerResizingGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaslerResizingGroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.Size = New System.Drawing.Size(306, 252)
        Me.BaslerResizingGroupBox1.TabIndex = 0
        Me.BaslerResizingGroupBox1.TabStop = False
        '
        'uiTotalVarGroup
        '
        Me.uiTotalVarGroup.Controls.Add(Me.uiNegVarTotal)
        Me.uiTotalVarGroup.Controls.Add(Me.uiPosVarTotal)
        Me.uiTotalVarGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTotalVarGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTotalVarGroup.Location = New System.Drawing.Point(12, 128)
        Me.uiTotalVarGroup.Name = "uiTotalVarGroup"
        Me.uiTotalVarGroup.Size = New System.Drawing.Size(240, 110)
        Me.uiTotalVarGroup.TabIndex = 1
        Me.uiTotalVarGroup.TabStop = False
        Me.uiTotalVarGroup.Text = "Total Var Hours"
        '
        'uiNegVarTotal
        '
        Me.uiNegVarTotal.AllowUpDownArrows = True
        Me.uiNegVarTotal.AutoResize = True
        Me.uiNegVarTotal.Description = "Negative"
        Me.uiNegVarTotal.DeviceData = Nothing
        Me.uiNegVarTotal.DeviceFormat = Nothing
        Me.uiNegVarTotal.DeviceNumIncrement = Nothing
        Me.uiNegVarTotal.DeviceNumMax = Nothing
        Me.uiNegVarTotal.DeviceNumMin = Nothing
        Me.uiNegVarTotal.DeviceNumZeroAllowed = False
        Me.uiNegVarTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegVarTotal.IsValidObject = False
        Me.uiNegVarTotal.Location = New System.Drawing.Point(9, 60)
        Me.uiNegVarTotal.Name = "uiNegVarTotal"
        Me.uiNegVarTotal.SideDescription = Nothing
        Me.uiNegVarTotal.Size = New System.Drawing.Size(184, 43)
        Me.uiNegVarTotal.TabIndex = 1
        Me.uiNegVarTotal.TextBoxReadOnly = False
        Me.uiNegVarTotal.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiNegVarTotal.Unit = Nothing
        Me.uiNegVarTotal.UseSideLabel = False
        '
        'uiPosVarTotal
        '
        Me.uiPosVarTotal.AllowUpDownArrows = True
        Me.uiPosVarTotal.AutoResize = True
        Me.uiPosVarTotal.Description = "Positive"
        Me.uiPosVarTotal.DeviceData = Nothing
        Me.uiPosVarTotal.DeviceFormat = Nothing
        Me.uiPosVarTotal.DeviceNumIncrement = Nothing
        Me.uiPosVarTotal.DeviceNumMax = Nothing
        Me.uiPosVarTotal.DeviceNumMin = Nothing
        Me.uiPosVarTotal.DeviceNumZeroAllowed = False
        Me.uiPosVarTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPosVarTotal.IsValidObject = False
        Me.uiPosVarTotal.Location = New System.Drawing.Point(10, 20)
        Me.uiPosVarTotal.Name = "uiPosVarTotal"
        Me.uiPosVarTotal.SideDescription = Nothing
        Me.uiPosVarTotal.Size = New System.Drawing.Size(184, 43)
        Me.uiPosVarTotal.TabIndex = 0
        Me.uiPosVarTotal.TextBoxReadOnly = False
        Me.uiPosVarTotal.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiPosVarTotal.Unit = Nothing
        Me.uiPosVarTotal.UseSideLabel = False
        '
        'uiTotalWattGroup
        '
        Me.uiTotalWattGroup.Controls.Add(Me.uiNegWattTotal)
        Me.uiTotalWattGroup.Controls.Add(Me.uiPosWattTotal)
        Me.uiTotalWattGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTotalWattGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTotalWattGroup.Location = New System.Drawing.Point(12, 12)
        Me.uiTotalWattGroup.Name = "uiTotalWattGroup"
        Me.uiTotalWattGroup.Size = New System.Drawing.Size(240, 110)
        Me.uiTotalWattGroup.TabIndex = 0
        Me.uiTotalWattGroup.TabStop = False
        Me.uiTotalWattGroup.Text = "Total Watt Hours"
        '
        'uiNegWattTotal
        '
        Me.uiNegWattTotal.AllowUpDownArrows = True
        Me.uiNegWattTotal.AutoResize = True
        Me.uiNegWattTotal.Description = "Negative"
        Me.uiNegWattTotal.DeviceData = Nothing
        Me.uiNegWattTotal.DeviceFormat = Nothing
        Me.uiNegWattTotal.DeviceNumIncrement = Nothing
        Me.uiNegWattTotal.DeviceNumMax = Nothing
        Me.uiNegWattTotal.DeviceNumMin = Nothing
        Me.uiNegWattTotal.DeviceNumZeroAllowed = False
        Me.uiNegWattTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiNegWattTotal.IsValidObject = False
        Me.uiNegWattTotal.Location = New System.Drawing.Point(9, 60)
        Me.uiNegWattTotal.Name = "uiNegWattTotal"
        Me.uiNegWattTotal.SideDescription = Nothing
        Me.uiNegWattTotal.Size = New System.Drawing.Size(184, 43)
        Me.uiNegWattTotal.TabIndex = 1
        Me.uiNegWattTotal.TextBoxReadOnly = False
        Me.uiNegWattTotal.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiNegWattTotal.Unit = Nothing
        Me.uiNegWattTotal.UseSideLabel = False
        '
        'uiPosWattTotal
        '
        Me.uiPosWattTotal.AllowUpDownArrows = True
        Me.uiPosWattTotal.AutoResize = True
        Me.uiPosWattTotal.Description = "Positive"
        Me.uiPosWattTotal.DeviceData = Nothing
        Me.uiPosWattTotal.DeviceFormat = Nothing
        Me.uiPosWattTotal.DeviceNumIncrement = Nothing
        Me.uiPosWattTotal.DeviceNumMax = Nothing
        Me.uiPosWattTotal.DeviceNumMin = Nothing
        Me.uiPosWattTotal.DeviceNumZeroAllowed = False
        Me.uiPosWattTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPosWattTotal.IsValidObject = False
        Me.uiPosWattTotal.Location = New System.Drawing.Point(10, 20)
        Me.uiPosWattTotal.Name = "uiPosWattTotal"
        Me.uiPosWattTotal.SideDescription = Nothing
        Me.uiPosWattTotal.Size = New System.Drawing.Size(184, 43)
        Me.uiPosWattTotal.TabIndex = 0
        Me.uiPosWattTotal.TextBoxReadOnly = False
        Me.uiPosWattTotal.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiPosWattTotal.Unit = Nothing
        Me.uiPosWattTotal.UseSideLabel = False
        '
        'MeterEnergyEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 336)
        Me.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "MeterEnergyEditor"
        Me.TabText = "MeterEnergyEditor"
        Me.Text = "Meter Energy Editor"
        Me.Controls.SetChildIndex(Me.BaslerResizingGroupBox1, 0)
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.uiTotalVarGroup.ResumeLayout(False)
        Me.uiTotalWattGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaslerResizingGroupBox1 As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTotalWattGroup As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiPosWattTotal As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegWattTotal As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotalVarGroup As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiNegVarTotal As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPosVarTotal As IXSATRO.CustomControls.NumericTextBoxAndLabel
End Class
