' Moves and resizes a list of target WinForms controls inside one container view: stacking them,
' aligning their edges, giving them equal sizes and spreading them in rows or columns. Callers
' first fill the target list through a SetTarget overload, either with controls or with names
' searched recursively in the view, and then call layout methods that act on that list using the
' spacing and grid settings. Most instance layout methods re-run themselves through the view's
' Invoke when called off its UI thread, and they swallow any exception, so a failure leaves a
' partial layout and reports no error. Row and column methods group the targets through GetGrid
' and GetGridByOrder, which sort the shared target list in place, so the list's order changes
' after any such call. Shared helpers measure the extents of any set of controls.
Imports System.Windows.Forms
Imports Basler.TracerX

Public Class ScreenLayoutUtils

    ''' <summary>
    '''   A control and the column it belongs to
    ''' </summary>
    <DebuggerDisplay("Column:{ColumnNumber}, ControlName:{Ctl.Name}")> _
    Public Class ControlColumnMap
        Public Property Ctl As Control
        ''' <summary>
        ''' Read only by AlignDisparateContainerChildrenInColumns, which walks column numbers from 1
        ''' up to the largest present, so a map entry with a number below 1 is never placed.
        ''' </summary>
        Public Property ColumnNumber As Integer
    End Class

    ''' <summary>
    ''' Starting value for both HorzizontalSpacing and VerticalSpacing, and the value
    ''' ResetToDefaults restores.
    ''' </summary>
    Private Const SpacingC As Integer = 20

    ''' <summary>
    ''' Used as the Invoke target for UI-thread marshalling and as the root searched by name
    ''' lookups. Only the constructor sets it.
    ''' </summary>
    Private _view As ContainerControl
    ''' <summary>
    ''' The shared target list. GetControls hands out this same instance, and GetGridByOrder sorts
    ''' it in place, so callers see any reordering made by a row or column method.
    ''' </summary>
    Private _controls As New List(Of Control)
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.Utilities.ScreenLayoutUtils")
    Private Enum GridType
        ByRows
        ByColumns
    End Enum
    ''' <summary>
    ''' Each delegate matches the signature of one method that passes itself to _view.Invoke when
    ''' InvokeRequired is true, with its arguments packed in an object array.
    ''' </summary>
    Private Delegate Function GetGridDelegate(ByVal type As GridType) As List(Of List(Of Control))
    Private Delegate Sub AlignInRowsUsingGridDelegate(ByVal fn As GetGridArray, ByVal alignType As ScreenLayoutUtilsRowAlignment)
    Private Delegate Sub AlignLeftDelegate(ByVal x As Integer)
    Private Delegate Sub SetVisibilityDelegate(visible As Boolean)
    Private Delegate Sub SetEnabledDelegate(enabled As Boolean)
    Private Delegate Sub SetWidthDelegate(ByVal h As Integer)
    Private Delegate Sub SetHeightDelegate(ByVal h As Integer)
    Private Delegate Sub SetMarginsDelegate(ByVal all As Integer)
    Private Delegate Sub SetTopAndBottomMarginsDelegate(ByVal tb As Integer)
    Private Delegate Sub ShiftDownDelegate(ByVal deltaY As Integer)
    Private Delegate Function AlignToFirstTopDelegate() As Integer
    Private Delegate Function AlignTopsDelegate(ByVal y As Integer) As Integer
    Private Delegate Function AlignToMaxTopDelegate() As Integer
    Private Delegate Function AlignToMaxHeightTopDelegate() As Integer
    Private Delegate Function StretchToMaxBottomsByTypeDelegate(ByVal gtype As GridType) As List(Of Control)
    ''' <summary>
    ''' Callback for AlignInRowsUsingGrid, which maps each target control to a grid. That method
    ''' takes grid(0).Count as the column count, so every inner list needs at least that many
    ''' entries; a shorter one raises an exception that silently ends the layout.
    ''' </summary>
    Public Delegate Function GetGridArray(ByVal ctl As Control) As List(Of List(Of Control))


#Region "Properties"

    ''' <summary>
    ''' With UnKnown, GetGrid builds the grid in whichever direction was requested. With Rows or
    ''' Columns, it always builds in that direction and transposes the result when the other
    ''' direction is asked for.
    ''' </summary>
    Public Property GridLayoutType As ScreenLayoutUtilsGridLayoutType = ScreenLayoutUtilsGridLayoutType.UnKnown

    Private _HorizontalSpacing As Integer = SpacingC
    ''' <summary>
    ''' The setter ignores negative values, so assigning -5 keeps the previous spacing. The getter
    ''' and setter both use _HorizontalSpacing, which AlignDisparateContainerChildrenInColumns reads
    ''' directly.
    ''' </summary>
    Public Property HorzizontalSpacing As Integer
        Get
            Return _HorizontalSpacing
        End Get
        Set(value As Integer)
            If (value >= 0) Then
                _HorizontalSpacing = value
            End If
        End Set
    End Property

    Private _VerticalSpacing As Integer = SpacingC
    ''' <summary>
    ''' Negative values are ignored, as for HorzizontalSpacing.
    ''' </summary>
    Public Property VerticalSpacing As Integer
        Get
            Return _VerticalSpacing
        End Get
        Set(value As Integer)
            If (value >= 0) Then
                _VerticalSpacing = value
            End If
        End Set
    End Property

#End Region


    ''' <summary>
    ''' The view must be the container that holds the targets, because name lookups search only its
    ''' control tree and UI-thread checks use it.
    ''' </summary>
    Public Sub New(ByVal view As ContainerControl)
        _view = view
    End Sub

    ''' <summary>
    ''' Returns the live list, not a copy, so adding or removing items changes what later layout
    ''' calls act on.
    ''' </summary>
    Public Function GetControls() As List(Of Control)
        Return _controls
    End Function

    ''' <summary>
    ''' Restores only the two spacings; GridLayoutType and the targets are left as they are.
    ''' </summary>
    Public Sub ResetToDefaults()
        HorzizontalSpacing = SpacingC
        VerticalSpacing = SpacingC
    End Sub

    ''' <summary>
    ''' Copies the settings only, not the view or the targets. AlignInRowsUsingGrid relies on this
    ''' to give a helper instance the same spacing and grid mode.
    ''' </summary>
    Public Sub Copy(slu As ScreenLayoutUtils)
        Me.GridLayoutType = slu.GridLayoutType
        Me.HorzizontalSpacing = slu.HorzizontalSpacing
        Me.VerticalSpacing = slu.VerticalSpacing
    End Sub
#Region "SetTarget"

    ''' <summary>
    ''' Replaces the targets with the given controls in argument order. A single Control argument
    ''' binds to the non-ParamArray overload below, with the same result.
    ''' </summary>
    Public Sub SetTarget(ParamArray ctls() As Control)
        _controls.Clear()
        Dim lst As List(Of Control) = New List(Of Control)
        For Each ctl As Control In ctls
            lst.Add(ctl)
        Next
        _controls.AddRange(lst)
    End Sub

    ''' <summary>
    ''' AddRange copies the references, so later changes to the caller's list do not affect the
    ''' targets.
    ''' </summary>
    Public Sub SetTarget(ctrls As List(Of Control))
        _controls.Clear()
        _controls.AddRange(ctrls)
    End Sub

    Public Sub SetTarget(ctrl As Control)
        _controls.Clear()
        _controls.Add(ctrl)
    End Sub

    ''' <summary>
    ''' Each name is resolved through ToControl, which searches the view recursively and keeps the
    ''' first match. Names with no match are skipped, so the target count can be smaller than the
    ''' number of names.
    ''' </summary>
    Public Sub SetTarget(ParamArray names() As String)
        _controls.Clear()
        For Each name As String In names
            Dim targetCtl As Control = ToControl(name)
            If targetCtl IsNot Nothing Then
                _controls.Add(targetCtl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The loop runs backwards so that RemoveAt does not shift the indexes of items not yet
    ''' checked.
    ''' </summary>
    Public Sub RemoveInvisibleTargets()
        For idx As Integer = _controls.Count - 1 To 0 Step -1
            If Not _controls(idx).Visible Then
                _controls.RemoveAt(idx)
            End If
        Next
    End Sub

#End Region
#Region "Stacking"

    ''' <summary>
    ''' Uses the current list order, not a sorted one. The first control keeps its place, and each
    ''' later control goes under the one before it, separated by both margins. For example, a
    ''' previous Bottom of 100 with Margin.Bottom 3 and a current Margin.Top of 3 gives Top 106.
    ''' </summary>
    Public Sub StackVertically()
        ' When called from a thread other than the view's, the method runs itself synchronously on
        ' the view's thread through Invoke and returns. The code below then runs on the thread
        ' that owns the controls.
        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf StackVertically))
            Return
        End If

        ' Any exception is swallowed, so a failure part way through leaves the earlier controls
        ' moved and the later ones untouched.
        Try
            If _controls.Count <= 1 Then Return

            For idx = 1 To _controls.Count - 1
                _controls(idx).Top = _controls(idx - 1).Bottom + _controls(idx - 1).Margin.Bottom + _controls(idx).Margin.Top
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The grid here is a list of columns, although the outer loop variable is named rowIdx. In
    ''' each column the first control stays put and each later one is stacked under its predecessor
    ''' with both margins. Left positions are not changed.
    ''' </summary>
    Public Sub StackInColumns()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf StackInColumns))
            Return
        End If

        Try
            If _controls.Count <= 1 Then Return

            Dim grid As List(Of List(Of Control)) = GetGrid(GridType.ByColumns)

            If grid Is Nothing Then
                Return
            End If

            For rowIdx As Integer = 0 To grid.Count - 1
                For colIdx = 0 To grid(rowIdx).Count - 1
                    If colIdx <> 0 Then
                        grid(rowIdx)(colIdx).Top = grid(rowIdx)(colIdx - 1).Bottom + grid(rowIdx)(colIdx - 1).Margin.Bottom + grid(rowIdx)(colIdx).Margin.Top
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives every control in a row the same Top. Each following row starts below the previous
    ''' row's tallest control plus VerticalSpacing. For example, a first row at Top 10 with heights
    ''' 20 and 30 and spacing 20 puts the second row at 60.
    ''' </summary>
    Public Sub AlignTopsByRows()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf AlignTopsByRows))
            Return
        End If

        Try
            If _controls.Count <= 1 Then Return

            Dim grid As List(Of List(Of Control)) = GetGrid(GridType.ByRows)

            If grid Is Nothing Then
                Return
            End If

            ' After the row sort, the first grid cell is the target with the smallest Top, and
            ' that Top anchors the whole layout.
            Dim previousTop = grid(0)(0).Top

            For rowIdx As Integer = 0 To grid.Count - 1
                For colIdx = 0 To grid(rowIdx).Count - 1
                    grid(rowIdx)(colIdx).Top = previousTop
                Next
                previousTop += GetMaxHeight(grid(rowIdx)) + VerticalSpacing
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' For each target control, the callback supplies a grid. The entry at the same index is taken
    ''' from every inner list to form one group. Each group is aligned according to alignType and
    ''' placed VerticalSpacing below the previous group.
    ''' </summary>
    Public Sub AlignInRowsUsingGrid(ByVal fnGetGridArray As ScreenLayoutUtils.GetGridArray, alignType As ScreenLayoutUtilsRowAlignment)

        If _view.InvokeRequired Then
            _view.Invoke(New AlignInRowsUsingGridDelegate(AddressOf AlignInRowsUsingGrid), New Object() {fnGetGridArray, alignType})
            Return
        End If

        Try
            ' A separate helper instance receives each group through SetTarget. This leaves this
            ' instance's _controls, which the For Each below is walking, unchanged. Copy carries
            ' over the spacings and grid mode.
            Dim slu = New ScreenLayoutUtils(_view)
            slu.Copy(Me)

            For Each ctl As Control In _controls
                Dim grid As List(Of List(Of Control)) = fnGetGridArray(ctl)

                ' Reset for each target control. The -1 means the first group keeps the Top of its
                ' first entry.
                Dim previousTop = -1

                For colIdx = 0 To grid(0).Count - 1
                    Dim l As New List(Of Control)

                    For rowIdx As Integer = 0 To grid.Count - 1
                        l.Add(grid(rowIdx)(colIdx))
                    Next

                    If l.Count > 0 Then
                        If previousTop < 0 Then
                            previousTop = l(0).Top
                        End If
                        ' Only the group's first control is moved to the running Top;
                        ' AlignToFirstTop then brings the rest of the group level with it.
                        l(0).Top = previousTop
                        slu.SetTarget(l)

                        ' Every case begins by aligning Tops to the first control. Centers then
                        ' centres vertically on the tallest control, Bottoms moves the controls so
                        ' their bottoms match the lowest bottom, and StretchMaxHeight grows
                        ' heights to that bottom. Any other value aligns nothing, but the running
                        ' Top still advances.
                        Select Case alignType
                            Case ScreenLayoutUtilsRowAlignment.Tops
                                slu.AlignToFirstTop()
                            Case ScreenLayoutUtilsRowAlignment.Centers
                                slu.AlignToFirstTop()
                                slu.CenterControls()
                            Case ScreenLayoutUtilsRowAlignment.Bottoms
                                slu.AlignToFirstTop()
                                slu.AlignMaxBottoms()
                            Case ScreenLayoutUtilsRowAlignment.StretchMaxHeight
                                slu.AlignToFirstTop()
                                slu.StretchToMaxBottoms()
                        End Select

                        ' The next group starts below this group's lowest bottom. For example, a
                        ' lowest bottom of 80 with spacing 20 gives 100.
                        previousTop = GetMaxBottom(l) + VerticalSpacing

                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "SetToMax"

    ''' <summary>
    ''' Row by row, every control gets the height of the tallest control in its row. Each row after
    ''' the first is first moved below the previous row, so the resized row is measured at its new
    ''' position.
    ''' </summary>
    Public Sub SetToMaxHeightByRows()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf SetToMaxHeightByRows))
            Return
        End If

        Try
            If _controls.Count <= 1 Then Return

            Dim grid As List(Of List(Of Control)) = GetGrid(GridType.ByRows)

            If grid Is Nothing Then
                Return
            End If

            Dim maxHeight As Integer

            ' Row 0 is never moved, so this starting value is only a placeholder until the first
            ' row has been measured.
            Dim previousMaxBottom = 0

            For rowIdx As Integer = 0 To grid.Count - 1

                If rowIdx <> 0 Then
                    For colIdx = 0 To grid(rowIdx).Count - 1
                        grid(rowIdx)(colIdx).Top = previousMaxBottom + VerticalSpacing
                    Next
                End If

                maxHeight = GetMaxHeight(grid(rowIdx))

                For colidx As Integer = 0 To grid(rowIdx).Count - 1
                    ' AutoSize is switched off first; otherwise an auto-sizing control could
                    ' recompute its own size and discard the height assigned below.
                    TurnOffAutoSize(grid(rowIdx)(colidx))
                    grid(rowIdx)(colidx).Height = maxHeight
                Next

                ' The lowest Bottom in the row is the row's bottom. Row 0 keeps its Tops. Each
                ' later row starts VerticalSpacing below the row above.
                previousMaxBottom = GetMaxBottom(grid(rowIdx))

            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Within each row, every control gets the width of the widest control in that row and is then
    ''' packed to the right of its left neighbour. For example, widths 50 and 80, a first Left of 10
    ''' and spacing 20 give both controls width 80 and the second a Left of 110.
    ''' </summary>
    Public Sub SetToMaxWidthByRows()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf SetToMaxWidthByRows))
            Return
        End If

        Try
            If _controls.Count <= 1 Then Return

            Dim grid As List(Of List(Of Control)) = GetGrid(GridType.ByRows)

            If grid Is Nothing Then
                Return
            End If

            For rowIdx As Integer = 0 To grid.Count - 1

                Dim width = GetMaxWidth(grid(rowIdx))

                For colidx As Integer = 0 To grid(rowIdx).Count - 1
                    TurnOffAutoSize(grid(rowIdx)(colidx))
                    grid(rowIdx)(colidx).Width = width
                    ' The width is set before the Left of the next control is computed, so the
                    ' Right of the previous control already reflects its new width.
                    If colidx <> 0 Then
                        grid(rowIdx)(colidx).Left = grid(rowIdx)(colidx - 1).Right + HorzizontalSpacing
                    End If
                Next

            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Column by column, every control gets the width of the widest control in that column. Each
    ''' column after the first is placed at the previous column's greatest Right plus
    ''' HorzizontalSpacing, while the first column keeps its Left values.
    ''' </summary>
    Public Sub SetToMaxWidthByColumns()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf SetToMaxWidthByColumns))
            Return
        End If
        Try

            If _controls.Count <= 1 Then Return

            Dim grid As List(Of List(Of Control)) = GetGrid(GridType.ByColumns)

            If grid Is Nothing Then
                Return
            End If

            Dim maxRight = 0

            For colIdx = 0 To grid.Count - 1

                Dim width = GetMaxWidth(grid(colIdx))

                For rowIdx As Integer = 0 To grid(colIdx).Count - 1
                    TurnOffAutoSize(grid(colIdx)(rowIdx))
                    grid(colIdx)(rowIdx).Width = width
                    If (colIdx <> 0) Then
                        grid(colIdx)(rowIdx).Left = maxRight + HorzizontalSpacing
                    End If
                Next

                ' All controls in a column now share one width, and after the first column
                ' they also share one Left. So the column's greatest Right marks where the next
                ' column starts.
                maxRight = GetMaxRight(grid(colIdx))

            Next
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "StretchToMax"


    ''' <summary>
    ''' Grid is built as columns; see StretchToMaxBottomsByType.
    ''' </summary>
    Public Function StretchToMaxBottomsByColumns() As List(Of Control)
        Return StretchToMaxBottomsByType(GridType.ByColumns)
    End Function

    ''' <summary>
    ''' Grid is built as rows; see StretchToMaxBottomsByType.
    ''' </summary>
    Public Function StretchToMaxBottomsByRows() As List(Of Control)
        Return StretchToMaxBottomsByType(GridType.ByRows)
    End Function

    ''' <summary>
    ''' From each grid line, it takes the control with the greatest Top and stretches those controls
    ''' so that their bottoms all equal the lowest bottom among them. Other controls are untouched.
    ''' For example, picked controls with Top 100 and height 20 and Top 50 and height 100 give the
    ''' first a height of 50. Returns the stretched controls, or an empty list.
    ''' </summary>
    Private Function StretchToMaxBottomsByType(ByVal gtype As GridType) As List(Of Control)
        If _view.InvokeRequired Then
            ' Off the UI thread, the list built on the view's thread is returned through Invoke's
            ' Object result and cast back.
            Return DirectCast(_view.Invoke(New StretchToMaxBottomsByTypeDelegate(AddressOf StretchToMaxBottomsByType), New Object() {gtype}), List(Of Control))
        Else
            Dim lst As New List(Of Control)

            Try
                If _controls.Count <= 1 Then
                    Return lst
                End If

                Dim grid As List(Of List(Of Control)) = GetGrid(gtype)

                If grid Is Nothing Then
                    Return lst
                End If

                For rowIdx As Integer = 0 To grid.Count - 1
                    lst.Add(GetBottomCtrl(grid(rowIdx)))
                Next

                Dim maxBottom = GetMaxBottom(lst)

                For Each ctl As Control In lst
                    TurnOffAutoSize(ctl)
                    ctl.Height = maxBottom - ctl.Top
                Next
                Return lst
            Catch ex As Exception

            End Try
        End If
        ' Reached only when an exception was swallowed above.
        Return New List(Of Control)

    End Function

    ''' <summary>
    ''' Moves columns horizontally without resizing them. Every control in a column after the first
    ''' gets the same Left, but the controls can still differ in width and therefore in Right.
    ''' </summary>
    Public Sub AlignInColumns()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf AlignInColumns))
            Return
        End If

        Try
            If _controls.Count <= 1 Then Return

            Dim grid As List(Of List(Of Control)) = GetGrid(GridType.ByColumns)

            If grid Is Nothing Then
                Return
            End If

            For colIdx = 0 To grid.Count - 1

                If (colIdx <> 0) Then

                    ' The previous column has already been moved in the earlier pass, so its
                    ' greatest Right is the new edge and the columns cascade to the right. The
                    ' first column is never moved.
                    Dim maxRight = GetMaxRight(grid(colIdx - 1))

                    For rowIdx As Integer = 0 To grid(colIdx).Count - 1
                        grid(colIdx)(rowIdx).Left = maxRight + HorzizontalSpacing
                    Next

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves rows vertically without resizing them. Each row after the first gets one Top,
    ''' VerticalSpacing below the lowest bottom of the previous row, which has already been moved,
    ''' so the rows cascade downward.
    ''' </summary>
    Public Sub AlignInRows()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf AlignInRows))
            Return
        End If

        Try
            If _controls.Count <= 1 Then Return

            Dim grid As List(Of List(Of Control)) = GetGrid(GridType.ByRows)

            If grid Is Nothing Then
                Return
            End If

            For rowIdx As Integer = 0 To grid.Count - 1

                If (rowIdx <> 0) Then

                    Dim previousMaxBottom As Integer = GetMaxBottom(grid(rowIdx - 1))

                    For colIdx As Integer = 0 To grid(rowIdx).Count - 1
                        grid(rowIdx)(colIdx).Top = previousMaxBottom + VerticalSpacing
                    Next

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works on the given map rather than on the targets, and does not marshal to the UI thread.
    ''' For column numbers 1 upward, each column gets a common Left: its greatest current Left, or
    ''' the running edge if that is larger. The running edge is the greatest Right so far plus
    ''' spacing. For example, a column with Lefts 10 and 30 and no edge yet goes to 30.
    ''' </summary>
    Public Sub AlignDisparateContainerChildrenInColumns(ccMap As List(Of ControlColumnMap))

        If (ccMap.Count = 0) Then
            Dim msg As String = _view.Name + " contains no elements in ControlColumnMap to align"
            Return
        End If

        ' Safe because the empty case returned above; Max over an empty sequence would throw.
        Dim maxControlColumn As Integer = (From m In ccMap Select m.ColumnNumber).Max

        Dim previousTotalWidth As Integer = 0

        For colNum As Integer = 1 To maxControlColumn
            Dim c = colNum
            Dim lst = (From m In ccMap Where m.ColumnNumber = c Select m.Ctl).ToList

            ' A column number with no controls yields an empty list, so nothing moves and the edge
            ' carries over unchanged.
            Dim maxLeft As Integer = Math.Max(GetMaxLeft(lst), previousTotalWidth)

            For Each ctl As Control In lst
                ctl.Left = maxLeft

                ' When a moved control sticks out past its parent, the parent is widened to the
                ' control's Right plus the horizontal spacing.
                If ctl.Right > ctl.Parent.Width Then
                    ctl.Parent.Width = ctl.Right + Me._HorizontalSpacing
                End If

                ' Advances the running edge. With spacing 20 and Rights of 130 and 80 in a column,
                ' the next column starts no further left than 150.
                If ctl.Right + Me._HorizontalSpacing > previousTotalWidth Then
                    previousTotalWidth = ctl.Right + Me._HorizontalSpacing
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Builds the N-th output list from the N-th entry of every input list and stops at the first
    ''' index no input list reaches. Ragged input works because short lists are skipped:
    ''' [[a,b,c],[d]] becomes [[a,d],[b],[c]].
    ''' </summary>
    Private Shared Function TransposeGrid(ByVal grid As List(Of List(Of Control))) As List(Of List(Of Control))
        Dim tList As New List(Of List(Of Control))
        Dim stopped As Boolean
        Dim idx = 0
        Do Until stopped
            Dim tGrid As New List(Of Control)
            stopped = True
            For rowIdx As Integer = 0 To grid.Count - 1
                If idx <= grid(rowIdx).Count - 1 Then
                    tGrid.Add(grid(rowIdx)(idx))
                    stopped = False
                End If
            Next
            If Not stopped Then tList.Add(tGrid)
            idx += 1
        Loop
        Return tList
    End Function

    ''' <summary>
    ''' Returns Nothing for fewer than two targets or after a swallowed exception, and every caller
    ''' returns early on Nothing.
    ''' </summary>
    Private Function GetGrid(ByVal type As GridType) As List(Of List(Of Control))
        If _view.InvokeRequired Then
            _view.Invoke(New GetGridDelegate(AddressOf GetGrid), New Object() {type})
        Else

            Try
                If _controls.Count <= 1 Then
                    Return Nothing
                End If

                Dim grid As List(Of List(Of Control)) = Nothing

                ' A GridLayoutType matching none of these three branches leaves grid as Nothing,
                ' and the method returns that.
                If GridLayoutType = ScreenLayoutUtilsGridLayoutType.UnKnown Then
                    grid = GetGridByOrder(type)
                ElseIf GridLayoutType = ScreenLayoutUtilsGridLayoutType.Rows Then

                    grid = GetGridByOrder(GridType.ByRows)
                    If type = GridType.ByRows Then
                        Return grid
                    Else
                        Return TransposeGrid(grid)
                    End If

                ElseIf GridLayoutType = ScreenLayoutUtilsGridLayoutType.Columns Then

                    grid = GetGridByOrder(GridType.ByColumns)
                    If type = GridType.ByColumns Then
                        Return grid
                    Else
                        Return TransposeGrid(grid)
                    End If

                End If

                Return grid
            Catch ex As Exception
            End Try
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Sorts _controls in place, by Top then Left for rows or by Left then Top for columns. It then
    ''' splits the sorted list wherever the coordinate along the line stops increasing. Line breaks
    ''' therefore depend on position order, not on equal Tops or Lefts: controls at (10,0) and
    ''' (100,5) share a row because 100 is greater than 10.
    ''' </summary>
    Private Function GetGridByOrder(ByVal type As GridType) As List(Of List(Of Control))
        Try
            Dim grid As New List(Of List(Of Control))

            If _controls.Count <= 1 Then
                Return Nothing
            End If

            If type = GridType.ByRows Then

                ' The starting value is never compared, because the test below skips idx 0.
                Dim previousLeft As Integer = _controls(0).Left
                Dim tList As New List(Of Control)

                SortControls(ScreenLayoutUtilsSortType.Rows)

                For idx As Integer = 0 To _controls.Count - 1
                    ' A Left that is no greater than the previous one starts a new row. For
                    ' example, (10,0), (100,0), (10,50) and (100,50) split as [[A,B],[C,D]].
                    If (idx <> 0) And _controls(idx).Left <= previousLeft Then
                        grid.Add(tList)
                        tList = New List(Of Control)
                    End If
                    tList.Add(_controls(idx))
                    previousLeft = _controls(idx).Left
                Next

                ' Holds at least the last control here, because there are at least two targets;
                ' this adds the final row.
                If tList.Count > 0 Then
                    grid.Add(tList)
                End If
                Return grid

            ElseIf type = GridType.ByColumns Then

                ' As for rows, the first control is never compared, so -1 is only a placeholder.
                Dim previousTop As Integer = -1
                Dim tList As New List(Of Control)

                SortControls(ScreenLayoutUtilsSortType.Column)

                For idx As Integer = 0 To _controls.Count - 1
                    ' A Top that is no greater than the previous one starts a new column,
                    ' mirroring the row case with the axes swapped.
                    If (idx <> 0) And _controls(idx).Top <= previousTop Then
                        grid.Add(tList)
                        tList = New List(Of Control)
                    End If
                    tList.Add(_controls(idx))
                    previousTop = _controls(idx).Top
                Next

                If tList.Count > 0 Then
                    grid.Add(tList)
                End If
                Return grid
            End If
        Catch ex As Exception
        End Try

        Return Nothing
    End Function

#End Region

#Region "Overlaps"

    ''' <summary>
    ''' Passes the current targets and both spacings to ControlAlignment. Unlike most methods here,
    ''' it does not switch to the view's thread.
    ''' </summary>
    Public Sub FixOverlaps()
        Dim ca As ControlAlignment = New ControlAlignment(_controls)
        ca.FixOverlaps(HorzizontalSpacing, VerticalSpacing)
    End Sub

#End Region

#Region "ResizeToFit"

    ''' <summary>
    ''' Sets each target's ClientSize to the furthest Right and Bottom of its direct children, plus
    ''' the child's margin and the target's own margin. For example, a child Right of 200 with both
    ''' right margins at 3 gives a client width of 206. A target with no children ends up with a
    ''' client size of 0 by 0.
    ''' </summary>
    Public Sub ResizeToFitChildren()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf ResizeToFitChildren))
            Return
        End If

        Try
            For Each ctl As Control In _controls
                ' Reset for each target, because GetMaxChildBounds only ever raises the values
                ' passed to it.
                Dim maxChildHeight, maxChildWidth As Integer
                maxChildHeight = 0
                maxChildWidth = 0

                GetMaxChildBounds(ctl, maxChildWidth, maxChildHeight)

                ctl.ClientSize = New System.Drawing.Size(maxChildWidth, maxChildHeight)
            Next
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Align"

    ''' <summary>
    ''' Gives every target the same Left; x is used as given, including negative values.
    ''' </summary>
    Public Sub AlignLeft(ByVal x As Integer)
        If _view.InvokeRequired Then
            _view.Invoke(New AlignLeftDelegate(AddressOf AlignLeft), New Object() {x})
            Return
        End If

        Try
            For Each ctl As Control In _controls
                ctl.Left = x
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the first target's Left, so the result depends on list order, which an earlier row or
    ''' column call may have re-sorted.
    ''' </summary>
    Public Sub AlignLeft()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf AlignLeft))
            Return
        End If

        Try
            If _controls.Count = 0 Then Return

            Dim x = _controls(0).Left
            For Each ctl As Control In _controls
                ctl.Left = x
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The GetGrid call returns Nothing for fewer than two targets, which covers the count check
    ''' the other methods make. In each row the first control keeps its Left, and each later control
    ''' goes HorzizontalSpacing to the right of its neighbour; Tops are unchanged.
    ''' </summary>
    Public Sub StackHorizontally()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf StackHorizontally))
            Return
        End If

        Try

            Dim grid As List(Of List(Of Control)) = GetGrid(GridType.ByRows)
            If grid Is Nothing Then
                Return
            End If

            For rowIdx As Integer = 0 To grid.Count - 1
                For colIdx = 0 To grid(rowIdx).Count - 1
                    If colIdx <> 0 Then
                        grid(rowIdx)(colIdx).Left = grid(rowIdx)(colIdx - 1).Right + HorzizontalSpacing
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Spreads each row across its parent so that the gap on the right equals the first control's
    ''' Left. For example, parent width 500, first Left 20 and three widths of 100 give a gap of
    ''' (500-300-40)/2 = 80, so Lefts are 20, 200 and 380 and the last Right is 480. A negative gap
    ''' makes controls overlap.
    ''' </summary>
    Public Sub SpaceEvenlyInColumns()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf SpaceEvenlyInColumns))
            Return
        End If

        Try
            If _controls.Count <= 1 Then Return

            Dim grid As List(Of List(Of Control)) = GetGrid(GridType.ByRows)

            If grid Is Nothing Then
                Return
            End If

            For rowIdx As Integer = 0 To grid.Count - 1

                Dim left As Integer = grid(rowIdx)(0).Left
                ' Taken from the first control's parent. The code assumes every control in the row
                ' shares that parent.
                Dim width As Integer = grid(rowIdx)(0).Parent.Width
                Dim sumOfWidths As Integer = 0
                For colIdx = 0 To grid(rowIdx).Count - 1
                    sumOfWidths += grid(rowIdx)(colIdx).Width
                Next

                ' Rows with a single control are skipped before the division, which would
                ' otherwise divide by zero.
                If grid(rowIdx).Count <= 1 Then Continue For
                ' The / operator yields a Double, which is rounded to an Integer on assignment.
                Dim deltaX As Integer = (width - sumOfWidths - (2 * left)) / (grid(rowIdx).Count - 1)

                For colIdx = 0 To grid(rowIdx).Count - 1
                    If (colIdx <> 0) Then
                        grid(rowIdx)(colIdx).Left = grid(rowIdx)(colIdx - 1).Right + deltaX
                    End If
                Next

            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Set..."


    ''' <summary>
    ''' Gives every target the width of the widest one and returns that width. It returns 0 for an
    ''' empty list or after a swallowed exception.
    ''' </summary>
    Public Function SetToMaxWidth() As Integer

        If _view.InvokeRequired Then
            ' Off the UI thread, the width computed on the view's thread comes back through Invoke
            ' and is converted with CInt.
            Return CInt(_view.Invoke(New Func(Of Integer)(AddressOf SetToMaxWidth)))
        Else
            Try
                Dim max As Integer = GetMaxWidth(_controls)
                For Each ctl As Control In _controls
                    TurnOffAutoSize(ctl)
                    ctl.Width = max
                Next
                Return max
            Catch ex As Exception

            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same as SetToMaxWidth, but for heights.
    ''' </summary>
    Public Function SetToMaxHeight() As Integer

        If _view.InvokeRequired Then
            Return CInt(_view.Invoke(New Func(Of Integer)(AddressOf SetToMaxHeight)))
        Else
            Try
                Dim max As Integer = GetMaxHeight(_controls)
                For Each ctl As Control In _controls
                    TurnOffAutoSize(ctl)
                    ctl.Height = max
                Next
                Return max
            Catch ex As Exception

            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Gives every target the given height, switching off AutoSize first so that the value sticks.
    ''' </summary>
    Public Sub SetHeight(ByVal height As Integer)

        If _view.InvokeRequired Then
            _view.Invoke(New SetHeightDelegate(AddressOf SetHeight), New Object() {height})
            Return
        End If

        Try
            For idx As Integer = 0 To _controls.Count - 1
                TurnOffAutoSize(_controls(idx))
                _controls(idx).Height = height
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives every target the given width, switching off AutoSize first so that the value sticks.
    ''' </summary>
    Public Sub SetWidth(ByVal width As Integer)

        If _view.InvokeRequired Then
            _view.Invoke(New SetWidthDelegate(AddressOf SetWidth), New Object() {width})
            Return
        End If

        Try
            For idx As Integer = 0 To _controls.Count - 1
                TurnOffAutoSize(_controls(idx))
                _controls(idx).Width = width
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Shift"

    ''' <summary>
    ''' Adds deltaY to every target's Top; a negative value moves the targets up.
    ''' </summary>
    Public Sub ShiftDown(ByVal deltaY As Integer)

        If _view.InvokeRequired Then
            _view.Invoke(New ShiftDownDelegate(AddressOf ShiftDown), New Object() {deltaY})
            Return
        End If

        Try
            For Each ctl As Control In _controls
                ctl.Top += deltaY
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Align Top...."


    ''' <summary>
    ''' A negative y, including the default -1, means the first target's Top is used. Returns the
    ''' Top applied, or 0 when there are no targets.
    ''' </summary>
    Public Function AlignTops(Optional y As Integer = -1) As Integer

        If _view.InvokeRequired Then
            Return CInt(_view.Invoke(New AlignTopsDelegate(AddressOf AlignTops), New Object() {y}))
        Else
            Try
                If _controls.Count = 0 Then
                    Return 0
                End If

                Dim yy As Integer = If((y >= 0), y, _controls(0).Top)

                For idx As Integer = 0 To _controls.Count - 1
                    _controls(idx).Top = yy
                Next

                Return yy
            Catch ex As Exception

            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Equivalent to AlignTops with no argument. AlignInRowsUsingGrid uses it after setting the
    ''' first control's Top.
    ''' </summary>
    Public Function AlignToFirstTop() As Integer

        If _view.InvokeRequired Then
            Return CInt(_view.Invoke(New AlignToFirstTopDelegate(AddressOf AlignToFirstTop)))
        Else
            Try
                If _controls.Count = 0 Then
                    Return 0
                Else
                    Dim y As Integer = _controls(0).Top

                    For idx As Integer = 0 To _controls.Count - 1
                        _controls(idx).Top = y
                    Next

                    Return y
                End If
            Catch ex As Exception

            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Aligns to the Top of the tallest target; on a tie, the first one in list order wins. If
    ''' every height is 0, no control is found, nothing moves, and 0 is returned.
    ''' </summary>
    Public Function AlignToMaxHeightTop() As Integer

        If _view.InvokeRequired Then
            Return CInt(_view.Invoke(New AlignToMaxHeightTopDelegate(AddressOf AlignToMaxHeightTop)))
        Else
            Try
                If _controls.Count = 0 Then
                    Return 0
                Else
                    Dim maxHeightCtl As Control = GetMaxHeightCtl(_controls)
                    If maxHeightCtl IsNot Nothing Then

                        For idx As Integer = 0 To _controls.Count - 1
                            _controls(idx).Top = maxHeightCtl.Top
                        Next

                        Return maxHeightCtl.Top
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Moves every target to the greatest Top among them. Because GetMaxTop starts at 0, targets
    ''' whose Tops are all negative move to 0.
    ''' </summary>
    Public Function AlignToMaxTop() As Integer

        If _view.InvokeRequired Then
            Return CInt(_view.Invoke(New AlignToMaxTopDelegate(AddressOf AlignToMaxTop)))
        Else
            Try
                If _controls.Count = 0 Then
                    Return 0
                Else
                    Dim max As Integer = GetMaxTop(_controls)
                    For Each ctl As Control In _controls
                        ctl.Top = max
                    Next
                    Return max
                End If
            Catch ex As Exception

            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Keeps heights and moves Tops so that every Bottom equals the greatest Bottom. For example,
    ''' heights 20 and 40 with a greatest Bottom of 100 give Tops of 80 and 60.
    ''' </summary>
    Public Function AlignMaxBottoms() As Integer
        If _view.InvokeRequired Then
            Return CInt(_view.Invoke(New Func(Of Integer)(AddressOf AlignMaxBottoms)))
        Else
            Try
                Dim maxBottom As Integer = GetMaxBottom(_controls)

                For idx As Integer = 0 To _controls.Count - 1
                    _controls(idx).Top = maxBottom - _controls(idx).Height
                Next

                Return maxBottom
            Catch ex As Exception

            End Try
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Keeps Tops and changes heights so that every Bottom equals the greatest Bottom. For example,
    ''' a Top of 30 with a greatest Bottom of 100 gives a height of 70.
    ''' </summary>
    Public Function StretchToMaxBottoms() As Integer
        If _view.InvokeRequired Then
            Return CInt(_view.Invoke(New Func(Of Integer)(AddressOf StretchToMaxBottoms)))
        Else
            Try
                Dim maxBottom As Integer = GetMaxBottom(_controls)

                For idx As Integer = 0 To _controls.Count - 1
                    TurnOffAutoSize(_controls(idx))
                    _controls(idx).Height = maxBottom - _controls(idx).Top
                Next

                Return maxBottom
            Catch ex As Exception

            End Try
        End If
        Return Nothing
    End Function

#End Region

#Region "Stretching"

    ''' <summary>
    ''' Makes each target's Right equal its parent's Width. That is the parent's full outer width,
    ''' which for a bordered parent is wider than its client area.
    ''' </summary>
    Public Sub StretchToParentWidth()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf StretchToParentWidth))
            Return
        End If

        Try
            If _controls.Count = 0 Then
                Return
            End If

            For idx As Integer = 0 To _controls.Count - 1
                TurnOffAutoSize(_controls(idx))
                _controls(idx).Width = _controls(idx).Parent.Width - _controls(idx).Left
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Center"

    ''' <summary>
    ''' Centres horizontally only; Top is unchanged. For example, a parent width of 400 and a
    ''' control width of 100 give a Left of 150, with odd differences rounded on assignment.
    ''' </summary>
    Public Sub CenterInParent()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf CenterInParent))
            Return
        End If

        Try
            For Each ctl As Control In _controls
                Dim parent As Control = ctl.Parent
                ctl.Left = (parent.Width - ctl.Width) / 2
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the first target's font size to the others, while each keeps its own family and
    ''' style. A new Font is created for each control.
    ''' </summary>
    Public Sub SetFontSizeBasedOnFirstTarget()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf SetFontSizeBasedOnFirstTarget))
            Return
        End If

        Try
            If _controls.Count < 2 Then
                Return
            End If

            Dim fnt As Font = _controls(0).Font

            For idx As Integer = 1 To _controls.Count - 1
                _controls(idx).Font = New Font(_controls(idx).Font.FontFamily, fnt.Size, _controls(idx).Font.Style)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Centres every target vertically on the tallest one. For example, a tallest control at Top 10
    ''' with height 40 puts a control of height 20 at Top 20.
    ''' </summary>
    Public Sub CenterControls()

        If _view.InvokeRequired Then
            _view.Invoke(New MethodInvoker(AddressOf CenterControls))
            Return
        End If

        Try

            If _controls.Count <= 1 Then
                Return
            End If

            Dim maxHeightCtl As Control = GetMaxHeightCtl(_controls)
            If maxHeightCtl Is Nothing Then
                Return
            End If

            For Each ctl As Control In _controls
                ctl.Top = maxHeightCtl.Top + (maxHeightCtl.Height - ctl.Height) / 2
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Margins"


    ''' <summary>
    ''' Sets the same margin on all four sides of every target.
    ''' </summary>
    Public Sub SetMargins(ByVal all As Integer)

        If _view.InvokeRequired Then
            _view.Invoke(New SetMarginsDelegate(AddressOf SetMargins), New Object() {all})
            Return
        End If

        Try
            For Each ctl As Control In _controls
                ctl.Margin = New Padding(all)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SetTopAndBottomMargins(ByVal tb As Integer)

        If _view.InvokeRequired Then
            _view.Invoke(New SetTopAndBottomMarginsDelegate(AddressOf SetTopAndBottomMargins), New Object() {tb})
            Return
        End If

        Try
            For Each ctl As Control In _controls
                ctl.Margin = New Padding(ctl.Padding.Left, tb, ctl.Padding.Right, tb)
            Next
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "State"

    ''' <summary>
    ''' Unlike most methods here, this has no exception handler, so an exception reaches the caller.
    ''' </summary>
    Public Sub SetEnabled(enabled As Boolean)

        If _view.InvokeRequired Then
            _view.Invoke(New SetEnabledDelegate(AddressOf SetEnabled), New Object() {enabled})
            Return
        End If

        For Each ctl As Control In Me._controls
            ctl.Enabled = enabled
        Next

    End Sub


    ''' <summary>
    ''' Also has no exception handler. Hidden targets stay in the list until RemoveInvisibleTargets
    ''' is called.
    ''' </summary>
    Public Sub SetVisibility(visible As Boolean)


        If _view.InvokeRequired Then
            _view.Invoke(New SetVisibilityDelegate(AddressOf SetVisibility), New Object() {visible})
            Return
        End If

        For Each ctl As Control In Me._controls
            ctl.Visible = visible
        Next

    End Sub

#End Region

#Region "Static Layout Things"

    ''' <summary>
    ''' Starts from 0, so an empty set gives 0.
    ''' </summary>
    Public Shared Function GetMaxHeight(ByVal ctls As IEnumerable(Of Control)) As Integer
        Dim height As Integer = 0
        For Each ctl As Control In ctls
            height = Math.Max(height, ctl.Height)
        Next
        Return height
    End Function

    ''' <summary>
    ''' Integer.MaxValue marks an empty set and is turned into 0.
    ''' </summary>
    Public Shared Function GetMinHeight(ByVal ctls As IEnumerable(Of Control)) As Integer
        Dim height As Integer = Integer.MaxValue
        For Each ctl As Control In ctls
            height = Math.Min(height, ctl.Height)
        Next
        If height = Integer.MaxValue Then height = 0
        Return height
    End Function

    ''' <summary>
    ''' Strictly greater keeps the first of equally tall controls. Returns Nothing for an empty set
    ''' or when every height is 0.
    ''' </summary>
    Public Shared Function GetMaxHeightCtl(ByVal ctls As IEnumerable(Of Control)) As Control
        Dim height As Integer = 0
        Dim result As Control = Nothing
        For Each ctl As Control In ctls
            If (ctl.Height > height) Then
                result = ctl
                height = ctl.Height
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Starts from 0, so an empty set gives 0.
    ''' </summary>
    Public Shared Function GetMaxWidth(ByVal ctls As IEnumerable(Of Control)) As Integer
        Dim width As Integer = 0
        For Each ctl As Control In ctls
            width = Math.Max(width, ctl.Width)
        Next
        Return width
    End Function

    ''' <summary>
    ''' Starts from 0, so the result is never below 0, even when every Bottom is negative.
    ''' </summary>
    Public Shared Function GetMaxBottom(ByVal ctls As IEnumerable(Of Control)) As Integer
        Dim bottom As Integer = 0
        For Each ctl As Control In ctls
            bottom = Math.Max(bottom, ctl.Bottom)
        Next
        Return bottom
    End Function
    ''' <summary>
    ''' Like GetMaxBottom, but each control's bottom margin is added before comparing.
    ''' </summary>
    Public Shared Function GetMaxBottomIncludeMargin(ByVal ctls As IEnumerable(Of Control)) As Integer
        Dim bottom As Integer = 0
        For Each ctl As Control In ctls
            bottom = Math.Max(bottom, ctl.Bottom + ctl.Margin.Bottom)
        Next
        Return bottom
    End Function

    ''' <summary>
    ''' Starts from 0, so Tops that are all negative give 0.
    ''' </summary>
    Public Shared Function GetMaxTop(ByVal ctls As IEnumerable(Of Control)) As Integer
        Dim top As Integer = 0
        For Each ctl As Control In ctls
            top = Math.Max(top, ctl.Top)
        Next
        Return top
    End Function

    ''' <summary>
    ''' Starts from 0, so an empty set gives 0.
    ''' </summary>
    Public Shared Function GetMaxRight(ByVal ctls As IEnumerable(Of Control)) As Integer
        Dim right As Integer = 0
        For Each ctl As Control In ctls
            right = Math.Max(right, ctl.Right)
        Next
        Return right
    End Function

    ''' <summary>
    ''' Starts from 0, so an empty set gives 0. AlignDisparateContainerChildrenInColumns relies on
    ''' that for column numbers with no controls.
    ''' </summary>
    Public Shared Function GetMaxLeft(ByVal ctls As IEnumerable(Of Control)) As Integer
        Dim left As Integer = 0
        For Each ctl As Control In ctls
            left = Math.Max(left, ctl.Left)
        Next
        Return left
    End Function

    ''' <summary>
    '''   Return control with max top
    ''' </summary>
    Public Shared Function GetBottomCtrl(ByVal ctls As IEnumerable(Of Control)) As Control
        ' Greater-or-equal means the last of equally low controls wins. A control with a negative
        ' Top can never be chosen, so an all-negative set gives Nothing.
        Dim top As Integer = 0
        Dim result As Control = Nothing
        For Each ctl As Control In ctls
            If (ctl.Top >= top) Then
                result = ctl
                top = ctl.Top
            End If
        Next
        Return result
    End Function

#End Region

#Region "Internal Methods"

    Public Function ToControl(ByVal name As String) As Control
        ' The True argument searches the whole control tree below the view. Only the first control
        ' Find reports is used.
        Dim matches() As Control = _view.Controls.Find(name, True)
        If matches.Length > 0 Then
            Return matches(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Names with no match are dropped, so the result can be shorter than names and no longer lines
    ''' up with it by index.
    ''' </summary>
    Public Function ToControls(ParamArray names() As String) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each name As String In names
            Dim matches() As Control = _view.Controls.Find(name, True)
            If matches.Length > 0 Then
                lst.Add(matches(0))
            End If
        Next
        Return lst
    End Function

    Public Function GetChildren(ByVal name As String, Optional ByVal recursive As Boolean = False) As List(Of Control)
        Return GetChildren(ToControl(name), recursive)
    End Function

    ''' <summary>
    ''' Without recursion, it returns the direct children. With recursion, it collects only controls
    ''' that have no children of their own; for a panel holding two buttons, that means the two
    ''' buttons.
    ''' </summary>
    Public Shared Function GetChildren(ByVal parent As Control, Optional ByVal recursive As Boolean = False) As List(Of Control)
        If Not recursive Then
            Dim lst As New List(Of Control)
            For Each ctl As Control In parent.Controls
                lst.Add(ctl)
            Next
            Return lst
        End If
        Dim result As New List(Of Control)
        GetChildrenRecursive(parent, result)
        Return result
    End Function

    Private Shared Sub GetChildrenRecursive(ByVal parent As Control, ByVal lst As List(Of Control))
        ' A control without children is added itself, so recursing from a childless control
        ' returns that control.
        If parent.HasChildren Then
            For Each ctl As Control In parent.Controls
                GetChildrenRecursive(ctl, lst)
            Next
        Else
            lst.Add(parent)
        End If
    End Sub

    ''' <summary>
    ''' Raises x and y to the furthest Right and Bottom of the direct children, each including the
    ''' child's margin and the parent's margin. The values are only raised, so callers must start
    ''' them at 0.
    ''' </summary>
    Public Shared Sub GetMaxChildBounds(ByVal parent As Control, ByRef x As Integer, ByRef y As Integer)
        For Each ctl As Control In parent.Controls
            x = Math.Max(x, ctl.Right + ctl.Margin.Right + parent.Margin.Right)
            y = Math.Max(y, ctl.Bottom + ctl.Margin.Bottom + parent.Margin.Bottom)
        Next
    End Sub

    Private Shared Function ToList(ByVal ParamArray ctls() As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each ctl As Control In ctls
            lst.Add(ctl)
        Next
        Return lst
    End Function
    Private Shared Function ToList(ByVal ctls As Control.ControlCollection) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each ctl As Control In ctls
            lst.Add(ctl)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Returns only direct children that are GroupBox controls; nested ones are not searched.
    ''' </summary>
    Private Shared Function GetGroupBoxes(ByVal parent As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is GroupBox Then
                lst.Add(ctl)
            End If
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Sorts _controls in place. Column order is by Left then Top and row order is by Top then
    ''' Left, which is what GetGridByOrder's splitting relies on.
    ''' </summary>
    Private Sub SortControls(ByVal st As ScreenLayoutUtilsSortType)
        Select Case st
            Case ScreenLayoutUtilsSortType.Horizontal
                _controls.Sort(AddressOf XComparer)
            Case ScreenLayoutUtilsSortType.Vertically
                _controls.Sort(AddressOf YComparer)
            Case ScreenLayoutUtilsSortType.Column
                _controls.Sort(AddressOf XYColComparer)
                SortInColumns(_controls)
            Case ScreenLayoutUtilsSortType.Rows
                _controls.Sort(AddressOf YXRowComparer)
                SortInRows(_controls)
        End Select
    End Sub

    Private Sub SortInColumns(ByVal ctl As List(Of Control))
    End Sub

    Private Sub SortInRows(ByVal ctl As List(Of Control))
    End Sub

    ''' <summary>
    ''' Both ends are inclusive, and only each control's Top is tested.
    ''' </summary>
    Private Function GetControlsInRange(ByVal ctrls As List(Of Control), ByVal top As Integer, ByVal bottom As Integer) As List(Of Control)
        Dim tList As New List(Of Control)
        For Each ctrl As Control In ctrls
            If ((ctrl.Top >= top) And (ctrl.Top <= bottom)) Then
                tList.Add(ctrl)
            End If
        Next
        Return tList
    End Function

    ''' <summary>
    ''' Starting at Index, it collects consecutive controls whose Top is within yTolerance of the
    ''' control before them. The comparison is a chain, so small steps can drift: Tops 0, 4, 8 and
    ''' 30 with tolerance 5 give the first three. Index then points to the first excluded control,
    ''' or is -1 when the list is used up.
    ''' </summary>
    Private Shared Function GetRow(ByVal ctls As List(Of Control), ByRef Index As Integer, ByVal yTolerance As Integer) As List(Of Control)
        Dim tList As New List(Of Control)
        Try
            If Index > ctls.Count - 1 Then
                Index = -1
                Return tList
            End If

            Dim top = ctls(Index).Top

            Dim i As Integer
            For i = Index To ctls.Count - 1
                If (i = Index) OrElse (Math.Abs(ctls(i).Top - top) < yTolerance) Then
                    tList.Add(ctls(i))
                Else
                    Index = i
                    Exit For
                End If
                top = ctls(i).Top
            Next

            ' When the loop ends without Exit For, i equals Count, so every remaining control was
            ' taken.
            If i = ctls.Count Then
                Index = -1
            End If
            Return tList
        Catch ex As Exception
            Index = -1
        End Try
        Return tList

    End Function

    ''' <summary>
    ''' Orders by X, then by Y for equal X, giving a column-major order.
    ''' </summary>
    Private Shared Function XYColComparer(ByVal a As Object, ByVal b As Object) As Integer
        Dim obj1 As Control = CType(a, Control)
        Dim obj2 As Control = CType(b, Control)
        If obj1.Location.X = obj2.Location.X Then
            Dim obj1Y As Integer = obj1.Location.Y
            Return obj1Y.CompareTo(obj2.Location.Y)
        End If
        If obj1.Location.X < obj2.Location.X Then
            Return -1
        End If
        If obj1.Location.X > obj2.Location.X Then
            Return 1
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Orders by Y, then by X for equal Y, giving a row-major order.
    ''' </summary>
    Private Shared Function YXRowComparer(ByVal a As Object, ByVal b As Object) As Integer
        Dim obj1 As Control = CType(a, Control)
        Dim obj2 As Control = CType(b, Control)
        If obj1.Location.Y = obj2.Location.Y Then
            Dim obj1X As Integer = obj1.Location.X
            Return obj1X.CompareTo(obj2.Location.X)
        End If
        If obj1.Location.Y < obj2.Location.Y Then
            Return -1
        End If
        If obj1.Location.Y > obj2.Location.Y Then
            Return 1
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Orders by X only; controls with equal X compare as equal.
    ''' </summary>
    Public Shared Function XComparer(ByVal a As Object, ByVal b As Object) As Integer
        Dim obj1 As Control = CType(a, Control)
        Dim obj2 As Control = CType(b, Control)
        If obj1.Location.X < obj2.Location.X Then
            Return -1
        End If
        If obj1.Location.X = obj2.Location.X Then
            Return 0
        End If
        If obj1.Location.X > obj2.Location.X Then
            Return 1
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Orders by Y only; controls with equal Y compare as equal.
    ''' </summary>
    Public Shared Function YComparer(ByVal a As Object, ByVal b As Object) As Integer
        Dim obj1 As Control = CType(a, Control)
        Dim obj2 As Control = CType(b, Control)
        If obj1.Location.Y < obj2.Location.Y Then
            Return -1
        End If
        If obj1.Location.Y = obj2.Location.Y Then
            Return 0
        End If
        If obj1.Location.Y > obj2.Location.Y Then
            Return 1
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Records the current size before switching AutoSize off and then sets it back, so the control
    ''' keeps its present size and later Width or Height assignments are not overridden by
    ''' auto-sizing.
    ''' </summary>
    Private Shared Sub TurnOffAutoSize(ByVal ctl As Control)
        If ctl.AutoSize Then
            Dim size As System.Drawing.Size = ctl.Size
            ctl.AutoSize = False
            ctl.Size = size
        End If
    End Sub

#End Region

End Class
