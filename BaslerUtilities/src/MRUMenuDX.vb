Imports System
Imports System.IO
Imports DevExpress.XtraBars
Imports System.Collections.Generic

''' <summary>
''' An Most Recently Used (MRU) list of filenames displayed in an application List item.
''' It maintains an ordered list of files, it would normally be instantiated
''' to display the list in a particular list item.
''' If the files list is modified changes need to be shown
''' to the user by updating the list item strings by calling RefreshMRUMenuList().
''' </summary>
Public Class MRUMenuDX
    Implements IDisposable

    'this _recentFileBarListItem This is the list item leftmost white panel were selected MRU will be disaplyed
    Protected _recentFileBarListItem As BarListItem
    'this is the delegate step to be taken when user click on listitem
    Protected _clickedHandler As ClickedHandler
    'extra item "Clear Recent File List" display in that listitem if turn on
    Protected _showClearMRUListItem As Boolean
    'the item index of this mru to have image before 
    Protected _imageIndex As Integer = -1
    Protected _lastFilePath As String = String.Empty

    Public ReadOnly Property LastFilePath() As String
        Get
            If _lastFilePath = String.Empty Then
                _lastFilePath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End If
            Return _lastFilePath
        End Get
    End Property

    ''This is the maximum character a filename within a list item should be displayed at
    Protected _maxShortenPathLength As Integer = 64


#Region "class MruMenuDxItem"
    ''' <summary>
    ''' A class representing a MRU menu item.
    ''' Maybe this shoule be a structure instead of a class.
    ''' </summary>
    Public Class MruMenuDXItem
        Private _entryName As String
        Private _entryDisplayName As String
        Protected _fileName As String = String.Empty

#Region "Properties"
        Public ReadOnly Property EntryDisplayName() As String
            Get
                Return _entryDisplayName
            End Get
        End Property

        Public ReadOnly Property Filename() As String
            Get
                Return _fileName
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Protected default constructor.
        ''' </summary>
        Protected Sub New()
        End Sub

        ''' <summary>
        ''' Create a new MRU List item.
        ''' </summary>
        ''' <param name="entryName">Entry name.</param>
        ''' <param name="filename">File path</param>
        Public Sub New(entryName As String, filename As String)
            _entryName = entryName
            _fileName = filename
        End Sub

        ''' <summary>
        ''' Update the display name based on the position in the MRU List.
        ''' </summary>
        ''' <param name="number">List position</param>
        Public Sub UpdateDisplayName(number As Integer)
            _entryDisplayName = FixupEntryname(number, _entryName)
        End Sub

        ''' <summary>
        ''' Create the item display name based on the position in the MRU List.
        ''' </summary>
        ''' <param name="number">List position</param>
        ''' <param name="entryName">Item entry</param>
        ''' <returns>Item number and entry in the form "&lt;number&gt;  &lt;entry&gt;".</returns>
        Protected Shared Function FixupEntryname(number As Integer, entryName As String) As String
            Dim text As String
            If number < 9 Then
                'Ampersand provides shortcut key to select this item without clicking
                text = String.Format("&{0}  {1}", number + 1, entryName)

            ElseIf number = 9 Then
                'Since & is the shortcut key, I can't use a & to display the number "10"
                text = String.Format("1&0  {0}", entryName)

            Else
                'MRU menu's that are larger than 10 just display the number.  No shortcut key available for anything after 9.
                text = (number + 1) & "  " & entryName
            End If
            Return text
        End Function

    End Class
#End Region


#Region "Constructors"
    ''' <summary>
    ''' Protected default constructor.
    ''' </summary>
    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Create a new Recently Used File List to be displayed in a BarListItem
    ''' </summary>
    ''' <param name="recentFileBarListItem">The list to display the MRU list in.</param>
    ''' <param name="clickedHandler">MRU item clicked handler delegate</param>
    Public Sub New(ByVal recentFileBarListItem As BarListItem, clickedHandler As MRUMenuDX.ClickedHandler)
        Init(recentFileBarListItem, clickedHandler, Nothing, False, maxEntries:=4, showClearMRUListItem:=False, imageIndex:=-1)
    End Sub

    ''' <summary>
    ''' Create a new MRUMenu.
    ''' </summary>
    ''' <param name="recentFileBarListItem">The list to display the MRU list in.</param>
    ''' <param name="clickedHandler">The MRU item clicked handler delegate.</param>
    ''' <param name="maxEntries">Maximum entries in the MRU list.</param>
    Public Sub New(recentFileBarListItem As BarListItem, clickedHandler As MRUMenuDX.ClickedHandler, maxEntries As Integer)
        Init(recentFileBarListItem, clickedHandler, Nothing, False, maxEntries, showClearMRUListItem:=False, imageIndex:=-1)
    End Sub

    ''' <summary>
    ''' Create a new Recently Used File List that will be read from a given registry key.
    ''' The registry key will be created when SaveMRUToRegistry is called (if needed).
    ''' </summary>
    ''' <param name="recentFileBarListItem">The list to display the MRU list in.</param>
    ''' <param name="clickedHandler">The MRU item clicked handler delegate.</param>
    ''' <param name="registryKeyName">Registry subkey name. MRU entries are read from this subkey.</param>
    Public Sub New(recentFileBarListItem As BarListItem, clickedHandler As MRUMenuDX.ClickedHandler, registryKeyName As String)
        Init(recentFileBarListItem, clickedHandler, registryKeyName, True, maxEntries:=4, showClearMRUListItem:=False, imageIndex:=-1)
    End Sub


    ''' <summary>
    ''' Creates a new Recently Used Files List that will be read from the given registry key.
    ''' The registry key will be created when <see cref="saveMRUToRegistry()">SaveMRUToRegistry</see> is called 
    ''' (if needed).
    ''' </summary>
    ''' <param name="recentFileBarListItem">The list to display the MRU list in.</param>
    ''' <param name="clickedHandler">the MRU item clicked handler delegate.</param>
    ''' <param name="registryKeyName">Registry subkey name. MRU entries are read from this subkey.</param>
    ''' <param name="maxEntries">Maximum list entries.</param>
    Public Sub New(recentFileBarListItem As BarListItem, clickedHandler As MRUMenuDX.ClickedHandler, registryKeyName As String, maxEntries As Integer)
        Init(recentFileBarListItem, clickedHandler, registryKeyName, True, maxEntries, showClearMRUListItem:=False, imageIndex:=-1)
    End Sub

    ''' <summary>
    ''' Creates a new Recently Used Files List that will be read from the given registry key.
    ''' The registry key will be created when <see cref="saveMRUToRegistry()">SaveMRUToRegistry</see>
    ''' is called (if needed).
    ''' </summary>
    ''' <param name="recentFileBarListItem">The list to display the MRU list in.</param>
    ''' <param name="clickedHandler">the MRU item clicked handler delegate.</param>
    ''' <param name="registryKeyName">Registry subkey name. MRU entries are read from this subkey.</param>
    ''' <param name="maxEntries">Maximum list entries.</param>
    ''' <param name="showClearMRUListItem">True to display the "Clear Recent File List" item in the MRU list, False to not</param>
    ''' <param name="imageIndex">Optional. The image index of the Browse Settings image for the "Clear Recent File List" item</param>
    Public Sub New(ByVal recentFileBarListItem As BarListItem, clickedHandler As MRUMenuDX.ClickedHandler, registryKeyName As String, maxEntries As Integer, ByVal showClearMRUListItem As Boolean, Optional ByVal imageIndex As Integer = -1)
        Init(recentFileBarListItem, clickedHandler, registryKeyName, True, maxEntries, showClearMRUListItem, imageIndex)
    End Sub


    ''' <summary>
    ''' Creats a new Recently Used Files List that is optionally loaded from the given registry key.
    ''' The registry key will be created when <see cref="saveMRUToRegistry()">SaveMRUToRegistry</see>
    ''' is called (if needed).
    ''' </summary>
    ''' <param name="recentFileBarListItem">The list to display the MRU list in.</param>
    ''' <param name="clickedHandler">the MRU item clicked handler delegate.</param>
    ''' <param name="registryKeyName">Registry subkey name.  MRU entries are read from this subkey.</param>
    ''' <param name="loadFromRegistry">Is entries loaded from the registry at initialization time?</param>
    Public Sub New(recentFileBarListItem As BarListItem, clickedHandler As MRUMenuDX.ClickedHandler, ByVal registryKeyName As String, loadFromRegistry As Boolean)
        Init(recentFileBarListItem, clickedHandler, registryKeyName, loadFromRegistry, maxEntries:=4, showClearMRUListItem:=False, imageIndex:=-1)
    End Sub


    ''' <summary>
    ''' Creats a new Recently Used Files List that is optionally loaded from the given registry key.
    ''' The registry key will be created when <see cref="saveMRUToRegistry()">SaveMRUToRegistry</see>
    ''' is called (if needed).
    ''' </summary>
    ''' <param name="recentFileBarListItem">The list to display the MRU list in.</param>
    ''' <param name="clickedHandler">the MRU item clicked handler delegate.</param>
    ''' <param name="registryKeyName">Registry subkey name.  MRU entries are read from this subkey.</param>
    ''' <param name="loadFromRegistry">Is entries loaded from the registry at initialization time?</param>
    ''' <param name="maxEntries">Maximum list entries.</param>
    ''' <param name="showClearMRUListItem">True to display the "Clear Recent File List" item in the MRU list, False to not</param>
    ''' <param name="imageIndex">Optional. The image index of the Browse Settings image for the "Clear Recent File List" item</param>
    Public Sub New(ByVal recentFileBarListItem As BarListItem, ByVal clickedHandler As MRUMenuDX.ClickedHandler, ByVal registryKeyName As String, ByVal loadFromRegistry As Boolean, ByVal maxEntries As Integer, ByVal showClearMRUListItem As Boolean, Optional ByVal imageIndex As Integer = -1)
        Init(recentFileBarListItem, clickedHandler, registryKeyName, loadFromRegistry, maxEntries, showClearMRUListItem, imageIndex)
    End Sub

    Protected Sub Init(recentFileBarListItem As BarListItem, clickedHandler As MRUMenuDX.ClickedHandler, registryKeyName As String, loadFromRegistry As Boolean, maxEntries As Integer, ByVal showClearMRUListItem As Boolean, Optional ByVal imageIndex As Integer = -1)

        If recentFileBarListItem Is Nothing Then
            Throw New ArgumentNullException("_recentFileMenuItem")
        End If

        Me._recentFileBarListItem = recentFileBarListItem
        Me._clickedHandler = clickedHandler
        Me._showClearMRUListItem = showClearMRUListItem
        Me._imageIndex = imageIndex

        _mruItemsList = New List(Of MruMenuDXItem)()
        If registryKeyName IsNot Nothing Then
            _registryKeyName = registryKeyName

            If loadFromRegistry Then
                LoadMRUFromRegistry()
            End If
        End If

        AddHandler recentFileBarListItem.ListItemClick, New ListItemClickEventHandler(AddressOf OnClick)

        Me.MaxEntries = maxEntries

        RefreshMRUMenuList()
    End Sub
#End Region

    ''' <summary>
    ''' Dispose of resources.
    ''' </summary>
    ''' <param name="disposing">Explicit or implicit?</param>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                RemoveHandler _recentFileBarListItem.ListItemClick, AddressOf OnClick
            End If
        End If
        Me.disposedValue = True
    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

#End Region

#Region "Dispose(Boolean) IDisposable.Dispose() GC.SuppressFinalize(Object)"

    ''' <summary>
    ''' Dispose of resources.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' The BarListItem's ListItemClick event handler.
    ''' </summary>
    ''' <param name="sender">The event sender.</param>
    ''' <param name="e">The event arguments.</param>
    ''' <remarks></remarks>
    Protected Sub OnClick(ByVal sender As Object, ByVal e As ListItemClickEventArgs)
        If e.Index = _mruItemsList.Count Then
            RemoveAll()
            RefreshMRUMenuList()

        Else
            _clickedHandler.Invoke(e.Index, _mruItemsList(e.Index).Filename)
        End If
    End Sub

    ''' <summary>
    ''' Returns the number of entries currently in the MRU list
    ''' </summary>
    Public ReadOnly Property NumEntries() As Integer
        Get
            Return _mruItemsList.Count
        End Get
    End Property

#Region "File List"
    Public Delegate Sub ClickedHandler(number As Integer, filename As String)

    Protected _mruItemsList As List(Of MruMenuDXItem)
    Protected _maxEntries As Integer = 4
    ''' <summary>
    ''' MRU list size. Can't be less than 4 or greater than 16.
    ''' </summary>
    Public Property MaxEntries() As Integer
        Get
            Return _maxEntries
        End Get
        Set
            If value > 16 Then
                _maxEntries = 16
            Else
                _maxEntries = CInt(IIf(value < 4, 4, value))
                While _mruItemsList.Count > _maxEntries
                    RemoveFile(_mruItemsList.Count - 1, False)
                End While
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maximum length of a shortened pathname.
    ''' </summary>
    Public Property MaxShortenPathLength() As Integer
        Get
            Return _maxShortenPathLength
        End Get
        Set
            _maxShortenPathLength = CInt(IIf(value < 16, 16, value))
        End Set
    End Property
#End Region

#Region "MRUMenu Methods"

    ''' <summary>
    ''' Initializes the list Item to show the recently used files list.
    ''' It should be called when the MRU list changes and the recently used files need to be updated.
    ''' </summary>
    Private Sub RefreshMRUMenuList()
        _recentFileBarListItem.Strings.Clear()
        For i As Integer = 0 To _mruItemsList.Count - 1
            _mruItemsList(i).UpdateDisplayName(i)
            _recentFileBarListItem.Strings.Add(_mruItemsList(i).EntryDisplayName)
        Next

        If _showClearMRUListItem AndAlso _mruItemsList.Count > 0 Then
            _recentFileBarListItem.Strings.Add(MLString.ml_string(89, "Clear Recent File List"))
            CType(_recentFileBarListItem, BarCustomContainerItem).ItemLinks(_mruItemsList.Count).ImageIndex = _imageIndex
        End If
    End Sub

    ''' <summary>
    ''' Makes the specified (0-based) number the first file in the list.
    ''' If the specified number is out of range, nothing is changed.
    ''' </summary>
    ''' <param name="number">Specify the file to be made the first.</param>
    Public Sub SetFirstFile(number As Integer)
        If (number > 0) AndAlso (_mruItemsList.Count > 1) AndAlso (number < _mruItemsList.Count) Then
            Dim item As MruMenuDXItem
            item = _mruItemsList.Item(number)
            _mruItemsList.RemoveAt(number)
            _mruItemsList.Insert(0, item)
            RefreshMRUMenuList()
        End If
    End Sub

    ''' <summary>
    ''' Return the (0-based) number of the list item with the given filename.
    ''' Return -1 if the list does not contain the item.
    ''' </summary>
    ''' <param name="filename">The filename of the item for which to search.</param>
    ''' <returns>The 0-based item position or -1 if not found.</returns>
    Public Function FindFilenameNumber(filename As String) As Integer
        If filename Is Nothing Then
            Throw New ArgumentNullException("filename")
        End If
        If filename.Length = 0 Then
            Throw New ArgumentException("filename")
        End If

        Dim result As Integer = -1
        If _mruItemsList.Count > 0 Then
            For index As Integer = 0 To _mruItemsList.Count - 1
                If String.Compare(_mruItemsList(index).Filename, filename, True) = 0 Then
                    result = index
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Create a shortened pathname string.
    ''' </summary>
    ''' <param name="pathname">Path name to be shortened.</param>
    ''' <param name="maxLength">Limit for the length of the shortened pathname.</param>
    ''' <returns>A new pathname string less than or equal to maxLength in length if possible.
    ''' </returns>
    Public Shared Function ShortenPathname(pathname As String, maxLength As Integer) As String
        If pathname.Length <= maxLength Then
            Return pathname
        End If

        Dim prefix As String = Path.GetPathRoot(pathname)

        If prefix.Length > 3 Then
            prefix &= Path.DirectorySeparatorChar
        End If

        Dim parts As String() = pathname.Substring(prefix.Length).Split(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)

        Dim endOfPathParts As Integer = parts.GetLength(0) - 1
        Dim numParts As Integer = parts.GetLength(0)

        ' There are these possible conditions:
        ' 1. Single part.
        ' 2. Just the filename and its containing directory.
        ' 3. Filename, root directory and at least one intermediate directory.
        If numParts = 1 Then
            ' A single filename.
            If parts(0).Length <= 5 Then
                Return pathname
            End If
            If prefix.Length + 6 >= maxLength Then
                Return String.Format("{0}{1}...", prefix, parts(0).Substring(0, 3))
            Else
                Return String.Format("{0}...", pathname.Substring(0, maxLength - 3))
            End If

        ElseIf prefix.Length + 4 + parts(endOfPathParts).Length > maxLength Then
            ' The root directory and filename are too long.
            prefix += "...\"

            Dim compressedNameLength As Integer = parts(endOfPathParts).Length
            If compressedNameLength >= 6 Then
                Dim compressedSubstringLength As Integer
                If prefix.Length + 6 >= maxLength Then
                    compressedSubstringLength = 3
                Else
                    compressedSubstringLength = maxLength - prefix.Length - 3
                End If
                Return String.Format("{0}{1}...", prefix, parts(endOfPathParts).Substring(0, compressedSubstringLength))
            Else
                Return prefix + parts(endOfPathParts)
            End If

        ElseIf numParts = 2 Then
            Return String.Format("{0}...\{1}", prefix, parts(1))
        Else
            'filename, root directory and at least one intermediate directory

            Dim maxCompressedPieceLength As Integer = 0
            Dim maxCompressedPiece As Integer = 0
            For i As Integer = 0 To endOfPathParts - 1
                If parts(i).Length > maxCompressedPieceLength Then
                    maxCompressedPiece = i
                    maxCompressedPieceLength = parts(i).Length
                End If
            Next i

            'The path is compressed by replacing directory names starting
            'with the longest directory name.

            'If the difference between what we're trying to shorten the path to
            'and what we've achieved by replacing the longest pieces is less than
            'the number of characters we saved by compressing the longest name,
            'then another occurence of that name can't be compressed without
            'making the compressed path the same length as the original.
            Dim targetCompressedLength As Integer = pathname.Length - maxCompressedPieceLength + 3

            Dim firstCompressed As Integer = maxCompressedPiece + 1
            Dim lastCompressed As Integer = maxCompressedPiece

            While targetCompressedLength > maxLength
                If lastCompressed > 0 Then
                    lastCompressed -= 1
                    targetCompressedLength -= (parts(lastCompressed).Length - 1)
                End If

                If targetCompressedLength <= maxLength Then
                    Exit While
                End If

                If firstCompressed < endOfPathParts Then
                    firstCompressed += 1
                    targetCompressedLength -= (parts(firstCompressed).Length - 1)
                End If

                If lastCompressed = 0 AndAlso firstCompressed = endOfPathParts Then
                    Exit While
                End If
            End While

            For i As Integer = 0 To lastCompressed - 1
                prefix += String.Format("{0}\", parts(i))
            Next
            prefix += "...\"
            For i As Integer = firstCompressed To endOfPathParts - 1
                prefix += String.Format("{0}\", parts(i))
            Next
            Return prefix + parts(endOfPathParts)
        End If
    End Function

    ''' <summary>
    ''' Add a file to the list.  Update the display for the associated BarListItem
    ''' if directed.
    ''' </summary>
    ''' <param name="filename">The pathname of the file to be added.</param>
    ''' <param name="refreshMRUMenu">Flag to set if the display should be updated following
    ''' the file addition.</param>
    Public Sub AddFile(filename As String, refreshMRUMenu As Boolean)
        Dim full As String
        full = System.IO.Path.GetFullPath(filename)
        AddFile(full, ShortenPathname(full, _maxShortenPathLength), refreshMRUMenu)
    End Sub

    ''' <summary>
    ''' Add a file to the list.  Update the display for the associated BarListItem
    ''' if directed.
    ''' </summary>
    ''' <param name="filename">The full path and filename of the file to be added.</param>
    ''' <param name="entryname">The entry name to display for this file.</param>
    ''' <param name="refreshMRUMenu">Flag to set if the display should be updated following
    ''' the file addition.</param>
    Public Sub AddFile(filename As String, entryname As String, refreshMRUMenu As Boolean)
        If filename Is Nothing Then
            Throw New ArgumentNullException("filename")
        End If
        If filename.Length = 0 Then
            Throw New ArgumentException("filename")
        End If

        Dim result As Boolean = False
        If _mruItemsList.Count > 0 Then
            For index As Integer = 0 To _mruItemsList.Count - 1
                If String.Compare(_mruItemsList(index).Filename, filename, True) = 0 Then
                    SetFirstFile(index)
                    result = True
                End If
            Next
        End If

        If Not result Then
            If _mruItemsList.Count >= _maxEntries Then
                _mruItemsList.RemoveAt(_mruItemsList.Count - 1)
            End If

            Dim newEntry As New MruMenuDXItem(entryname, filename)
            _lastFilePath = System.IO.Path.GetDirectoryName(filename)
            If Right(_lastFilePath, 1) <> "\" Then
                _lastFilePath = String.Format("{0}\", _lastFilePath)
            End If
            _mruItemsList.Insert(0, newEntry)
        End If

        If refreshMRUMenu Then
            RefreshMRUMenuList()
        End If
    End Sub

    ''' <summary>
    ''' Remove a file from the list.  Update the display for the associated BarListItem
    ''' if directed.
    ''' </summary>
    ''' <param name="number">The 0-based position to be removed.</param>
    ''' <param name="refreshMRUList">Flag to set if the list should be updated following
    ''' the filename deletion.</param>
    Public Sub RemoveFile(number As Integer, refreshMRUList As Boolean)
        If number >= 0 AndAlso number < _mruItemsList.Count Then
            _mruItemsList.RemoveAt(number)
            If refreshMRUList Then
                RefreshMRUMenuList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remove a file from the list.  Update the display for the associated BarListItem
    ''' if directed.
    ''' </summary>
    ''' <param name="filename">The filename to be removed.</param>
    ''' <param name="refreshMRUList">Flag to set if the list should be updated following
    ''' the filename removal.</param>
    Public Sub RemoveFile(filename As String, refreshMRUList As Boolean)
        If _mruItemsList.Count > 0 Then
            RemoveFile(FindFilenameNumber(filename), refreshMRUList)
        End If
    End Sub

    ''' <summary>
    ''' Remove all the files from the list and clear the strings of the associated BarListItem.
    ''' </summary>
    Public Sub RemoveAll()
        If _mruItemsList.Count > 0 Then
            _mruItemsList.Clear()
            _recentFileBarListItem.Strings.Clear()
        End If
    End Sub
#End Region

#Region "Registry Methods"
    Protected _registryKeyName As String

    Public Property RegistryKeyName() As String
        Get
            Return _registryKeyName
        End Get
        Set
            _registryKeyName = value.Trim()
            If _registryKeyName.Length = 0 Then
                _registryKeyName = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    ''' Load the list from the indicated registry subkey of HKEY_CURRENT_USER.
    ''' </summary>
    ''' <param name="keyName">The name of the registry subkey from which to load the MRU list.</param>
    Public Sub LoadMRUFromRegistry(keyName As String)
        RegistryKeyName = keyName
        LoadMRUFromRegistry()
    End Sub

    ''' <summary>
    ''' Save the list to the indicated registry subkey of HKEY_CURRENT_USER
    ''' </summary>
    ''' <param name="keyName">The name of the registry subkey on which to save the MRU list.
    ''' If the subkey doesn't exist, it, and any needed parent keys, is created.</param>
    Public Sub SaveMRUToRegistry(keyName As String)
        RegistryKeyName = keyName
        SaveMRUToRegistry()
    End Sub

    ''' <summary>
    ''' Load the list from the registry key stored in the _registryKeyName member.
    ''' </summary>
    Public Sub LoadMRUFromRegistry()
        If _registryKeyName Is Nothing Then
            Exit Sub
        End If
        RemoveAll()
        Dim key As Microsoft.Win32.RegistryKey
        key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(_registryKeyName)
        If key Is Nothing Then
            Exit Sub
        End If

        _maxEntries = CInt(key.GetValue("max", _maxEntries))

        For index As Integer = _maxEntries To 1 Step -1
            Dim filename As String = CStr(key.GetValue(String.Format("File{0}", index)))
            If filename IsNot Nothing Then
                If index = 1 Then
                    _lastFilePath = System.IO.Path.GetDirectoryName(filename)
                    If Right(_lastFilePath, 1) <> "\" Then
                        _lastFilePath = String.Format("{0}\", _lastFilePath)
                    End If
                End If
                AddFile(filename, False)
            End If
        Next
        key.Close()
        RefreshMRUMenuList()
    End Sub

    ''' <summary>
    ''' Save the list to the registry key stored in the _registryKeyName member.
    ''' </summary>
    Public Sub SaveMRUToRegistry()
        'If member variable IS nothing then don't save it to the registry!!
        'Member variable IS NOT nothing if the path string has a length greater than zero!!
        If _registryKeyName Is Nothing Then
            Exit Sub
        End If

        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(_registryKeyName)
        If key Is Nothing Then
            Exit Sub
        End If

        key.SetValue("max", _maxEntries)

        Dim index As Integer = 1
        For Each item As MruMenuDXItem In _mruItemsList
            key.SetValue(String.Format("File{0}", index), item.Filename)
            index = index + 1
        Next

        While index <= 16
            key.DeleteValue(String.Format("File{0}", index), False)
            index = index + 1
        End While
        key.Close()
    End Sub
#End Region
End Class
