<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectLanguage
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents uiStartup As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiSelected As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiDefault As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiOK As System.Windows.Forms.Button
    Friend WithEvents uiCulturesList As System.Windows.Forms.ListBox
    Friend WithEvents uiShow As Basler.IXSATRO.CustomControls.BaslerRadioControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectLanguage))
        Me.uiCulturesList = New System.Windows.Forms.ListBox()
        Me.uiOK = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiDefault = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiSelected = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiShow = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiStartup = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.Panel1.SuspendLayout
        Me.SuspendLayout
        '
        'uiCulturesList
        '
        resources.ApplyResources(Me.uiCulturesList, "uiCulturesList")
        Me.uiCulturesList.Name = "uiCulturesList"
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.uiDefault)
        Me.Panel1.Controls.Add(Me.uiSelected)
        Me.Panel1.Controls.Add(Me.uiShow)
        Me.Panel1.Controls.Add(Me.uiStartup)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'uiDefault
        '
        resources.ApplyResources(Me.uiDefault, "uiDefault")
        Me.uiDefault.Description = ""
        Me.uiDefault.Name = "uiDefault"
        Me.uiDefault.TabStop = true
        '
        'uiSelected
        '
        resources.ApplyResources(Me.uiSelected, "uiSelected")
        Me.uiSelected.Description = ""
        Me.uiSelected.Name = "uiSelected"
        Me.uiSelected.TabStop = true
        '
        'uiShow
        '
        resources.ApplyResources(Me.uiShow, "uiShow")
        Me.uiShow.Description = ""
        Me.uiShow.Name = "uiShow"
        Me.uiShow.TabStop = true
        '
        'uiStartup
        '
        resources.ApplyResources(Me.uiStartup, "uiStartup")
        Me.uiStartup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiStartup.Name = "uiStartup"
        '
        'SelectLanguage
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = false
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.uiOK)
        Me.Controls.Add(Me.uiCulturesList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SelectLanguage"
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.ResumeLayout(false)

End Sub

End Class
