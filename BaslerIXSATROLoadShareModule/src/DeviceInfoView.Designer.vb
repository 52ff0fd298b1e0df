<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceInfoView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceInfoView))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.uiAppVersion = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiBootVersion = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiSN = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiAppBuild = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiModelNo = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiAppPartNo = New Basler.IXSATRO.CustomControls.BaslerResizingTextBox()
        Me.uiAppVerList = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiAppVerListTestMode = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiLabel7 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel6 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel5 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiLabel1 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel4 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel2 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiLabel3 = New Basler.IXSATRO.CustomControls.BaslerResizingLabel()
        Me.uiGroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Tag = "0"
        '
        'uiAppVersion
        '
        Me.uiAppVersion.AllowDrop = True
        Me.uiAppVersion.CausesValidation = False
        Me.uiAppVersion.Description = ""
        Me.uiAppVersion.DeviceData = ""
        resources.ApplyResources(Me.uiAppVersion, "uiAppVersion")
        Me.uiAppVersion.IsValidObject = False
        Me.uiAppVersion.Name = "uiAppVersion"
        Me.uiAppVersion.ReadOnly = True
        Me.uiAppVersion.TabStop = False
        '
        'uiBootVersion
        '
        Me.uiBootVersion.CausesValidation = False
        Me.uiBootVersion.Description = ""
        Me.uiBootVersion.DeviceData = ""
        resources.ApplyResources(Me.uiBootVersion, "uiBootVersion")
        Me.uiBootVersion.IsValidObject = False
        Me.uiBootVersion.Name = "uiBootVersion"
        Me.uiBootVersion.ReadOnly = True
        Me.uiBootVersion.TabStop = False
        '
        'uiSN
        '
        Me.uiSN.CausesValidation = False
        Me.uiSN.Description = ""
        Me.uiSN.DeviceData = ""
        resources.ApplyResources(Me.uiSN, "uiSN")
        Me.uiSN.IsValidObject = False
        Me.uiSN.Name = "uiSN"
        Me.uiSN.ReadOnly = True
        Me.uiSN.TabStop = False
        '
        'uiAppBuild
        '
        Me.uiAppBuild.CausesValidation = False
        Me.uiAppBuild.Description = ""
        Me.uiAppBuild.DeviceData = ""
        resources.ApplyResources(Me.uiAppBuild, "uiAppBuild")
        Me.uiAppBuild.IsValidObject = False
        Me.uiAppBuild.Name = "uiAppBuild"
        Me.uiAppBuild.ReadOnly = True
        Me.uiAppBuild.TabStop = False
        '
        'uiModelNo
        '
        Me.uiModelNo.CausesValidation = False
        Me.uiModelNo.ColumnNumber = 2
        Me.uiModelNo.Description = ""
        Me.uiModelNo.DeviceData = ""
        resources.ApplyResources(Me.uiModelNo, "uiModelNo")
        Me.uiModelNo.IsValidObject = False
        Me.uiModelNo.Name = "uiModelNo"
        Me.uiModelNo.ReadOnly = True
        Me.uiModelNo.TabStop = False
        '
        'uiAppPartNo
        '
        Me.uiAppPartNo.CausesValidation = False
        Me.uiAppPartNo.ColumnNumber = 2
        Me.uiAppPartNo.Description = ""
        Me.uiAppPartNo.DeviceData = ""
        resources.ApplyResources(Me.uiAppPartNo, "uiAppPartNo")
        Me.uiAppPartNo.IsValidObject = False
        Me.uiAppPartNo.Name = "uiAppPartNo"
        Me.uiAppPartNo.ReadOnly = True
        Me.uiAppPartNo.TabStop = False
        '
        'uiAppVerList
        '
        Me.uiAppVerList.AutoResize = True
        Me.uiAppVerList.ComboBoxMinWidth = 240
        Me.uiAppVerList.Description = ""
        Me.uiAppVerList.DisableMouseWheelScrool = True
        Me.uiAppVerList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiAppVerList, "uiAppVerList")
        Me.uiAppVerList.Name = "uiAppVerList"
        Me.uiAppVerList.OldState = 0
        Me.uiAppVerList.Tag1 = Nothing
        '
        'uiAppVerListTestMode
        '
        Me.uiAppVerListTestMode.AutoResize = True
        Me.uiAppVerListTestMode.ComboBoxMinWidth = 240
        Me.uiAppVerListTestMode.Description = ""
        Me.uiAppVerListTestMode.DisableMouseWheelScrool = True
        Me.uiAppVerListTestMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiAppVerListTestMode, "uiAppVerListTestMode")
        Me.uiAppVerListTestMode.Name = "uiAppVerListTestMode"
        Me.uiAppVerListTestMode.OldState = 0
        Me.uiAppVerListTestMode.Tag1 = Nothing
        '
        'uiGroupBox1
        '
        resources.ApplyResources(Me.uiGroupBox1, "uiGroupBox1")
        Me.uiGroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.uiGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiGroupBox1.Name = "uiGroupBox1"
        Me.uiGroupBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiAppBuild, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLabel7, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiAppPartNo, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSN, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLabel6, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBootVersion, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.uiAppVersion, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLabel5, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLabel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLabel4, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLabel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLabel3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiModelNo, 1, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiLabel7
        '
        resources.ApplyResources(Me.uiLabel7, "uiLabel7")
        Me.uiLabel7.ColumnNumber = 2
        Me.uiLabel7.Name = "uiLabel7"
        '
        'uiLabel6
        '
        resources.ApplyResources(Me.uiLabel6, "uiLabel6")
        Me.uiLabel6.ColumnNumber = 2
        Me.uiLabel6.Name = "uiLabel6"
        '
        'uiLabel5
        '
        resources.ApplyResources(Me.uiLabel5, "uiLabel5")
        Me.uiLabel5.Name = "uiLabel5"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.uiAppVerList)
        Me.Panel1.Controls.Add(Me.uiAppVerListTestMode)
        Me.Panel1.Name = "Panel1"
        '
        'uiLabel1
        '
        resources.ApplyResources(Me.uiLabel1, "uiLabel1")
        Me.uiLabel1.Name = "uiLabel1"
        '
        'uiLabel4
        '
        resources.ApplyResources(Me.uiLabel4, "uiLabel4")
        Me.uiLabel4.Name = "uiLabel4"
        '
        'uiLabel2
        '
        resources.ApplyResources(Me.uiLabel2, "uiLabel2")
        Me.uiLabel2.Name = "uiLabel2"
        '
        'uiLabel3
        '
        resources.ApplyResources(Me.uiLabel3, "uiLabel3")
        Me.uiLabel3.Name = "uiLabel3"
        '
        'DeviceInfoView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiGroupBox1)
        Me.Controls.Add(Me.uiTitle)
        Me.Name = "DeviceInfoView"
        Me.TabText = "<DeviceInfoView>"
        Me.uiGroupBox1.ResumeLayout(False)
        Me.uiGroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uiTitle As CustomControls.BaslerTitle
    Friend WithEvents uiAppVersion As CustomControls.BaslerResizingTextBox
    Friend WithEvents uiBootVersion As CustomControls.BaslerResizingTextBox
    Friend WithEvents uiSN As CustomControls.BaslerResizingTextBox
    Friend WithEvents uiAppBuild As CustomControls.BaslerResizingTextBox
    Friend WithEvents uiModelNo As CustomControls.BaslerResizingTextBox
    Friend WithEvents uiAppPartNo As CustomControls.BaslerResizingTextBox
    Friend WithEvents uiAppVerListTestMode As CustomControls.BaslerComboBox
    Friend WithEvents uiAppVerList As CustomControls.BaslerComboBox
    Friend WithEvents uiLabel1 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel7 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel6 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel5 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel4 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel3 As CustomControls.BaslerResizingLabel
    Friend WithEvents uiLabel2 As CustomControls.BaslerResizingLabel
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents uiGroupBox1 As CustomControls.BaslerGroupBox
End Class
