Namespace Global.Basler.Communication.BinaryProtocol

    ''' <summary>A device found on the USB driver: its model (product string) and serial number.</summary>
    Public Class UsbDeviceIndentifier
        Public Property Index() As Integer
        Public Property ModelName() As String
        Public Property SerialNumber() As String
    End Class

    Public Class BinaryProtocolConnection

        ''' <summary>
        ''' Lists the devices the USB driver reports, with their product and serial number
        ''' strings. Empty when none is present.
        ''' </summary>
        Public Shared Function GetConnectedUsb() As UsbDeviceIndentifier()
            Dim found As New List(Of UsbDeviceIndentifier)
            Dim controller As New Global.Basler.Communications.UsbDeviceController()
            Dim count As Integer = 0
            If controller.Discover(count) Then
                For index As Integer = 0 To count - 1
                    Dim model As String = Nothing
                    Dim serial As String = Nothing
                    If controller.GetDeviceStrings(index, model, serial) Then
                        found.Add(New UsbDeviceIndentifier With {.Index = index, .ModelName = model, .SerialNumber = serial})
                    End If
                Next
            End If
            Return found.ToArray()
        End Function

    End Class

End Namespace
