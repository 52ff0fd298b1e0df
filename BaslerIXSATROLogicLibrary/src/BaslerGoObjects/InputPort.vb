' An input port that accepts at most one link and, when allowed, offers a right-click menu to tie
' an unlinked input to a fixed logic 0. The menu handler wraps LogicHelpers.InsertAutoLogic0 in
' one undo transaction, so the insertion is undone as a single step.
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.LogicComponents

Namespace BaslerGoObjects
    <Serializable()> _
    Public Class InputPort
        Inherits BaseInputPort
        ''' <summary>The child name a node gives its input port.</summary>
        Public Const FIND_CHILD_NAME As String = "InputPort"
        ''' <summary>
        ''' Set only by the constructor. It decides whether the logic 0 menu can appear.
        ''' </summary>
        Private _allowAutoFixedLogic As Boolean

        Public Sub New(ByVal connectionRequired As Boolean, ByVal allowAutoFixedLogic As Boolean)
            MyBase.New(connectionRequired)
            _allowAutoFixedLogic = allowAutoFixedLogic
        End Sub

        Public Overrides Function CanLinkTo() As Boolean
            ' Any existing link blocks further links.
            If MyBase.LinksCount < 1 Then
                Return True
            End If
            Return False
        End Function

        Public Overrides Function OnContextClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
            ' Returning True marks the click handled. Otherwise, and for linked ports, the base
            ' handling runs.
            If _allowAutoFixedLogic AndAlso LinksCount = 0 Then
                Dim cm As New GoContextMenu(view)

                cm.MenuItems.Add(New System.Windows.Forms.MenuItem("Connect Logic 0", New System.EventHandler(AddressOf ConnectAutoLogic0_Command)))
                cm.Show(DirectCast(view, System.Windows.Forms.Control), evt.ViewPoint)
                Return True
            End If

            Return MyBase.OnContextClick(evt, view)
        End Function

        Private Sub ConnectAutoLogic0_Command(ByVal sender As Object, ByVal e As EventArgs)
            If TypeOf sender Is System.Windows.Forms.MenuItem Then
                ' Assumes the port sits in a LogicGraphDocument under a LogicBlocksBase parent.
                Dim doc As LogicGraphDocument = DirectCast(Document, LogicGraphDocument)
                Dim logicBase As LogicBlocksBase = DirectCast(Parent, LogicBlocksBase)
                Document.UndoManager.StartTransaction()
                LogicHelpers.InsertAutoLogic0(doc, logicBase, Me)
                Document.UndoManager.FinishTransaction("Insert Fixed Logic 0")
            End If
        End Sub
    End Class
End Namespace
