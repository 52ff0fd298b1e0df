<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseSystemStatusView
  Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseSystemStatusView))
    Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
    Me.uiOptions = New Basler.IXSATRO.CustomControls.BaslerDropDownButton()
    Me.uiOptionsMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
    Me.uiCopyAll = New DevExpress.XtraBars.BarButtonItem()
    Me.uiPrint = New DevExpress.XtraBars.BarButtonItem()
    Me.uiSaveToFile = New DevExpress.XtraBars.BarButtonItem()
    Me.MenuManager = New DevExpress.XtraBars.BarManager(Me.components)
    Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
    Me.uiRefresh = New System.Windows.Forms.Button()
    Me.uiAutoRefreshEnabled = New System.Windows.Forms.CheckBox()
    Me.uiRefreshRate = New System.Windows.Forms.ComboBox()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.FlowLayoutPanel1.SuspendLayout()
    CType(Me.uiOptionsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.MenuManager, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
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
    'FlowLayoutPanel1
    '
    resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
    Me.FlowLayoutPanel1.Controls.Add(Me.uiOptions)
    Me.FlowLayoutPanel1.Controls.Add(Me.uiRefresh)
    Me.FlowLayoutPanel1.Controls.Add(Me.uiAutoRefreshEnabled)
    Me.FlowLayoutPanel1.Controls.Add(Me.uiRefreshRate)
    Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
    '
    'uiOptions
    '
    Me.uiOptions.Appearance.Font = CType(resources.GetObject("uiOptions.Appearance.Font"), System.Drawing.Font)
    Me.uiOptions.Appearance.Options.UseFont = True
    Me.uiOptions.DropDownControl = Me.uiOptionsMenu
    resources.ApplyResources(Me.uiOptions, "uiOptions")
    Me.uiOptions.LookAndFeel.SkinName = "Seven Classic"
    Me.uiOptions.LookAndFeel.UseDefaultLookAndFeel = False
    Me.uiOptions.Name = "uiOptions"
    '
    'uiOptionsMenu
    '
    Me.uiOptionsMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiCopyAll), New DevExpress.XtraBars.LinkPersistInfo(Me.uiPrint), New DevExpress.XtraBars.LinkPersistInfo(Me.uiSaveToFile)})
    Me.uiOptionsMenu.Manager = Me.MenuManager
    Me.uiOptionsMenu.Name = "uiOptionsMenu"
    '
    'uiCopyAll
    '
    resources.ApplyResources(Me.uiCopyAll, "uiCopyAll")
    Me.uiCopyAll.Id = 8
    Me.uiCopyAll.Name = "uiCopyAll"
    '
    'uiPrint
    '
    resources.ApplyResources(Me.uiPrint, "uiPrint")
    Me.uiPrint.Id = 2
    Me.uiPrint.Name = "uiPrint"
    '
    'uiSaveToFile
    '
    resources.ApplyResources(Me.uiSaveToFile, "uiSaveToFile")
    Me.uiSaveToFile.Id = 3
    Me.uiSaveToFile.Name = "uiSaveToFile"
    '
    'MenuManager
    '
    Me.MenuManager.DockControls.Add(Me.barDockControlTop)
    Me.MenuManager.DockControls.Add(Me.barDockControlBottom)
    Me.MenuManager.DockControls.Add(Me.barDockControlLeft)
    Me.MenuManager.DockControls.Add(Me.barDockControlRight)
    Me.MenuManager.Form = Me
    Me.MenuManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.uiPrint, Me.uiSaveToFile, Me.uiCopyAll})
    Me.MenuManager.MaxItemId = 9
    '
    'barDockControlTop
    '
    Me.barDockControlTop.CausesValidation = False
    resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
    '
    'barDockControlBottom
    '
    Me.barDockControlBottom.CausesValidation = False
    resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
    '
    'barDockControlLeft
    '
    Me.barDockControlLeft.CausesValidation = False
    resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
    '
    'barDockControlRight
    '
    Me.barDockControlRight.CausesValidation = False
    resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
    '
    'uiRefresh
    '
    resources.ApplyResources(Me.uiRefresh, "uiRefresh")
    Me.uiRefresh.Name = "uiRefresh"
    Me.uiRefresh.UseVisualStyleBackColor = True
    '
    'uiAutoRefreshEnabled
    '
    resources.ApplyResources(Me.uiAutoRefreshEnabled, "uiAutoRefreshEnabled")
    Me.uiAutoRefreshEnabled.Name = "uiAutoRefreshEnabled"
    Me.uiAutoRefreshEnabled.UseVisualStyleBackColor = True
    '
    'uiRefreshRate
    '
    Me.uiRefreshRate.FormattingEnabled = True
    Me.uiRefreshRate.Items.AddRange(New Object() {resources.GetString("uiRefreshRate.Items"), resources.GetString("uiRefreshRate.Items1"), resources.GetString("uiRefreshRate.Items2"), resources.GetString("uiRefreshRate.Items3"), resources.GetString("uiRefreshRate.Items4"), resources.GetString("uiRefreshRate.Items5")})
    resources.ApplyResources(Me.uiRefreshRate, "uiRefreshRate")
    Me.uiRefreshRate.Name = "uiRefreshRate"
    '
    'Panel1
    '
    resources.ApplyResources(Me.Panel1, "Panel1")
    Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
    Me.Panel1.Name = "Panel1"
    '
    'BaseSystemStatusView
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.barDockControlLeft)
    Me.Controls.Add(Me.barDockControlRight)
    Me.Controls.Add(Me.barDockControlBottom)
    Me.Controls.Add(Me.barDockControlTop)
    Me.Name = "BaseSystemStatusView"
    Me.TabText = "BaseSystemStatusView"
    Me.FlowLayoutPanel1.ResumeLayout(False)
    Me.FlowLayoutPanel1.PerformLayout()
    CType(Me.uiOptionsMenu, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.MenuManager, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
  Private WithEvents uiRefresh As System.Windows.Forms.Button
  Private WithEvents uiAutoRefreshEnabled As System.Windows.Forms.CheckBox
  Private WithEvents uiRefreshRate As System.Windows.Forms.ComboBox
  Private WithEvents Panel1 As System.Windows.Forms.Panel
  Private WithEvents uiOptions As IXSATRO.CustomControls.BaslerDropDownButton
  Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
  Friend WithEvents uiPrint As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents uiSaveToFile As DevExpress.XtraBars.BarButtonItem
  Private WithEvents MenuManager As DevExpress.XtraBars.BarManager
  Private WithEvents uiOptionsMenu As DevExpress.XtraBars.PopupMenu
  Friend WithEvents uiCopyAll As DevExpress.XtraBars.BarButtonItem
End Class
