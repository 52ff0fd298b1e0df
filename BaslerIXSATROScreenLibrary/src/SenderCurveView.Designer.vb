<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SenderCurveView
    Inherits BaseSettingsView

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Laid out in code (no .resx): the grid and buttons on the left, the curve on the right.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DataTable1 = New System.Data.DataTable("SenderCurve")
        Me.uiDataGrid = New Basler.IXSATRO.CustomControls.BaslerDataGrid()
        Me.uiZedGraphControl = New ZedGraph.ZedGraphControl()
        Me.uiCurveLabel = New System.Windows.Forms.Label()
        Me.uiMsgLabel = New System.Windows.Forms.Label()
        Me.uiPositiveSlope = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiNegativeSlope = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiGetData = New System.Windows.Forms.Button()
        Me.uiSendData = New System.Windows.Forms.Button()
        Me.uiLoadCurve = New System.Windows.Forms.Button()
        Me.uiCreateCurve = New System.Windows.Forms.Button()
        Me.uiCopy = New System.Windows.Forms.Button()
        Me.uiPaste = New System.Windows.Forms.Button()
        Me.uiPrint = New System.Windows.Forms.Button()
        Me.uiLoadMenu = New System.Windows.Forms.ContextMenu()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataTable1: Pt., Y (xPU) and X (Time (Sec)), the names BaseSenderCurveController.ColumnNames holds
        '
        Me.DataTable1.Columns.Add(BaseSenderCurveController.ColumnNames.index)
        Me.DataTable1.Columns.Add(BaseSenderCurveController.ColumnNames.yName)
        Me.DataTable1.Columns.Add(BaseSenderCurveController.ColumnNames.xName)
        '
        'uiDataGrid
        '
        Me.uiDataGrid.AllowUserToAddRows = False
        Me.uiDataGrid.AllowUserToDeleteRows = False
        Me.uiDataGrid.AllowUserToResizeRows = False
        Me.uiDataGrid.AutoGenerateColumns = True
        Me.uiDataGrid.BackgroundColor = System.Drawing.Color.White
        Me.uiDataGrid.DataSource = Me.DataTable1
        Me.uiDataGrid.Location = New System.Drawing.Point(8, 8)
        Me.uiDataGrid.MultiSelect = False
        Me.uiDataGrid.Name = "uiDataGrid"
        Me.uiDataGrid.RowHeadersVisible = False
        Me.uiDataGrid.Size = New System.Drawing.Size(250, 290)
        Me.uiDataGrid.StandardTab = True
        Me.uiDataGrid.TabIndex = 0
        '
        'uiPositiveSlope, uiNegativeSlope
        '
        Me.uiPositiveSlope.Location = New System.Drawing.Point(8, 304)
        Me.uiPositiveSlope.Name = "uiPositiveSlope"
        Me.uiPositiveSlope.Size = New System.Drawing.Size(120, 20)
        Me.uiPositiveSlope.Text = "Increasing"
        Me.uiPositiveSlope.Checked = True
        Me.uiPositiveSlope.TabIndex = 1
        Me.uiNegativeSlope.Location = New System.Drawing.Point(136, 304)
        Me.uiNegativeSlope.Name = "uiNegativeSlope"
        Me.uiNegativeSlope.Size = New System.Drawing.Size(120, 20)
        Me.uiNegativeSlope.Text = "Decreasing"
        Me.uiNegativeSlope.TabIndex = 2
        '
        'Buttons
        '
        SetButton(Me.uiCopy, "uiCopy", "Copy", 8, 330, 120, 3)
        SetButton(Me.uiPaste, "uiPaste", "Paste", 136, 330, 120, 4)
        SetButton(Me.uiLoadCurve, "uiLoadCurve", "Load Settings File", 8, 362, 248, 5)
        SetButton(Me.uiCreateCurve, "uiCreateCurve", "Create Settings File", 8, 394, 248, 6)
        SetButton(Me.uiSendData, "uiSendData", "Save Data", 8, 426, 248, 7)
        SetButton(Me.uiPrint, "uiPrint", "Print", 8, 458, 248, 8)
        SetButton(Me.uiGetData, "uiGetData", "Get Data From Device", 8, 490, 248, 9)
        Me.uiGetData.Visible = False
        '
        'uiCurveLabel, uiMsgLabel
        '
        Me.uiCurveLabel.Location = New System.Drawing.Point(270, 8)
        Me.uiCurveLabel.Name = "uiCurveLabel"
        Me.uiCurveLabel.Size = New System.Drawing.Size(460, 18)
        Me.uiMsgLabel.ForeColor = System.Drawing.Color.Red
        Me.uiMsgLabel.Location = New System.Drawing.Point(270, 486)
        Me.uiMsgLabel.Name = "uiMsgLabel"
        Me.uiMsgLabel.Size = New System.Drawing.Size(460, 48)
        Me.uiMsgLabel.Visible = False
        '
        'uiZedGraphControl
        '
        Me.uiZedGraphControl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or
                                             System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiZedGraphControl.IsEnableHPan = False
        Me.uiZedGraphControl.IsEnableHZoom = False
        Me.uiZedGraphControl.IsEnableVPan = False
        Me.uiZedGraphControl.IsEnableVZoom = False
        Me.uiZedGraphControl.IsShowPointValues = True
        Me.uiZedGraphControl.Location = New System.Drawing.Point(270, 30)
        Me.uiZedGraphControl.Name = "uiZedGraphControl"
        Me.uiZedGraphControl.Size = New System.Drawing.Size(460, 450)
        Me.uiZedGraphControl.TabIndex = 10
        '
        'SenderCurveView
        '
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(740, 530)
        Me.Controls.Add(Me.uiDataGrid)
        Me.Controls.Add(Me.uiPositiveSlope)
        Me.Controls.Add(Me.uiNegativeSlope)
        Me.Controls.Add(Me.uiCopy)
        Me.Controls.Add(Me.uiPaste)
        Me.Controls.Add(Me.uiLoadCurve)
        Me.Controls.Add(Me.uiCreateCurve)
        Me.Controls.Add(Me.uiSendData)
        Me.Controls.Add(Me.uiPrint)
        Me.Controls.Add(Me.uiGetData)
        Me.Controls.Add(Me.uiCurveLabel)
        Me.Controls.Add(Me.uiZedGraphControl)
        Me.Controls.Add(Me.uiMsgLabel)
        Me.Name = "SenderCurveView"
        Me.TabText = "SenderCurveView"
        Me.Text = "SenderCurveView"
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Private Shared Sub SetButton(ByVal b As System.Windows.Forms.Button, ByVal name As String, ByVal text As String,
                                 ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal tabIndex As Integer)
        b.Location = New System.Drawing.Point(x, y)
        b.Name = name
        b.Size = New System.Drawing.Size(width, 26)
        b.Text = text
        b.TabIndex = tabIndex
        b.UseVisualStyleBackColor = True
    End Sub

    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents uiDataGrid As Basler.IXSATRO.CustomControls.BaslerDataGrid
    Friend WithEvents uiZedGraphControl As ZedGraph.ZedGraphControl
    Friend WithEvents uiCurveLabel As System.Windows.Forms.Label
    Friend WithEvents uiMsgLabel As System.Windows.Forms.Label
    Friend WithEvents uiPositiveSlope As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiNegativeSlope As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiGetData As System.Windows.Forms.Button
    Friend WithEvents uiSendData As System.Windows.Forms.Button
    Friend WithEvents uiLoadCurve As System.Windows.Forms.Button
    Friend WithEvents uiCreateCurve As System.Windows.Forms.Button
    Friend WithEvents uiCopy As System.Windows.Forms.Button
    Friend WithEvents uiPaste As System.Windows.Forms.Button
    Friend WithEvents uiPrint As System.Windows.Forms.Button
    Friend WithEvents uiLoadMenu As System.Windows.Forms.ContextMenu
End Class
