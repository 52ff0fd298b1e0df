<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainMDITreeView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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

    Public WithEvents uiTreeView As System.Windows.Forms.TreeView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainMDITreeView))
        Me.uiTreeView = New System.Windows.Forms.TreeView()
        Me.SuspendLayout()
        '
        'uiTreeView
        '
        resources.ApplyResources(Me.uiTreeView, "uiTreeView")
        Me.uiTreeView.ItemHeight = 16
        Me.uiTreeView.Name = "uiTreeView"
        Me.uiTreeView.PathSeparator = "."
        '
        'MainMDITreeView
        '
        Me.AllowEndUserDocking = False
        resources.ApplyResources(Me, "$this")
        Me.CloseButton = False
        Me.Controls.Add(Me.uiTreeView)
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.DockLeft
        Me.Name = "MainMDITreeView"
        Me.ResumeLayout(False)

    End Sub

End Class
