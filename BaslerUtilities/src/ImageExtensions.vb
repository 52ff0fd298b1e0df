Imports System.Runtime.CompilerServices
Imports System.Drawing.Imaging
Imports System.Collections.Generic
Imports System.Linq
Imports System.Drawing
Imports System.IO

Public Module ImageExtensions

    ''' <summary>
    ''' Extension method of image, converts image to a byte array.
    ''' </summary>
    ''' <param name="img">Image to be converted</param>
    <Extension()>
    Public Function ToByteArray(ByVal img As Image, ByVal format As System.Drawing.Imaging.ImageFormat) As Byte()
        Using ms As New System.IO.MemoryStream
            img.Save(ms, format)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' converts an image to a compressed hex string, using BinaryUtils.ByteArrayToHex.
    ''' </summary>
    <Extension()>
    Public Function ToCompressedString(ByVal img As Image) As String
        Return BinaryUtils.ByteArrayToHex(ZipTools.CompressByteArray(ToByteArray(img, img.RawFormat)), False)
    End Function

    ''' <summary>
    ''' converts a compressed hex string to an image, using BinaryUtils.HexToByteArray.
    ''' </summary>
    <Extension()>
    Public Sub FromCompressedString(ByRef img As Image, ByVal value As String)
        Dim count As Integer
        Dim b As Byte() = ZipTools.DecompressByteArray(BinaryUtils.HexToByteArray(value, count))
        Dim ms As New System.IO.MemoryStream
        ms.Write(b, 0, b.Length)
        ms.Position = 0
        img = Image.FromStream(ms)
    End Sub

    ''' <summary>
    ''' Converts an image to an alpha, red, green, blue byte array.
    ''' </summary>
    ''' <param name="img">Image to be converted.</param>
    ''' <returns>returns a byte array</returns>
    <Extension()>
    Public Function ToArgbByteArray(ByVal img As Image) As Byte()
        Dim bytes As List(Of Byte) = New List(Of Byte)()

        Using bmp As Bitmap = New Bitmap(img)

            For y As Integer = 0 To img.Height - 1

                For x As Integer = 0 To img.Width - 1
                    Dim pixel As Color = bmp.GetPixel(x, y)
                    bytes.Add(pixel.A)
                    bytes.Add(pixel.R)
                    bytes.Add(pixel.G)
                    bytes.Add(pixel.B)
                Next
            Next
        End Using

        Return bytes.ToArray()
    End Function
End Module
