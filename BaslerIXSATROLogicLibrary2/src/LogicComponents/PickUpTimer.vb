Imports System.Xml

Namespace LogicComponents

    ''' <summary>
    ''' The pick-up timer on the logic diagram, with the first set of title lines.
    ''' </summary>
    <Serializable()>
    Class PickUpTimer
        Inherits LogicTimer

        Public Sub New()
            MyBase.New(LogicTimer.LogicTimerType.PickupTimer, LogicTimerTitleVersion.DeviceVersion1)
        End Sub

        Public Sub New(ByVal node As XmlNode)
            MyBase.New(LogicTimer.LogicTimerType.PickupTimer, LogicTimerTitleVersion.DeviceVersion1, node)
        End Sub

    End Class

    ''' <summary>
    ''' The pick-up timer on the logic diagram, with the second set of title lines.
    ''' </summary>
    <Serializable()>
    Class PickUpTimer2
        Inherits LogicTimer

        Public Sub New()
            MyBase.New(LogicTimer.LogicTimerType.PickupTimer, LogicTimerTitleVersion.DeviceVersion2)
        End Sub

        Public Sub New(ByVal node As XmlNode)
            MyBase.New(LogicTimer.LogicTimerType.PickupTimer, LogicTimerTitleVersion.DeviceVersion2, node)
        End Sub

    End Class

    ''' <summary>
    ''' The set of timer title lines a device takes (LogicComponents.CurrentLogicTimerTitleVersion).
    ''' </summary>
    Friend Enum LogicTimerTitleVersion As Integer
        DeviceVersion1 = 1
        DeviceVersion2 = 2
    End Enum

End Namespace
