Imports WeifenLuo.WinFormsUI.Docking

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicLayerView
  Inherits DockContent

  'DockContent overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
  Public WithEvents uiLogicGraphView As Basler.IXSATRO.LogicLibrary.LogicGraphView

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicLayerView))
    Me.uiLogicGraphView = New Basler.IXSATRO.LogicLibrary.LogicGraphView
    Me.SuspendLayout()
    '
    'uiLogicGraphView
    '
    Me.uiLogicGraphView.AllowDragOut = False
    Me.uiLogicGraphView.ArrowMoveLarge = CType(10.0!, Single)
    Me.uiLogicGraphView.ArrowMoveSmall = CType(1.0!, Single)
    Me.uiLogicGraphView.BackColor = System.Drawing.Color.White
    Me.uiLogicGraphView.ContextClickSingleSelection = False
    resources.ApplyResources(Me.uiLogicGraphView, "uiLogicGraphView")
    Me.uiLogicGraphView.DragsRealtime = True
    Me.uiLogicGraphView.Name = "uiLogicGraphView"
    Me.uiLogicGraphView.PortHighlightBrush = Nothing
    '
    'LogicLayerView
    '
    resources.ApplyResources(Me, "$this")
    Me.CloseButtonVisible = False
    Me.Controls.Add(Me.uiLogicGraphView)
    Me.DockAreas = CType((WeifenLuo.WinFormsUI.Docking.DockAreas.Float Or WeifenLuo.WinFormsUI.Docking.DockAreas.Document), WeifenLuo.WinFormsUI.Docking.DockAreas)
    Me.Name = "LogicLayerView"
    Me.ResumeLayout(False)

  End Sub

End Class
