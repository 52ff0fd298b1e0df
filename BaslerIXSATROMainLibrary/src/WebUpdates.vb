''' <summary>
''' Asks a remote XML-RPC service whether a newer version exists. CallHome sends the caller's
''' version numbers and company string through a proxy generated from ixsatroUpdateInterface and
''' stores the reply in the shared webReturn. It then copies that reply into a new FullVersion,
''' putting the reply's summary into the company field. When the call fails, faultString holds the
''' exception message and versionH is set to 666, so callers should check faultString after each
''' call.
''' </summary>
Public Module WebUpdates
    Public faultString As String = "no fault"
    Public webReturn As UpdateValue

    Public Function CallHome(ByVal sendVer As FormUpdates.FullVersion) As FormUpdates.FullVersion
        Dim proxy As ixsatroUpdateInterface = CookComputing.XmlRpc.XmlRpcProxyGen.Create(GetType(ixsatroUpdateInterface))

        Try
            webReturn = proxy.isUpdateAvailable(sendVer.H, sendVer.XX, sendVer.YY, sendVer.zz, sendVer.company)
            faultString = "no fault"

        Catch ex As Exception
            ' Only versionH changes on failure; the other fields keep whatever the last successful
            ' call left in the shared webReturn.
            webReturn.versionH = 666
            faultString = ex.Message
        End Try

        Dim returnVer As New FormUpdates.FullVersion
        returnVer.H = webReturn.versionH
        returnVer.XX = webReturn.versionXX
        returnVer.YY = webReturn.versionYY
        returnVer.zz = webReturn.versionZZ
        returnVer.company = webReturn.summary
        Return returnVer
    End Function

#Region "XML-RPC stuff"
    ' unique URI specialy for xml-rpc (included in class)
    <CookComputing.XmlRpc.XmlRpcUrlAttribute("http://www.vendor.example/php/xmlrpc/ixsatroUpdate.php")> _
    Public Interface ixsatroUpdateInterface

        <CookComputing.XmlRpc.XmlRpcMethodAttribute("ixsatro.isUpdateAvailable")> _
        Function isUpdateAvailable(ByVal hh As Integer, ByVal xx As Integer, ByVal yy As Integer, ByVal zz As Integer, ByVal d As String) As UpdateValue

    End Interface
#End Region


    'Structure returned from the back end
    Public Structure UpdateValue
        Public gotNewVer As Boolean
        Public versionH As Integer
        Public versionXX As Integer
        Public versionYY As Integer
        Public versionZZ As Integer
        Public fullVersion As Integer
        Public summary As String
        Public description As String
        Public filename As String
        Public subDirectory As String
    End Structure

End Module
