<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MeterSystemStatusView
    Inherits BaseSystemStatusView

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterSystemStatusView))
        Me.uiStatus = New DevExpress.XtraGrid.GridControl()
        Me.uiStatusGrid = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.uiStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiStatusGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = CType(resources.GetObject("uiToolTipController.Appearance.BackColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BackColor2 = CType(resources.GetObject("uiToolTipController.Appearance.BackColor2"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BorderColor = CType(resources.GetObject("uiToolTipController.Appearance.BorderColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.Font = CType(resources.GetObject("uiToolTipController.Appearance.Font"), System.Drawing.Font)
        Me.uiToolTipController.Appearance.ForeColor = CType(resources.GetObject("uiToolTipController.Appearance.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.GradientMode = CType(resources.GetObject("uiToolTipController.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiStatus
        '
        resources.ApplyResources(Me.uiStatus, "uiStatus")
        Me.uiStatus.MainView = Me.uiStatusGrid
        Me.uiStatus.Name = "uiStatus"
        Me.uiStatus.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.uiStatusGrid})
        '
        'uiStatusGrid
        '
        Me.uiStatusGrid.GridControl = Me.uiStatus
        Me.uiStatusGrid.Name = "uiStatusGrid"
        Me.uiStatusGrid.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.uiStatusGrid.OptionsBehavior.Editable = False
        Me.uiStatusGrid.OptionsCustomization.AllowColumnMoving = False
        Me.uiStatusGrid.OptionsCustomization.AllowQuickHideColumns = False
        Me.uiStatusGrid.OptionsMenu.EnableColumnMenu = False
        Me.uiStatusGrid.OptionsMenu.EnableFooterMenu = False
        Me.uiStatusGrid.OptionsMenu.EnableGroupPanelMenu = False
        Me.uiStatusGrid.OptionsMenu.ShowAutoFilterRowItem = False
        Me.uiStatusGrid.OptionsMenu.ShowDateTimeGroupIntervalItems = False
        Me.uiStatusGrid.OptionsMenu.ShowGroupSortSummaryItems = False
        Me.uiStatusGrid.OptionsMenu.ShowSplitItem = False
        Me.uiStatusGrid.OptionsPrint.AutoWidth = False
        Me.uiStatusGrid.OptionsPrint.ExpandAllDetails = True
        Me.uiStatusGrid.OptionsView.ColumnAutoWidth = False
        Me.uiStatusGrid.OptionsView.RowAutoHeight = True
        Me.uiStatusGrid.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.uiStatusGrid.OptionsView.ShowGroupPanel = False
        Me.uiStatusGrid.OptionsView.ShowIndicator = False
        Me.uiStatusGrid.OptionsView.ShowViewCaption = True
        resources.ApplyResources(Me.uiStatusGrid, "uiStatusGrid")
        '
        'MeterSystemStatusView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiStatus)
        Me.Name = "MeterSystemStatusView"
        Me.TabText = "MeterGeneratorSystemStatus"
        Me.Controls.SetChildIndex(Me.uiStatus, 0)
        CType(Me.uiStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiStatusGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents uiStatus As DevExpress.XtraGrid.GridControl
    Private WithEvents uiStatusGrid As DevExpress.XtraGrid.Views.Grid.GridView
End Class
