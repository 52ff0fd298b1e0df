' Two drop-out timer blocks that differ only in the second argument, 1 or 2, passed to LogicTimer;
' each can be built empty or from a saved XML node.
Namespace LogicComponents

<Serializable()> Public Class DropOutTimer
    Inherits LogicTimer

    Public Sub New()
        MyBase.New(LogicTimerType.DropOutTimer, 1)
    End Sub

    Public Sub New(ByVal node As Xml.XmlNode)
        MyBase.New(LogicTimerType.DropOutTimer, 1, node)
    End Sub
End Class

<Serializable()> Public Class DropOutTimer2
    Inherits LogicTimer

    Public Sub New()
        MyBase.New(LogicTimerType.DropOutTimer, 2)
    End Sub

    Public Sub New(ByVal node As Xml.XmlNode)
        MyBase.New(LogicTimerType.DropOutTimer, 2, node)
    End Sub
End Class

End Namespace
