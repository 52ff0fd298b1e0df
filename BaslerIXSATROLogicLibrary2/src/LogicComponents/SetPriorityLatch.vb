' Defines the two LogicPriorityLatch variants, set-priority and reset-priority, which differ only
' in the latch type they pass to the base. Each has a parameterless constructor for a new
' component and one taking the saved XML node.
Imports System.Xml

Namespace LogicComponents

    <Serializable()>
    Class SetPriorityLatch
        Inherits LogicPriorityLatch

        Public Sub New()
            MyBase.New(LogicLatchType.SetPriorityLatch)
        End Sub

        Public Sub New(ByVal node As XmlNode)
            MyBase.New(LogicLatchType.SetPriorityLatch, node)
        End Sub

    End Class

    <Serializable()>
    Class ResetPriorityLatch
        Inherits LogicPriorityLatch

        Public Sub New()
            MyBase.New(LogicLatchType.ResetPriorityLatch)
        End Sub

        Public Sub New(ByVal node As XmlNode)
            MyBase.New(LogicLatchType.ResetPriorityLatch, node)
        End Sub

    End Class

End Namespace
