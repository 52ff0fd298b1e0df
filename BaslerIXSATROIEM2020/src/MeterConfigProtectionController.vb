' Supplies the protection screen's bit layout, in which each input's status, pre-alarm and alarm
' containers share one starting bit.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterConfigProtectionController
    Inherits BaseMeterConfigProtectionController

#Region "Methods Overridden"

    Protected Overrides Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer)

        ' No out-of-range flag is passed here, unlike the analog screens.
        SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber)
        SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber)
        SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber)

    End Sub

#End Region

End Class
