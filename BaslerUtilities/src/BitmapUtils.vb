Imports System.Drawing

''' <summary>
''' Shared bitmap helpers; the private constructor prevents instances.
''' </summary>
Public NotInheritable Class BitmapUtils

    ''' ----- Constructor -----
    ''' <summary>Make this class non-inheritable and also non-instantiable.</summary>
    ''' <description>
    ''' Make this class non-inheritable (Public NotInheritable... above) so that 
    ''' no 3rd party can inherit from it and add erroneous methods to it.
    ''' <para></para>
    ''' Also make it non-instantiable so that only its Shared members are used.
    ''' </description>
    ' -------------------
    Private Sub New()
        'Don't allow the creation of this class outside of this file.
    End Sub

    ''' ----- Compression -----
    ''' <summary>Enumeration of the types of / ways to compress a bmp.</summary>
    ''' <description>
    ''' <para>The following is copied directly from a Wikipedia article</para>
    ''' <para></para>
    ''' <para>Only one compression method is in widespread use. The RLE8 and RLE4 types
    ''' (BitmapCompressionMode values of 1 and 2) use RLE compression that can be used
    ''' with bit depths of 8 bits per pixel or less (the suffix refers to bits-per-pixel,
    ''' not bits-per-index; the number of indexes that can be represented in a bitmap has
    ''' nothing to do with this type of compression.)</para>
    ''' <para></para>
    ''' <para>OS/2 v2.x also defines the RLE24 (value of 4) compression scheme that is used
    ''' with bit depths of 24 bits per pixel; however this compression method is not supported
    ''' in or by any version of Microsoft Windows.</para>
    ''' <para>Instead, Windows supports BitmapCompressionModes BI_BITFIELDS (value of 3) and
    ''' BI_ALPHABITFIELDS (value of 6) that add a 3 DWORD or 4 DWORD extension to the header
    ''' respectively. For this format, the biCompression member of the BitmapInfoHeader will
    ''' be set to either BI_BITFIELDS (3) or BI_ALPHABITFIELDS (6), and the first three or
    ''' four following DWORDs will contain the 32-bit color mask to indicate which bits in
    ''' each DWORD contain each color component;[3] the order of the values in the extension
    ''' specifies red, green, blue and then alpha if present. The bit depth of the image is
    ''' determined by the number of bits set in each of the color masks, which also cannot
    ''' overlap (e.g. 0x00FF, 0xFF00, 0x00FF, 0x0000 for 16bpp 565 with an alpha channel,
    ''' and 0x00FF0000, 0x0000FF00, 0x000000FF for 24bpp RGB color).[1]</para>
    ''' <para>Windows 95, 98 and ME only support the BI_BITFIELDS bitmap compression mode
    ''' when using 16bpp or 32bpp color, which in practical terms means 5-5-5 and 8-8-8.
    ''' Retail Windows 2000, XP, and Vista do not restrict this.[1] It should be noted that
    ''' while the code for BI_BITFIELDS and BI_ALPHABITFIELDS calls for DWORD values after
    ''' the header, Adobe Photoshop creates Bitmaps with V3-style headers (and in fact laying
    ''' out its header, the would-be masks fall directly after the V3 header, which are also
    ''' DWORDS) with BI_BITFIELDS and also v4 and v5 headers with BI_BITFIELDS and therefore
    ''' messes the color mask if the 40 DWORD bytes are rigidly interpreted as per the
    ''' official Microsoft documentation.[4]</para>
    ''' </description>
    ' ---------------------
    Private Enum Compression
        ''' <summary>
        ''' Values match the BMP header's biCompression codes, so they must not be renumbered.
        ''' </summary>
        BI_RGB = 0
        BI_RLE8 = 1
        BI_RLE4 = 2
        BI_BITFIELDS = 3
        BI_JPEG = 4
        BI_PNG = 5
        BI_ALPHABITFIELDS = 6
        BI_CMYK = 11
        BI_CMYKRLE8 = 12
        BI_CMYKTLE4 = 13
    End Enum

    ''' ----- Convert -----
    ''' <summary>Convert a given bmp to a specific PixelFormat.  Leave the input bmp unchanged.</summary>
    ''' <param name="image"></param>
    ''' <param name="toFormat">The PixelFormat to which to convert the input bmp.</param>
    ''' <returns>Bitmap: A copy of the input bmp with the desired PixelFormat</returns>
    ''' <remarks>According to Microsoft, this function is supposed to be thread-safe.</remarks>
    ' ------------------
    Public Shared Function Convert(ByVal image As Bitmap, _
                                   ByVal toFormat As Imaging.PixelFormat) As Bitmap
        ' When the formats match, the input object itself is returned, not a copy, so disposing
        ' the result also disposes the input. Otherwise the caller owns and disposes the new
        ' bitmap. Only the Graphics is disposed by Using. Graphics.FromImage throws for an indexed
        ' toFormat such as Format8bppIndexed. The image is drawn into an explicit rectangle so it
        ' fills the copy at the same pixel size whatever its resolution.
        If (image.PixelFormat <> toFormat) Then
            '### NOTE 12/10/2014: 
            ' This code is similar, if not identical, to that found in Microsoft's web page:
            ' http://msdn.microsoft.com/en-us/library/vstudio/5ey6h79d(v=vs.100).aspx

            'Create a new Bitmap of the desired PixelFormat
            Dim returnValue As Bitmap = New Bitmap(image.Width, image.Height, toFormat)

            Try
                'Copy the input image into the return copy
                Using g As Graphics = Graphics.FromImage(returnValue)

                    'Draw the original image on the copy image (returnValue), rendering the copy
                    'image with the assigned PixelFormat
                    g.DrawImage(image, New Rectangle(0, 0, returnValue.Width, returnValue.Height))

                    'Return the copied image with the correct Pixel format
                    Return returnValue
                End Using
            Catch
                returnValue.Dispose()
                Throw
            End Try
        Else
            'The given Bitmap's PixelFormat already matches the target format, so
            'just leave the input bmp unchanged
            Return image
        End If
    End Function


    ''' ----- StripHeader -----
    ''' <summary>Strip the header off a given bmp.</summary>
    ''' <param name="image"></param>
    ''' <returns>Byte(): An array of bytes with no header information, just the image data itself.</returns>
    ''' <remarks>According to Microsoft, this function is supposed to be thread-safe.</remarks>
    ' ----------------------
    Public Shared Function StripHeader(ByVal image As Bitmap) As Byte()
        '### NOTE 12/10/2014: 
        ' This code is similar, if not identical, to that found in Microsoft's web page:
        ' http://msdn.microsoft.com/en-us/library/ms229675(v=vs.100).aspx

        'Lock the unsafe section of memory containing the image data
        Dim rect As Rectangle = New Rectangle(0, 0, image.Width, image.Height)
        ' The bits are locked in the image's own format, so no conversion occurs. A bitmap that is
        ' already locked cannot be locked again until UnlockBits runs in Finally.
        Dim bmpData As System.Drawing.Imaging.BitmapData = image.LockBits(rect, Imaging.ImageLockMode.[ReadOnly], image.PixelFormat)

        Try
            'We've locked the bytes of memory containing the image pixel data in the bitmap,
            'so we must copy the pixel data to a new array of bytes so we can do something
            'useful with it (A very ugly hack that we should never have to do, as long as
            '.NET is in place - even C and C++ never copy the data - they philosophically 
            'just draw from it)

            ' Declare an array to hold the image data. 
            Dim pixelDataPtr As New IntPtr()
            ' Scan0 is the address of the first scan line in the locked buffer.
            pixelDataPtr = bmpData.Scan0
            ' Stride includes padding to a 4-byte boundary, so padding bytes are copied too. A
            ' 3-pixel-wide 24bpp row is 9 bytes padded to 12, so a height of 2 gives 24 bytes. Abs
            ' is used because bottom-up bitmaps report a negative stride.
            Dim numBytesInImage As Integer = Math.Abs(bmpData.Stride) * image.Height
            Dim imageAsByteArray As Byte() = New Byte(numBytesInImage - 1) {}

            'Copy the values representing the image of the bmp from the unsafe area into the newly
            ' declared array 
            System.Runtime.InteropServices.Marshal.Copy(pixelDataPtr, imageAsByteArray, 0, numBytesInImage)

            'This array contains just the image data without any formatting info. 
            Return imageAsByteArray
        Finally
            'Cleanup. Always unlock the bits.
            image.UnlockBits(bmpData)
        End Try
    End Function

End Class
