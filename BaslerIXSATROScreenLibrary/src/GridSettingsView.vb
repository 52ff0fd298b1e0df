' Relays the tree control's node-change, validation, cell-value, data-error and editor-showing
' events outward as Friend events, so containing code can handle them without reaching into the
' embedded tree.
Imports DevExpress.XtraTreeList
Imports System.ComponentModel

Public Class GridSettingsView
    Inherits MainLibrary.BaseSettingsView

    ' Pass these events up to parent controls
    Friend Event NodeChanged(sender As Object, e As NodeChangedEventArgs)
    ''' <summary>
    ''' The tree's sender and args are forwarded unchanged, so listeners see the tree, not this
    ''' view, as sender.
    ''' </summary>
    Private Sub NodeChanged_Handler(sender As Object, e As NodeChangedEventArgs) Handles BaslerDataTree1.NodeChanged
        RaiseEvent NodeChanged(sender, e)
    End Sub

    Friend Event ValidateNode(sender As Object, e As ValidateNodeEventArgs)
    Private Sub ValidateNode_Handler(sender As Object, e As ValidateNodeEventArgs) Handles BaslerDataTree1.ValidateNode
        RaiseEvent ValidateNode(sender, e)
    End Sub

    Friend Event CellValueChanged(sender As Object, e As CellValueChangedEventArgs)
    Private Sub CellValueChanged_Handler(sender As Object, e As CellValueChangedEventArgs) Handles BaslerDataTree1.CellValueChanged
        RaiseEvent CellValueChanged(sender, e)
    End Sub

    Friend Event DataError(sender As Object, e As InvalidNodeExceptionEventArgs)
    ''' <summary>
    ''' The tree's InvalidNodeException surfaces under the name DataError.
    ''' </summary>
    Private Sub DataError_Handler(sender As Object, e As InvalidNodeExceptionEventArgs) Handles BaslerDataTree1.InvalidNodeException
        RaiseEvent DataError(sender, e)
    End Sub

    Friend Event ShowEditor(sender As Object, e As CancelEventArgs)
    ''' <summary>
    ''' The same args object reaches listeners, so setting e.Cancel there can stop the tree opening
    ''' its editor.
    ''' </summary>
    Private Sub BaslerDataTree1_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles BaslerDataTree1.ShowingEditor
        RaiseEvent ShowEditor(sender, e)
    End Sub

End Class
