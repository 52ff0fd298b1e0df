<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsPrintPreview
    Inherits Basler.Utilities.PrintPreview

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsPrintPreview))
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.uiDataGroup = New DevExpress.XtraEditors.GroupControl()
        Me.uiExcludeDisabled = New DevExpress.XtraEditors.CheckEdit()
        Me.uiIncludeSettings = New DevExpress.XtraEditors.CheckEdit()
        Me.uiIncludeModbus = New DevExpress.XtraEditors.CheckEdit()
        Me.uiIncludeDnp = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.uiDataGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiDataGroup.SuspendLayout()
        CType(Me.uiExcludeDisabled.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiIncludeSettings.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiIncludeModbus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiIncludeDnp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DockManager1
        '
        Me.DockManager1.Form = Me
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanel1})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        '
        'DockPanel1
        '
        Me.DockPanel1.Appearance.BackColor = CType(resources.GetObject("DockPanel1.Appearance.BackColor"), System.Drawing.Color)
        Me.DockPanel1.Appearance.Options.UseBackColor = True
        Me.DockPanel1.Controls.Add(Me.DockPanel1_Container)
        Me.DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanel1.ID = New System.Guid("76c9cc17-ef36-4bc5-a843-b0c89f1d4ee8")
        resources.ApplyResources(Me.DockPanel1, "DockPanel1")
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockBottom = False
        Me.DockPanel1.Options.AllowDockFill = False
        Me.DockPanel1.Options.AllowDockRight = False
        Me.DockPanel1.Options.AllowDockTop = False
        Me.DockPanel1.Options.AllowFloating = False
        Me.DockPanel1.Options.FloatOnDblClick = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.Options.ShowMaximizeButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(242, 200)
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.uiDataGroup)
        resources.ApplyResources(Me.DockPanel1_Container, "DockPanel1_Container")
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        '
        'uiDataGroup
        '
        resources.ApplyResources(Me.uiDataGroup, "uiDataGroup")
        Me.uiDataGroup.Controls.Add(Me.uiExcludeDisabled)
        Me.uiDataGroup.Controls.Add(Me.uiIncludeSettings)
        Me.uiDataGroup.Controls.Add(Me.uiIncludeModbus)
        Me.uiDataGroup.Controls.Add(Me.uiIncludeDnp)
        Me.uiDataGroup.Name = "uiDataGroup"
        '
        'uiExcludeDisabled
        '
        resources.ApplyResources(Me.uiExcludeDisabled, "uiExcludeDisabled")
        Me.uiExcludeDisabled.Name = "uiExcludeDisabled"
        Me.uiExcludeDisabled.Properties.Caption = resources.GetString("uiExcludeDisabled.Properties.Caption")
        '
        'uiIncludeSettings
        '
        resources.ApplyResources(Me.uiIncludeSettings, "uiIncludeSettings")
        Me.uiIncludeSettings.Name = "uiIncludeSettings"
        Me.uiIncludeSettings.Properties.Caption = resources.GetString("uiIncludeSettings.Properties.Caption")
        '
        'uiIncludeModbus
        '
        resources.ApplyResources(Me.uiIncludeModbus, "uiIncludeModbus")
        Me.uiIncludeModbus.Name = "uiIncludeModbus"
        Me.uiIncludeModbus.Properties.Caption = resources.GetString("uiIncludeModbus.Properties.Caption")
        '
        'uiIncludeDnp
        '
        resources.ApplyResources(Me.uiIncludeDnp, "uiIncludeDnp")
        Me.uiIncludeDnp.Name = "uiIncludeDnp"
        Me.uiIncludeDnp.Properties.Caption = resources.GetString("uiIncludeDnp.Properties.Caption")
        '
        'SettingsPrintPreview
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "SettingsPrintPreview"
        Me.Controls.SetChildIndex(Me.DockPanel1, 0)
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.uiDataGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiDataGroup.ResumeLayout(False)
        CType(Me.uiExcludeDisabled.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiIncludeSettings.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiIncludeModbus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiIncludeDnp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents uiIncludeDnp1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents uiDataGroup As DevExpress.XtraEditors.GroupControl
    Friend WithEvents uiExcludeDisabled As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents uiIncludeSettings As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents uiIncludeModbus As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents uiIncludeDnp As DevExpress.XtraEditors.CheckEdit
End Class
