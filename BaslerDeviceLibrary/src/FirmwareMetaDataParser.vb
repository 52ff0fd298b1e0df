#Region " Imports "

Imports System.Xml
Imports Basler.Utilities
Imports Basler.Utilities.StringUtils
Imports System.IO

#End Region ' Imports

#Region " Firmware Metadata Parser "

''' <summary>
''' Parser for firmware package metadata files.
''' </summary>
Public Class FirmwareMetaDataParser

#Region " Methods "

#Region " Public methods "

    ''' <summary>
    ''' Parse firmware package manifest files.
    ''' </summary>
    ''' <param name="fileNameAndPath">Full name and path of the manifest file.</param>
    ''' <param name="packageFiles">List of package files from the manifest file.</param>
    ''' <param name="upgradePackageFiles">List of upgrade package files from the manifest file.</param>
    ''' <param name="metadata">Package metadata read from the manifest file.</param>
    ''' <returns>success</returns>
    ''' <remarks>
    ''' Assumes that the packageFiles list is initialized and empty.
    ''' </remarks>
    Friend Function ParseManifestFile(ByVal fileNameAndPath As String, ByRef packageFiles As List(Of BasePackageController2.PackageFile), ByRef upgradePackageFiles As List(Of BasePackageController2.UpgradePackageFile), ByRef metadata As BasePackageController2.PackageMetadata) As Boolean

        Dim success As Boolean = True

        ' We will iterate through the xml document checking the name of each element.  When we find 
        ' certain elements, we will process the contents of that element.

        ' Load the xml document.
        Using XmlPackageReader As New XmlTextReader(fileNameAndPath)
            ' With no resolver, the reader does not fetch external DTDs or entities that the
            ' manifest refers to.
            XmlPackageReader.XmlResolver = Nothing

            ' Loop through the file until we reach the end or get an error.
            Do While XmlPackageReader.Read

                ' Check for file read error.
                If success = False Then
                    ' A failure on the previous element ends the parse here. Later elements
                    ' are not read, and the lists keep whatever was added before the failure.
                    Exit Do
                End If

                Select Case XmlPackageReader.NodeType

                    Case XmlNodeType.Element

                        ' Get the name of the metadata, package, and file elements.
                        Select Case XmlPackageReader.Name
                            Case "package"
                                ' Don't need to process this. It was only used to create 
                                ' the list objects to hold the files.

                            Case "metadata"
                                ' Parse the file meta data.
                                Using MetadataReader As New StringReader(XmlPackageReader.ReadOuterXml)
                                    ' ReadOuterXml consumes the whole metadata element and
                                    ' leaves the reader after it, so this loop never sees the
                                    ' metadata's own children, such as its version element.
                                    metadata = ParseMetadataXmlData(MetadataReader)
                                    ' Get out of the parse loop if there is an issue.
                                    If metadata Is Nothing Then
                                        success = False
                                    End If
                                End Using

                            Case "ParentChild"
                                ' ReadOuterXml takes the whole group, so the file elements
                                ' inside it are handled only by ParseParentChildXmlData. They
                                ' are not also picked up by the "file" case below.
                                Using parentChildReader As New StringReader(XmlPackageReader.ReadOuterXml)
                                    ' This takes care of the parent-child relationship if it exists.
                                    ' If not, it doesn't do anything.
                                    ParseParentChildXmlData(parentChildReader, fileNameAndPath, packageFiles, metadata)
                                End Using

                            Case "file"
                                ' Parse the file meta data.
                                Using FileReader As New StringReader(XmlPackageReader.ReadOuterXml)
                                    ' Strips the manifest's file name to get its folder with
                                    ' the trailing separator, e.g. "C:\pkg\manifest.xml" gives
                                    ' "C:\pkg\".
                                    Dim pathName As String = fileNameAndPath.Replace(Path.GetFileName(fileNameAndPath), "")
                                    ' FinalizePackageFile below receives only the metadata
                                    ' parsed so far. The metadata element must come before the
                                    ' file elements for an override to see it.
                                    Dim packageFile As New BasePackageController2.PackageFile
                                    InitPackageFile(packageFile)
                                    ' if file type parsing was successful
                                    If ParseFileXmlData(FileReader, packageFile, pathName) Then
                                        ' do any product specific finalizing steps required
                                        FinalizePackageFile(packageFile, metadata)
                                        packageFiles.Add(packageFile)
                                    Else
                                        success = False
                                    End If
                                End Using

                            Case "upgradefile"
                                Using FileReader As New StringReader(XmlPackageReader.ReadOuterXml)
                                    Dim pathName As String = fileNameAndPath.Replace(Path.GetFileName(fileNameAndPath), "")
                                    Dim packageFile As New BasePackageController2.UpgradePackageFile
                                    ' This overload creates SerialNumbers, which
                                    ' AddSerialNumberAttributes adds to.
                                    InitPackageFile(packageFile)
                                    ' if file type parsing was successful
                                    If ParseFileXmlData(FileReader, packageFile, pathName) Then
                                        ' do any product specific finalizing steps required
                                        FinalizePackageFile(packageFile)
                                        upgradePackageFiles.Add(packageFile)
                                    Else
                                        success = False
                                    End If
                                End Using
                        End Select

                    Case XmlNodeType.Comment
                        ' Don't process the comments.

                End Select
            Loop
            XmlPackageReader.Close()
        End Using

        Return success
    End Function

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Parse the specified XmlData in the stream.
    ''' </summary>
    ''' <param name="data">The stream that contains the upgrade file Xml data.</param>
    ''' <param name="file">The container in which to place the parsed data.</param>
    ''' <param name="pathName">Folder path where file is located</param>
    ''' <returns>success</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function ParseFileXmlData(ByVal data As StringReader, ByRef file As BasePackageController2.UpgradePackageFile, ByVal pathName As String) As Boolean
        Dim success As Boolean = True

        Using FileReader As New XmlTextReader(data)

            Do While FileReader.Read

                ' Check for file read error.
                If success = False Then
                    Exit Do
                End If

                Select Case FileReader.NodeType

                    Case XmlNodeType.Element

                        Select Case FileReader.Name

                            Case "upgradefile"
                                ' An upgradefile element with no attributes fails the file.
                                success = AddFileAttributes(FileReader, pathName, file)

                            Case "type"
                                Dim typestr As String = FileReader.ReadString.Trim()
                                file.FileType = GetPackageFileType(typestr)

                            Case "id"
                                Dim idstr As String = FileReader.ReadString.Trim()
                                file.ID = idstr

                            Case "newstyle"
                                Dim newstylestr As String = FileReader.ReadString.Trim()
                                file.NewStyleNumber = newstylestr

                            Case "version"

                                Dim versionstr As String = FileReader.ReadString.Trim()
                                Dim version As New VersionUtils.BaslerVersion(versionstr)
                                file.Version = version

                            Case "build_date"
                                Dim buildDateStr As String = FileReader.ReadString.Trim()
                                file.BuildDate = buildDateStr

                            Case "part_number"
                                Dim partNumberStr As String = FileReader.ReadString.Trim()
                                file.PartNumber = partNumberStr

                            Case "serialnumbers"
                                success = AddSerialNumberAttributes(FileReader, file)

                        End Select

                    Case XmlNodeType.Comment

                        file.Comments &= FileReader.ReadString.Trim() + vbCrLf

                End Select
            Loop
            FileReader.Close()
        End Using
        Return success
    End Function

    Private Function AddFileAttributes(ByVal reader As XmlTextReader, ByVal pathName As String, ByRef file As BasePackageController2.UpgradePackageFile) As Boolean

        Dim success As Boolean = True
        If reader.HasAttributes Then
            Dim namestr As String = reader.GetAttribute("name")
            Dim textstr As String = reader.GetAttribute("text")
            Dim textIdStr As String = reader.GetAttribute("text_id")
            file.Name = namestr
            file.Text = textstr
            ' GetAttribute returns Nothing for a missing attribute, and VB string comparison
            ' treats Nothing as empty. A missing name therefore leaves NameAndPath empty.
            If file.Name <> String.Empty Then
                file.NameAndPath = Path.Combine(pathName, file.Name)
            Else
                file.NameAndPath = String.Empty
            End If
            ' A missing or empty text attribute falls back to the file name.
            If (file.Text = String.Empty) Then file.Text = file.Name

            'Get the string ID if it is present
            If textIdStr <> String.Empty Then
                ' IsNumeric also accepts decimals, and CInt rounds half to even, so "2.5"
                ' gives 2. A number beyond the Integer range throws. Without a numeric
                ' text_id, TextID keeps the -1 from InitPackageFile.
                If IsNumeric(textIdStr) Then
                    file.TextID = CInt(textIdStr)
                End If
            End If
        Else
            success = False
        End If
        Return success
    End Function

    Private Function AddSerialNumberAttributes(ByVal reader As XmlTextReader, ByRef file As BasePackageController2.UpgradePackageFile) As Boolean
        Dim success As Boolean = True
        Dim serialNumberIndex As Integer = 1
        Dim done As Boolean

        ' A serialnumbers element with no attributes fails the whole file.
        If reader.HasAttributes Then
            While Not done
                Dim serialNumber As String
                ' Attributes are read as serialnumber_1, serialnumber_2 and so on until the
                ' first missing index. With serialnumber_1, serialnumber_2 and serialnumber_4,
                ' only the first two are added.
                serialNumber = reader.GetAttribute(String.Format("serialnumber_{0}", serialNumberIndex.ToString))
                If Not serialNumber Is Nothing Then
                    file.SerialNumbers.Add(serialNumber)
                Else
                    done = True
                End If
                serialNumberIndex += 1
            End While
        Else
            success = False
        End If
        Return success
    End Function

    ''' <summary>
    ''' Adds the information attached to the file xml tag to the file object if the file has not been addded before
    ''' </summary>
    ''' <param name="reader">Current xml reader</param>
    ''' <param name="pathName">Folder path where file is located</param>
    ''' <param name="file">File object to populate</param>
    ''' <param name="fileAlreadyFound">Determines if info has already been added to the object.</param>
    ''' <returns>Did file information add correctly.</returns>
    ''' <remarks></remarks>
    Private Function AddFileAttributes(ByVal reader As XmlTextReader, ByVal pathName As String, ByRef file As BasePackageController2.PackageFile, ByRef fileAlreadyFound As Boolean) As Boolean

        ' If the file was already found, it will not contain the attribute like name that we expect.  
        ' read the xml node as a string and call the parse function again.

        Dim success As Boolean = True
        Dim returnValue As Boolean
        If fileAlreadyFound Then
            ' Reaching here means this element's own attributes were already read, so this is
            ' a nested file element. ReadOuterXml consumes the nested element's whole subtree,
            ' so its type, version and other children go to the sub-file and never overwrite
            ' the parent's values.
            Dim InnerXml As String = reader.ReadOuterXml
            Using node As New StringReader(InnerXml)
                ' The sub-file does not go through InitPackageFile, so only SubFiles and
                ' HasSubFiles are set before parsing. TextID, ID and FirmwareType keep the
                ' type's own defaults.
                Dim subFile As New BasePackageController2.PackageFile
                file.HasSubFiles = True
                subFile.SubFiles = New Collections.ArrayList
                subFile.HasSubFiles = False
                subFile.ParentText = file.Text
                ' The sub-file is parsed by a fresh ParseFileXmlData call with its own found
                ' flag, so a file nested inside it becomes a sub-file of the sub-file. A
                ' sub-file that fails to parse is left out, and this branch still returns
                ' True.
                If ParseFileXmlData(node, subFile, pathName) Then
                    file.SubFiles.Add(subFile)
                End If
            End Using
            returnValue = True
        Else
            If reader.HasAttributes Then
                Dim namestr As String = reader.GetAttribute("name")
                Dim textstr As String = reader.GetAttribute("text")
                Dim textIdStr As String = reader.GetAttribute("text_id")
                file.Name = namestr
                file.Text = textstr
                ' Same rules as the upgrade-file overload: a missing name gives an empty
                ' NameAndPath, and a missing text falls back to the name.
                If file.Name <> String.Empty Then
                    file.NameAndPath = Path.Combine(pathName, file.Name)
                Else
                    file.NameAndPath = String.Empty
                End If
                If (file.Text = String.Empty) Then file.Text = file.Name

                'Get the string ID if it is present
                If textIdStr <> String.Empty Then
                    If IsNumeric(textIdStr) Then
                        file.TextID = CInt(textIdStr)
                    End If
                End If
                ' Marks the file's own element as read. Every later file element inside this
                ' one becomes a sub-file.
                fileAlreadyFound = True
            Else
                success = False
            End If
            returnValue = success
        End If
        Return returnValue
    End Function

    ''' <summary>
    ''' Converts the file type name to the package file type.
    ''' </summary>
    ''' <param name="enumName">Name of the package file type.</param>
    ''' <returns>The package file type.</returns>
    Private Function GetPackageFileType(ByVal enumName As String) As BasePackageController2.PackageFileTypes
        ' Enum.Parse is case-sensitive here and throws ArgumentException for an unknown name.
        ' The exception propagates out of ParseManifestFile instead of making it return False.
        ' A numeric string is also accepted, even one that matches no member.
        Return CType(CInt([Enum].Parse(GetType(BasePackageController2.PackageFileTypes), enumName)), BasePackageController2.PackageFileTypes)
    End Function

    ''' <summary>
    ''' Parse the specified XmlData in the stream.
    ''' </summary>
    ''' <param name="data">The stream that contains the file Xml data.</param>
    ''' <param name="file">The container in which to place the parsed data.</param>
    ''' <returns>success</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function ParseFileXmlData(ByVal data As StringReader, ByRef file As BasePackageController2.PackageFile, ByVal pathName As String) As Boolean
        Dim success As Boolean = True

        Using FileReader As New XmlTextReader(data)
            ' Reset for each file element parsed, so the first file element read here is
            ' always the file itself.
            Dim subfileAlreadyFound As Boolean = False

            Do While FileReader.Read

                ' Check for file read error.
                If success = False Then
                    Exit Do
                End If

                Select Case FileReader.NodeType

                    Case XmlNodeType.Element

                        Select Case FileReader.Name

                            Case "file"
                                success = AddFileAttributes(FileReader, pathName, file, subfileAlreadyFound)

                            Case "type"
                                Dim typestr As String = FileReader.ReadString.Trim()
                                file.FileType = GetPackageFileType(typestr)

                            Case "id"
                                Dim idstr As String = FileReader.ReadString.Trim()
                                file.ID = idstr

                            Case "version"
                                Dim versionstr As String = FileReader.ReadString.Trim()
                                Dim version As New VersionUtils.BaslerVersion(versionstr)
                                file.Version = version

                            Case "build_date"
                                Dim buildDateStr As String = FileReader.ReadString.Trim()
                                file.BuildDate = buildDateStr

                            Case "part_number"
                                Dim partNumberStr As String = FileReader.ReadString.Trim()
                                file.PartNumber = partNumberStr

                            Case "firmware_type"
                                Dim firmwareTypeStr As String = FileReader.ReadString.Trim()

                                ' FileType is only known once the type element has been read,
                                ' so type must come before firmware_type in the manifest or
                                ' the file fails. A non-numeric value makes CInt throw.
                                If file.FileType = BasePackageController2.PackageFileTypes.Firmware OrElse file.FileType = BasePackageController2.PackageFileTypes.System OrElse file.FileType = BasePackageController2.PackageFileTypes.MainNVA OrElse file.FileType = BasePackageController2.PackageFileTypes.EXE Then
                                    file.FirmwareType = CType(CInt(firmwareTypeStr), IDeviceData.ProductTypes)
                                Else
                                    success = False
                                End If

                            Case "boot_version"
                                Dim bootVersionStr As String = FileReader.ReadString.Trim()
                                Dim bootVersion As New VersionUtils.BaslerVersion(bootVersionStr)
                                file.BootVersion = bootVersion

                            Case "language"
                                Dim languageStr As String = FileReader.ReadString.Trim()
                                file.Language = languageStr

                                ' As with firmware_type, the type element must come before
                                ' language or the file fails. Language is stored before the
                                ' check, so it is set even when the file fails.
                                If file.FileType <> BasePackageController2.PackageFileTypes.Language Then
                                    success = False
                                End If

                            Case "is_master"
                                Dim isMasterStr As String = FileReader.ReadString.Trim()
                                ' Boolean.Parse accepts only "True" or "False" in any letter
                                ' case. A value like "1" or "yes" throws FormatException.
                                file.IsMaster = Boolean.Parse(isMasterStr)

                            Case "fw_compat"
                                file.FirmwareCompatibility = FileReader.ReadString.Trim()

                        End Select

                    Case XmlNodeType.Comment

                        file.Comments &= FileReader.ReadString.Trim() + vbCrLf

                End Select
            Loop
            FileReader.Close()
        End Using
        Return success
    End Function

#End Region

#Region " Parent child tag parser "


    ''' <summary>
    ''' Parses the parent child tag
    ''' </summary>
    ''' <param name="data">Data to parse</param>
    ''' <param name="packageFiles">List of package files to add parent child info to</param>
    ''' <returns>Did child info load correctly</returns>
    ''' <remarks></remarks>
    Private Function ParseParentChildXmlData(ByVal data As StringReader, ByVal pathName As String, ByVal packageFiles As List(Of BasePackageController2.PackageFile), ByVal metadata As BasePackageController2.PackageMetadata) As Boolean

        Using FileReader As New XmlTextReader(data)
            Dim success As Boolean = True
            'Init the parent name so if no tag a name is generated
            Dim parentName As String = String.Empty
            'Start looking for elements
            Do While FileReader.Read

                Select Case FileReader.NodeType

                    Case XmlNodeType.Element

                        Select Case FileReader.Name

                            Case "file"
                                ' pathName here is the full manifest path, so this strips the
                                ' file name in the same way ParseManifestFile does.
                                Dim manPath As String = pathName.Replace(Path.GetFileName(pathName), "")

                                Dim packageFile2 As New BasePackageController2.PackageFile
                                InitPackageFile(packageFile2)
                                If ParseFileXmlData(New StringReader(FileReader.ReadOuterXml), packageFile2, manPath) Then
                                    ' The parent name is set only on files that parse. A
                                    ' failed file is not added and marks the group as failed.
                                    packageFile2.ParentNodeName = parentName
                                    ' do any product specific finalizing steps required
                                    FinalizePackageFile(packageFile2, metadata)
                                    packageFiles.Add(packageFile2)
                                Else
                                    success = False
                                End If

                            Case "ParentChild"
                                ' A nested ParentChild element replaces the name for every
                                ' file read after it, including later files in the outer
                                ' group. A missing text attribute gives Nothing.
                                parentName = FileReader.GetAttribute("text")
                        End Select

                    Case XmlNodeType.Comment
                        ' Don't process the comments.

                End Select
            Loop
            Return success
        End Using
    End Function

#End Region

#Region " FinalizePackageFile "

    Private Sub InitPackageFile(ByRef package As BasePackageController2.UpgradePackageFile)
        With package
            ' -1 means no numeric text_id was given.
            .TextID = -1
            .SerialNumbers = New List(Of String)
            .ID = String.Empty
        End With
    End Sub

    ''' <summary>
    ''' Called once for each file that parsed, after its attributes are set. The file is passed
    ''' ByRef, so an override may replace the object, and the caller then adds the replacement.
    ''' </summary>
    Protected Overridable Sub FinalizePackageFile(ByRef package As BasePackageController2.PackageFile, ByVal metadata As BasePackageController2.PackageMetadata)
        ' This method is intended to be overridden in a device package controller class to fill in custom info 
        ' in the package file object.
    End Sub

    Protected Overridable Sub FinalizePackageFile(ByRef package As BasePackageController2.UpgradePackageFile)
        ' This method is intended to be overridden in a device package controller class to fill in custom info 
        ' in the package file object.
    End Sub

#End Region ' FinalizePackageFile

#Region " InitPackageFile "

    Private Sub InitPackageFile(ByRef package As BasePackageController2.PackageFile)
        With package
            .TextID = -1
            ' Stays Unknown unless a firmware_type element is read for a Firmware file.
            .FirmwareType = IDeviceData.ProductTypes.Unknown
            .SubFiles = New ArrayList
            .HasSubFiles = False
            .ID = String.Empty
            .IsMaster = False
        End With
    End Sub

#End Region ' InitPackageFile

#Region " Metadata Tag parser "

    ''' <summary>
    ''' Parse the specified XmlData in the stream.
    ''' </summary>
    ''' <param name="data">The stream that contains the Xml data.</param>
    ''' <returns>Package meta data from the data in the stream</returns>
    ''' <remarks>
    ''' This method parses the xml stream, filling in a meta data object.  
    ''' </remarks>
    Private Function ParseMetadataXmlData(ByVal data As StringReader) As BasePackageController2.PackageMetadata
        Dim success As Boolean = True
        Dim metadata As New BasePackageController2.PackageMetadata

        ' We will iterate through the xml document checking the name of each element.  When we find 
        ' certain elements, we will process the contents of that element.

        ' Load the xml document.
        Using FileReader As New XmlTextReader(data)

            ' Kept when the metadata has no package_type element.
            metadata.PackageType = "Firmware"

            ' Loop through the file until we reach the end or get an error.
            Do While FileReader.Read

                ' Check for file read error.
                If success = False Then
                    Exit Do
                End If

                Select Case FileReader.NodeType

                    Case XmlNodeType.Element

                        Select Case FileReader.Name
                            Case "metadata"
                                ' Don't need to process this element.

                            Case "product"
                                Dim product As String = FileReader.ReadString.Trim()
                                metadata.Product = product

                            Case "contents"
                                Dim contents As String = FileReader.ReadString.Trim()
                                metadata.Contents = contents

                            Case "version"
                                Dim version As String = FileReader.ReadString.Trim()
                                Dim BaslerVersion As New VersionUtils.BaslerVersion(version)
                                ' Both version and package_version fill metadata.Version, so
                                ' whichever appears later in the metadata wins.
                                metadata.Version = BaslerVersion
                            Case "package_version"
                                Dim version As String = FileReader.ReadString.Trim()
                                Dim documentVersion As New VersionUtils.BaslerVersion(version)
                                metadata.Version = documentVersion

                            Case "package_type"

                                Dim packageType As String = FileReader.ReadString.Trim()
                                metadata.PackageType = packageType

                            Case "build_date"

                                Dim buildDate As String = FileReader.ReadString.Trim()
                                metadata.BuildDate = buildDate

                            Case "part_number"

                                Dim PN As String = FileReader.ReadString.Trim()
                                metadata.PartNumber = PN
                        End Select

                    Case XmlNodeType.Comment

                        metadata.Comments = FileReader.ReadString.Trim() + vbCrLf

                End Select
            Loop
            FileReader.Close()
        End Using


        Return metadata
    End Function

#End Region ' Metadata Tag parser

#End Region

End Class

#End Region ' Firmware Metadata Parser
