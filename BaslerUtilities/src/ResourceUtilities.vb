Imports System.Resources
Imports System.Reflection
Imports System.IO
Imports System.Drawing
Imports Basler.TracerX

''' <summary>
''' Contains common code used to access embedded resources
''' </summary>
''' <remarks></remarks>
Public Class ResourceUtilities

    Private Shared ReadOnly log As Basler.TracerX.Logger = _
        Basler.TracerX.Logger.GetLogger("Basler.Utilities.ResourceUtilities")

    ''' <summary>
    ''' Returns the assembly name
    ''' </summary>
    ''' <param name="workAssembly">the assembly to use</param>
    ''' <returns>A prettified version of the assembly name</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAssemblyName(ByVal workAssembly As Assembly) As String
        ' ToString gives the full name, e.g. "My Tool-Core, Version=..., Culture=neutral,
        ' PublicKeyToken=null"; field 0 becomes "My_Tool_Core". Dots are kept.
        Dim assem() As String = workAssembly.ToString.Split(New Char() {","c})
        Dim assName As String = assem(0)
        assName = assName.Replace(" "c, "_"c)
        assName = assName.Replace("-"c, "_"c)
        log.VerboseFormat("GetAssemblyName = {0}", assName)
        Return assName
    End Function

    ''' <summary>
    ''' Retrieves an embeded icon from an assembly
    ''' </summary>
    ''' <param name="iconName">The name of the icon to retrieve</param>
    ''' <returns>An Icon object</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEmbeddedIcon(ByVal iconName As String) As Icon
        ' This is the assembly of the direct caller; when called through a helper, the
        ' helper's assembly is used, so pass the assembly to the overload instead.
        Dim refAssembly As Assembly = Assembly.GetCallingAssembly()
        Dim assName As String = GetAssemblyName(refAssembly)
        log.VerboseFormat("GetEmbeddedIcon = {0}.{1}", assName, iconName)
        ' Resource names are "<prettified assembly name>.<iconName>" and must match
        ' case-sensitively; an unknown name makes GetManifestResourceStream return Nothing.
        Return New Icon(refAssembly.GetManifestResourceStream(String.Format("{0}.{1}", assName, iconName)))
    End Function

    Public Shared Function GetEmbeddedIcon(ByVal iconName As String, ByVal callingAssembly As Assembly) As Icon
        Dim assName As String = GetAssemblyName(callingAssembly)
        log.VerboseFormat("GetEmbeddedIcon = {0}.{1}", assName, iconName)
        Return New Icon(callingAssembly.GetManifestResourceStream(String.Format("{0}.{1}", assName, iconName)))
    End Function

    ''' <summary>
    ''' Returns an embedded image
    ''' </summary>
    ''' <param name="imageName">The name of the image to retrieve</param>
    ''' <returns>An image object</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEmbeddedImage(ByVal imageName As String) As Image
        Dim calAsm As Assembly = Assembly.GetCallingAssembly()
        Dim assName As String = GetAssemblyName(calAsm)
        log.VerboseFormat("GetEmbeddedImage = {0}.{1}", assName, imageName)
        ' The stream is left open because Image.FromStream needs it open for the image's
        ' lifetime.
        Return Image.FromStream(calAsm.GetManifestResourceStream(String.Format("{0}.{1}", assName, imageName)))
    End Function

    Public Shared Function GetEmbeddedImage(ByVal imageName As String, ByVal callingAssembly As Assembly) As Image
        Dim assName As String = GetAssemblyName(callingAssembly)
        log.VerboseFormat("GetEmbeddedImage = {0}.{1}", assName, imageName)
        Return Image.FromStream(callingAssembly.GetManifestResourceStream(String.Format("{0}.{1}", assName, imageName)))
    End Function


    ''' <summary>
    ''' Copies an embedded file to the file system
    ''' </summary>
    ''' <param name="resourceName">The name of the resource to copy.  The resource can be in a subfolder of the main VS folder</param>
    ''' <param name="fileName">The name of the file to copy to</param>
    ''' <remarks></remarks>
    Public Shared Sub GetEmbeddedFile(ByVal resourceName As String, ByVal fileName As String)
        Dim refAssembly As Assembly = Assembly.GetCallingAssembly()
        Dim assName As String = GetAssemblyName(refAssembly)
        ' A resource in a subfolder is named with dots, e.g. "Files.default.xml" for
        ' Files\default.xml.
        Dim srIn As Stream = refAssembly.GetManifestResourceStream(String.Format("{0}.{1}", assName, resourceName))

        ' CInt throws OverflowException for resources of 2 GB or more, and the whole resource
        ' is held in memory.
        Dim iFileLength As Integer = CInt(srIn.Length)
        ' block file size
        Dim bytData As Byte() = New [Byte](iFileLength) {}

        srIn.Read(bytData, 0, iFileLength)

        ' File.Create overwrites an existing file.
        Dim br As FileStream = File.Create(fileName)
        br.Write(bytData, 0, iFileLength)
        br.Close()

        srIn.Close()
    End Sub

End Class
