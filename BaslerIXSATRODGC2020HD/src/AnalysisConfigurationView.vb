' Provides a tree-list view in which the user picks up to six plot parameters, with row and column
' data coming from an AnalysisConfigurationController. Each plot editor's value change goes
' through ChangeParameter, which commits the edit, tells the controller to switch parameters, and
' then redraws through RefreshData. RefreshData reloads the bound data, applies the column and row
' visibility that the controller and node data report, and resizes the header panel. Header
' captions are built at paint time from localized labels and the matching uiParm controls. The
' header height is re-measured whenever the column widths or the control size change.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls

Public Class AnalysisConfigurationView
    Inherits BaseMeterView

#Region " Fields "

    Private _controller As AnalysisConfigurationController
    ''' <summary>
    ''' Shared plain editor that replaces the plot-cell editors on rows whose EnumValue is negative,
    ''' so those cells show no usable editor.
    ''' </summary>
    Private _emptyRepositoryItem As New RepositoryItem

#End Region ' Fields

#Region " Base Class Methods "

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        MyBase.Initialize(controller)
        ' TryCast leaves _controller as Nothing if another controller type is passed, and every
        ' later method dereferences it, so this view must be initialized with an
        ' AnalysisConfigurationController.
        _controller = TryCast(controller, AnalysisConfigurationController)
        AutoScroll = False
    End Sub

#End Region ' Base Class Methods

#Region " Private Methods "

    Friend Sub BindData()
        uiParameters.DataSource = _controller.DataSource
    End Sub

    ''' <summary>
    ''' The order matters: node visibility is read from the "Visible" field of the refreshed data,
    ''' and SetColumnPanelHeight measures only the columns that UpdateColumnVisibility has just left
    ''' visible.
    ''' </summary>
    Friend Sub RefreshData()
        uiParameters.RefreshDataSource()
        UpdateColumnVisibility()
        For Each node As TreeListNode In uiParameters.Nodes
            UpdateNodeVisibility(node)
        Next
        SetColumnPanelHeight()
    End Sub

    ''' <summary>
    ''' The pending cell edit is posted to the data source between deselecting the old parameter and
    ''' selecting the new one, so the controller works with the value the user just chose before the
    ''' view is refreshed.
    ''' </summary>
    Private Sub ChangeParameter(ByVal parm As AnalysisConfigurationController.Parameters, ByVal ctl As System.Windows.Forms.Control)
        _controller.DeselectCurrentParameter(parm)
        Me.uiParameters.PostEditor()
        _controller.SelectNewParameter(parm, ctl)
        RefreshData()
    End Sub

    Private Sub UpdateColumnVisibility()
        For Each column As TreeListColumn In uiParameters.Columns
            column.Visible = _controller.IsColumnVisible(column.FieldName)
        Next
    End Sub

    ''' <summary>
    ''' Recurses only into visible nodes, so the descendants of a hidden node keep whatever Visible
    ''' state they had before.
    ''' </summary>
    Private Sub UpdateNodeVisibility(ByVal parentNode As TreeListNode)
        parentNode.Visible = CBool(parentNode.Item("Visible"))
        If parentNode.HasChildren Then
            For Each node As TreeListNode In parentNode.Nodes
                node.Visible = CBool(node.Item("Visible"))
                If node.HasChildren AndAlso node.Visible Then UpdateNodeVisibility(node)
            Next
        End If
    End Sub

#End Region ' Private Methods

#Region " Event Handlers "

    Private Sub AnalysisConfigurationView_Shown( _
    ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.Shown
        RefreshData()
    End Sub

#Region " Grid Handlers "

    Private Sub uiParameters_ColumnWidthChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.ColumnChangedEventArgs) Handles uiParameters.ColumnWidthChanged
        SetColumnPanelHeight()
    End Sub

    ''' <summary>
    ''' Captions are rebuilt on every header paint as two lines: a localized label and the current
    ''' text of the matching uiParm control. Plot1 pairs with uiParm0, Plot2 with uiParm1, and so
    ''' on. The two-line text is why the header height is measured rather than fixed.
    ''' </summary>
    Private Sub uiParameters_CustomDrawColumnHeader(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomDrawColumnHeaderEventArgs) Handles uiParameters.CustomDrawColumnHeader
        If e.Column Is Nothing Then Return
        Select Case e.Column.FieldName
            Case "Plot1"
                e.Column.Caption = MLString.ml_string(9285, "Parameter 1") & Environment.NewLine & uiParm0.Text
            Case "Plot2"
                e.Column.Caption = MLString.ml_string(9286, "Parameter 2") & Environment.NewLine & uiParm1.Text
            Case "Plot3"
                e.Column.Caption = MLString.ml_string(9304, "Parameter 3") & Environment.NewLine & uiParm2.Text
            Case "Plot4"
                e.Column.Caption = MLString.ml_string(9305, "Parameter 4") & Environment.NewLine & uiParm3.Text
            Case "Plot5"
                e.Column.Caption = MLString.ml_string(9306, "Parameter 5") & Environment.NewLine & uiParm4.Text
            Case "Plot6"
                e.Column.Caption = MLString.ml_string(9307, "Parameter 6") & Environment.NewLine & uiParm5.Text
        End Select
    End Sub

    Private Sub uiParameters_CustomDrawNodeCell(ByVal sender As Object, ByVal e As CustomDrawNodeCellEventArgs) Handles uiParameters.CustomDrawNodeCell
        If e.Node Is Nothing OrElse e.Column Is Nothing Then Exit Sub
        ' A negative EnumValue marks a row without plot cells; the six plot columns are painted
        ' plain white, and Handled stops the default cell drawing.
        If CInt(e.Node.Item("EnumValue")) < 0 Then
            Select Case e.Column.FieldName
                Case "Plot1", "Plot2", "Plot3", "Plot4", "Plot5", "Plot6"
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub uiParameters_CustomNodeCellEdit(ByVal sender As Object, ByVal e As GetCustomNodeCellEditEventArgs) Handles uiParameters.CustomNodeCellEdit
        If e.Node Is Nothing OrElse e.Column Is Nothing Then Exit Sub
        ' Works together with CustomDrawNodeCell: the same rows also get the empty editor, so
        ' their blank plot cells cannot be edited.
        If CInt(e.Node.Item("EnumValue")) < 0 Then
            Select Case e.Column.FieldName
                Case "Plot1", "Plot2", "Plot3", "Plot4", "Plot5", "Plot6"
                    e.RepositoryItem = _emptyRepositoryItem
            End Select
        End If
    End Sub

    Private Sub uiParameters_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiParameters.Resize
        SetColumnPanelHeight()
    End Sub

#End Region ' Grid Handlers

#Region " Edit Handlers "

    Private Sub uiPlot1Edit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPlot1Edit.EditValueChanged
        ChangeParameter(AnalysisConfigurationController.Parameters.Parameter0, uiParm0)
    End Sub

    Private Sub uiPlot2Edit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPlot2Edit.EditValueChanged
        ChangeParameter(AnalysisConfigurationController.Parameters.Parameter1, uiParm1)
    End Sub

    Private Sub uiPlot3Edit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPlot3Edit.EditValueChanged
        ChangeParameter(AnalysisConfigurationController.Parameters.Parameter2, uiParm2)
    End Sub

    Private Sub uiPlot4Edit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPlot4Edit.EditValueChanged
        ChangeParameter(AnalysisConfigurationController.Parameters.Parameter3, uiParm3)
    End Sub

    Private Sub uiPlot5Edit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPlot5Edit.EditValueChanged
        ChangeParameter(AnalysisConfigurationController.Parameters.Parameter4, uiParm4)
    End Sub

    Private Sub uiPlot6Edit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPlot6Edit.EditValueChanged
        ChangeParameter(AnalysisConfigurationController.Parameters.Parameter5, uiParm5)
    End Sub

#End Region ' Edit Handlers

#End Region ' Event Handlers

#Region " Control Height Fixups "

    ''' <summary>
    ''' The panel height is the tallest wrapped caption among the visible columns plus the skin's
    ''' header top and bottom margins. For example, captions measuring 28 and 42 pixels with margins
    ''' of 4 and 4 give 50. With no visible columns, only the margins remain.
    ''' </summary>
    Private Sub SetColumnPanelHeight()
        Using Log.VerboseCall()
            Dim maxColumnPanelHeight As Integer = 0
            Dim headersMargin As DevExpress.Skins.SkinPaddingEdges
            For i As Integer = 0 To uiParameters.VisibleColumns.Count - 1
                maxColumnPanelHeight = Math.Max(GetColumnBestHeight(uiParameters.VisibleColumns(i)), maxColumnPanelHeight)
            Next
            headersMargin = DevExpress.Skins.GridSkins.GetSkin(uiParameters.LookAndFeel)(DevExpress.Skins.GridSkins.SkinHeader).ContentMargins
            uiParameters.ColumnPanelRowHeight = maxColumnPanelHeight + headersMargin.Top + headersMargin.Bottom
        End Using
    End Sub

    ''' <summary>
    ''' MeasureString wraps the caption to the column's visible width, so a narrower column returns
    ''' a taller height; this is why width changes and resizes call SetColumnPanelHeight again.
    ''' </summary>
    Private Function GetColumnBestHeight(ByVal column As TreeListColumn) As Integer
        Using g As Graphics = uiParameters.CreateGraphics
            Return CInt(g.MeasureString(column.Caption, uiParameters.Font, column.VisibleWidth).Height)
        End Using
    End Function

#End Region ' Control Height Fixups

End Class
