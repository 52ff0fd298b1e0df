Namespace LogicComponents

    ''' <summary>
    ''' The logic timers' title sets: ComponentCollection.CurrentLogicTimerTitleVersion holds one
    ''' of these values for the device.
    ''' </summary>
    Public NotInheritable Class TimerComponent

        Public Enum TimerTitleVersion As Integer
            Version1 = 1
            Version2 = 2
        End Enum

    End Class

End Namespace
