''' <summary>
''' Contract for a curve-editing view. It raises events for adding and deleting points, copy and
''' paste, grid editing and the Tab key, form closing, graph mouse down, move and up, and printing
''' and saving. It exposes its data grid, backing DataTable, save button, ZedGraph control and
''' message label so outside code can read and update them. It can also create a Graphics and enable
''' or disable all of its controls at once.
''' </summary>
Public Interface ICustomCurveView

#Region " Events "

  Event AddPointClick()
  Event CopyClick()
  Event DataGrid_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
  Event DataGrid_TabPressed()
  Event DeletePointClick()
  Event ViewFormClosing(sender As Object, e As System.ComponentModel.CancelEventArgs)
  Event Graph_MouseDown(e As System.Windows.Forms.MouseEventArgs)
  Event Graph_MouseMove(e As System.Windows.Forms.MouseEventArgs)
  Event Graph_MouseUp(e As System.Windows.Forms.MouseEventArgs)
  Event PasteClick()
  Event PrintCurve_Click()
  Event SaveCurve_Click()

#End Region 'Events

#Region " Properties "

  ReadOnly Property DataGridControl() As CustomControls.BaslerDataGrid
  ReadOnly Property CurveDataTable() As System.Data.DataTable
  ReadOnly Property SaveCurveButton() As CustomControls.BaslerButton
  ReadOnly Property ZedGraphControl() As ZedGraph.ZedGraphControl
  ReadOnly Property MessageLabel() As Label

#End Region 'Properties

#Region " Methods "

  Function CreateGraphics() As System.Drawing.Graphics
  Sub SetEnable_AllControls(ByVal state As Boolean)

#End Region 'Methods

End Interface
