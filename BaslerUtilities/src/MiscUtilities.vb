Option Explicit On
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports Basler.Utilities.CxHelpers
Imports System.Text.RegularExpressions
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Linq

Public Class MiscUtilities
#Region " Settings "

   ''' <summary>
   ''' Creates an exact copy of the specified object.
   ''' </summary>
   ''' <param name="objectToCopy">
   ''' The object to copy. Must implement the ICloneable interface.
   ''' </param>
   Public Shared Function Clone(Of T As ICloneable)(ByVal objectToCopy As T) As T
      ' A null object returns Nothing without serializing.
      If objectToCopy IsNot Nothing Then

         Dim objectRef As T
         Dim serializer As New BinaryFormatter()
         Dim memStream As New MemoryStream()
         ' The copy is a binary serialization round trip, and ICloneable.Clone is never called.
         ' Every object in the graph must be serializable or Serialize throws.
         serializer.Serialize(memStream, objectToCopy)

         ' Rewind so Deserialize reads from the first byte written.
         memStream.Seek(0, SeekOrigin.Begin)
         objectRef = DirectCast(serializer.Deserialize(memStream), T)
         memStream.Close()

         Return objectRef
      End If

      Return Nothing
   End Function

#End Region

#Region " ListControl Base Class Functions "
   ''' <summary>
   ''' Formats the numeric text in a normal numeric sorted order (preserves text)
   ''' </summary>
   ''' <remarks>Assumes combobox indexing starts at zero</remarks>
   Public Shared Function NormalizeSort(text As String, minimumCharLengthNumber As Integer) As String


      ' Only the first run of digits is padded, by inserting zeros before it. For example "Item 7"
      ' with a minimum of 3 becomes "Item 007". The minimum must be at least the length of that
      ' digit run.
      Dim numbers As Match = Regex.Match(text, "\d+")


      For location As Integer = 0 To 0
         location = text.IndexOf(numbers.Value)
         If location > -1 AndAlso numbers.Success Then
            text = text.Insert(location, New String("0", minimumCharLengthNumber - numbers.Value.Length))
         End If
      Next


      Return text
   End Function

#End Region

#Region " Screenshots "
   Public Shared Function GetScreenshotBitmap(ctrl As Control) As Bitmap
      Dim img = New Bitmap(ctrl.Width, ctrl.Height)
      Dim clearColor = Color.FromArgb(255, 255, 255)
      ctrl.DrawToBitmap(img, New Rectangle(0, 0, ctrl.Width, ctrl.Height))
      img.MakeTransparent(clearColor)
      Return img
   End Function

   ''' <summary>
   ''' Takes the screenshot of this control and writes it to the specified filename.
   ''' </summary>
   ''' <param name="ctrl">The control to screenshot</param>
   ''' <param name="filepath">The filepath to write to (e.g. C:\screenshot.png)</param>
   ''' <param name="format">A valid <see cref="ImageFormat"/> for the file</param>
   Public Shared Sub CreateScreenshot(ctrl As Control, filepath As String, format As ImageFormat)
      Using img As Bitmap = GetScreenshotBitmap(ctrl)
         img.Save(filepath, format)
      End Using
   End Sub

   Public Shared Function GetBytes(bmp As Bitmap) As Byte()
      Dim bytes() As Byte = Nothing
      Using memStream = New MemoryStream()
         ' Always encoded as PNG, whatever format the bitmap was loaded from.
         bmp.Save(memStream, ImageFormat.Png)
         bytes = memStream.ToArray()
      End Using
      Return bytes
   End Function

   Public Shared Function GetBitmap(bytes() As Byte) As Bitmap
      Dim bmp As Bitmap = Nothing
      Using new_ms = New MemoryStream(bytes)
         Using loaded = Bitmap.FromStream(new_ms)
            bmp = New Bitmap(loaded)
         End Using
      End Using
      Return bmp
   End Function

#End Region

#Region " Drives "

   Public Shared Function AllCDDrivesGreaterThan(requiredcapacity As Long) As IEnumerable(Of DriveInfo)
      ' IsReady is tested first because free space cannot be read from a drive without media. Free
      ' space must be strictly greater than the requirement, and the query runs only when the
      ' result is enumerated.
      Return From drive As DriveInfo In DriveInfo.GetDrives() _
         Where drive.IsReady _
         AndAlso drive.DriveType = DriveType.CDRom _
         AndAlso drive.AvailableFreeSpace > requiredcapacity

   End Function

#End Region

#Region " Validation "

   ''' <summary>Characters Windows refuses in a file name.</summary>
   Private Shared ReadOnly INVALID_FILENAME_CHARS As Char() = "\/:*?""<>|".ToCharArray()

   Public Shared Function Validate(enteredText As String) As String
      Dim isValid As Boolean = True
      ' These checks run on the text as entered, and trimming only changes the name that is
      ' returned. enteredText must not be Nothing.
      Dim firstLetterIsNumber As Boolean = enteredText.Length > 0 AndAlso Char.IsNumber(enteredText.Substring(0, 1))
      Dim invalidCharInText As Boolean = enteredText.Intersect(INVALID_FILENAME_CHARS).Any
      Dim endsWithPeriod As Boolean = enteredText.EndsWith(".")

      ' Ensure no leading or trailing white space as Windows trims these
      enteredText = enteredText.Trim()

      ' Invalid check
      If (firstLetterIsNumber OrElse invalidCharInText OrElse endsWithPeriod) Then
         isValid = False
      End If

      ' An invalid name comes back as String.Empty, the same as empty input. For example "2file"
      ' and "file." both return an empty string.
      Dim returnFileName As String = If(isValid, enteredText, String.Empty)
      Return returnFileName
   End Function


#End Region

End Class
