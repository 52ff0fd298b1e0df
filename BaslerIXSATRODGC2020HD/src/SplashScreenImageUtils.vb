Imports System.Drawing.Imaging
Imports System.IO
Imports Basler.Utilities

''' <summary>
''' Class with static method to convert splash screen images for DGC-2020HD devices.
''' </summary>
Friend NotInheritable Class SplashScreenImageUtils

#Region " Constants "
    ''' <summary>
    ''' Fixed device screen size. IsValid rejects any other size, and raw pixel data is unpacked
    ''' into this grid.
    ''' </summary>
    Private Const IMAGE_WIDTH As Integer = 480
    Private Const IMAGE_HEIGHT As Integer = 272
#End Region

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Convert a setting value containing compressed BMP image data into compressed PNG image data
    ''' and return a hex-dump-formatted string with the converted data.
    ''' </summary>
    ''' <param name="settingValue">Setting value containing compressed BMP image data.</param>
    ''' <returns>Hex-dump-formatted string containing compressed PNG image data.</returns>
    Public Shared Function ConvertSettingToDeviceData(ByVal settingValue As String) As String
        Return BinaryUtils.ByteArrayToHex(ConvertSettingToDeviceFormatByteArray(settingValue), False)
    End Function

    ''' <summary>
    ''' Convert a setting value containing compressed BMP image data into compressed PNG image data
    ''' and return a byte array with the converted data.
    ''' </summary>
    ''' <param name="settingValue">Setting value containing compressed BMP image data.</param>
    ''' <returns>Byte array containing compressed PNG image data.</returns>
    Public Shared Function ConvertSettingToDeviceFormatByteArray(ByVal settingValue As String) As Byte()
        Dim errorCode As Integer

        ' Convert the hex string to bytes and then decompress into a bitmap image.
        Dim deviceImage = ZipTools.DecompressByteArray(BinaryUtils.HexToByteArray(settingValue, errorCode))

        Using memStream = New MemoryStream(deviceImage)
            ' memStream must outlive bm, because a GDI+ image loaded from a stream reads from that
            ' stream for its whole lifetime.
            Using bm = Image.FromStream(memStream)
                ' 32-bit images are encoded directly. Any other format is first redrawn onto a
                ' 32bpp ARGB bitmap, so the device PNG is always built from 32-bit pixels.
                If bm.PixelFormat.Equals(PixelFormat.Format32bppArgb) OrElse bm.PixelFormat.Equals(PixelFormat.Format32bppRgb) Then
                    deviceImage = bm.ToByteArray(ImageFormat.Png)
                Else
                    Using bmp As New Bitmap(bm.Width, bm.Height, PixelFormat.Format32bppArgb)
                        Using g As Graphics = Graphics.FromImage(bmp)
                            ' Drawing into the full rectangle of a bitmap of the same size
                            ' converts the pixel format without scaling.
                            g.DrawImage(bm, New Rectangle(0, 0, bmp.Width, bmp.Height))
                        End Using

                        deviceImage = bmp.ToByteArray(ImageFormat.Png)
                    End Using
                End If
            End Using
        End Using

        Return deviceImage
    End Function

    ''' <summary>
    ''' Convert device data in the form of compressed PNG image data to a setting value
    ''' containing compressed BMP image data.
    ''' </summary>
    ''' <param name="deviceData">Hex-dump-formatted string containing compressed PNG image data, 
    ''' in the form read directly from a device.</param>
    ''' <returns>Setting value string containing compressed BMP image data.</returns>
    Public Shared Function ConvertDeviceDataToSettings(ByVal deviceData As String) As String
        Dim errorCode As Integer

        Return ConvertDeviceDataToSettings(BinaryUtils.HexToByteArray(deviceData, errorCode))
    End Function

    ''' <summary>
    ''' Convert a device data byte array in the form of compressed PNG image data to a setting value
    ''' containing compressed BMP image data.
    ''' </summary>
    ''' <param name="deviceData">Byte array containing compressed PNG image data, 
    ''' in the form read directly from a device.</param>
    ''' <returns>Setting value string containing compressed BMP image data.</returns>
    Public Shared Function ConvertDeviceDataToSettings(ByVal deviceData As Byte()) As String
        ' Data that starts with the PNG signature (0x89 then "PNG") is zipped as is; anything else
        ' is treated as LZ78-packed raw pixels. Arrays shorter than four bytes throw here.
        If deviceData(0) = &H89 AndAlso deviceData(1) = AscW("P"c) AndAlso deviceData(2) = AscW("N"c) AndAlso deviceData(3) = AscW("G"c) Then
            Return BinaryUtils.ByteArrayToHex(ZipTools.CompressByteArray(deviceData), False)
        Else
            ' The expanded bytes are read four per pixel, in alpha, red, green, blue order, row by
            ' row from the top left.
            Dim argbBytes = (CType(LZ78Tools.Expand(New MemoryStream(deviceData)), MemoryStream)).ToArray()


            Using bmp As New Bitmap(IMAGE_WIDTH, IMAGE_HEIGHT, PixelFormat.Format32bppArgb)
                Dim j As Integer = 0
                For y As Integer = 0 To IMAGE_HEIGHT - 1
                    For x As Integer = 0 To IMAGE_WIDTH - 1
                        ' Combine the bytes to form the color.
                        If (j + 3) < argbBytes.Length Then
                            bmp.SetPixel(x, y, Color.FromArgb(CInt(argbBytes(j)), CInt(argbBytes(j + 1)), CInt(argbBytes(j + 2)), CInt(argbBytes(j + 3))))
                            j += 4
                        End If
                    Next
                Next

                ' Stored as a zipped BMP in hex, which is the form
                ' ConvertSettingToDeviceFormatByteArray decodes.
                Return BinaryUtils.ByteArrayToHex(ZipTools.CompressByteArray(bmp.ToByteArray(ImageFormat.Bmp)), False)
            End Using

        End If

    End Function

    ''' <summary>
    ''' Check whether a file is a valid image format (BMP, GIF, JPEG, PNG, or TIFF) and whether its
    ''' dimensions are 480 x 272.
    ''' </summary>
    ''' <param name="fileName">Full path and file name of the file to check.</param>
    ''' <param name="errorMessage">Error message returned if the function returns False.</param>
    ''' <returns>True if the file is a supported image format and the right size; otherwise False.</returns>
    Public Shared Function IsValid(ByVal fileName As String, ByRef errorMessage As String) As Boolean
        Dim valid As Boolean = False

        Try
            Using bm = New Bitmap(fileName)
                ' Both dimensions must match exactly; larger or smaller images are rejected, not
                ' scaled.
                valid = bm.Width = IMAGE_WIDTH AndAlso bm.Height = IMAGE_HEIGHT
                If Not valid Then
                    errorMessage = ml_string(17257, "The image must have dimensions of 480 pixels wide by 272 pixels tall.")
                End If
            End Using
        Catch ex As Exception
            ' If we couldn't load the image, set the error message and return False.
            errorMessage = ml_string(17617, "The selected file is not a supported image format.")
            ' Any load failure, such as a missing file or an unsupported format, ends up here.
            valid = False
        End Try

        Return valid
    End Function

    ''' <summary>
    ''' Strip the PNG header from an image.
    ''' </summary>
    Private Shared Function StripHeader(buffer As Byte()) As Byte()
        Using stream As New MemoryStream
            stream.Write(buffer, 0, buffer.Length)

            ' The stream stays open while img is in use, because GDI+ reads from the stream for
            ' the image's lifetime.
            Using img As Image = Image.FromStream(stream)
                Return img.ToArgbByteArray
            End Using
        End Using
    End Function
End Class
