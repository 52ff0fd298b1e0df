' Keeps a most-recently-used file list as menu items, newest first, each with a numbered
' access-key prefix. There are two layouts, chosen by MRUMenuType. The placeholder item given to
' the constructor starts disabled. Enable and Disable swap it out or back in as the entry count
' moves between zero and one. AddFile, SetFirstFile, RemoveFile and RemoveAll reorder the items
' and call FixupPrefixes to renumber them, while _numEntries, StartIndex and EndIndex mark which
' items in MenuItems are entries. The list can be loaded from and saved to File1, File2, … values
' under a key in HKEY_CURRENT_USER. Clicks reach the ClickedHandler with the entry's number and
' file name.
Imports System.Windows.Forms
Imports Microsoft.Win32 ' Registry

Public Class MRUMenu
  ''' <summary>
  ''' _recentFileMenuItem is the placeholder passed in. _firstMenuItem starts as that same item,
  ''' then tracks the newest entry, which StartIndex uses in inline mode.
  ''' </summary>
  Protected _recentFileMenuItem As ToolStripMenuItem
  Protected _firstMenuItem As ToolStripMenuItem

  Protected _clickedHandler As ClickedHandler
  Protected _registryKeyName As String
  ''' <summary>
  ''' Number of file entries in the menu. Every index calculation adds it to StartIndex, so it must
  ''' change in step with each insert and removal.
  ''' </summary>
  Protected _numEntries As Integer
  Protected _maxEntries As Integer = 4 'Default is 4.
  Protected _maxShortenPathLength As Integer = 64 'Default is 64. 
  Protected _mruMenuMode As MRUMenuType = MRUMenuType.InlineMenu
  Protected Sub New()
	 'No parameterless constructor. 
  End Sub

  ''' <summary>
  ''' Each public constructor stores the placeholder and mode, then defers to Init. Overloads
  ''' without a key name pass Nothing, so nothing is loaded. The default maximum is 4.
  ''' </summary>
  Public Sub New(ByVal recentFileMenuItem As ToolStripMenuItem, ByVal clickedHandler As ClickedHandler, Optional ByVal mruMenuMode As MRUMenuType = MRUMenuType.InlineMenu)
	_firstMenuItem = recentFileMenuItem
	_mruMenuMode = mruMenuMode
	Init(recentFileMenuItem, clickedHandler, Nothing, False, 4)
  End Sub
  Public Sub New(ByVal recentFileMenuItem As ToolStripMenuItem, ByVal clickedHandler As ClickedHandler, ByVal maxEntries As Integer, Optional ByVal mruMenuMode As MRUMenuType = MRUMenuType.InlineMenu)
	_firstMenuItem = recentFileMenuItem
	_mruMenuMode = mruMenuMode
	Init(recentFileMenuItem, clickedHandler, Nothing, False, maxEntries)
  End Sub
  Public Sub New(ByVal recentFileMenuItem As ToolStripMenuItem, ByVal clickedHandler As ClickedHandler, ByVal registryKeyName As String, Optional ByVal mruMenuMode As MRUMenuType = MRUMenuType.InlineMenu)
	_firstMenuItem = recentFileMenuItem
	_mruMenuMode = mruMenuMode
	Init(recentFileMenuItem, clickedHandler, registryKeyName, True, 4)
  End Sub
  Public Sub New(ByVal recentFileMenuItem As ToolStripMenuItem, ByVal clickedHandler As ClickedHandler, ByVal registryKeyName As String, ByVal maxEntries As Integer, Optional ByVal mruMenuMode As MRUMenuType = MRUMenuType.InlineMenu)
	_firstMenuItem = recentFileMenuItem
	_mruMenuMode = mruMenuMode
	Init(recentFileMenuItem, clickedHandler, registryKeyName, True, maxEntries)
  End Sub
  Public Sub New(ByVal recentFileMenuItem As ToolStripMenuItem, ByVal clickedHandler As ClickedHandler, ByVal registryKeyName As String, ByVal loadFromRegistry As Boolean, Optional ByVal mruMenuMode As MRUMenuType = MRUMenuType.InlineMenu)
	_firstMenuItem = recentFileMenuItem
	_mruMenuMode = mruMenuMode
	Init(recentFileMenuItem, clickedHandler, registryKeyName, loadFromRegistry, 4)
  End Sub
  Public Sub New(ByVal recentFileMenuItem As ToolStripMenuItem, ByVal clickedHandler As ClickedHandler, ByVal registryKeyName As String, ByVal loadFromRegistry As Boolean, ByVal maxEntries As Integer, Optional ByVal mruMenuMode As MRUMenuType = MRUMenuType.InlineMenu)
	_firstMenuItem = recentFileMenuItem
	_mruMenuMode = mruMenuMode
	Init(recentFileMenuItem, clickedHandler, registryKeyName, loadFromRegistry, maxEntries)
  End Sub

  ''' <summary>
  ''' The placeholder must already belong to a menu, because positions in inline mode are found
  ''' through the owner's item list. maxEntries is stored as given, without the 4 to 16 clamp that
  ''' the MaxEntries property applies.
  ''' </summary>
  Protected Sub Init(ByVal recentFileMenuItem As ToolStripMenuItem, ByVal clickedHandler As ClickedHandler, ByVal registryKeyName As String, ByVal loadFromRegistry As Boolean, ByVal maxEntries As Integer)
	If recentFileMenuItem Is Nothing Then
	  Throw New ArgumentNullException("_recentFileMenuItem")
	End If
	If recentFileMenuItem.Owner Is Nothing Then
	  Throw New ArgumentException("_recentFileMenuItem is not part of a menu")
	End If
	_recentFileMenuItem = recentFileMenuItem
	_recentFileMenuItem.Checked = False
	_recentFileMenuItem.Enabled = False
	_maxEntries = maxEntries
	_clickedHandler = clickedHandler

	' Loading runs only when a key name is given and loadFromRegistry is True, and it empties the
	' list first.
	If registryKeyName IsNot Nothing Then
	  _registryKeyName = registryKeyName
	  If loadFromRegistry Then
		LoadMRUFromRegistry()
	  End If
	End If
  End Sub
  ''' <summary>
  ''' Subtracts StartIndex from the clicked item's position in its owner collection, so the newest
  ''' file reports 0.
  ''' </summary>
  Protected Sub OnClick(ByVal sender As Object, ByVal e As EventArgs)
	Dim mruItem As MruMenuItem = DirectCast(sender, MruMenuItem)
	_clickedHandler(mruItem.Owner.Items.IndexOf(mruItem) - StartIndex, mruItem.Filename)
  End Sub
  Public ReadOnly Property MenuItems() As ToolStripItemCollection
	Get
	  If _mruMenuMode = MRUMenuType.InlineMenu Then
		Return _firstMenuItem.DropDownItems
	  Else
		Return _recentFileMenuItem.DropDownItems
	  End If
	End Get
  End Property
  ''' <summary>
  ''' In inline mode the list begins where the newest entry sits among its owner's items; in submenu
  ''' mode it begins at the top of the drop-down.
  ''' </summary>
  Public ReadOnly Property StartIndex() As Integer
	Get
	  If _mruMenuMode = MRUMenuType.InlineMenu Then
		Return _firstMenuItem.Owner.Items.IndexOf(_firstMenuItem)
	  Else
		Return 0
	  End If
	End Get
  End Property
  ''' <summary>
  ''' The end is exclusive, so loops run from StartIndex to EndIndex - 1.
  ''' </summary>
  Public ReadOnly Property EndIndex() As Integer
	Get
	  If _mruMenuMode = MRUMenuType.InlineMenu Then
		Return StartIndex + _numEntries
	  Else
		Return _numEntries
	  End If
	End Get
  End Property

  Public ReadOnly Property NumEntries() As Integer
	Get
	  Return _numEntries
	End Get
  End Property
  Public Property MaxEntries() As Integer
	Get
	  Return _maxEntries
	End Get
	Set(ByVal Value As Integer)
	  If Value > 16 Then
		_maxEntries = 16
	  Else
		_maxEntries = CInt(IIf(Value < 4, 4, Value))

		' The index stays fixed because each RemoveAt shifts the next surplus item into that slot.
		Dim i As Integer = StartIndex + _maxEntries
		While _numEntries > _maxEntries
		  MenuItems.RemoveAt(i)
		  _numEntries -= 1
		End While
	  End If
	End Set
  End Property
  Public Property MaxShortenPathLength() As Integer
	Get
	  Return _maxShortenPathLength
	End Get
	Set(ByVal Value As Integer)
	  ' Lengths under 16 are raised to 16; this is the limit AddFile passes to ShortenPathname.
	  _maxShortenPathLength = CInt(IIf(Value < 16, 16, Value))
	End Set
  End Property

  ''' <summary>
  ''' Called when the first entry arrives. In submenu mode, enabling the placeholder opens its
  ''' drop-down of entries.
  ''' </summary>
  Protected Sub Enable()
	If _mruMenuMode = MRUMenuType.InlineMenu Then
	  MenuItems.Remove(_recentFileMenuItem)
	Else
	  _recentFileMenuItem.Enabled = True
	End If
  End Sub
  ''' <summary>
  ''' Called when the last entry goes. Inline mode puts the placeholder back and makes it the first
  ''' item. Submenu mode disables the placeholder and drops the remaining item at index 0.
  ''' </summary>
  Protected Sub Disable()
	If _mruMenuMode = MRUMenuType.InlineMenu Then
	  MenuItems.Add(_recentFileMenuItem)
	  MenuItems.Remove(_firstMenuItem)
	  _firstMenuItem = _recentFileMenuItem
	Else
	  _recentFileMenuItem.Enabled = False
	  MenuItems.RemoveAt(0)
	End If
  End Sub

  ''' <summary>
  ''' Moves entry number to the top and renumbers every prefix. Number 0, numbers out of range, and
  ''' a one-entry list leave the menu as it is.
  ''' </summary>
  Public Sub SetFirstFile(ByVal number As Integer)
	If number > 0 AndAlso _numEntries > 1 Then
	  If number < _numEntries Then
		Dim mnui As Integer = StartIndex + number
		Dim item As ToolStripMenuItem = DirectCast(MenuItems(mnui), ToolStripMenuItem)

		MenuItems.RemoveAt(mnui)
		MenuItems.Insert(0, item)

		SetFirstFile(item)
		FixupPrefixes(0)
	  End If
	End If
  End Sub
  Protected Sub SetFirstFile(ByVal menuItem As ToolStripMenuItem)
	_firstMenuItem = menuItem
  End Sub
  ''' <summary>
  ''' Entries 0 to 8 get access keys 1 to 9, entry 9 gets key 0 inside "10", and entries from 10 on
  ''' get no access key. A two-space separator follows the number.
  ''' </summary>
  Protected Shared Function FixupEntryname(ByVal number As Integer, ByVal entryName As String) As String
	'Shortcuts for accesskeys
	If number < 9 Then
	  Return String.Format("&{0}  {1}", number + 1, entryName)
	ElseIf number = 9 Then
	  Return String.Format("1&0  {0}", entryName)
	Else
	  Return CStr(number + 1) & "  " & entryName
	End If
  End Function

  ''' <summary>
  ''' Numbers below 0 are clamped to 0, and nothing happens at or past _maxEntries. For each item,
  ''' the old prefix is cut off: four characters, or five at number 10, the length of the "1&amp;0
  ''' " prefix given to number 9. The prefix for the item's new number is then added.
  ''' </summary>
  Protected Sub FixupPrefixes(ByVal startNumber As Integer)
	If startNumber < 0 Then
	  startNumber = 0
	End If
	If startNumber < _maxEntries Then
	  Dim menuIndex As Integer = StartIndex + startNumber
	  For i As Integer = menuIndex To EndIndex - 1
		MenuItems(i).Text = FixupEntryname(startNumber, MenuItems(i).Text.Substring(CInt(IIf(startNumber = 10, 5, 4))))
		startNumber += 1
	  Next
	End If
  End Sub
  ''' <summary>
  ''' Returns the zero-based entry number of filename, matched case-insensitively, or -1 when it is
  ''' not listed.
  ''' </summary>
  Public Function FindFilenameNumber(ByVal filename As String) As Integer
	If filename Is Nothing Then
	  Throw New ArgumentNullException("filename")
	End If
	If filename.Length = 0 Then
	  Throw New ArgumentException("filename")
	End If

	If _numEntries > 0 Then
	  Dim mruItem As MruMenuItem
	  Dim i As Integer = 0

	  For index As Integer = StartIndex To EndIndex - 1
		mruItem = DirectCast(MenuItems(index), MruMenuItem)
		If String.Compare(mruItem.Filename, filename, True) = 0 Then
		  Return i
		End If
		i += 1
	  Next
	End If
	Return -1
  End Function
  ''' <summary>
  ''' Adds StartIndex to turn an entry number into a position in MenuItems, keeping -1 for not
  ''' found.
  ''' </summary>
  Public Function FindFilenameMenuIndex(ByVal filename As String) As Integer
	Dim number As Integer = FindFilenameNumber(filename)
	Return CInt(IIf(number < 0, -1, StartIndex + number))
  End Function

  Public Function GetMenuIndex(ByVal number As Integer) As Integer
	If number < 0 OrElse number >= _numEntries Then
	  Throw New ArgumentOutOfRangeException("number")
	End If
	Return StartIndex + number
  End Function
  Public Function GetFileAt(ByVal number As Integer) As String
	If number < 0 OrElse number >= _numEntries Then
	  Throw New ArgumentOutOfRangeException("number")
	End If
	Return DirectCast(MenuItems(StartIndex + number), MruMenuItem).Filename
  End Function
  ''' <summary>
  ''' Goes from the last name to the first because AddFile puts each file at the top, so
  ''' filenames(0) ends up as entry 0.
  ''' </summary>
  Public Sub SetFiles(ByVal filenames As String())
	RemoveAll()
	For i As Integer = filenames.GetLength(0) - 1 To 0 Step -1
	  AddFile(filenames(i))
	Next
  End Sub
  ''' <summary>
  ''' Uses the same reverse order as SetFiles but keeps current entries; a name already listed moves
  ''' to the top instead of being added twice.
  ''' </summary>
  Public Sub AddFiles(ByVal filenames As String())
	For i As Integer = filenames.GetLength(0) - 1 To 0 Step -1
	  AddFile(filenames(i))
	Next
  End Sub
  ''' <summary>
  ''' Paths no longer than maxLength come back unchanged. Longer ones lose directories, which are
  ''' replaced by "...\", and the file name is cut only when even that is too long.
  ''' </summary>
  Public Shared Function ShortenPathname(ByVal pathname As String, ByVal maxLength As Integer) As String
	If pathname.Length <= maxLength Then
	  Return pathname
	End If

	Dim drive As String = System.IO.Path.GetPathRoot(pathname)
	' GetPathRoot gives "C:\", three characters, for a drive path. A longer root such as a UNC
	' share comes back without a trailing separator, so one is added.
	If drive.Length > 3 Then
	  drive += System.IO.Path.DirectorySeparatorChar
	End If
	Dim parts As String() = pathname.Substring(drive.Length).Split(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar)
	Dim lenLastPart As Integer = parts.Length - 1

	' It is unlikely that the last part is too long. 
	'It probably is only the rest of the path.
	If parts.GetLength(0) = 1 Then
	  ' With one part after the root, a part of five characters or fewer is kept whole. A longer
	  ' one is cut to maxLength - 3 characters plus "...", or to the root and three letters when
	  ' maxLength leaves little room.
	  If parts(0).Length > 5 Then
		If drive.Length + 6 >= maxLength Then
		  ' Show only the first 3 letters of the last part.
		  Return String.Format("{0}{1}...", drive, parts(0).Substring(0, 3))
		Else
		  Return String.Format("{0}...", pathname.Substring(0, maxLength - 3))
		End If
	  Else
		Return pathname
	  End If
	End If

	'''''''''''''''''''''''''''''''''''''''''''''''''''
	' Delete dirs, beginning with the second.
	'''''''''''''''''''''''''''''''''''''''''''''''''''
	If drive.Length + 4 + parts(lenLastPart).Length > maxLength Then
	  ' Root, "...\" and the file name are still too long, so all directories go and the name
	  ' itself is cut. Example: root "C:\" and maxLength 16 give "C:\...\" of 7 characters, so the
	  ' name keeps 16 - 7 - 3 = 6 characters before "...".
	  drive += "...\"
	  Dim len As Integer = parts(lenLastPart).Length
	  If len < 6 Then
		Return drive + parts(lenLastPart)
	  End If

	  If drive.Length + 6 >= maxLength Then
		len = 3
	  Else
		len = maxLength - drive.Length - 3
	  End If
	  Return String.Format("{0}{1}...", drive, parts(lenLastPart).Substring(0, len))
	End If

	' With one directory and a file name that fits, the directory becomes "...".
	If parts.GetLength(0) = 2 Then
	  Return String.Format("{0}...\{1}", drive, parts(1))
	End If

	' Finds the longest directory to remove first; on a tie, the earliest one wins.
	Dim len2 As Integer = 0
	Dim count2 As Integer = 0
	For i As Integer = 0 To lenLastPart - 1
	  If parts(i).Length > len2 Then
		count2 = i
		len2 = parts(i).Length
	  End If
	Next

	'We save a trailing '\' and at least one character. 
	Dim length2 As Integer = pathname.Length - len2 + 3
	' count2 is the first removed part and right2 the first kept part after the gap. The loop
	' widens the gap alternately left and right, taking each removed part's length minus one off
	' the estimate. It stops when the estimate fits or when only the root and file name remain.
	Dim right2 As Integer = count2 + 1

	While length2 > maxLength
	  If count2 > 0 Then
		count2 -= 1
		length2 -= parts(count2).Length - 1
	  End If
	  If length2 <= maxLength Then
		Exit While
	  End If
	  If right2 < lenLastPart Then
		right2 += 1
		length2 -= parts(right2).Length - 1
	  End If
	  If count2 = 0 AndAlso right2 = lenLastPart Then
		Exit While
	  End If
	End While

	' Rebuilds the path from the root, the leading parts kept, "...\", the trailing parts kept and
	' the file name, joined with "\".
	For i As Integer = 0 To count2 - 1
	  drive += String.Format("{0}\", parts(i))
	Next
	drive += "...\"
	For i As Integer = right2 To lenLastPart - 1
	  drive += String.Format("{0}\", parts(i))
	Next
	Return drive + parts(lenLastPart)
  End Function
  ''' <summary>
  ''' Stores the full path, so relative and absolute names of one file match, and shows a shortened
  ''' form as the entry text.
  ''' </summary>
  Public Sub AddFile(ByVal filename As String)
	Dim fullPath As String = System.IO.Path.GetFullPath(filename)

	AddFile(fullPath, ShortenPathname(fullPath, _maxShortenPathLength))
  End Sub
  Public Sub AddFile(ByVal filename As String, ByVal entryname As String)
	If filename Is Nothing Then
	  Throw New ArgumentNullException("filename")
	End If
	If filename.Length = 0 Then
	  Throw New ArgumentException("filename")
	End If

	' A file already listed moves to the top instead of being added twice.
	If _numEntries > 0 Then
	  Dim oldNumber As Integer = FindFilenameMenuIndex(filename)
	  If oldNumber >= 0 Then
		SetFirstFile(oldNumber - StartIndex)
		Return
	  End If
	End If

	' Below the limit, a new item is inserted at index 0 of MenuItems and becomes the first file.
	' The first entry enables the menu; later entries renumber the others from 1.
	If _numEntries < _maxEntries Then
	  Dim item As New MruMenuItem(filename, FixupEntryname(0, entryname), AddressOf OnClick)
	  MenuItems.Insert(0, item)
	  SetFirstFile(item)

	  If _numEntries = 0 Then
		_numEntries += 1
		Enable()
	  Else
		_numEntries += 1
		FixupPrefixes(1)
	  End If
	Else
	  ' At the limit, the oldest item is reused: it moves from the end to StartIndex and takes the
	  ' new text and file name, so the count stays the same. With only one entry, this branch does
	  ' nothing.
	  If _numEntries > 1 Then
		Dim lastIndex As Integer = StartIndex + _numEntries - 1
		Dim item As MruMenuItem = DirectCast(MenuItems(lastIndex), MruMenuItem)
		MenuItems.RemoveAt(lastIndex)
		MenuItems.Insert(StartIndex, item)
		item.Text = FixupEntryname(0, entryname)
		item.Filename = filename
		SetFirstFile(item)
		FixupPrefixes(1)
	  End If
	End If
  End Sub
  ''' <summary>
  ''' Numbers out of range are ignored. Removing the last entry brings back the placeholder through
  ''' Disable. Removing entry 0 first points the first-file marker at the next item, so StartIndex
  ''' stays valid. Entries after the removed one are renumbered from its position.
  ''' </summary>
  Public Sub RemoveFile(ByVal number As Integer)
	If number >= 0 AndAlso number < _numEntries Then
	  _numEntries -= 1
	  If _numEntries = 0 Then
		Disable()
	  Else
		Dim menuindex As Integer = StartIndex
		If number = 0 Then
		  SetFirstFile(DirectCast(MenuItems(menuindex + 1), System.Windows.Forms.ToolStripMenuItem))
		End If
		MenuItems.RemoveAt(menuindex + number)
		If number < _numEntries Then
		  FixupPrefixes(number)
		End If
	  End If
	End If
  End Sub
  ''' <summary>
  ''' A name not in the list gives -1, which the range check in RemoveFile(Integer) ignores.
  ''' </summary>
  Public Sub RemoveFile(ByVal filename As String)
	If _numEntries > 0 Then
	  RemoveFile(FindFilenameNumber(filename))
	End If
  End Sub

  ''' <summary>
  ''' Removes items from the end down to just after StartIndex and leaves the newest one for Disable
  ''' to take out or replace.
  ''' </summary>
  Public Sub RemoveAll()
	If _numEntries > 0 Then
	  For i As Integer = EndIndex - 1 To StartIndex + 1 Step -1
		MenuItems.RemoveAt(i)
	  Next
	  Disable()
	  _numEntries = 0
	End If
  End Sub
  Public Property RegistryKeyName() As String
	Get
	  Return _registryKeyName
	End Get
	Set(ByVal Value As String)
	  _registryKeyName = Value.Trim
	  If _registryKeyName.Length = 0 Then
		_registryKeyName = Nothing
	  End If
	End Set
  End Property
  Public Sub LoadMRUFromRegistry(ByVal keyName As String)
	Me.RegistryKeyName = keyName
	LoadMRUFromRegistry()
  End Sub
  ''' <summary>
  ''' Replaces the current list with the saved one. It reads "max" first, then File{max} down to
  ''' File1, so File1 ends as the newest entry. Missing values are skipped, and _maxEntries takes
  ''' the stored value without the MaxEntries clamp.
  ''' </summary>
  Public Sub LoadMRUFromRegistry()
	If _registryKeyName IsNot Nothing Then
	  RemoveAll()
	  Dim registryKey As RegistryKey = Registry.CurrentUser.OpenSubKey(_registryKeyName)
	  If registryKey IsNot Nothing Then
		_maxEntries = CInt(registryKey.GetValue("max", _maxEntries))

		For i As Integer = _maxEntries To 1 Step -1
		  Dim value As String = CStr(registryKey.GetValue(String.Format("File{0}", i)))
		  If value IsNot Nothing Then
			AddFile(value)
		  End If
		Next
		registryKey.Close()
	  End If
	End If
  End Sub
  Public Sub SaveMRUToRegistry(ByVal keyName As String)
	Me.RegistryKeyName = keyName
	SaveMRUToRegistry()
  End Sub
  ''' <summary>
  ''' Writes File1 for the newest entry onward, then deletes File values up to File16 beyond the
  ''' current count, so entries from a longer list saved before do not come back on load.
  ''' </summary>
  Public Sub SaveMRUToRegistry()
	If _registryKeyName IsNot Nothing Then
	  Dim registryKey As RegistryKey = Registry.CurrentUser.CreateSubKey(_registryKeyName)
	  If registryKey IsNot Nothing Then
		registryKey.SetValue("max", _maxEntries)

		Dim i As Integer = 1
		For index As Integer = StartIndex To EndIndex - 1
		  registryKey.SetValue(String.Format("File{0}", i), DirectCast(MenuItems(index), MruMenuItem).Filename)
		  i += 1
		Next
		While i <= 16
		  registryKey.DeleteValue(String.Format("File{0}", i), False)
		  i += 1
		End While
		registryKey.Close()
	  End If
	End If
  End Sub

  ''' <summary>
  ''' Receives the zero-based entry number, 0 for the newest, and the full file name.
  ''' </summary>
  Public Delegate Sub ClickedHandler(ByVal number As Integer, ByVal filename As String)
  Public Enum MRUMenuType
	InlineMenu
	SubMenu
  End Enum

  ''' <summary>
  ''' Carries the full file name apart from the displayed text, which may be shortened and prefixed.
  ''' </summary>
  Public Class MruMenuItem
	Inherits ToolStripMenuItem

	Protected myFilename As String
	Sub New()
	  MyBase.New()
	  Me.Filename = ""
	End Sub
	Sub New(ByVal _filename As String, ByVal entryname As String, ByVal eventHandler As EventHandler)
	  MyBase.New(entryname, Nothing, eventHandler)
	  myFilename = _filename
	End Sub

	Public Property Filename() As String
	Get
	  Return myFilename
	End Get
	Set(ByVal value As String)
	  myFilename = value
	End Set
	End Property

  End Class


End Class
