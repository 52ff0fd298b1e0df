Imports System.Collections.Generic
Imports Basler.Utilities

''' <summary>
''' Lays out the child controls of one container in numbered columns. Controls use 1-based column
''' numbers, while _details is indexed from 0. It also keeps per-column width and height figures
''' and resizes the container to fit.
''' </summary>
Public Class ColumnContainerLayout

  Private _ctl As Control
  ''' <summary>
  ''' Holds one entry per column, at index column number - 1. An empty list means no column data
  ''' has been built yet.
  ''' </summary>
  Private _details As New List(Of ContainerColumnDetail)
  ''' <summary>
  ''' Keeps the detail objects from before the last refresh. InitColumnData fills _details with
  ''' new objects, so these still hold the old values for GetRefreshInfo to compare.
  ''' </summary>
  Private _detailsPreRefresh As New List(Of ContainerColumnDetail)
  ''' <summary>
  ''' When not empty, CreateDefaultColumn reads it by column index, so it must have an entry for
  ''' every column that gets created.
  ''' </summary>
  Private _minColWidths As New List(Of Integer)
  Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.CustomControls.ColumnContainerLayout")

  ''' <summary>
  ''' SpacingHorizontal is either one number used for every gap, or a list split on this
  ''' delimiter. GetColumnSpacing applies the rules.
  ''' </summary>
  Public Const DefaultHorizontalSpacingDelim As String = ","
  Public Const DefaultHorizontalSpacing As String = "24"
  Public Const DefaultMinColumnWidth As Integer = 10

  ''' <summary>
  ''' Compares the stored column figures with the live controls, not with the pre-refresh
  ''' snapshot.
  ''' </summary>
  Public ReadOnly Property IsDirty As Boolean
    Get
      Return HasSizeChanged()
    End Get
  End Property

#Region " User adjustable properties "

  Public Property IgnoreInvisibleControlSize As ContainerIgnoreInvisibleControlSizeType = ContainerIgnoreInvisibleControlSizeType.WidthAndHeight

  Public Property MinColWidth As Integer = DefaultMinColumnWidth

  Public Property OverrideContainerPadding As Integer = -1

  ''' <summary>
  ''' -1 means unset. AlignInColumns uses it only when SpacingVertical is negative.
  ''' </summary>
  Public Property OverrideContainerMargin As Integer = -1

  Public Property NumberofColumns As Integer

  Public Property MinContainerWidth As Integer

  Public Property GrowOnly As Boolean

  Public Property FreezeColumns As Boolean

  Public Property FreezeRows As Boolean

  Public Property LayoutType As ContainerLayoutType = ContainerLayoutType.Default

  Public Property SpacingHorizontal As String = DefaultHorizontalSpacing

  ''' <summary>
  ''' -1 means unset. In AlignInColumns a value of 0 or more takes priority over margins and is
  ''' split half above and half below each control.
  ''' </summary>
  Public Property SpacingVertical As Integer = -1

  Public Property IgnoreTopPaddingWhenCaptionIsBlank As Boolean = True

#End Region

  Public Sub New(ByVal ctrl As Control)
    _ctl = ctrl
    NumberofColumns = 1
  End Sub

#Region " Private methods "

  Private Function IsInitialized() As Boolean
    Return _details.Count > 0
  End Function

  ''' <summary>
  ''' Rebuilds default column data, then does the same in nested IColumnContainer children when
  ''' recursive.
  ''' </summary>
  Public Sub Reset(Optional ByVal recursive As Boolean = True)
    InitColumnData()
    If recursive Then
      For Each ctl As Control In _ctl.Controls
        If TypeOf ctl Is IColumnContainer Then
          CType(ctl, IColumnContainer).Reset(True)
        End If
      Next
    End If
  End Sub

  Private Sub InitColumnData()
    _details.Clear()
    For Index As Integer = 0 To NumberofColumns - 1
      Dim cd As ContainerColumnDetail = CreateDefaultColumn(Index)
      _details.Add(cd)
    Next
  End Sub

  ''' <summary>
  ''' Adds one control's size to its column's figures and then recomputes every column X.
  ''' </summary>
  Private Sub UpdateMyColumnData(ByVal ctl As Control)
    If _details.Count = 0 Then InitColumnData()

    ' Ignore Lines
    If TypeOf ctl Is BaslerLine Then Exit Sub

    Dim colNum As Integer = GetControlColumnNumber(ctl)
    ' Controls numbered past the column count are ignored.
    If colNum < 1 OrElse colNum > NumberofColumns Then Return

    '// UpdateColWidth can flow-through!
    TryUpdateColWidth(colNum - 1, ctl)
    ' Heights add up, so each control may be passed only once between Reset calls.
    TryUpdateHeights(colNum - 1, ctl)
    RefreshX()
  End Sub

#End Region

  ''' <summary>
  ''' Entries past NumberofColumns are ignored, and columns with no entry keep their width.
  ''' Exceptions are swallowed, for example when column data has not been built yet.
  ''' </summary>
  Public Sub SetColumnWidths(ByVal widths As List(Of Integer))
    Try
      For i As Integer = 0 To NumberofColumns - 1
        If i <= widths.Count - 1 Then
          _details(i).Width = widths(i)
        End If
      Next
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Nothing clears the list. Otherwise the caller's list is kept by reference, so later changes
  ''' to it affect new columns.
  ''' </summary>
  Public Sub SetColumnMinWidths(ByVal minwidths As List(Of Integer))
    If (minwidths Is Nothing) Then
      _minColWidths.Clear()
    Else
      _minColWidths = minwidths
    End If
  End Sub

  ''' <summary>
  ''' The order matters. Nested containers refresh first so their final sizes are measured here,
  ''' then this container measures its controls and lays them out. Always returns True.
  ''' </summary>
  Public Function RefreshContainer(Optional ByVal recursive As Boolean = True) As Boolean
    ' Save previous values so we can see if an actual change occurred during refresh.
    _detailsPreRefresh.Clear()
    _detailsPreRefresh.AddRange(_details)

    Reset(recursive)

    '// "Refresh" the child container objects
    If recursive Then
      For Each ctl As Control In _ctl.Controls
        If TypeOf ctl Is IColumnContainer Then
          CType(ctl, IColumnContainer).RefreshContainer(True)
        End If
      Next
    End If

    '// Update the columns...
    For Each ctl As Control In _ctl.Controls
      ' Controls that are not column controls count only when the parent has a single column.
      ' The parent must implement IColumnContainer.
      If TypeOf ctl Is IColumnControl OrElse CType(ctl.Parent, IColumnContainer).NumberOfColumns = 1 Then
        UpdateMyColumnData(ctl)
      End If
    Next

    '// Layout controls (use new col data)
    LayoutControl()

    Return True
  End Function

  ''' <summary>
  ''' Each X is the previous column's X, plus the gap after it, plus its width. Example: widths
  ''' 100 and 80 with spacing "24" give X = 0 and 124.
  ''' </summary>
  Private Sub RefreshX()
    If _details.Count = 0 Then Exit Sub
    _details(0).X = 0
    For i As Integer = 1 To _details.Count - 1
      _details(i).X = _details(i - 1).X + GetColumnSpacing(i - 1) + _details(i - 1).Width
    Next
  End Sub

  ''' <summary>
  ''' Example with 3 columns: "10,20,30" gives 10, 20, 30; "10,20" gives 10, 20, 0; "24" gives 24,
  ''' 24, 0. Other list lengths, or text that does not parse, fall back to 24.
  ''' </summary>
  Private Function GetColumnSpacing(ByVal idx As Integer) As Integer
    Try
      If _SpacingHorizontal.Contains(DefaultHorizontalSpacingDelim) Then
        Dim ary() As String = Split(_SpacingHorizontal, DefaultHorizontalSpacingDelim)

        ' For each col is defined, return it (first..last, can be 0). 
        If ary.Length = NumberofColumns Then
          Return CInt(ary(idx))
        End If

        ' If only SOME values are defined, use them where applicable, else, 0. 
        If (ary.Length = (NumberofColumns - 1)) And (idx < NumberofColumns - 1) Then
          Return CInt(ary(idx))
        ElseIf (ary.Length = (NumberofColumns - 1)) And (idx = NumberofColumns - 1) Then
          Return 0
        End If
      Else

        ' If NO spacing was defined... Only take spacing where appropriate, else 0
        If idx = NumberofColumns - 1 Then Return 0

        ' Defaulting, try to assume 1 value was specified.. 
        Dim val As Integer
        If Integer.TryParse(_SpacingHorizontal, val) Then Return val
      End If
    Catch ex As Exception

    End Try

    Return CInt(DefaultHorizontalSpacing)
  End Function

  ''' <summary>
  ''' Example: widths 100 and 80, spacing "24", left and right padding 3 each. The result is 100 +
  ''' 80 + 24 + 0 + 6 = 210.
  ''' </summary>
  Public Function GetTotalWidth() As Integer
    Dim width As Integer
    For i As Integer = 0 To NumberofColumns - 1
      width += GetColumnWidth(i)
    Next
    width += GetTotalGapSize()
    width += _ctl.Padding.Left + _ctl.Padding.Right
    Return width
  End Function

  Private Sub SyncColumns()

    If NumberofColumns > _details.Count Then
      Dim count As Integer = _details.Count
      For Index As Integer = count To NumberofColumns - 1
        CreateDefaultColumn(Index)
      Next

    ElseIf NumberofColumns < _details.Count Then
      Dim count As Integer = _details.Count
      For Index As Integer = count To (_details.Count - NumberofColumns) - 1 Step -1
        _details.RemoveAt(Index)
      Next
    End If
  End Sub

  Private Function GetColumnWidth(ByVal colIdx As Integer) As Integer
    Return _details(colIdx).Width
  End Function

  Private Function GetColumnMinWidth(ByVal colIdx As Integer) As Integer
    Return _details(colIdx).MinWidth
  End Function

  Private Function GetTotalGapSize() As Integer
    Dim sum As Integer = 0
    For i As Integer = 0 To NumberofColumns - 1
      sum += GetColumnSpacing(i)
    Next
    Return sum
  End Function

  Private Function AreColumnsOutofSync() As Boolean
    Return _details.Count <> NumberofColumns
  End Function

  ''' <summary>
  ''' Controls without IColumnControl belong to column 1. Out-of-range numbers are returned
  ''' unchanged, and callers filter them.
  ''' </summary>
  Private Function GetControlColumnNumber(ByVal ctl As Control) As Integer
    If TypeOf ctl Is IColumnControl Then
      Dim colNum As Integer = CType(ctl, IColumnControl).ColumnNumber
      If (colNum < 1) Or (colNum > NumberofColumns) Then
        ' ...can't "throw exception" as it would kill whole dependency chain on inherittance...
      End If
      Return colNum
    Else
      Return 1
    End If
  End Function

  ''' <summary>
  ''' Reserves 40 extra pixels of width for a control that asks for room for an error provider
  ''' icon.
  ''' </summary>
  Private Shared Function GetErrorProviderSpace(ByVal ctl As Control) As Integer
    Dim colCtl As IColumnControl = TryCast(ctl, IColumnControl)
    If colCtl IsNot Nothing Then
      If colCtl.NeedsSpaceForErrorProvider Then Return 40
    End If
    Return 0
  End Function

  ''' <summary>
  ''' Only widens the column, and only past both its current Width and MinWidth. The width used
  ''' includes any error provider space.
  ''' </summary>
  Private Function TryUpdateColWidth(ByVal colIdx As Integer, ByVal ctl As Control) As Boolean

    ' Don't update if being hidden (only when IgnoreInvisibleControlSize covers the width). 
    If ctl.Parent.Visible And (Not ctl.Visible) Then
      If (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.WidthOnly) Or
         (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.WidthAndHeight) Then Exit Function
    End If

    If colIdx > _details.Count - 1 Then Exit Function

    Dim CtlErrorProviderSpace As Integer = GetCtlWidth(ctl)
    If CtlErrorProviderSpace > _details(colIdx).Width Then
      If CtlErrorProviderSpace > _details(colIdx).MinWidth Then
        _details(colIdx).Width = CtlErrorProviderSpace
      End If
    End If

    ' Records the widest GroupBox or Panel in the column and the control that set it.
    ' LayoutHorizontally sizes the column's containers to this width.
    If IsContainer(ctl) Then
      If ctl.Width > _details(colIdx).MaxGroupBoxWidth Then
        _details(colIdx).MaxGroupBoxWidth = ctl.Width
        _details(colIdx).MaxGroupBoxWidthCtl = ctl
      End If
    End If
  End Function

  ''' <summary>
  ''' With GrowOnly, the last column may take the room the container already has to the right of
  ''' its X. Example: width 400, X 150 and right padding 5 give 245, used only if it is above both
  ''' Width and MinWidth.
  ''' </summary>
  Private Function TryGetLastColumnWidth(ByVal width As Integer) As Integer
    Dim icc As IColumnContainer = CType(_ctl, IColumnContainer)
    If icc.GrowOnly Then
      ' Make sure the width calc is based on the size of the container parent (for last control in last column only). 
      Dim lastcol As ContainerColumnDetail = _details(icc.NumberOfColumns - 1)
      Dim potentialWidth As Integer = _ctl.Width - (lastcol.X) - _ctl.Padding.Right
      If potentialWidth > lastcol.Width Then
        If potentialWidth > lastcol.MinWidth Then
          Return potentialWidth
        End If
      End If
    End If

    Return width
  End Function


  ''' <summary>
  ''' Height is the sum of the column's control heights. MaxRowHeight and MinRowHeight hold the
  ''' extremes.
  ''' </summary>
  Private Function TryUpdateHeights(ByVal colIdx As Integer, ByVal ctl As Control) As Boolean

    If ctl.Parent.Visible And (Not ctl.Visible) Then
      If (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.HeightOnly) Or
      (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.WidthAndHeight) Then Exit Function
    End If
    If colIdx > _details.Count - 1 Then Exit Function

    _details(colIdx).Height += ctl.Height

    If ctl.Height > _details(colIdx).MaxRowHeight Then
      _details(colIdx).MaxRowHeight = ctl.Height
    End If

    If ctl.Height < _details(colIdx).MinRowHeight Then
      _details(colIdx).MinRowHeight = ctl.Height
    End If

  End Function

#Region " Vertical alignment methods "

  ''' <summary>
  ''' Column layouts stack controls. Row layouts align through ScreenLayoutUtils and then shift
  ''' every control so the first one starts at the internal Y.
  ''' </summary>
  Private Sub LayoutVertically()

    ' FreezeRows leaves every vertical position and the container height unchanged.
    If _FreezeRows Then Exit Sub

    Select Case _LayoutType

      Case ContainerLayoutType.Default, ContainerLayoutType.Columns
        AlignInColumns()
        Exit Sub

      Case ContainerLayoutType.AlignInRowsByTops, ContainerLayoutType.AlignInRowsByCenters,
         ContainerLayoutType.AlignInRowsByBottoms, ContainerLayoutType.AlignInRowsEvenHeights
        '// perform this only on actual "row based" layout requests. 

      Case Else
        Exit Sub
    End Select

    '// "Top-Align all controls programatically" 
    'the top of the first control should be at the start point set at design time. 
    'first control == upper-left corner of "presumed start point".
    Dim controlOffset As Integer
    Dim firstcontrol As Windows.Forms.Control = GetFirstControl()
    ' With no first control there is no offset to measure.
    If firstcontrol Is Nothing Then Exit Sub

    '// Use GetControlInternalY() to account for top padding value changes as well. 
    controlOffset = GetControlInternalY() - firstcontrol.Top

    Dim sl As New Basler.Utilities.ScreenLayoutUtils(CType(_ctl.FindForm, ContainerControl))
    sl.SetTarget(_ctl)

    ' A negative value means no gap between rows here, whereas AlignInColumns falls back to
    ' margins.
    If SpacingVertical >= 0 Then
      sl.VerticalSpacing = SpacingVertical
    Else
      sl.VerticalSpacing = 0
    End If


    ' AlignInRows (Tops, Centers, Bottoms, EvenHeights)
    ' Row based Layouts (no variable padding/margin spacing between controls).
    Select Case _LayoutType
      Case ContainerLayoutType.AlignInRowsByTops
        sl.AlignInRowsUsingGrid(AddressOf GetGrid, ScreenLayoutUtilsRowAlignment.Tops)
      Case ContainerLayoutType.AlignInRowsByCenters
        sl.AlignInRowsUsingGrid(AddressOf GetGrid, ScreenLayoutUtilsRowAlignment.Centers)
      Case ContainerLayoutType.AlignInRowsByBottoms
        sl.AlignInRowsUsingGrid(AddressOf GetGrid, ScreenLayoutUtilsRowAlignment.Bottoms)
      Case ContainerLayoutType.AlignInRowsEvenHeights
        sl.AlignInRowsUsingGrid(AddressOf GetGrid, ScreenLayoutUtilsRowAlignment.EvenHeights)
    End Select

    ' Offset all based on 'what the programmer intended' in lieu of what we find... 
    ' (Offset the "y-position" to be align to it's "internal y" (save all other props))
    For Each ctl As Control In _ctl.Controls
      ' Every child moves by the same amount, including controls outside the grid.
      ctl.Top += controlOffset
    Next

    ' Finally, resize the container.
    _ctl.Height = Me.GetGridMaxBottom(GetGrid(_ctl)) + _ctl.Padding.Bottom
  End Sub

  ''' <summary>
  ''' Returns the topmost control of column 1, because columns are sorted by Y. Returns Nothing
  ''' when there are no columns or column 1 is empty.
  ''' </summary>
  Private Function GetFirstControl() As Windows.Forms.Control
    Try
      Dim grid As List(Of List(Of Windows.Forms.Control)) = GetGrid(_ctl)

      'Test Boundaries
      If grid(0).Count = 0 Then Return Nothing

      ' Since we got one, return the first one. 
      Return grid(0)(0)
    Catch ex As Exception
    End Try
    Return Nothing
  End Function

  ''' <summary>
  ''' For a GroupBox, DisplayRectangle.Top already includes the caption area and padding. A blank
  ''' caption can drop Padding.Top again. Returns 0 on error.
  ''' </summary>
  Private Function GetControlInternalY() As Integer
    Try
      ' Consideration for Container Padding and Default GroupBox Padding (Caption, etc.)  
      If TypeOf _ctl Is GroupBox Then
        Dim gb As GroupBox = CType(_ctl, GroupBox)
        Dim internalYBaseValue As Integer = gb.DisplayRectangle.Top

        ' Override the "delta'd" value for default padding for the group box .. 
        If IgnoreTopPaddingWhenCaptionIsBlank And gb.Text = String.Empty Then  ' Need to "reset" to effecitvely "zero" out the bounding caption padding default. 
          Return internalYBaseValue - _ctl.Padding.Top
        Else
          Return internalYBaseValue
        End If
      Else
        Return _ctl.Padding.Top
      End If
    Catch ex As Exception
    End Try

    Return 0
  End Function

  Private Function GetGrid(ByVal ctl As Control) As List(Of List(Of Control))
    Return CType(ctl, IColumnContainer).ToColumnArray
  End Function

  ''' <summary>
  ''' The grid holds one list per column, each sorted by Y (see ToColumnArray).
  ''' </summary>
  Private Function GetGridMaxBottom(ByVal grid As List(Of List(Of Control))) As Integer
    Dim maxY As Integer = -1
    Dim colIdx As Integer = grid(0).Count - 1
    Dim nextRow As New List(Of Control)
    Dim col As List(Of Control)
    For row As Integer = 0 To grid.Count - 1
      col = grid(row)
      For Each item As Control In col
        maxY = Math.Max(item.Bottom, maxY)
      Next
    Next

    Return maxY

  End Function

#End Region

  ''' <summary>
  ''' Any exception counts as no change. Each scan stops at the first column whose measured
  ''' maximum is zero or less.
  ''' </summary>
  Private Function HasSizeChanged() As Boolean
    Try
      Dim align As IColumnContainer = CType(_ctl, IColumnContainer)
      Dim WidthHasChanged As Boolean
      Dim HeightHasChanged As Boolean

      For c As Integer = 1 To align.NumberOfColumns
        Dim MaxWidth As Integer = ScreenLayoutUtils.GetMaxWidth(GetColumn(c, (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.WidthOnly) Or
                                                                              (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.WidthAndHeight)))

        If MaxWidth <= 0 Then Exit For
        ' A measured maximum equal to MinWidth is not treated as a change.
        If (_details(c - 1).Width <> MaxWidth) AndAlso (MaxWidth <> _details(c - 1).MinWidth) Then WidthHasChanged = True
        If WidthHasChanged Then Exit For
      Next
      If WidthHasChanged Then Return True

      For c As Integer = 1 To align.NumberOfColumns
        Dim col As List(Of Control) = GetColumn(c, (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.HeightOnly) Or
                                                   (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.WidthAndHeight))
        Dim MaxHeight As Integer = ScreenLayoutUtils.GetMaxHeight(col)
        If MaxHeight <= 0 Then Exit For
        If _details(c - 1).MaxRowHeight <> MaxHeight Then
          HeightHasChanged = True
          Exit For
        End If

        Dim MinHeight As Integer = ScreenLayoutUtils.GetMinHeight(col)
        If _details(c - 1).MinRowHeight <> MinHeight Then
          HeightHasChanged = True
          Exit For
        End If
      Next

      If HeightHasChanged Then Return True
    Catch ex As Exception
    End Try
    Return False
  End Function

#Region " Control powered getCtlWidth functions "

  Private Function GetCtlWidth(ByVal ctl As Control) As Integer
    Dim ErrorProviderSpace As Integer = GetErrorProviderSpace(ctl)

    Return ctl.Width + ErrorProviderSpace

  End Function

  Private Function GetCtlBottom(ByVal ctl As Control) As Integer
    Return ctl.Bottom
  End Function

#End Region

  ''' <summary>
  ''' Width and MinWidth both start at the minimum width. X is provisional until RefreshX runs.
  ''' Example: width 10 and spacing "24" give column 1 an X of 1 * (10 + 24) = 34.
  ''' </summary>
  Private Function CreateDefaultColumn(ByVal colIdx As Integer) As ContainerColumnDetail

    Dim colWidth As Integer = MinColWidth
    If _minColWidths.Count > 0 Then colWidth = _minColWidths(colIdx)

    Dim X As Integer = colIdx * (colWidth + GetColumnSpacing(colIdx))
    Return New ContainerColumnDetail(X, colWidth, colWidth, 0)
  End Function

  Private Shared Function IsContainer(ByVal ctl As Control) As Boolean
    ' Subclasses of GroupBox or Panel also count as containers here.
    Return TypeOf ctl Is Windows.Forms.GroupBox Or TypeOf ctl Is Windows.Forms.Panel
  End Function

  ''' <summary>
  ''' Lays out only the dimensions that changed in this refresh, horizontal before vertical. All
  ''' exceptions are swallowed.
  ''' </summary>
  Private Function LayoutControl() As Boolean
    Try

      ' Nothing to do if lay out is none.... 
      If _LayoutType = ContainerLayoutType.None Then Exit Function

      Dim widthDirty As Boolean
      Dim heightDirty As Boolean
      GetRefreshInfo(widthDirty, heightDirty)
      If widthDirty Then LayoutHorizontally()
      If heightDirty Then LayoutVertically()
    Catch ex As Exception
    End Try
  End Function

  ''' <summary>
  ''' On the first refresh the snapshot is empty, so the column counts differ and both dimensions
  ''' are laid out.
  ''' </summary>
  Private Sub GetRefreshInfo(ByRef dirtyWidth As Boolean, ByRef dirtyHeight As Boolean)
    dirtyWidth = False
    dirtyHeight = False
    If _details.Count <> _detailsPreRefresh.Count Then
      dirtyWidth = True
      dirtyHeight = True
      Exit Sub
    End If

    For i As Integer = 0 To _details.Count - 1
      If _details(i).Width <> _detailsPreRefresh(i).Width Then dirtyWidth = True
      If _details(i).MaxGroupBoxWidth <> _detailsPreRefresh(i).MaxGroupBoxWidth Then dirtyWidth = True
      If _details(i).MaxRowHeight <> _detailsPreRefresh(i).MaxRowHeight Then dirtyHeight = True
      If _details(i).MinRowHeight <> _detailsPreRefresh(i).MinRowHeight Then dirtyHeight = True
      If _details(i).Height <> _detailsPreRefresh(i).Height Then dirtyHeight = True
    Next
  End Sub

  ''' <summary>
  ''' Without GrowOnly, the width becomes the larger of the content width and MinContainerWidth.
  ''' Example: contents 210 and minimum 300 give 300.
  ''' </summary>
  Private Sub ResizeWidthToFitContents()
    Try
      ' If GrowOnly = True, only grow; otherwise fit the width to the contents.
      Dim resizeWidth As Integer
      Dim totalWidth As Integer = GetTotalWidth()
      Dim MinWidth As Integer = Math.Max(totalWidth, _MinContainerWidth)
      Dim hasChangedSize As Boolean
      If _GrowOnly Then
        If _ctl.Width < MinWidth Then
          resizeWidth = MinWidth
          hasChangedSize = True
        Else
          resizeWidth = _ctl.Width
        End If
      Else
        If _ctl.Width <> MinWidth Then
          resizeWidth = MinWidth
          hasChangedSize = True
        End If
      End If

      'Only re-size if we have something to work with...
      If resizeWidth <> 0 And hasChangedSize Then _ctl.Width = resizeWidth
    Catch ex As Exception
    End Try
  End Sub

  Private Sub ResizeHeightToFitContents()

  End Sub

#Region " Horizontal Alignment Functions "

  ''' <summary>
  ''' Left, Center and Right place a control inside its column, offset by the left padding.
  ''' ParentLeft ignores the column X.
  ''' </summary>
  Private Sub LayoutHorizontally()
    Try

      ' FreezeColumns leaves every horizontal position and the container width unchanged.
      If _FreezeColumns Then Exit Sub
      For Each c As Control In _ctl.Controls

        ' Note: BaslerLine can not be bound by CC - so skip. 
        If TypeOf (c) Is BaslerLine Then Continue For

        Dim colnum As Integer = GetControlColumnNumber(c)
        ' Controls numbered outside 1 to the column count keep their position.
        If (colnum < 1 OrElse colnum > _details.Count) Then Continue For

        Dim cd As ContainerColumnDetail = _details(colnum - 1)

        ' Set the basic configurations here (apply the column details first here) 
        Dim colAlign As ColumnControlAlignment = ColumnControlAlignment.Left
        Dim X As Integer = 0

        ' Set the default "left side" left coordinate here (for the "left" side of the control) 
        X = _ctl.Padding.Left

        ' Override the defaults for specific control if the column align property is specifed.   
        If (TypeOf c Is IColumnControl) Then colAlign = CType(c, IColumnControl).ColumnAlignment

        ' Only the last column can use the extra GrowOnly space.
        Dim width As Integer = If(colnum = _details.Count, TryGetLastColumnWidth(cd.Width), cd.Width)

        ' change control bound width, as need
        Select Case colAlign
          Case ColumnControlAlignment.Left
            c.Left = cd.X + X
          Case ColumnControlAlignment.Center
            ' Example: a column 120 wide and a control 80 wide give a 20 pixel indent.
            c.Left = cd.X + X + CInt((width - c.Width) / 2)
          Case ColumnControlAlignment.Right
            c.Left = cd.X + X + (width - c.Width)

          Case ColumnControlAlignment.ParentLeft
            c.Left = X
          Case ColumnControlAlignment.ParentCenter
            c.Left = CInt((_ctl.Width - c.Width) / 2)
          Case ColumnControlAlignment.ParentRight
            c.Left = ((_ctl.Width) - (c.Width))
          Case Else
        End Select

        ' Nested containers are sized to the widest container in the same column.
        If IsContainer(c) AndAlso cd.MaxGroupBoxWidth > 0 Then
          ' If GrowOnly = True, only grow the container; otherwise size it to the widest container in the column.
          If _GrowOnly Then
            If c.Size.Width < cd.MaxGroupBoxWidth Then
              c.Size = New Drawing.Size(cd.MaxGroupBoxWidth, c.Size.Height)
            End If
          Else
            If c.Size.Width <> cd.MaxGroupBoxWidth Then
              c.Size = New Drawing.Size(cd.MaxGroupBoxWidth, c.Size.Height)
              ' Note: If control was NOT set to grow only at initialization moment, enabling "GROWONLY" property at this point.
              If TypeOf c Is IColumnContainer Then CType(c, IColumnContainer).GrowOnly = True
            End If
          End If
        End If
      Next

      ' Make the overall width change as necessary as well.... 
      ResizeWidthToFitContents()

    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Stacks each column downward from the internal Y, in Y order. The first control gets no top
  ''' padding. Example: SpacingVertical 8, start 20, heights 23 and 21 give tops 20 and 51 and an
  ''' end of 76.
  ''' </summary>
  Private Sub AlignInColumns()

    Dim maxY As Integer
    Dim controlBottoms As New List(Of Integer)
    Dim endY As Integer

    Dim grid As New List(Of List(Of Windows.Forms.Control))
    For colnumber As Integer = 1 To (CType(_ctl, IColumnContainer)).NumberofColumns

      ' Only get those that are at least... visible (if "IgnoreInvisibleControlSize" is covering "height"? )
      Dim col As List(Of Windows.Forms.Control) = GetColumn(colnumber, (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.HeightOnly) Or
                                                                       (_IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.WidthAndHeight))

      ' Order by Y. 
      col.Sort(AddressOf ScreenLayoutUtils.YComparer)
      Dim CurrentY As Integer = GetControlInternalY()
      Dim TPadding As Integer
      Dim BPadding As Integer
      Dim First As Boolean = True
      For Each c As Control In col
        ' If Spacing between controls is specified, then apply spacing value directly (top and bottom "half values" will be used)
        ' Otherwise, use the user adjustable OverrideContainerMargin (if specified) - Else, use the control's own margin.
        If _SpacingVertical >= 0 Then
          ' Half applied to the control's top, half applied to its bottom... 
          TPadding = CInt(_SpacingVertical / 2)
          ' CInt rounds halves to even, so 5 / 2 gives 2 and 7 / 2 gives 4.
          BPadding = CInt(_SpacingVertical / 2)
        ElseIf _OverrideContainerMargin >= 0 Then
          TPadding = OverrideContainerMargin
          BPadding = OverrideContainerMargin
        Else
          TPadding = c.Margin.Top
          BPadding = c.Margin.Bottom
        End If

        '// If not assigned to a column, only apply if single column.  Otherwise, ignore.... 
        If (TypeOf c Is IColumnControl) OrElse (Me.NumberOfColumns = 1) Then
          Dim CtrlHeight As Integer = c.Height + BPadding

          If First Then
            c.Top = CurrentY
          Else
            CurrentY += TPadding
            c.Top = CurrentY
          End If

          ' Increment current Y by control height (w/bottom padding applied).
          CurrentY += CtrlHeight

          ' Store the end Y of this control (the bottom padding acts as the end of the column).
          endY = c.Bottom + BPadding

          ' Move on to the next control. 
          First = False
        End If
      Next

      ' Add the end position of the last control in the stack to the controlsBottom list collector here... 
      controlBottoms.Add(endY)
    Next


    ' Find the lowest column bottom and size the container to it.
    maxY = -1
    For Each ybottom As Integer In controlBottoms
      maxY = Math.Max(ybottom, maxY)
    Next
    maxY += _ctl.Padding.Bottom
    ' The height is set only when the result is positive.
    If maxY > 0 Then
      If _GrowOnly Then
        If _ctl.Size.Height < maxY Then _ctl.Size = New Drawing.Size(_ctl.Size.Width, maxY)
      Else
        _ctl.Size = New Drawing.Size(_ctl.Size.Width, maxY)
      End If
    End If
  End Sub

#End Region

  ''' <summary>
  ''' colNum is 1-based. The result keeps Controls order, unsorted. Hidden children of a visible
  ''' parent are skipped when requested.
  ''' </summary>
  Public Function GetColumn(ByVal colNum As Integer, Optional ByVal IgnoreInvisibleControls As Boolean = False) As List(Of Control)
    Dim icc As IColumnContainer = CType(_ctl, IColumnContainer)

    Dim list As New List(Of Control)
    For Each ctl As Control In _ctl.Controls
      ' Are invisible controls being ingored? 
      If IgnoreInvisibleControls And Not ctl.Visible And ctl.Parent.Visible Then Continue For
      If TypeOf ctl Is IColumnControl Then
        If CType(ctl, IColumnControl).ColumnNumber = colNum Then list.Add(ctl)

      ElseIf icc.NumberOfColumns = 1 And (colNum = 1) Then
        list.Add(ctl)
      End If
    Next

    Return list
  End Function

#Region " Public methods "

  '// Sets the horizontal spacing value only. 
  Public Sub SetHorizontalSpacing(ByVal hspace As Integer)
    ' A single value applies to every gap except the one after the last column.
    SpacingHorizontal = hspace.ToString()
  End Sub

  ''' <summary>
  ''' Returns one Y-sorted list per column. On an exception, the lists built so far are returned.
  ''' </summary>
  Public Function ToColumnArray() As List(Of List(Of Control))
    Dim colList As New List(Of List(Of Control))
    Try

      Dim hasCols As IColumnContainer = CType(_ctl, IColumnContainer)

      For columnNumber As Integer = 1 To hasCols.NumberofColumns
        ' Columns should contain only visible items for proper alignment (even those set to "ignore invisible controls").
        ' (otherwise, a control removed from GUI view at run time will "throw all other contols off mark, as it's LAYOUT sort only captures those visibile) 
        Dim col As List(Of Control) = GetColumn(columnNumber, _IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.HeightOnly Or _IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.WidthAndHeight)
        colList.Add(col)
        colList(colList.Count - 1).Sort(AddressOf ScreenLayoutUtils.YComparer)
      Next
    Catch ex As Exception
    End Try

    Return colList
  End Function

#End Region

End Class
