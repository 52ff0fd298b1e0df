Imports System.Windows.Forms
Imports Northwoods.Go
Imports Northwoods.Go.Layout

Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts

Namespace BaslerGoObjects

    <Serializable()>
    Friend Class InputPort
        Inherits BaseInputPort

#Region "Properties"

        Private ReadOnly _allowAutoFixedLogic As Boolean
        Public ReadOnly Property AllowAutoFixedLogic() As Boolean
            Get
                Return _allowAutoFixedLogic
            End Get
        End Property

#End Region 'Properties

#Region "Constructors"

        Public Sub New(connectionRequired As Boolean, allowAutoFixedLogic As Boolean)
            MyBase.New(connectionRequired)

            _allowAutoFixedLogic = allowAutoFixedLogic
        End Sub

#End Region 'Constructors

#Region "Public Methods"

        ' See if we should even allow touching the port to start a link.
        Public Overrides Function CanLinkTo() As Boolean
            Dim bCanLinkToPort As Boolean = False

            ' An empty port accepts a link. A port with one link accepts only if that link comes
            ' from an AUTOLOGIC_0 or AUTOLOGIC_1 fixed input, so the placeholder can be replaced.
            ' Two or more links always refuse.
            If LinksCount = 1 Then
                If TypeOf Links.First.FromNode Is FixedInput Then
                    Dim autoLogic As FixedInput = CType(Links.First.FromNode, FixedInput)
                    If autoLogic.FixedType = FixedInput.FixedInputType.AUTOLOGIC_0 OrElse autoLogic.FixedType = FixedInput.FixedInputType.AUTOLOGIC_1 Then
                        ' Link from the auto logic has been made.
                        ' This port now becomes a valid link start
                        bCanLinkToPort = True
                    End If
                End If

            Else
                bCanLinkToPort = LinksCount < 1
            End If

            Return bCanLinkToPort
        End Function

        Public Overrides Function OnContextClick(evt As GoInputEventArgs, view As GoView) As Boolean
            ' Palette items and documents in simulation mode get no context menu.
            If TypeOf view Is GoPalette Then Return False
            If CType(Document, BaslerGoDocument).SimulationMode Then Return False

            ' The Logic 0 menu is offered only on an unlinked auto-logic input. Every other case
            ' keeps the base menu.
            If _allowAutoFixedLogic AndAlso LinksCount = 0 Then

                ' Only add the menu item to insert Auto Logic 0 for the inputs.
                Dim autoHighMenu As New GoContextMenu(view)
                autoHighMenu.MenuItems.Add(New MenuItem(MLString.ml_string(307, "Connect Logic 0"), AddressOf ConnectAutoLogic0_Command))
                autoHighMenu.Show(view, evt.ViewPoint)

                Return True

            Else
                Return MyBase.OnContextClick(evt, view)
            End If
        End Function

        Public Overrides Sub OnLinkChanged(l As IGoLink, subhint As Integer, oldI As Integer, oldVal As Object, oldRect As System.Drawing.RectangleF, newI As Integer, newVal As Object, newRect As System.Drawing.RectangleF)
            MyBase.OnLinkChanged(l, subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

            ' for an assigned link from normal input connectors to auto logic,
            ' remove the auto logic when another link is added to the input  port.
            ' We are changing the auto logic link with a real link.
            If _allowAutoFixedLogic AndAlso subhint = 1709 AndAlso LinksCount = 2 Then

                ' Reached only once a second link has joined this port. The FixedInput placeholder
                ' node is removed so the real link stays as the single input.
                Dim autoLogicLink As IGoLink = CType(SourceLinks, IEnumerable(Of IGoLink)).Where(Function(x) TypeOf x.FromNode Is FixedInput).First

                CType(autoLogicLink.FromNode, FixedInput).Remove()

            End If
        End Sub

#End Region 'Public Methods

#Region "Menu Commands"

        Private Sub ConnectAutoLogic0_Command(sender As Object, e As EventArgs)

            If TypeOf sender Is MenuItem Then
                Dim Doc As BaslerGoDocument = CType(Document, BaslerGoDocument)
                Dim logicDiagram As LogicBlocksBase = CType(Parent, LogicBlocksBase)

                ' The insertion is wrapped in one transaction so it undoes as a single named step.
                Document.UndoManager.StartTransaction()
                LogicHelpers.InsertAutoLogic0(Doc, logicDiagram, Me)
                Document.UndoManager.FinishTransaction(MLString.ml_string(308, "Insert Fixed Logic 0"))
            End If

        End Sub

#End Region 'Menu Commands

    End Class

    <Serializable()>
    Public Class InvisibleInputPort
        Inherits BaseInputPort

#Region "Constructors"

        Public Sub New(connectionRequired As Boolean)
            MyBase.New(connectionRequired)

            ' Cannot be the target of a link and is left out of printing.
            IsValidTo = False
            [Printable] = False
        End Sub

#End Region 'Constructors

    End Class

    <Serializable()>
    Public Class InvisibleOutputPort
        Inherits BaseOutputPort

#Region "Constructors"

        Public Sub New(connectionRequired As Boolean)
            MyBase.New(connectionRequired)

            ' Cannot be the source of a link and is left out of printing.
            IsValidFrom = False
            [Printable] = False
        End Sub

#End Region 'Constructors

    End Class

    <Serializable()>
    Public Class OutputPort
        Inherits BaseOutputPort

#Region "Constructors"

        Public Sub New(connectionRequired As Boolean)
            MyBase.New(connectionRequired)
        End Sub

#End Region 'Constructors

#Region "Public Methods"

        Public Overrides Function CanLinkFrom() As Boolean
            ' This handles auto logic that is tied into outputs of the logic chart itself.
            Dim bCanLinkFrom As Boolean = False
            If TypeOf Parent Is FixedInput Then
                Dim autoLogic As FixedInput = CType(Parent, FixedInput)
                If autoLogic.FixedType = FixedInput.FixedInputType.AUTOLOGIC_0 OrElse autoLogic.FixedType = FixedInput.FixedInputType.AUTOLOGIC_1 Then
                    ' An auto logic output feeds exactly one input, so once linked it cannot start
                    ' another link.
                    bCanLinkFrom = LinksCount < 1        ' Can return false because auto logic only has one link
                Else
                    bCanLinkFrom = MyBase.CanLinkFrom
                End If
            Else
                bCanLinkFrom = MyBase.CanLinkFrom
            End If

            Return bCanLinkFrom
        End Function

#End Region 'Public Methods

    End Class
End Namespace
