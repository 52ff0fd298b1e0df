' Shows system bus status in a tree list bound to a DataTable, and exposes that tree for printing.
' BindData keeps the user's expansion state across rebinding: it records which top-level nodes
' were expanded, keyed by their first column, then rebinds, collapses all nodes and re-expands the
' matching ones.
Imports System.Linq
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting


Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.Configuration
Imports Basler.Device
Imports Basler.Enums

Public Class MeterSystemBusStatusView
    Inherits BaseSystemStatusView

    Public Overrides Function AddToReport() As LinkBase
        Dim link As New DevExpress.XtraPrinting.PrintableComponentLink()

        ' The report prints the tree control itself, so it shows the data and expansion that
        ' BindData last left.
        link.Component = uiStatus

        Return link
    End Function

    Public Overloads Overrides Sub BindData(ByVal dt As DataTable, ByVal reportName As String)
        ''''EXPANDING NODES & STUCK RELATED CHANGE: Tracking and expanding expanded parent nodes
        Dim ExpandedParentNodes As IEnumerable(Of String) = Nothing

        If uiStatus.Nodes.Count > 0 Then
            ' ToList captures the keys now, before the new DataSource replaces the nodes; a lazy
            ' query would be re-evaluated against the new nodes.
            ExpandedParentNodes = uiStatus.Nodes.Where(Function(node) node.Expanded).[Select](Function(node) CStr(node(0))).ToList()
        End If

        uiStatus.DataSource = dt
        uiStatus.CollapseAll()

        ''' EXPANDING NODES & STUCK RELATED CHANGE: Expanding expanded parent nodes
        If ExpandedParentNodes IsNot Nothing AndAlso ExpandedParentNodes.Count() > 0 Then
            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In Me.uiStatus.Nodes
                ' Only root nodes are checked, matched by the string in column 0. A node whose key
                ' was not recorded stays collapsed.
                If node.HasChildren AndAlso ExpandedParentNodes.Contains(node(0).ToString) Then
                    node.Expanded = True
                Else
                    node.Expanded = False
                End If
            Next
        End If
    End Sub
End Class
