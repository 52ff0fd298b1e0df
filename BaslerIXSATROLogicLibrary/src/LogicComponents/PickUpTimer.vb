Imports System.Xml


Namespace LogicComponents

    ''' <summary>
    ''' Class for the LogicDiagram PickUp Timer gate shape and label. 
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class PickUpTimer : Inherits LogicTimer

        ''' <summary>
        ''' Initialize a new GoPickUpTimer object.
        ''' </summary>
        ''' <remarks>Used when being created from the palette.</remarks> 
        Public Sub New()
            ' The 1 sets this apart from PickUpTimer2, which passes 2 with the same timer type.
            MyBase.New(LogicTimerType.PickupTimer, 1)
        End Sub

        ''' <summary>
        ''' Initialize a new GoPickUpTimer object.
        ''' </summary>
        ''' <param name="node">XmlNode</param>
        ''' <remarks>Used when being loaded from an existing file.</remarks>
        Public Sub New(ByVal node As XmlNode)
            ' Used on reload, with the same type and number as the palette constructor.
            MyBase.New(LogicTimerType.PickupTimer, 1, node)
        End Sub

    End Class


End Namespace
