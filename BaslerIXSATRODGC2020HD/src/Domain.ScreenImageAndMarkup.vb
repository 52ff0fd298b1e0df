Imports System.IO
Imports System.Text
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities
Imports System.Drawing

Partial Public Class Domain
    Inherits BaseDomain
    Implements IDGC2020HD
#Region "Private Data"

#End Region


#Region "Public Methods"

    ''' <summary>
    ''' A power factor input has two valid bands, so the message lists the upper and lower ranges
    ''' joined by "or" instead of a single min to max.
    ''' </summary>
    Public Function BuildErrorMessage(ByVal pfRange As IRegulation.PFRange, ByVal ctrl As CustomControls.INumericControl) As String Implements ScreenLibrary.IRegulation.BuildErrorMessage

        'Special handling for this ErrorMessage.
        Dim inputRange = pfRange
        Dim NumCtrl = ctrl

        Dim errorMessage As StringBuilder = New StringBuilder()
        errorMessage.Append(String.Format(MLString.ml_string(4732, "Value [{0}] is invalid!"), NumCtrl.Text) + vbNewLine + vbNewLine)

        ' Error types other than these three add no reason line, and the range text still follows.
        Select Case NumCtrl.GetErrorType
            Case CustomControls.ControlHelpers.NumericErrorType.InvalidIncrement
                errorMessage.Append(MLString.ml_string(4733, "The input value has an invalid increment.") + vbNewLine + vbNewLine)
            Case CustomControls.ControlHelpers.NumericErrorType.OutOfRange
                errorMessage.Append(MLString.ml_string(18239, "The input value Is out of range!") + vbNewLine + vbNewLine)
            Case CustomControls.ControlHelpers.NumericErrorType.NumericInvalid
                errorMessage.Append(MLString.ml_string(18240, "The input Is Not numeric!") + vbNewLine + vbNewLine)
        End Select

        With NumCtrl
            errorMessage.Append(MLString.ml_string(5224, "Select a value between:") + vbNewLine + vbNewLine)
            errorMessage.Append(inputRange.UpperBand.Min & MLString.ml_string(4736, " to ") & inputRange.UpperBand.Max & vbNewLine)
            errorMessage.Append(MLString.ml_string(4737, "or") + vbNewLine)
            errorMessage.Append(inputRange.LowerBand.Min & MLString.ml_string(4736, " to ") & inputRange.LowerBand.Max & vbNewLine + vbNewLine)

            ' The step line is left out when the control's increment is not numeric.
            If IsNumeric(.DeviceNumIncrement) Then
                errorMessage.Append(String.Format(MLString.ml_string(5227, "Step Value: {0}"), .DeviceNumIncrement) + vbNewLine)
            End If

        End With
        Return errorMessage.ToString
    End Function

    ''' <summary>
    ''' Get the splash screen image stored in the settings list.
    ''' </summary>
    ''' <returns>Stream of image data in bitmap format.</returns>
    Friend Function GetImageFromSettings() As Stream
        Using log.VerboseCall()
            Dim stream As New MemoryStream
            'Load from setting list
            Dim settingText As String = GetSettingValueByKey("1911390")

            'Use the built in bitmap if the setting list contains the default value
            'Value when the bitmap hasn't yet been set.
            If String.IsNullOrWhiteSpace(settingText) OrElse settingText = "Default" Then
                ' An empty or "Default" setting falls back to the embedded image and stores it.
                ' False keeps this read from sending anything to the device.
                Using bmp = ResourceUtilities.GetEmbeddedImage("BE_LCDScreen.png")
                    bmp.Save(stream, Imaging.ImageFormat.Bmp)
                    SaveImageToSettings(bmp, False)
                End Using

            Else
                ' Only used as the index argument to HexToByteArray; its value is not read
                ' afterwards.
                Dim index As Integer
                'Conver the compressed string from settings into a memory stream
                Dim bytes() As Byte = ZipTools.DecompressByteArray(BinaryUtils.HexToByteArray(settingText, index))
                stream.Write(bytes, 0, bytes.Length)
            End If

            ' The stream's position is left at the end of the written data, so a caller must seek
            ' back to 0 before reading the image.
            Return stream
        End Using
    End Function

    ''' <summary>
    ''' Stores a Bitmap object as a compressed string in the Settings List. 
    ''' </summary>
    ''' <param name="bitmap">Bitmap representation of the splash screen image</param>
    Friend Sub SaveImageToSettings(ByVal bitmap As Bitmap, Optional ByVal sendToDevice As Boolean = True)
        SaveSettingByKey("1911390", bitmap.ToCompressedString)
        ' Nothing is sent unless a live connection exists. The default-image paths pass False so
        ' they don't trigger a send.
        If sendToDevice AndAlso IsConnected AndAlso IsLiveMode Then
            SendImageToDevice(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Send BMP image file to Device
    ''' </summary>
    Friend Function SendImageToDevice(Optional ByVal status As WaitView = Nothing) As Boolean
        Using log.VerboseCall()
            Dim result As Boolean
            ' With a CC value below 5 or no connection, nothing is sent and True is returned, so
            ' callers treat it as success.
            If ActiveCCData().CCValue >= 5 AndAlso IsConnected Then
                Dim encodedBytes As String = GetSettingValueByKey("1911390")

                ' The default image is stored first and then read back, so the send always works
                ' from the compressed setting text.
                If String.IsNullOrWhiteSpace(encodedBytes) OrElse encodedBytes = "Default" Then
                    'Value when the bitmap hasn't yet been set.
                    Using bmp = ResourceUtilities.GetEmbeddedImage("BE_LCDScreen.png")
                        SaveImageToSettings(bmp, False)
                        encodedBytes = GetSettingValueByKey("1911390")
                    End Using
                End If

                ' The setting holds compressed hex, which is converted to the device's format
                ' before sending.
                result = SendFile("1911390", SplashScreenImageUtils.ConvertSettingToDeviceFormatByteArray(encodedBytes), status, MLString.ml_string(17611, "Send Splash Screen Image to Device"), False, False)
            Else
                result = True
            End If

            Return result
        End Using
    End Function

    ''' <summary>
    ''' Upload bmp image file from Device to Splash Screen Setting in Setting List
    ''' </summary>
    Friend Function DownloadImageFromDevice(ByVal status As WaitView) As Boolean
        Using log.VerboseCall()

            Dim result As Boolean

            If ActiveCCData().CCValue >= 5 AndAlso IsConnected Then
                Dim method As String = MLString.ml_string(17612, "Read Splash Screen Image from Device")
                Dim fileData() As Byte = {}
                Dim requestArgs As RequestEventArgs = ServiceManager.GetNewRequestArgs(Nothing, False)
                result = DirectCast(ServiceManager.Protocol, BaseBEProtocol).ReadFile(requestArgs, _
                    "1911390", fileData, False, 10000, method, "*EMPTY*", status, Nothing, True)
                ' On a failed read the setting is left unchanged and False is returned.
                If result Then
                    ' A file of 7 bytes or fewer is treated as empty and stored as "Default".
                    If fileData.Count > 7 Then
                        Try
                            ' If conversion throws, the setting reverts to "Default" and the error
                            ' is logged, but the method still returns True.
                            SaveSettingByKey("1911390", SplashScreenImageUtils.ConvertDeviceDataToSettings(fileData))
                        Catch ex As Exception
                            ' Log any errors from the conversion of the array
                            ' so behavior is consistent with file loading error handling.
                            SaveSettingByKey("1911390", "Default")
                            log.Error(ex)
                        End Try
                    Else
                        'Empty file can be treated as defaults
                        SaveSettingByKey("1911390", "Default")
                    End If
                End If
            Else
                result = True
            End If

            Return result
        End Using
    End Function

    ''' <summary>
    ''' Upload BE screen markup file from Device to settings.
    ''' </summary>
    Friend Function DownloadScreenMarkupFromDevice(ByVal status As WaitView) As Boolean
        Using log.VerboseCall()

            Dim result As Boolean

            If ActiveCCData().CCValue >= 5 AndAlso IsConnected Then
                Dim fileData() As Byte = {}
                Dim requestArgs As RequestEventArgs = ServiceManager.GetNewRequestArgs(Nothing, False)
                result = DirectCast(ServiceManager.Protocol, BaseBEProtocol).ReadFile(requestArgs, _
                           "1911385", fileData, False, 10000, "*EMPTY*", "*EMPTY*", status, Nothing, True)

                If result Then
                    ' The raw bytes are stored with no size check, unlike the image download, so
                    ' even an empty file replaces the setting.
                    SaveScreenMarkupToSettings(fileData)
                End If
            Else
                result = True
            End If

            Return result
        End Using
    End Function

    ''' <summary>
    ''' Get the Screen Markup stored in the settings list.
    ''' </summary>
    ''' <returns>Decompressed Screen Markup bytes.</returns>
    Private Function GetScreenMarkupFromSettings() As Byte()
        Using log.VerboseCall()

            Dim settingText As String = GetSettingValueByKey("1911385")

            ' An empty or "Default" setting is filled from the embedded default file. It is then
            ' read back so both sources pass through the same compression.
            If String.IsNullOrWhiteSpace(settingText) OrElse settingText = "Default" Then
                Dim tempfile As String = String.Empty
                Try
                    'use the default file
                    tempfile = Path.GetTempFileName
                    ResourceUtilities.GetEmbeddedFile("user.screenmarkup.xml.def", tempfile)
                    SaveScreenMarkupToSettings(File.ReadAllBytes(tempfile))
                    settingText = GetSettingValueByKey("1911385")
                Finally
                    If Not String.IsNullOrEmpty(tempfile) AndAlso File.Exists(tempfile) Then
                        File.Delete(tempfile)
                    End If
                End Try
            End If

            Dim index As Integer
            Return ZipTools.DecompressByteArray(BinaryUtils.HexToByteArray(settingText, index))
        End Using
    End Function

    ''' <summary>
    ''' Stores a the Screen Markup in the Settings List (compressed). 
    ''' </summary>
    ''' <param name="buffer">bytes representation of the Screen Markup </param>
    Private Sub SaveScreenMarkupToSettings(ByVal buffer As Byte())
        Using log.VerboseCall()
            ' Stored as compressed hex, which GetScreenMarkupFromSettings reverses with decompress
            ' after hex decode.
            SaveSettingByKey("1911385", BinaryUtils.ByteArrayToHex(ZipTools.CompressByteArray(buffer), False))
        End Using
    End Sub

    ''' <summary>
    ''' Send Screen Markup Data to Device
    ''' </summary>
    Friend Function SendScreenMarkupToDevice(Optional ByVal status As WaitView = Nothing) As Boolean
        Using log.VerboseCall()
            Dim result As Boolean
            If ActiveCCData().CCValue >= 5 AndAlso IsConnected Then
                ' The device receives the decompressed markup bytes.
                result = SendFile("1911385", GetScreenMarkupFromSettings(), status, "*EMPTY*", False, False)
            Else
                result = True
            End If
            Return result
        End Using
    End Function

    ''' <summary>
    ''' Handles the ConnectionCreated event. 
    ''' Used to determine if unit supports redundant ethernet.
    ''' </summary>
    ''' <param name="e"></param>
    Private Sub Domain_ConnectionCreated(ByVal e As ConnectedEventArgs) Handles Me.ConnectionCreated
        If IsConnected Then
            ' When connected, read a redundant ethernet key setting value
            ' and set the flag variable.
            Dim alList As New ArrayList
            alList.Add("500000015") ' Redundant Ethernet key
            Dim data As SendDataEventArgs.DeviceData() = ReadDataFromDevice(alList, String.Empty)
            If data IsNot Nothing Then
                ' Only one key was requested, so the first entry holds its value.
                _isRedundantEthernet = CBool(data(0).Value)
            End If
        End If

    End Sub

    Private Sub UpdateObjDefMinMaxInMemory(ByVal workObject As ScreenObjectCollection.ScreenObjectItem, ByVal Min As Double, ByVal Max As Double)
        Dim attr As ElementAttribute = workObject.ElementAttribute("")
        ' Objects without an element attribute keep their existing limits.
        If attr IsNot Nothing Then
            With attr
                .Minimum = Min
                .Maximum = Max
            End With
        End If
    End Sub
#End Region

End Class
