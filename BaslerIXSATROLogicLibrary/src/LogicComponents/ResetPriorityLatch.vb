Imports System.Xml

Namespace LogicComponents

    ''' <summary>
    ''' Class for the LogicDiagram Reset Priority Latch gate shape and label. 
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class ResetPriorityLatch : Inherits LogicPriorityLatch

        ''' <summary>
        ''' Initialize a new GoResetPriorityLatch object.
        ''' </summary>
        ''' <remarks>Used when being created from the palette.</remarks> 
        Public Sub New()
            ' All behaviour comes from LogicPriorityLatch; this class only supplies the
            ' reset-priority latch type.
            MyBase.New(LogicLatchType.ResetPriorityLatch)
        End Sub

        ''' <summary>
        ''' Initialize a new GoResetPriorityLatch object.
        ''' </summary>
        ''' <param name="node">XmlNode</param>
        ''' <remarks>Used when being loaded from an existing file.</remarks>
        Public Sub New(ByVal node As XmlNode)
            ' Used on reload; node is the saved element for this latch.
            MyBase.New(LogicLatchType.ResetPriorityLatch, node)
        End Sub

    End Class


End Namespace
