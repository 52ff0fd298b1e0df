' Assigns bit numbers for one protection input to its three LED containers, named inputName plus
' Status, PreAlarm or Alarm. All three start at the same bit.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterConfigProtectionController
    Inherits BaseMeterConfigProtectionController


    Public Sub New()
        MyBase.New()
    End Sub


    Protected Overrides Sub SetInputBitNumbers(inputName As String, startingBitNumber As Integer)

        SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber)
        SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber)
        SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber)

    End Sub

End Class
