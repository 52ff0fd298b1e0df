Imports System.IO
Imports ICSharpCode.SharpZipLib.GZip
Imports ICSharpCode.SharpZipLib.Tar

' Linked into the test projects of the plug-ins whose tests upload device packages (it needs SharpZipLib, which
' their plug-in brings).

''' <summary>A device package as Comm > Upload Device Files opens it: its manifest and files, tar in gzip.</summary>
Friend Module DevicePackage

    Private Sub AddEntry(tar As TarOutputStream, name As String, data() As Byte)
        Dim entry As TarEntry = TarEntry.CreateTarEntry(name)
        entry.Size = data.Length
        tar.PutNextEntry(entry)
        tar.Write(data, 0, data.Length)
        tar.CloseEntry()
    End Sub

    ''' <summary>
    ''' Writes a package for the product in the temporary folder holding one file: its manifest entry (the file
    ''' element's name, text and inner elements) and its bytes. Returns the package's path.
    ''' </summary>
    Friend Function MakePackage(product As String, fileName As String, fileText As String, fileElements As String, data() As Byte) As String
        Dim package As String = Path.Combine(Path.GetTempPath(), "PackageTests_" & Guid.NewGuid().ToString("N") & BasePackageController2.PACKAGE_FILE_EXT)
        Dim manifest As String = String.Join(vbCrLf,
            "<package>",
            "  <metadata><product>" & product & "</product><package_version>1.01.00.00.01</package_version></metadata>",
            "  <file name=""" & fileName & """ text=""" & fileText & """>" & fileElements & "</file>",
            "</package>")
        Using output As New GZipOutputStream(File.Create(package)), tar As New TarOutputStream(output, Text.Encoding.ASCII)
            AddEntry(tar, BasePackageController2.MANIFEST_FILENAME, Text.Encoding.ASCII.GetBytes(manifest))
            AddEntry(tar, fileName, data)
        End Using
        Return package
    End Function

End Module
