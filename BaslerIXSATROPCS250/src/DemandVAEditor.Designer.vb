<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DemandVAEditor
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
        Me.uiPositiveGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPhaseC = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseB = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseA = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPositiveGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiPositiveGroup
        '
        Me.uiPositiveGroup.Controls.Add(Me.uiPhaseC)
        Me.uiPositiveGroup.Controls.Add(Me.uiPhaseB)
        Me.uiPositiveGroup.Controls.Add(Me.uiTotal)
        Me.uiPositiveGroup.Controls.Add(Me.uiPhaseA)
        Me.uiPositiveGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiPositiveGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPositiveGroup.Location = New System.Drawing.Point(12, 8)
        Me.uiPositiveGroup.Name = "uiPositiveGroup"
        Me.uiPositiveGroup.Size = New System.Drawing.Size(347, 221)
        Me.uiPositiveGroup.TabIndex = 0
        Me.uiPositiveGroup.TabStop = False
        Me.uiPositiveGroup.Text = "Apparent Power Demands"
        '
        'uiPhaseC
        '
        Me.uiPhaseC.AllowUpDownArrows = True
        Me.uiPhaseC.AutoResize = True
        Me.uiPhaseC.Description = "Phase C Peak"
        Me.uiPhaseC.DeviceData = Nothing
        Me.uiPhaseC.DeviceFormat = Nothing
        Me.uiPhaseC.DeviceNumIncrement = Nothing
        Me.uiPhaseC.DeviceNumMax = Nothing
        Me.uiPhaseC.DeviceNumMin = Nothing
        Me.uiPhaseC.DeviceNumZeroAllowed = False
        Me.uiPhaseC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseC.IsValidObject = False
        Me.uiPhaseC.Location = New System.Drawing.Point(9, 119)
        Me.uiPhaseC.Name = "uiPhaseC"
        Me.uiPhaseC.SideDescription = Nothing
        Me.uiPhaseC.Size = New System.Drawing.Size(274, 43)
        Me.uiPhaseC.TabIndex = 2
        Me.uiPhaseC.TextBoxReadOnly = False
        Me.uiPhaseC.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseC.Unit = Nothing
        Me.uiPhaseC.UseSideLabel = False
        '
        'uiPhaseB
        '
        Me.uiPhaseB.AllowUpDownArrows = True
        Me.uiPhaseB.AutoResize = True
        Me.uiPhaseB.Description = "Phase B Peak"
        Me.uiPhaseB.DeviceData = Nothing
        Me.uiPhaseB.DeviceFormat = Nothing
        Me.uiPhaseB.DeviceNumIncrement = Nothing
        Me.uiPhaseB.DeviceNumMax = Nothing
        Me.uiPhaseB.DeviceNumMin = Nothing
        Me.uiPhaseB.DeviceNumZeroAllowed = False
        Me.uiPhaseB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseB.IsValidObject = False
        Me.uiPhaseB.Location = New System.Drawing.Point(9, 70)
        Me.uiPhaseB.Name = "uiPhaseB"
        Me.uiPhaseB.SideDescription = Nothing
        Me.uiPhaseB.Size = New System.Drawing.Size(274, 43)
        Me.uiPhaseB.TabIndex = 1
        Me.uiPhaseB.TextBoxReadOnly = False
        Me.uiPhaseB.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseB.Unit = Nothing
        Me.uiPhaseB.UseSideLabel = False
        '
        'uiTotal
        '
        Me.uiTotal.AllowUpDownArrows = True
        Me.uiTotal.AutoResize = True
        Me.uiTotal.Description = "Total Peak"
        Me.uiTotal.DeviceData = Nothing
        Me.uiTotal.DeviceFormat = Nothing
        Me.uiTotal.DeviceNumIncrement = Nothing
        Me.uiTotal.DeviceNumMax = Nothing
        Me.uiTotal.DeviceNumMin = Nothing
        Me.uiTotal.DeviceNumZeroAllowed = False
        Me.uiTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiTotal.IsValidObject = False
        Me.uiTotal.Location = New System.Drawing.Point(9, 168)
        Me.uiTotal.Name = "uiTotal"
        Me.uiTotal.SideDescription = Nothing
        Me.uiTotal.Size = New System.Drawing.Size(274, 43)
        Me.uiTotal.TabIndex = 3
        Me.uiTotal.TextBoxReadOnly = False
        Me.uiTotal.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiTotal.Unit = Nothing
        Me.uiTotal.UseSideLabel = False
        '
        'uiPhaseA
        '
        Me.uiPhaseA.AllowUpDownArrows = True
        Me.uiPhaseA.AutoResize = True
        Me.uiPhaseA.Description = "Phase A Peak"
        Me.uiPhaseA.DeviceData = Nothing
        Me.uiPhaseA.DeviceFormat = Nothing
        Me.uiPhaseA.DeviceNumIncrement = Nothing
        Me.uiPhaseA.DeviceNumMax = Nothing
        Me.uiPhaseA.DeviceNumMin = Nothing
        Me.uiPhaseA.DeviceNumZeroAllowed = False
        Me.uiPhaseA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiPhaseA.IsValidObject = False
        Me.uiPhaseA.Location = New System.Drawing.Point(9, 21)
        Me.uiPhaseA.Name = "uiPhaseA"
        Me.uiPhaseA.SideDescription = Nothing
        Me.uiPhaseA.Size = New System.Drawing.Size(274, 43)
        Me.uiPhaseA.TabIndex = 0
        Me.uiPhaseA.TextBoxReadOnly = False
        Me.uiPhaseA.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseA.Unit = Nothing
        Me.uiPhaseA.UseSideLabel = False
        '
        'DemandVAEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 309)
        Me.Controls.Add(Me.uiPositiveGroup)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "DemandVAEditor"
        Me.TabText = "DemandVAEditor"
        Me.Text = "Demand Apparent Power Editor"
        Me.Controls.SetChildIndex(Me.uiPositiveGroup, 0)
        Me.uiPositiveGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiPositiveGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiPhaseC As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseB As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotal As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseA As CustomControls.NumericTextBoxAndLabel
End Class
