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

    Friend WithEvents uiCulturesList As System.Windows.Forms.ListBox
    Friend WithEvents uiStartupGroup As System.Windows.Forms.GroupBox
    Friend WithEvents uiShow As System.Windows.Forms.RadioButton
    Friend WithEvents uiSelected As System.Windows.Forms.RadioButton
    Friend WithEvents uiDefault As System.Windows.Forms.RadioButton
    Friend WithEvents uiOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectLanguage))
        Me.uiCulturesList = New System.Windows.Forms.ListBox()
        Me.uiStartupGroup = New System.Windows.Forms.GroupBox()
        Me.uiShow = New System.Windows.Forms.RadioButton()
        Me.uiSelected = New System.Windows.Forms.RadioButton()
        Me.uiDefault = New System.Windows.Forms.RadioButton()
        Me.uiOK = New System.Windows.Forms.Button()
        Me.uiStartupGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiCulturesList
        '
        resources.ApplyResources(Me.uiCulturesList, "uiCulturesList")
        Me.uiCulturesList.Name = "uiCulturesList"
        '
        'uiStartupGroup
        '
        Me.uiStartupGroup.Controls.Add(Me.uiShow)
        Me.uiStartupGroup.Controls.Add(Me.uiSelected)
        Me.uiStartupGroup.Controls.Add(Me.uiDefault)
        resources.ApplyResources(Me.uiStartupGroup, "uiStartupGroup")
        Me.uiStartupGroup.Name = "uiStartupGroup"
        '
        'uiShow
        '
        resources.ApplyResources(Me.uiShow, "uiShow")
        Me.uiShow.Name = "uiShow"
        '
        'uiSelected
        '
        resources.ApplyResources(Me.uiSelected, "uiSelected")
        Me.uiSelected.Name = "uiSelected"
        '
        'uiDefault
        '
        resources.ApplyResources(Me.uiDefault, "uiDefault")
        Me.uiDefault.Name = "uiDefault"
        '
        'uiOK
        '
        resources.ApplyResources(Me.uiOK, "uiOK")
        Me.uiOK.Name = "uiOK"
        '
        'SelectLanguage
        '
        Me.AcceptButton = Me.uiOK
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.uiCulturesList)
        Me.Controls.Add(Me.uiStartupGroup)
        Me.Controls.Add(Me.uiOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SelectLanguage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.uiStartupGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
