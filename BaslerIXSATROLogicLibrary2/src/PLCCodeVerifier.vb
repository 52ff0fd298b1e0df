Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml

''' <summary>
''' This class is used to verify that the PLC Code associated with 
''' the logic diagram is unaltered. We do this by calculating the 
''' verification code (a generated secure hash) provided in the XML.
''' </summary>
Public Class PLCCodeVerifier

    Private Shared ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.PLCCodeVerifier")

    ''' <summary>
    ''' This is called from de-serialization routines to check whether
    ''' the PLC code and verification code from the XML match.
    ''' </summary>
    ''' <param name="deviceLogicRules">Logic Rules at the time graph is loading</param>
    ''' <returns>True, when code is NOT altered. False, otherwise</returns>
    Public Shared Function VerifyPLCCode(deviceLogicRules As IDeviceLogicRules) As Boolean
        Dim verified As Boolean = True
        Dim verificationCode As String = "NA"

        Using log.DebugCall()
            Dim stream As FileStream = Nothing
            Try
                Dim document = New XmlDocument
                document.XmlResolver = Nothing
                stream = New FileStream(deviceLogicRules.XMLPicFile_FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                document.Load(stream)
                Dim root As XmlElement = document.DocumentElement

                verificationCode = XMLLogicFileRoutines.GetAttribute_String(root, "PLCVerification", "NA")

            Catch ex As Exception
                log.Error("An error occurred while loading the logic graph file.")
            Finally
                If stream IsNot Nothing Then
                    stream.Dispose()
                    stream.Close()
                End If
            End Try

            'Skip the verification if there's no verification code in the XML (it's an old file)
            If verificationCode <> "NA" Then
                If VerifyPLCCode(deviceLogicRules.PLCCode.PLCCode, verificationCode) = False Then
                    verified = False
                End If
            End If

        End Using

        Return verified
    End Function

    ''' <summary>
    ''' This function is overloaded to work with string instead of 
    ''' an instance of DeviceLogicRules. This is useful for unit testing.
    ''' </summary>
    ''' <param name="plcVerification">The verification code read from the XML</param>
    Friend Shared Function VerifyPLCCode(pLCCode As String, plcVerification As String) As Boolean
        Dim verified As Boolean = True

        'Generate the verificationCode using PLC code from XML
        Dim verificationCode = GeneratePLCCodeHash(pLCCode)

        'Compare generated verificationCode to verificationCode read from XML
        If Not (plcVerification = verificationCode) Then
            verified = False
        End If

        Return verified
    End Function

    ''' <summary>
    ''' This function is used to generate a hash value for given PLC code
    ''' </summary>
    ''' <param name="plcCode">The PLC code of which Hash has to be calculated</param>
    ''' <returns>Hash Value</returns>
    Friend Shared Function GeneratePLCCodeHash(plcCode As String) As String
        plcCode = plcCode.Replace(vbCr, "").Replace(vbLf, "")

        Dim hashValue As Byte()
        Using hmacsha As HMACSHA256 = New HMACSHA256(System.Convert.FromBase64String(My.Resources.plcData))
            hashValue = hmacsha.ComputeHash(Encoding.Unicode.GetBytes(plcCode))
        End Using

        Return Convert.ToBase64String(hashValue)
    End Function

End Class
