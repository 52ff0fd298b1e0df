''' <summary>
''' Keeps the list of settings-file entries, each identified by a bar code that must be unique
''' ignoring case and surrounding spaces, and converts the list to and from XML. The XML is a
''' versioned SettingFiles element with one File element per entry. DeSerialize sends every File
''' element through AddNew, so duplicates found while loading are rejected with a message box just
''' like duplicates entered by hand. Guids are issued by AddNew and are not serialized, so they
''' identify entries only until the next load; Edit locates entries by them. CheckVersionStatus lets
''' a caller test a document's version before loading it.
''' </summary>
Friend Class SettingFiles

    Public Class FileInformation

        Public Property DeviceType As String
        Public Property BarCode As String
        Public Property Description As String
        Public Property FileName As String
        Public Property FullPath As String
        Public Property Guid As String

    End Class

    ''' <summary>
    ''' An ObservableCollection, so views bound to it see additions and removals. Files exposes it
    ''' as read-only IEnumerable.
    ''' </summary>
    Private ReadOnly _files As New ObjectModel.ObservableCollection(Of FileInformation)

    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("IXSATROPlusLoaderTool.SettingFiles")

    Private Const ROOT_NODE As String = "SettingFiles"
    Private Const FILE_NODE As String = "File"
    ''' <summary>
    ''' Documents whose version is at or below this value are accepted. Serialize writes this value.
    ''' </summary>
    Private Const CURRENT_VERSION As Integer = 1

    Private Const VERSION_ATTR As String = "version"
    Private Const BAR_CODE_ATTR As String = "BarCode"
    Private Const DEVICE_TYPE_ATTR As String = "DeviceType"
    Private Const DESCRIPTION_ATTR As String = "Description"
    Private Const FULL_PATH_ATTR As String = "FullPath"
    Private Const FILE_NAME_ATTR As String = "FileName"

    Public ReadOnly Property Files As IEnumerable(Of FileInformation)
        Get
            Return _files
        End Get
    End Property

    ''' <summary>
    ''' Matching here is exact and case-sensitive, unlike the conflict check in AddNew. First throws
    ''' InvalidOperationException when no entry matches.
    ''' </summary>
    Default Public ReadOnly Property File(ByVal barCode As String) As FileInformation
        Get
            Return (From fileInfo In _files Where fileInfo.BarCode = barCode Select fileInfo).First()
        End Get
    End Property

    Public Function AddNew(ByVal app As Domain, ByVal info As SettingFiles.FileInformation) As Boolean

        ' Both sides are lowercased and trimmed, so " AB12 " conflicts with "ab12". A Nothing bar
        ' code in info throws NullReferenceException.
        Dim conflicts = From fileInfo In _files Where (fileInfo.BarCode.ToLower().Trim() = info.BarCode.ToLower().Trim()) Select fileInfo
        If conflicts.Count() > 0 Then

            Dim message As String = MLString.ml_string(176, "The provided bar-code is currently assigned to another settings file.  Each file must have a unique, case-insensitive, bar-code.")
            Dim caption As String = String.Format(MLString.ml_string(203, "{0}: Bar-code Conflict"), app.DisplayName)

            DevExpress.XtraEditors.XtraMessageBox.Show(message, caption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

            Return False
        End If

        ' Copies the fields into a new object, so later changes to info do not reach the list. The
        ' caller's Guid is ignored and replaced by a fresh one, and the bar code is stored
        ' trimmed.
        _files.Add(New FileInformation With {.DeviceType = info.DeviceType, .BarCode = info.BarCode.Trim(), .Description = info.Description, .FullPath = info.FullPath, .FileName = info.FileName, .Guid = System.Guid.NewGuid.ToString()})

        Return True
    End Function

    Friend Function CheckVersionStatus(ByVal doc As Xml.XmlDocument) As Domain.DataFileStatus

        Dim status As Domain.DataFileStatus = Domain.DataFileStatus.Unknown

        If Not doc Is Nothing Then
            Try
                ' The "//" path finds the element at any depth, including under the document
                ' element where Serialize places it.
                Dim root As Xml.XmlElement = TryCast(doc.SelectSingleNode(String.Format("//{0}", ROOT_NODE)), Xml.XmlElement)
                If Not root Is Nothing Then

                    ' A non-numeric attribute throws, and the catch below logs it and leaves the
                    ' status Unknown. Version 1 gives OK; version 2 gives Unknown.
                    Dim version As Integer = Convert.ToInt32(root.GetAttribute(VERSION_ATTR))

                    If version <= CURRENT_VERSION Then 'Current or backwards compatible.
                        status = Domain.DataFileStatus.OK
                    End If
                End If
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

        Return status
    End Function

    Public Function Edit(ByVal app As Domain, ByVal info As SettingFiles.FileInformation) As Boolean

        ' The entry's own Guid is excluded, so saving an entry with its unchanged bar code is not
        ' a conflict. Compared as AddNew compares, so the next load's AddNew does not drop the entry.
        Dim conflicts = From fileInfo In _files Where (fileInfo.BarCode.ToLower().Trim() = info.BarCode.ToLower().Trim()) AndAlso (fileInfo.Guid <> info.Guid) Select fileInfo
        If conflicts.Count() > 0 Then

            Dim message As String = MLString.ml_string(176, "The provided bar-code is currently assigned to another settings file.  Each file must have a unique, case-insensitive, bar-code.")
            Dim caption As String = String.Format(MLString.ml_string(203, "{0}: Bar-code Conflict"), app.DisplayName)

            DevExpress.XtraEditors.XtraMessageBox.Show(message, caption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

            Return False
        End If

        ' Throws InvalidOperationException if info carries a Guid that is not in the list, such as
        ' one from before a reload.
        Dim entry = (From fileInfo In _files Where fileInfo.Guid = info.Guid Select fileInfo).First()

        entry.DeviceType = info.DeviceType
        ' Unlike AddNew, the bar code is stored as given, without trimming.
        entry.BarCode = info.BarCode
        entry.Description = info.Description
        entry.FullPath = info.FullPath
        entry.FileName = info.FileName
        entry.Guid = info.Guid

        Return True
    End Function

    Public Sub DeSerialize(ByVal app As Domain, ByVal doc As Xml.XmlDocument)

        If Not doc Is Nothing Then
            Try
                Dim root As Xml.XmlElement = TryCast(doc.SelectSingleNode(String.Format("//{0}", ROOT_NODE)), Xml.XmlElement)
                ' A root element with no children loads nothing and leaves the existing list as it
                ' is.
                If Not root Is Nothing AndAlso root.HasChildNodes() Then

                    Dim version As Integer = Convert.ToInt32(root.GetAttribute(VERSION_ATTR))

                    If version <= CURRENT_VERSION Then 'Current or backwards compatible.

                        Dim fileNodes As Xml.XmlNodeList = root.GetElementsByTagName(FILE_NODE)

                        ' GetElementsByTagName returns every descendant File element, not only
                        ' direct children.
                        For Each info As Xml.XmlElement In fileNodes
                            If info.HasAttributes Then
                                Dim barcode As String = info.GetAttribute(BAR_CODE_ATTR)

                                ' The Guid set here is replaced inside AddNew. A duplicate bar
                                ' code in the file shows the conflict message and that element is
                                ' skipped.
                                AddNew(app, New FileInformation With {.DeviceType = info.GetAttribute(DEVICE_TYPE_ATTR), .BarCode = barcode, .Description = info.GetAttribute(DESCRIPTION_ATTR), .FullPath = info.GetAttribute(FULL_PATH_ATTR), .FileName = info.GetAttribute(FILE_NAME_ATTR), .Guid = System.Guid.NewGuid.ToString()})

                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                ' An exception stops loading, but entries added before it stay in the list.
                log.Error(ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Removes only the first entry whose bar code matches exactly and case-sensitively. The Return
    ''' right after Remove ends the loop before the changed collection is enumerated again.
    ''' </summary>
    Public Sub RemoveEntry(ByVal barcode As String)
        For Each f In _files
            If f.BarCode = barcode Then
                _files.Remove(f)
                Return
            End If
        Next
    End Sub

    Public Sub Serialize(ByVal doc As Xml.XmlDocument)

        ' Needs an existing document element, because the SettingFiles element is appended as its
        ' child.
        If Not doc Is Nothing AndAlso Not doc.DocumentElement Is Nothing Then

            Dim root As Xml.XmlElement = doc.CreateElement(ROOT_NODE)
            root.SetAttribute(VERSION_ATTR, CURRENT_VERSION)

            doc.DocumentElement.AppendChild(root)

            For Each info In _files
                Dim fileElement As Xml.XmlElement = doc.CreateElement(FILE_NODE)

                ' The Guid is not written, since DeSerialize issues new ones through AddNew.
                fileElement.SetAttribute(DEVICE_TYPE_ATTR, info.DeviceType)
                fileElement.SetAttribute(BAR_CODE_ATTR, info.BarCode)
                fileElement.SetAttribute(DESCRIPTION_ATTR, info.Description)
                fileElement.SetAttribute(FULL_PATH_ATTR, info.FullPath)
                fileElement.SetAttribute(FILE_NAME_ATTR, info.FileName)

                root.AppendChild(fileElement)
            Next
        End If
    End Sub

    Public Function UpdateSettingsFile(ByVal doc As System.Xml.XmlDocument) As Boolean

        Return True
    End Function

End Class
