Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicLayerView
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents uiBaslerGoView As BaslerGoView
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicLayerView))
        Me.uiBaslerGoView = New Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.BaslerGoView()
        Me.SuspendLayout()
        '
        'uiBaslerGoView
        '
        Me.uiBaslerGoView.AllowDragOut = False
        Me.uiBaslerGoView.ArrowMoveLarge = 10!
        Me.uiBaslerGoView.ArrowMoveSmall = 1!
        Me.uiBaslerGoView.BackColor = System.Drawing.Color.White
        Me.uiBaslerGoView.ContextClickSingleSelection = False
        Me.uiBaslerGoView.DesignerController = Nothing
        resources.ApplyResources(Me.uiBaslerGoView, "uiBaslerGoView")
        Me.uiBaslerGoView.DragsRealtime = True
        Me.uiBaslerGoView.Name = "uiBaslerGoView"
        Me.uiBaslerGoView.PortHighlightBrush = Nothing
        '
        'LogicLayerView
        '
        resources.ApplyResources(Me, "$this")
        Me.CloseButtonVisible = False
        Me.Controls.Add(Me.uiBaslerGoView)
        Me.DockAreas = CType((WeifenLuo.WinFormsUI.Docking.DockAreas.Float _
            Or WeifenLuo.WinFormsUI.Docking.DockAreas.Document), WeifenLuo.WinFormsUI.Docking.DockAreas)
        Me.Name = "LogicLayerView"
        Me.ResumeLayout(False)

    End Sub


End Class
