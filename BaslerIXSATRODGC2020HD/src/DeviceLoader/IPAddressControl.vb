' Shows an address and port as four octet fields and a port field, joining them as "a.b.c.d:port"
' text and splitting such text back.
Imports System.Net

Namespace DeviceLoader
''' <summary>
''' This copntrol will provide a consistant input method for IPAddress and port entry
''' </summary>
''' <remarks></remarks>
Friend Class IPAddressControl
    Inherits UserControl

    Public Overrides Property Text() As String
        Get
            Return String.Format("{0}.{1}.{2}.{3}:{4}", uiIP1.Text, uiIP2.Text, uiIP3.Text, uiIP4.Text, uiPort.Text)
        End Get
        Set(ByVal value As String)
            Dim o As IPAddress = IPAddress.IPv6Loopback
            ' Text after the first colon sets the port; without a colon the port stays unchanged.
            Dim sp() As String = value.Split(":"c)
            If sp.Count > 1 Then
                uiPort.Text = sp(1)
            End If
            ' Unparsable addresses leave the octet fields unchanged.
            If IPAddress.TryParse(sp(0), o) Then
                Dim bytes() As Byte = o.GetAddressBytes()
                uiIP1.Text = bytes(0).ToString()
                uiIP2.Text = bytes(1).ToString()
                uiIP3.Text = bytes(2).ToString()
                uiIP4.Text = bytes(3).ToString()
            End If
        End Set
    End Property

End Class
End Namespace
