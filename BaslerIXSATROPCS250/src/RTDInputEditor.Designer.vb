<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class RTDInputEditor
    Inherits Basler.IXSATRO.ScreenLibrary.BaseEditForm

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
        Me.uiRTD1 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD3 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD4 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD5 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD6 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD7 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD8 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD9 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD10 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD11 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiRTD12 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.RTDCalGRP = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.RTDCalGRP.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiUpload
        '
        Me.uiUpload.Location = New System.Drawing.Point(17, 340)
        '
        'uiClose
        '
        Me.uiClose.Location = New System.Drawing.Point(17, 369)
        Me.uiClose.Size = New System.Drawing.Size(151, 23)
        '
        'uiRTD1
        '
        Me.uiRTD1.AutoResize = True
        Me.uiRTD1.Description = "RTD Input 1"
        Me.uiRTD1.DeviceData = Nothing
        Me.uiRTD1.DeviceFormat = Nothing
        Me.uiRTD1.DeviceNumIncrement = Nothing
        Me.uiRTD1.DeviceNumMax = Nothing
        Me.uiRTD1.DeviceNumMin = Nothing
        Me.uiRTD1.DeviceNumZeroAllowed = False
        Me.uiRTD1.DisplayUnitCollection = Nothing
        Me.uiRTD1.IsValidObject = False
        Me.uiRTD1.Location = New System.Drawing.Point(6, 30)
        Me.uiRTD1.Name = "uiRTD1"
        Me.uiRTD1.RangeAttributeCollection = Nothing
        Me.uiRTD1.SelectedDisplayUnitIndex = -1
        Me.uiRTD1.SelectedRangeAttributesIndex = -1
        Me.uiRTD1.SideDescription = Nothing
        Me.uiRTD1.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD1.TabIndex = 1
        Me.uiRTD1.TextBoxReadOnly = False
        Me.uiRTD1.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD1.Unit = ""
        Me.uiRTD1.UseSideLabel = False
        '
        'uiRTD2
        '
        Me.uiRTD2.AutoResize = True
        Me.uiRTD2.Description = "RTD Input 2"
        Me.uiRTD2.DeviceData = Nothing
        Me.uiRTD2.DeviceFormat = Nothing
        Me.uiRTD2.DeviceNumIncrement = Nothing
        Me.uiRTD2.DeviceNumMax = Nothing
        Me.uiRTD2.DeviceNumMin = Nothing
        Me.uiRTD2.DeviceNumZeroAllowed = False
        Me.uiRTD2.DisplayUnitCollection = Nothing
        Me.uiRTD2.IsValidObject = False
        Me.uiRTD2.Location = New System.Drawing.Point(6, 76)
        Me.uiRTD2.Name = "uiRTD2"
        Me.uiRTD2.RangeAttributeCollection = Nothing
        Me.uiRTD2.SelectedDisplayUnitIndex = -1
        Me.uiRTD2.SelectedRangeAttributesIndex = -1
        Me.uiRTD2.SideDescription = Nothing
        Me.uiRTD2.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD2.TabIndex = 2
        Me.uiRTD2.TextBoxReadOnly = False
        Me.uiRTD2.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD2.Unit = ""
        Me.uiRTD2.UseSideLabel = False
        '
        'uiRTD3
        '
        Me.uiRTD3.AutoResize = True
        Me.uiRTD3.Description = "RTD Input 3"
        Me.uiRTD3.DeviceData = Nothing
        Me.uiRTD3.DeviceFormat = Nothing
        Me.uiRTD3.DeviceNumIncrement = Nothing
        Me.uiRTD3.DeviceNumMax = Nothing
        Me.uiRTD3.DeviceNumMin = Nothing
        Me.uiRTD3.DeviceNumZeroAllowed = False
        Me.uiRTD3.DisplayUnitCollection = Nothing
        Me.uiRTD3.IsValidObject = False
        Me.uiRTD3.Location = New System.Drawing.Point(6, 122)
        Me.uiRTD3.Name = "uiRTD3"
        Me.uiRTD3.RangeAttributeCollection = Nothing
        Me.uiRTD3.SelectedDisplayUnitIndex = -1
        Me.uiRTD3.SelectedRangeAttributesIndex = -1
        Me.uiRTD3.SideDescription = Nothing
        Me.uiRTD3.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD3.TabIndex = 3
        Me.uiRTD3.TextBoxReadOnly = False
        Me.uiRTD3.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD3.Unit = ""
        Me.uiRTD3.UseSideLabel = False
        '
        'uiRTD4
        '
        Me.uiRTD4.AutoResize = True
        Me.uiRTD4.Description = "RTD Input 4"
        Me.uiRTD4.DeviceData = Nothing
        Me.uiRTD4.DeviceFormat = Nothing
        Me.uiRTD4.DeviceNumIncrement = Nothing
        Me.uiRTD4.DeviceNumMax = Nothing
        Me.uiRTD4.DeviceNumMin = Nothing
        Me.uiRTD4.DeviceNumZeroAllowed = False
        Me.uiRTD4.DisplayUnitCollection = Nothing
        Me.uiRTD4.IsValidObject = False
        Me.uiRTD4.Location = New System.Drawing.Point(6, 168)
        Me.uiRTD4.Name = "uiRTD4"
        Me.uiRTD4.RangeAttributeCollection = Nothing
        Me.uiRTD4.SelectedDisplayUnitIndex = -1
        Me.uiRTD4.SelectedRangeAttributesIndex = -1
        Me.uiRTD4.SideDescription = Nothing
        Me.uiRTD4.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD4.TabIndex = 4
        Me.uiRTD4.TextBoxReadOnly = False
        Me.uiRTD4.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD4.Unit = ""
        Me.uiRTD4.UseSideLabel = False
        '
        'uiRTD5
        '
        Me.uiRTD5.AutoResize = True
        Me.uiRTD5.Description = "RTD Input 5"
        Me.uiRTD5.DeviceData = Nothing
        Me.uiRTD5.DeviceFormat = Nothing
        Me.uiRTD5.DeviceNumIncrement = Nothing
        Me.uiRTD5.DeviceNumMax = Nothing
        Me.uiRTD5.DeviceNumMin = Nothing
        Me.uiRTD5.DeviceNumZeroAllowed = False
        Me.uiRTD5.DisplayUnitCollection = Nothing
        Me.uiRTD5.IsValidObject = False
        Me.uiRTD5.Location = New System.Drawing.Point(6, 214)
        Me.uiRTD5.Name = "uiRTD5"
        Me.uiRTD5.RangeAttributeCollection = Nothing
        Me.uiRTD5.SelectedDisplayUnitIndex = -1
        Me.uiRTD5.SelectedRangeAttributesIndex = -1
        Me.uiRTD5.SideDescription = Nothing
        Me.uiRTD5.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD5.TabIndex = 5
        Me.uiRTD5.TextBoxReadOnly = False
        Me.uiRTD5.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD5.Unit = ""
        Me.uiRTD5.UseSideLabel = False
        '
        'uiRTD6
        '
        Me.uiRTD6.AutoResize = True
        Me.uiRTD6.Description = "RTD Input 6"
        Me.uiRTD6.DeviceData = Nothing
        Me.uiRTD6.DeviceFormat = Nothing
        Me.uiRTD6.DeviceNumIncrement = Nothing
        Me.uiRTD6.DeviceNumMax = Nothing
        Me.uiRTD6.DeviceNumMin = Nothing
        Me.uiRTD6.DeviceNumZeroAllowed = False
        Me.uiRTD6.DisplayUnitCollection = Nothing
        Me.uiRTD6.IsValidObject = False
        Me.uiRTD6.Location = New System.Drawing.Point(6, 260)
        Me.uiRTD6.Name = "uiRTD6"
        Me.uiRTD6.RangeAttributeCollection = Nothing
        Me.uiRTD6.SelectedDisplayUnitIndex = -1
        Me.uiRTD6.SelectedRangeAttributesIndex = -1
        Me.uiRTD6.SideDescription = Nothing
        Me.uiRTD6.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD6.TabIndex = 6
        Me.uiRTD6.TextBoxReadOnly = False
        Me.uiRTD6.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD6.Unit = ""
        Me.uiRTD6.UseSideLabel = False
        '
        'uiRTD7
        '
        Me.uiRTD7.AutoResize = True
        Me.uiRTD7.ColumnNumber = 2
        Me.uiRTD7.Description = "RTD Input 7"
        Me.uiRTD7.DeviceData = Nothing
        Me.uiRTD7.DeviceFormat = Nothing
        Me.uiRTD7.DeviceNumIncrement = Nothing
        Me.uiRTD7.DeviceNumMax = Nothing
        Me.uiRTD7.DeviceNumMin = Nothing
        Me.uiRTD7.DeviceNumZeroAllowed = False
        Me.uiRTD7.DisplayUnitCollection = Nothing
        Me.uiRTD7.IsValidObject = False
        Me.uiRTD7.Location = New System.Drawing.Point(184, 30)
        Me.uiRTD7.Name = "uiRTD7"
        Me.uiRTD7.RangeAttributeCollection = Nothing
        Me.uiRTD7.SelectedDisplayUnitIndex = -1
        Me.uiRTD7.SelectedRangeAttributesIndex = -1
        Me.uiRTD7.SideDescription = Nothing
        Me.uiRTD7.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD7.TabIndex = 7
        Me.uiRTD7.TextBoxReadOnly = False
        Me.uiRTD7.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD7.Unit = ""
        Me.uiRTD7.UseSideLabel = False
        '
        'uiRTD8
        '
        Me.uiRTD8.AutoResize = True
        Me.uiRTD8.ColumnNumber = 2
        Me.uiRTD8.Description = "RTD Input 8"
        Me.uiRTD8.DeviceData = Nothing
        Me.uiRTD8.DeviceFormat = Nothing
        Me.uiRTD8.DeviceNumIncrement = Nothing
        Me.uiRTD8.DeviceNumMax = Nothing
        Me.uiRTD8.DeviceNumMin = Nothing
        Me.uiRTD8.DeviceNumZeroAllowed = False
        Me.uiRTD8.DisplayUnitCollection = Nothing
        Me.uiRTD8.IsValidObject = False
        Me.uiRTD8.Location = New System.Drawing.Point(184, 76)
        Me.uiRTD8.Name = "uiRTD8"
        Me.uiRTD8.RangeAttributeCollection = Nothing
        Me.uiRTD8.SelectedDisplayUnitIndex = -1
        Me.uiRTD8.SelectedRangeAttributesIndex = -1
        Me.uiRTD8.SideDescription = Nothing
        Me.uiRTD8.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD8.TabIndex = 8
        Me.uiRTD8.TextBoxReadOnly = False
        Me.uiRTD8.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD8.Unit = ""
        Me.uiRTD8.UseSideLabel = False
        '
        'uiRTD9
        '
        Me.uiRTD9.AutoResize = True
        Me.uiRTD9.ColumnNumber = 2
        Me.uiRTD9.Description = "RTD Input 9"
        Me.uiRTD9.DeviceData = Nothing
        Me.uiRTD9.DeviceFormat = Nothing
        Me.uiRTD9.DeviceNumIncrement = Nothing
        Me.uiRTD9.DeviceNumMax = Nothing
        Me.uiRTD9.DeviceNumMin = Nothing
        Me.uiRTD9.DeviceNumZeroAllowed = False
        Me.uiRTD9.DisplayUnitCollection = Nothing
        Me.uiRTD9.IsValidObject = False
        Me.uiRTD9.Location = New System.Drawing.Point(184, 122)
        Me.uiRTD9.Name = "uiRTD9"
        Me.uiRTD9.RangeAttributeCollection = Nothing
        Me.uiRTD9.SelectedDisplayUnitIndex = -1
        Me.uiRTD9.SelectedRangeAttributesIndex = -1
        Me.uiRTD9.SideDescription = Nothing
        Me.uiRTD9.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD9.TabIndex = 9
        Me.uiRTD9.TextBoxReadOnly = False
        Me.uiRTD9.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD9.Unit = ""
        Me.uiRTD9.UseSideLabel = False
        '
        'uiRTD10
        '
        Me.uiRTD10.AutoResize = True
        Me.uiRTD10.ColumnNumber = 2
        Me.uiRTD10.Description = "RTD Input 10"
        Me.uiRTD10.DeviceData = Nothing
        Me.uiRTD10.DeviceFormat = Nothing
        Me.uiRTD10.DeviceNumIncrement = Nothing
        Me.uiRTD10.DeviceNumMax = Nothing
        Me.uiRTD10.DeviceNumMin = Nothing
        Me.uiRTD10.DeviceNumZeroAllowed = False
        Me.uiRTD10.DisplayUnitCollection = Nothing
        Me.uiRTD10.IsValidObject = False
        Me.uiRTD10.Location = New System.Drawing.Point(184, 168)
        Me.uiRTD10.Name = "uiRTD10"
        Me.uiRTD10.RangeAttributeCollection = Nothing
        Me.uiRTD10.SelectedDisplayUnitIndex = -1
        Me.uiRTD10.SelectedRangeAttributesIndex = -1
        Me.uiRTD10.SideDescription = Nothing
        Me.uiRTD10.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD10.TabIndex = 10
        Me.uiRTD10.TextBoxReadOnly = False
        Me.uiRTD10.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD10.Unit = ""
        Me.uiRTD10.UseSideLabel = False
        '
        'uiRTD11
        '
        Me.uiRTD11.AutoResize = True
        Me.uiRTD11.ColumnNumber = 2
        Me.uiRTD11.Description = "RTD Input 11"
        Me.uiRTD11.DeviceData = Nothing
        Me.uiRTD11.DeviceFormat = Nothing
        Me.uiRTD11.DeviceNumIncrement = Nothing
        Me.uiRTD11.DeviceNumMax = Nothing
        Me.uiRTD11.DeviceNumMin = Nothing
        Me.uiRTD11.DeviceNumZeroAllowed = False
        Me.uiRTD11.DisplayUnitCollection = Nothing
        Me.uiRTD11.IsValidObject = False
        Me.uiRTD11.Location = New System.Drawing.Point(184, 214)
        Me.uiRTD11.Name = "uiRTD11"
        Me.uiRTD11.RangeAttributeCollection = Nothing
        Me.uiRTD11.SelectedDisplayUnitIndex = -1
        Me.uiRTD11.SelectedRangeAttributesIndex = -1
        Me.uiRTD11.SideDescription = Nothing
        Me.uiRTD11.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD11.TabIndex = 11
        Me.uiRTD11.TextBoxReadOnly = False
        Me.uiRTD11.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD11.Unit = ""
        Me.uiRTD11.UseSideLabel = False
        '
        'uiRTD12
        '
        Me.uiRTD12.AutoResize = True
        Me.uiRTD12.ColumnNumber = 2
        Me.uiRTD12.Description = "RTD Input 12"
        Me.uiRTD12.DeviceData = Nothing
        Me.uiRTD12.DeviceFormat = Nothing
        Me.uiRTD12.DeviceNumIncrement = Nothing
        Me.uiRTD12.DeviceNumMax = Nothing
        Me.uiRTD12.DeviceNumMin = Nothing
        Me.uiRTD12.DeviceNumZeroAllowed = False
        Me.uiRTD12.DisplayUnitCollection = Nothing
        Me.uiRTD12.IsValidObject = False
        Me.uiRTD12.Location = New System.Drawing.Point(184, 260)
        Me.uiRTD12.Name = "uiRTD12"
        Me.uiRTD12.RangeAttributeCollection = Nothing
        Me.uiRTD12.SelectedDisplayUnitIndex = -1
        Me.uiRTD12.SelectedRangeAttributesIndex = -1
        Me.uiRTD12.SideDescription = Nothing
        Me.uiRTD12.Size = New System.Drawing.Size(171, 40)
        Me.uiRTD12.TabIndex = 12
        Me.uiRTD12.TextBoxReadOnly = False
        Me.uiRTD12.TextBoxSize = New System.Drawing.Size(150, 22)
        Me.uiRTD12.Unit = ""
        Me.uiRTD12.UseSideLabel = False
        '
        'RTDCalGRP
        '
        Me.RTDCalGRP.Controls.Add(Me.uiRTD1)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD2)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD12)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD3)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD11)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD4)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD10)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD5)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD9)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD6)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD7)
        Me.RTDCalGRP.Controls.Add(Me.uiRTD8)
        Me.RTDCalGRP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RTDCalGRP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTDCalGRP.Location = New System.Drawing.Point(12, 12)
        Me.RTDCalGRP.Name = "RTDCalGRP"
        Me.RTDCalGRP.NumberofColumns = 2
        Me.RTDCalGRP.Size = New System.Drawing.Size(411, 310)
        Me.RTDCalGRP.TabIndex = 62
        Me.RTDCalGRP.TabStop = False
        Me.RTDCalGRP.Text = "RTDCalibration"
        '
        'RTDInputEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = False
        Me.ClientSize = New System.Drawing.Size(483, 417)
        Me.Controls.Add(Me.RTDCalGRP)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "RTDInputEditor"
        Me.TabText = "RTDInputEditor"
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.RTDCalGRP, 0)
        Me.Controls.SetChildIndex(Me.uiUpload, 0)
        Me.Controls.SetChildIndex(Me.uiClose, 0)
        Me.RTDCalGRP.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents uiRTD1 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD11 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD10 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD9 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD8 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD7 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD6 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD5 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD4 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD3 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD2 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiRTD12 As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents RTDCalGRP As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
End Class
