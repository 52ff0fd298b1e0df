Imports System.IO

''' <summary>
''' The recent files list of the shell's File menu.
''' </summary>
Public Class MRUMenuDXTests

    <Fact>
    Public Sub ALongFileNameLeavesTheDirectoriesToBeCut()
        Dim s As Char = Path.DirectorySeparatorChar
        Dim fileName As String = "a_rather_long_file_name.txt"
        Dim pathname As String = String.Join(s, {"", "dir1", "dir2", "dir3", fileName})

        Dim shortened As String = MRUMenuDX.ShortenPathname(pathname, 35)

        Assert.True(shortened.Length <= 35, shortened)
        Assert.EndsWith(fileName, shortened)
    End Sub

End Class
