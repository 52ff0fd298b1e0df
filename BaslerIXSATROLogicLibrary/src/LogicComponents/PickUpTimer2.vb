Imports System.Xml

Namespace LogicComponents

    ''' <summary>
    ''' Class for the LogicDiagram PickUp Timer gate shape and label. 
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class PickUpTimer2 : Inherits LogicTimer

        ''' <summary>
        ''' Initialize a new GoPickUpTimer object.
        ''' </summary>
        ''' <remarks>Used when being created from the palette.</remarks> 
        Public Sub New()
            ' The 2 sets this apart from PickUpTimer, which passes 1 with the same timer type.
            MyBase.New(LogicTimerType.PickupTimer, 2)
        End Sub

        ''' <summary>
        ''' Initialize a new GoPickUpTimer object.
        ''' </summary>
        ''' <param name="node">XmlNode</param>
        ''' <remarks>Used when being loaded from an existing file.</remarks>
        Public Sub New(ByVal node As XmlNode)
            ' Used on reload, with the same type and number as the palette constructor.
            MyBase.New(LogicTimerType.PickupTimer, 2, node)
        End Sub

    End Class

End Namespace
