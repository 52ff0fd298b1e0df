Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms
Imports Basler.Utilities
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.TracerX

Public Class BaseControllerFormatResizeAndLayout

#Region "Ctor"

    ''' <summary>
    ''' Both arguments are kept for the object's lifetime. Every lookup uses _view.Name as the key
    ''' into autoGenViews, so the view's name must match its auto-gen entry for any rules or
    ''' defaults to apply.
    ''' </summary>
    Public Sub New(ByVal autoGenViews As AutoGenViewCollection, ByVal view As BaseView)
        _view = view
        _autoGenViews = autoGenViews
    End Sub

#End Region

#Region "Fields, Enums, Delegates"
    ''' <summary>
    ''' When set, replaces FormatControlFontNormal for the non-container controls handled in the
    ''' second pass of FormatControlFonts.
    ''' </summary>
    Public FormatControlFontMethod As FormatControlFontDelage
    ''' <summary>
    ''' Set by an IgnoreInvisibleControls rule and never cleared in this class. It therefore stays
    ''' on for the rest of that rule run and for every later call on this instance.
    ''' </summary>
    Private _ignoreInvisibleControls As Boolean = False
    Private _view As BaseView
    Private _autoGenViews As AutoGenViewCollection
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseControllerFormatResizeAndLayout")
    Private Delegate Sub DependentDelegate(ByVal controls() As Control, ByVal dependentCtl As Control, ByVal gapSize As Integer)
    Private Delegate Sub ControlAryDelegate(ByVal controls() As Control)
    Public Delegate Sub FormatControlFontDelage(ByVal ctl As Control)
    ''' <summary>
    ''' Rule names from the resizing rules collection are matched to these members by Enum.TryParse.
    ''' A rule whose name matches no member is skipped without error.
    ''' </summary>
    Public Enum LayoutRules
        SetToMaxWidth
        SetChildrenToMaxWidthColumn
        SetToMaxWidthByRows
        SetToMaxWidthByColumns
        SetColumnsToMaxWidthOfContainers
        ResetColumnWidths
        AlignDisparateContainerChildrenInColumns
        SetToMaxHeight
        SetChildrenToMaxHeight
        SetChildrenToMaxHeightColumn
        SetChildrenVerticalMargins
        RefreshContainers
        LayoutInRows
        LayoutInRowsAndSetToMaxHeight
        LayoutInColumns
        SetLeft
        AlignBottoms
        AlignCenters
        AlignTops
        AlignInColumns
        StackVertically
        StackHorizontally
        StackInColumns
        SpaceEvenlyInColumns
        StretchToParentWidth
        StretchToMaxBottoms
        StretchToMaxBottomsByColumns
        StretchToMaxBottomsByRows
        StretchComboBox
        ResizeButtonToText
        SetControlAlignmentToLeft
        SetControlAlignmentToCenter
        SetControlAlignmentToRight
        SetVerticalLayoutTypeToNone
        SetVerticalLayoutTypeAlignInRowsByTops
        SetVerticalLayoutTypeAlignInRowsByCenters
        SetVerticalLayoutTypeAlignInRowsByBottoms
        SetVerticalLayoutTypeAlignInRowsEvenHeights
        SetToGrowOnly
        SetChildrenToGrowOnly
        ResetGrowOnly
        FreezeRows
        FreezeColumns
        UnFreeze
        IgnoreInvisibleControls
        IgnoreDefaultRules
        IgnoreAllRules
        RunDefaultRules
        ResizeAndLayoutScreenOnceOnly
    End Enum
#End Region

#Region "Public Resizing and Layout Helper Methods"
    ''' <summary>
    ''' The new object is built with the root controls as targets, and that target list is then
    ''' replaced by ctls. The grid layout type still comes from the view's auto-gen entry.
    ''' </summary>
    Public Function CreateScreenLayoutUtils(ByVal ParamArray ctls() As Control) As ScreenLayoutUtils
        Dim slu As ScreenLayoutUtils = CreateScreenLayoutUtils(True)
        slu.SetTarget(ctls)
        Return slu
    End Function

    ''' <summary>
    ''' The grid layout type is set only when the view has an auto-gen entry. Otherwise the object
    ''' keeps whatever default ScreenLayoutUtils gives it.
    ''' </summary>
    Public Function CreateScreenLayoutUtils(Optional ByVal initializeTargets As Boolean = True) As ScreenLayoutUtils
        Dim slu As New ScreenLayoutUtils(_view)
        Try
            Dim autoGenView As AutoGenViewCollection.AutoGenView = _autoGenViews.GetAutoGenView(_view.Name)
            If autoGenView IsNot Nothing Then
                If autoGenView.IsHorinzontalAlignment Then
                    slu.GridLayoutType = ScreenLayoutUtilsGridLayoutType.HorizontalOrderByColumn
                Else
                    slu.GridLayoutType = ScreenLayoutUtilsGridLayoutType.VerticalOrderByRow
                End If
            End If
        Catch ex As Exception
            'throw out for now.  At this point the screen is likely to fragile to nail down edge conditions
        End Try
        ' GetRootControls returns a new list, so removing invisible entries here does not touch
        ' the view's own collection.
        If initializeTargets Then
            Dim targets = Me.GetRootControls
            If _ignoreInvisibleControls Then
                ' Walking backwards keeps RemoveAt from shifting entries that have not been
                ' checked yet. For example, with [A hidden, B hidden], index 1 removes B and then
                ' index 0 removes A, so neither is skipped.
                For itarget As Int32 = targets.Count - 1 To 0 Step -1
                    If Not targets(itarget).Visible Then targets.RemoveAt(itarget)
                Next
            End If
            slu.SetTarget(targets)
        End If
        Return slu
    End Function

    ''' <summary>
    ''' Returns False when the view has no rules collection. Otherwise it returns True as soon as
    ''' any rule name parses to lo, so duplicates and the rule's position make no difference.
    ''' </summary>
    Public Function DoesRuleExist(ByVal lo As LayoutRules) As Boolean
        Dim rules As ICollection(Of ResizingRulesCollection.ResizingRule) = GetAutoGenResizingRules()
        If rules Is Nothing Then Return False
        For Each rule In rules
            Dim layoutRule As LayoutRules
            If [Enum].TryParse(rule.RuleName, layoutRule) AndAlso layoutRule = lo Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Rules are applied strictly in the stored order. A rule sees the sizes and positions that
    ''' earlier rules left behind, and IgnoreInvisibleControls affects only the rules after it.
    ''' </summary>
    Public Sub RunResizingRules()
        ' Any exception from a rule ends the loop at that point. The catch logs it, and the
        ' later rules, the container refresh and the default fallback are all skipped.
        Try
            ' One ScreenLayoutUtils instance is shared by every rule in the loop. Each rule calls
            ' ResetToDefaults and SetSpacing on it and sets its own targets, so settings do not
            ' carry from one rule to the next.
            Dim slu As ScreenLayoutUtils = CreateScreenLayoutUtils(_view)
            ' Set only by RunDefaultRules or IgnoreDefaultRules. While it stays False, the default
            ' layout runs after the loop, and that includes the case where the view has no rules
            ' at all.
            Dim layoutOccurred As Boolean = False ' used to determine if default behavior is run when no rules are provided.
            Dim resizingRuleOccurred As Boolean = False
            Dim rules As ICollection(Of ResizingRulesCollection.ResizingRule) = GetAutoGenResizingRules()
            If rules IsNot Nothing Then ' if nothing is the same as no rules
                For Each rule In rules
                    Dim lo As LayoutRules
                    ' Enum.TryParse is case-sensitive here, so a rule name must match the member's
                    ' spelling exactly.
                    If [Enum].TryParse(rule.RuleName, lo) Then 'able to parse into a layout rule
                        ' Returning here also skips the container refresh and the default fallback
                        ' below. Effects of rules earlier in the list are kept.
                        If lo = LayoutRules.IgnoreAllRules Then Return 'no resizing rules will be applied
                        If lo = LayoutRules.IgnoreInvisibleControls Then
                            _ignoreInvisibleControls = True
                        Else
                            ' The controls come back in the order the names are listed. Names not
                            ' found in the control table are dropped, so a rule can act on fewer
                            ' controls than it names.
                            Dim controls As List(Of Control) = GetResizingRulesControls(rule.ControlNames) 'get the controls for the rule. Note: listControlName must have the controls spelled out here.  "NA" is not supported 
                            If _ignoreInvisibleControls Then
                                For icontrol As Int32 = controls.Count - 1 To 0 Step -1
                                    If Not controls(icontrol).Visible Then
                                        controls.RemoveAt(icontrol)
                                    End If
                                Next
                            End If
                            ' The rule's gap is scaled by the screen DPI factor. For example, a
                            ' GapSize of 10 at a factor of 1.5 gives 15. A negative gap stays
                            ' negative, and SetLeft and AlignInColumns read that as "use the
                            ' default gap".
                            Dim gap As Int32 = rule.GapSize * FormUtils.GetScreenDPIScaleFactor(_view)
                            slu.ResetToDefaults()
                            SetSpacing(slu)
                            ' The three column rules below are handled before the Select Case and
                            ' have no case of their own. They therefore fall through it and still
                            ' set resizingRuleOccurred.
                            If lo = LayoutRules.SetChildrenToMaxWidthColumn Then
                                Dim ctls As New List(Of Control)
                                ' Each column container contributes the controls of the column
                                ' named by DependentControlName. A container whose GetColumn
                                ' throws simply adds nothing, so one bad container does not stop
                                ' the rule.
                                For Each ctl As Control In controls
                                    If TypeOf ctl Is IColumnContainer Then
                                        Try
                                            ctls.AddRange(DirectCast(ctl, IColumnContainer).GetColumn(rule.DependentControlName))
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next
                                slu.SetTarget(ctls)
                                slu.SetToMaxWidth()
                            End If
                            If lo = LayoutRules.SetChildrenToMaxHeightColumn Then
                                Dim ctls As New List(Of Control)
                                For Each ctl As Control In controls
                                    If TypeOf ctl Is IColumnContainer Then
                                        Try
                                            ctls.AddRange(DirectCast(ctl, IColumnContainer).GetColumn(rule.DependentControlName))
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next
                                slu.SetTarget(ctls)
                                slu.SetToMaxHeight()
                            End If
                            If lo = LayoutRules.AlignDisparateContainerChildrenInColumns Then
                                Dim controlColumnMaps As New List(Of ScreenLayoutUtils.ControlColumnMap)
                                ' Every IColumnControl child of every container goes into one list
                                ' with its own column number, so children of separate containers
                                ' can be aligned by column across them.
                                For Each ctl As Control In controls
                                    If TypeOf ctl Is IColumnContainer Then
                                        For Each c As Control In ctl.Controls
                                            If TypeOf c Is IColumnControl Then
                                                Try
                                                    Dim ccm As New ScreenLayoutUtils.ControlColumnMap
                                                    ccm.Ctl = c
                                                    ccm.ColumnNumber = DirectCast(c, IColumnControl).ColumnNumber
                                                    controlColumnMaps.Add(ccm)
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        Next
                                        ' Before the alignment runs, each container is marked
                                        ' grow-only and has its columns frozen.
                                        SetToGrowOnly(ctl, True)
                                        DirectCast(ctl, IColumnContainer).FreezeColumns = True
                                    End If
                                Next
                                slu.AlignDisparateContainerChildrenInColumns(controlColumnMaps)
                            End If
                            Select Case lo 'resizing rules
                                ' Only BaslerComboBoxAndLabel controls are stretched; other
                                ' controls in the rule are ignored.
                                Case LayoutRules.StretchComboBox
                                    For Each ctl As Control In controls
                                        If TypeOf ctl Is BaslerComboBoxAndLabel Then
                                            DirectCast(ctl, BaslerComboBoxAndLabel).StretchComboBox()
                                        End If
                                    Next
                                Case LayoutRules.SetToMaxWidth
                                    slu.SetTarget(controls)
                                    slu.SetToMaxWidth()
                                    ' Only the IColumnContainer controls among the targets are
                                    ' marked grow-only; SetToGrowOnly passes over any other
                                    ' control.
                                    SetToGrowOnly(controls, True)
                                Case LayoutRules.SetToMaxHeight
                                    slu.SetTarget(controls)
                                    slu.SetToMaxHeight()
                                    SetToGrowOnly(controls, True)
                                Case LayoutRules.SetChildrenToMaxHeight
                                    ' Each parent's children are sized as their own group, so
                                    ' heights are evened within a parent and not across parents.
                                    For Each ctl As Control In controls
                                        Dim children As List(Of Control) = ScreenLayoutUtils.GetChildren(ctl)
                                        slu.SetTarget(children)
                                        slu.SetToMaxHeight()
                                        SetToGrowOnly(children, True)
                                    Next
                                Case LayoutRules.SetColumnsToMaxWidthOfContainers
                                    SetColumnsToMaxWidth(controls)
                                Case LayoutRules.ResetColumnWidths
                                    For Each ctl In controls
                                        If TypeOf ctl Is IColumnContainer Then
                                            ' Passing Nothing to SetColumnMinWidths is how this
                                            ' rule clears the minimum widths that
                                            ' SetColumnsToMaxWidthOfContainers set.
                                            DirectCast(ctl, IColumnContainer).SetColumnMinWidths(Nothing)
                                        End If
                                    Next
                                Case LayoutRules.SetToMaxWidthByRows
                                    slu.SetTarget(controls)
                                    slu.SetToMaxWidthByRows()
                                    SetToGrowOnly(controls, True)
                                Case LayoutRules.SetToMaxWidthByColumns
                                    slu.SetTarget(controls)
                                    slu.SetToMaxWidthByColumns()
                                    SetToGrowOnly(controls, True)
                                Case LayoutRules.SetChildrenVerticalMargins
                                    For Each ctl In controls
                                        Dim children As List(Of Control) = ScreenLayoutUtils.GetChildren(ctl)
                                        slu.SetTarget(children)
                                        ' The scaled gap becomes both the top and the bottom
                                        ' margin of each child. A column container is then reset
                                        ' and refreshed so its layout uses the new margins.
                                        slu.SetTopAndBottomMargins(gap)
                                        If TypeOf ctl Is IColumnContainer Then
                                            DirectCast(ctl, IColumnContainer).Reset(True)
                                            DirectCast(ctl, IColumnContainer).RefreshContainer(True)
                                        End If
                                    Next
                                Case LayoutRules.RefreshContainers
                                    For Each ctl In controls
                                        slu.SetTarget(ctl)
                                        If TypeOf ctl Is IColumnContainer Then
                                            DirectCast(ctl, IColumnContainer).Reset(True)
                                            DirectCast(ctl, IColumnContainer).RefreshContainer(True)
                                        End If
                                    Next
                                Case LayoutRules.SetLeft
                                    ' With no gap given, the horizontal spacing set on the
                                    ' dependent control is used. For example, if the dependent
                                    ' control's right edge is 120 and the gap is 8, the targets'
                                    ' left edges move to 128.
                                    If gap < 0 Then gap = GetHGap(rule.DependentControlName)
                                    Dim left As Int32 = ScreenLayoutUtils.GetMaxRight(slu.ToControls(rule.DependentControlName))
                                    slu.SetTarget(controls)
                                    slu.AlignLeft(left + gap)
                                Case LayoutRules.StretchToParentWidth
                                    slu.SetTarget(controls)
                                    slu.StretchToParentWidth()
                                    SetToGrowOnly(controls, True)
                                Case LayoutRules.StretchToMaxBottoms
                                    ' A single named control means "act on its children". With two
                                    ' or more controls, the controls themselves are stretched.
                                    If controls.Count = 1 Then controls = ScreenLayoutUtils.GetChildren(controls(0))
                                    slu.SetTarget(controls)
                                    slu.StretchToMaxBottoms()
                                    SetToGrowOnly(controls, True)
                                Case LayoutRules.StretchToMaxBottomsByColumns
                                    If controls.Count = 1 Then controls = ScreenLayoutUtils.GetChildren(controls(0))
                                    slu.SetTarget(controls)
                                    ' Only the controls that StretchToMaxBottomsByColumns reports
                                    ' as changed are marked grow-only.
                                    Dim modifiedCtls As List(Of Control) = slu.StretchToMaxBottomsByColumns()
                                    SetToGrowOnly(modifiedCtls, True)
                                Case LayoutRules.StretchToMaxBottomsByRows
                                    slu.SetTarget(controls)
                                    Dim modifiedCtls As List(Of Control) = slu.StretchToMaxBottomsByRows()
                                    SetToGrowOnly(modifiedCtls, True)
                                Case LayoutRules.ResizeButtonToText
                                    For Each ctl In controls
                                        ' Only BaslerButton controls are resized; each one is cast
                                        ' to IAutoResizeable to force the resize.
                                        If TypeOf ctl Is BaslerButton Then
                                            DirectCast(ctl, IAutoResizeable).ForceResize()
                                        End If
                                    Next
                                Case LayoutRules.AlignBottoms
                                    slu.SetTarget(controls)
                                    slu.AlignMaxBottoms()
                                Case LayoutRules.AlignCenters
                                    slu.SetTarget(controls)
                                    slu.CenterControls()
                                Case LayoutRules.AlignTops
                                    slu.SetTarget(controls)
                                    slu.AlignTops(-1)
                                Case LayoutRules.SetVerticalLayoutTypeAlignInRowsByTops
                                    For Each ctl In controls
                                        If TypeOf ctl Is IColumnContainer Then
                                            DirectCast(ctl, IColumnContainer).LayoutType = ContainerLayoutType.AlignInRowsByTops
                                            ' The scaled rule gap becomes the container's vertical
                                            ' spacing. The three cases that follow do the same,
                                            ' each with a different layout type.
                                            DirectCast(ctl, IColumnContainer).SpacingVertical = gap
                                        End If
                                    Next
                                Case LayoutRules.SetVerticalLayoutTypeAlignInRowsByCenters
                                    For Each ctl In controls
                                        If TypeOf ctl Is IColumnContainer Then
                                            DirectCast(ctl, IColumnContainer).LayoutType = ContainerLayoutType.AlignInRowsByCenters
                                            DirectCast(ctl, IColumnContainer).SpacingVertical = gap
                                        End If
                                    Next
                                Case LayoutRules.SetVerticalLayoutTypeAlignInRowsByBottoms
                                    For Each ctl In controls
                                        If TypeOf ctl Is IColumnContainer Then
                                            DirectCast(ctl, IColumnContainer).LayoutType = ContainerLayoutType.AlignInRowsByBottoms
                                            DirectCast(ctl, IColumnContainer).SpacingVertical = gap
                                        End If
                                    Next
                                Case LayoutRules.SetVerticalLayoutTypeAlignInRowsEvenHeights
                                    For Each ctl In controls
                                        If TypeOf ctl Is IColumnContainer Then
                                            DirectCast(ctl, IColumnContainer).LayoutType = ContainerLayoutType.AlignInRowsEvenHeights
                                            DirectCast(ctl, IColumnContainer).SpacingVertical = gap
                                        End If
                                    Next
                                Case LayoutRules.AlignInColumns
                                    ' A negative gap falls back to the default group box spacing,
                                    ' scaled by DPI.
                                    If gap < 0 Then gap = GetDefaultColumnGap()
                                    slu.HorzizontalSpacing = gap
                                    slu.SetTarget(controls)
                                    slu.AlignInColumns()
                                Case LayoutRules.StackVertically
                                    slu.VerticalSpacing = gap
                                    slu.SetTarget(controls)
                                    slu.StackVertically()
                                Case LayoutRules.SpaceEvenlyInColumns
                                    For Each ctl In controls
                                        Dim children As List(Of Control) = ScreenLayoutUtils.GetChildren(ctl)
                                        slu.SetTarget(children)
                                        slu.SpaceEvenlyInColumns()
                                        ' Each control named by this rule must be an
                                        ' IColumnContainer. Otherwise this cast throws, and the
                                        ' outer catch ends the whole run.
                                        DirectCast(ctl, IColumnContainer).FreezeColumns = True
                                    Next
                                Case LayoutRules.StackHorizontally
                                    slu.HorzizontalSpacing = gap
                                    slu.SetTarget(controls)
                                    slu.StackHorizontally()
                                ' Controls are first placed side by side and then aligned into
                                ' rows, using the same gap in both directions.
                                Case LayoutRules.LayoutInRows
                                    slu.HorzizontalSpacing = gap
                                    slu.VerticalSpacing = gap
                                    slu.SetTarget(controls)
                                    slu.StackHorizontally()
                                    slu.AlignInRows()
                                ' Row heights are evened between stacking and row alignment, so
                                ' the rows line up by the new heights.
                                Case LayoutRules.LayoutInRowsAndSetToMaxHeight
                                    slu.HorzizontalSpacing = gap
                                    slu.VerticalSpacing = gap
                                    slu.SetTarget(controls)
                                    slu.StackHorizontally()
                                    slu.SetToMaxHeightByRows()
                                    slu.AlignInRows()
                                ' Column alignment comes before stacking, so each control is
                                ' stacked within the column it was aligned into.
                                Case LayoutRules.LayoutInColumns
                                    slu.HorzizontalSpacing = gap
                                    slu.VerticalSpacing = gap
                                    slu.SetTarget(controls)
                                    slu.AlignInColumns()
                                    slu.StackInColumns()
                                Case LayoutRules.SetToGrowOnly
                                    SetToGrowOnly(controls, True)
                                Case LayoutRules.SetChildrenToGrowOnly
                                    For Each ctl In controls
                                        SetToGrowOnly(ScreenLayoutUtils.GetChildren(ctl), True)
                                    Next
                                Case LayoutRules.ResetGrowOnly
                                    SetToGrowOnly(controls, False)
                                Case LayoutRules.FreezeColumns
                                    SetToFreezeColumns(controls, True)
                                Case LayoutRules.FreezeRows
                                    SetToFreezeRows(controls, True)
                                ' UnFreeze clears both row and column freezing, while FreezeRows
                                ' and FreezeColumns each set only one of them.
                                Case LayoutRules.UnFreeze
                                    SetToFreezeRows(controls, False)
                                    SetToFreezeColumns(controls, False)
                                Case LayoutRules.SetVerticalLayoutTypeToNone
                                    For Each ctl In controls
                                        If TypeOf ctl Is IColumnContainer Then
                                            DirectCast(ctl, IColumnContainer).LayoutType = ContainerLayoutType.None
                                        End If
                                    Next
                                Case LayoutRules.SetControlAlignmentToLeft
                                    For Each ctl In controls
                                        If TypeOf ctl Is IColumnControl Then
                                            DirectCast(ctl, IColumnControl).ColumnAlignment = ColumnControlAlignment.Left
                                        End If
                                    Next
                                Case LayoutRules.SetControlAlignmentToRight
                                    For Each ctl In controls
                                        If TypeOf ctl Is IColumnControl Then
                                            DirectCast(ctl, IColumnControl).ColumnAlignment = ColumnControlAlignment.Right
                                        End If
                                    Next
                                Case LayoutRules.SetControlAlignmentToCenter
                                    For Each ctl In controls
                                        If TypeOf ctl Is IColumnControl Then
                                            DirectCast(ctl, IColumnControl).ColumnAlignment = ColumnControlAlignment.Center
                                        End If
                                    Next

                                Case LayoutRules.RunDefaultRules
                                    ' The default layout runs at this point in the list, so later
                                    ' rules can adjust it. Setting layoutOccurred stops it from
                                    ' running a second time after the loop.
                                    RunDefaultResizingRules()
                                    layoutOccurred = True
                                Case LayoutRules.IgnoreDefaultRules
                                    layoutOccurred = True
                            End Select
                            ' Every parsed rule reaches this line unless it is IgnoreAllRules or
                            ' IgnoreInvisibleControls, including rules that matched no case above.
                            resizingRuleOccurred = True
                        End If
                    End If
                Next

            End If
            If resizingRuleOccurred Then ' always want column containers refreshed if anything has changed, such as min width settings 
                Me.RefreshColumnContainerControls()
            End If
            If Not layoutOccurred Then RunDefaultResizingRules()
        Catch ex As Exception
            log.Error("Resizing rules for view ", _view.Name, " stopped: ", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A single name "NA" (in any case), or an empty first name, selects every root control. Any
    ''' other list is looked up name by name through ToControls.
    ''' </summary>
    Public Function GetResizingRulesControls(ByVal ParamArray names() As String) As List(Of Control)
        Dim ctls As List(Of Control)
        If (names.Length = 1 AndAlso names(0).ToUpper = "NA") Or names(0) = String.Empty Then
            ctls = GetRootControls()
        Else
            ctls = ToControls(names)
        End If
        Return ctls
    End Function

    ''' <summary>
    ''' Only the view's direct children are returned. Titles and function-disabled messages are left
    ''' out at this level only, and nested controls are not searched.
    ''' </summary>
    Public Function GetRootControls() As List(Of Control)
        Dim rootCtls As New List(Of Control)
        For Each ctl As Control In _view.Controls
            Try
                If TypeOf ctl Is BaslerTitle Then
                    Continue For
                End If
                If TypeOf ctl Is FunctionDisabledMessage Then
                    Continue For
                End If
            Catch ex As System.Exception
                'probably found a control without the function type (which until this conversion existed that isn't handled here
            End Try
            rootCtls.Add(ctl)
        Next
        Return rootCtls
    End Function

    ''' <summary>
    ''' Input order is kept, and a repeated name adds the same control again. Names whose lookup
    ''' returns Nothing are skipped without error.
    ''' </summary>
    Public Function ToControls(ByVal ParamArray names() As String) As List(Of Control)
        Dim ctls As New List(Of Control)
        For Each s As String In names
            Dim ctl As Control = _view.ControlTable(s)
            If ctl IsNot Nothing Then
                ctls.Add(ctl)
            End If
        Next
        Return ctls
    End Function

    Public Shared Sub SetColumnsToMaxWidth(ByVal ctls As List(Of Control))
        ' Column numbers start at 1 and are sorted, then each width is placed at index column
        ' number - 1, with 0 for column numbers that no container has. For example, containers
        ' with columns {1:50, 2:80} and {1:70, 3:40} give [70, 80, 40]. If only columns 1 and 3
        ' exist, they give [70, 0, 40].
        Dim colMaxWidths As New SortedDictionary(Of Int32, Int32)
        For Each ctl As Control In ctls
            If TypeOf ctl Is IColumnContainer Then
                Dim cc As IColumnContainer = DirectCast(ctl, IColumnContainer)
                For Each ctrl As Control In DirectCast(cc, Control).Controls
                    If TypeOf ctrl Is IColumnControl Then
                        Dim columnnNumber As Int32 = DirectCast(ctrl, IColumnControl).ColumnNumber
                        ' The -1 is never used: TryGetValue overwrites it when the key exists, and
                        ' the Else branch does not read it.
                        Dim maxWidth As Int32 = -1
                        If colMaxWidths.TryGetValue(columnnNumber, maxWidth) Then
                            maxWidth = Math.Max(ctrl.Width, maxWidth)
                            colMaxWidths(columnnNumber) = maxWidth
                        Else
                            colMaxWidths.Add(columnnNumber, ctrl.Width)
                        End If
                    End If
                Next
            End If
        Next
        Dim colWidths As New List(Of Int32)
        For Each kvp As KeyValuePair(Of Int32, Int32) In colMaxWidths
            ' The padding only ever grows the list, and keys come in ascending order, so each
            ' width lands at index key - 1.
            While colWidths.Count < kvp.Key - 1
                colWidths.Add(0)
            End While
            colWidths.Add(kvp.Value)
        Next
        ' Each container gets the same list as both its widths and its minimum widths before it is
        ' refreshed. This lines up the columns of all the containers and keeps them at least that
        ' wide.
        For Each ctl As Control In ctls
            If TypeOf ctl Is IColumnContainer Then
                Dim cc As IColumnContainer = DirectCast(ctl, IColumnContainer)
                cc.SetColumnWidths(colWidths)
                cc.SetColumnMinWidths(colWidths)
                cc.RefreshContainer(True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only root-level column containers are refreshed. The FormUtils.GetParentControls list is
    ''' used only when the view has none at its top level, and each control in it is cast to
    ''' IColumnContainer.
    ''' </summary>
    Public Sub RefreshColumnContainerControls()
        Dim ctls As List(Of Control) = GetIColumnContainerRootControls()
        If ctls.Count = 0 Then
            'no root column containers found, fall back to the parent column containers
            ctls = FormUtils.GetParentControls(_view, GetType(IColumnContainer))
        End If
        For Each ctl As Control In ctls
            DirectCast(ctl, IColumnContainer).RefreshContainer(True)
        Next
    End Sub

    Public Shared Sub RefreshSpacers(ByVal ctls As IEnumerable(Of BaslerSpacer))
        For Each ctl As BaslerSpacer In ctls
            ctl.ResizeSpacer()
        Next
    End Sub

    ''' <summary>
    ''' Refreshes each container in turn, through ResizeControl.
    ''' </summary>
    Public Shared Sub ResizeControls(ByVal ctrls As IEnumerable(Of IColumnContainer))
        For Each ctrl As IColumnContainer In ctrls
            ResizeControl(ctrl)
        Next
    End Sub

    Public Shared Sub ResizeControl(ByVal ctl As IColumnContainer)
        ctl.RefreshContainer(True)
    End Sub

    ''' <summary>
    ''' Covers the IColumnContainer controls that FormUtils.GetAllControls returns for the view, not
    ''' just the root ones. ResetAllGrowOnly below undoes this over the same set.
    ''' </summary>
    Public Sub SetAllToGrowOnly()
        Dim columnControls As List(Of Control) = FormUtils.GetAllControls(_view, GetType(IColumnContainer))
        For Each c As Control In columnControls
            DirectCast(c, IColumnContainer).GrowOnly = True
        Next
    End Sub

    Public Sub ResetAllGrowOnly()
        Dim columnControls As List(Of Control) = FormUtils.GetAllControls(_view, GetType(IColumnContainer))
        For Each c As Control In columnControls
            DirectCast(c, IColumnContainer).GrowOnly = False
        Next
    End Sub

    ''' <summary>
    ''' Controls that are not IColumnContainer are ignored. The freeze helpers below follow the same
    ''' rule.
    ''' </summary>
    Public Shared Sub SetToGrowOnly(ByVal ctls As List(Of Control), ByVal GrowOnly As Boolean)
        For Each ctl As Control In ctls
            SetToGrowOnly(ctl, GrowOnly)
        Next
    End Sub

    Public Shared Sub SetToGrowOnly(ByVal ctl As Control, ByVal GrowOnly As Boolean)
        If TypeOf ctl Is IColumnContainer Then DirectCast(ctl, IColumnContainer).GrowOnly = GrowOnly
    End Sub

    Public Shared Sub SetToFreezeColumns(ByVal ctls As List(Of Control), ByVal Freeze As Boolean)
        For Each ctl As Control In ctls
            SetToFreezeColumns(ctl, Freeze)
        Next
    End Sub

    Public Shared Sub SetToFreezeColumns(ByVal ctl As Control, ByVal FreezeColumns As Boolean)
        If TypeOf ctl Is IColumnContainer Then DirectCast(ctl, IColumnContainer).FreezeColumns = FreezeColumns
    End Sub

    Public Shared Sub SetToFreezeRows(ByVal ctls As List(Of Control), ByVal Freeze As Boolean)
        For Each ctl As Control In ctls
            SetToFreezeRows(ctl, Freeze)
        Next
    End Sub

    Public Shared Sub SetToFreezeRows(ByVal ctl As Control, ByVal FreezeRows As Boolean)
        If TypeOf ctl Is IColumnContainer Then DirectCast(ctl, IColumnContainer).FreezeRows = FreezeRows
    End Sub

    ''' <summary>
    ''' Uses the same root list as GetRootControls, so titles and function-disabled messages are
    ''' never included.
    ''' </summary>
    Public Function GetIColumnContainerRootControls() As List(Of Control)
        Dim rootControls As List(Of Control) = GetRootControls()
        Dim rootColContainers As New List(Of Control)
        For Each ctl As Control In rootControls
            If TypeOf ctl Is IColumnContainer Then rootColContainers.Add(ctl)
        Next
        Return rootColContainers
    End Function

    ''' <summary>
    ''' Only the direct children of each named control are examined. Names missing from the control
    ''' table are skipped, and BaslerPanel children are left out even when they are column
    ''' containers.
    ''' </summary>
    Public Function GetResizableGroupBoxChildrenControls(ByVal controlNames() As String) As List(Of Control)
        Dim ctls As New List(Of Control)
        For Each controlName As String In controlNames
            Dim ctl As Control = _view.ControlTable(controlName)
            If ctl IsNot Nothing Then
                For Each child As Control In ctl.Controls
                    If TypeOf child Is IColumnContainer And Not TypeOf child Is BaslerPanel Then
                        ctls.Add(child)
                    End If
                Next
            End If
        Next
        Return ctls
    End Function

    ''' <summary>
    ''' Two passes run in order. The first sets the normal font on column containers and
    ''' IResizingParentControl controls. The second runs the font method on every other control that
    ''' has not turned auto-font off, so a non-container resizing parent gets its font from the
    ''' second pass.
    ''' </summary>
    Public Sub FormatControlFonts(ByVal ctls As List(Of Control))
        ' Don't change row/column container font, as many Controllers set the default fonts to normal
        For Each ctl As Control In ctls
            If TypeOf ctl Is IColumnContainer Then
                BaslerUserControlTypes.Utils.SetFont(ctl, FormUtils.GetNormalFont)
            End If
            If TypeOf ctl Is IResizingParentControl Then
                BaslerUserControlTypes.Utils.SetFont(ctl, FormUtils.GetNormalFont)
            End If
        Next

        'format the fonts of all remaining controls with the default action, unless a different action exists
        For Each ctl As Control In ctls
            If Not TypeOf ctl Is IColumnContainer Then '  don't handle column containers 
                ' Controls that do not implement IAutoFont are always formatted; IAutoFont
                ' controls are formatted only while EnableAutoFont is True.
                If Not TypeOf ctl Is IAutoFont OrElse DirectCast(ctl, IAutoFont).EnableAutoFont Then  ' don't handle controls that do not want to be handle or controls with autofont disabled
                    If FormatControlFontMethod IsNot Nothing Then
                        FormatControlFontMethod(ctl)
                    Else
                        FormatControlFontNormal(ctl)
                    End If
                    ' The forced resize comes after the font change so the control is sized to the
                    ' new font.
                    If TypeOf ctl Is IAutoResizeable Then
                        DirectCast(ctl, IAutoResizeable).ForceResize() 'resize now that font has changed
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' This is the default used when FormatControlFontMethod is Nothing. A derived class can
    ''' override it to change that default.
    ''' </summary>
    Protected Overridable Sub FormatControlFontNormal(ByVal ctl As Control)
        BaslerUserControlTypes.Utils.SetFont(ctl, FormUtils.GetNormalFont)
    End Sub

    ''' <summary>
    ''' Runs in two passes over every IColumnContainer in the form. The first applies attributes and
    ''' padding to each container. The second gives any container whose layout type is still NotSet
    ''' the AlignInColumns layout.
    ''' </summary>
    Public Shared Sub FormatContainers(ByVal view As Form)
        Dim containers() As Control = FormUtils.GetAllControls(view, GetType(IColumnContainer)).ToArray
        Dim sizes As New Dictionary(Of Control, Boolean)
        For Each ctl As Control In containers
            If TypeOf ctl Is IColumnContainer Then
                Dim resize As IColumnContainer = DirectCast(ctl, IColumnContainer)
                For Each subCtl As Control In ctl.Controls
                    BaslerUserControlTypes.Utils.SetAttributes(subCtl)
                Next
                ' The dictionary is cleared for each container. It only needs to hold the current
                ' container's children, and since a control appears once in its parent's Controls,
                ' Add never meets a duplicate key.
                sizes.Clear()
                ' AutoSize is off on every child while SetPadding runs, and each child's own
                ' setting is restored afterwards from the dictionary.
                For Each subCtl As Control In ctl.Controls
                    sizes.Add(subCtl, subCtl.AutoSize)
                    subCtl.AutoSize = False
                Next
                BaslerUserControlTypes.Utils.SetPadding(ctl)
                For Each subCtl As Control In ctl.Controls
                    subCtl.AutoSize = sizes(subCtl)
                Next
            End If
        Next
        For Each ctl As Control In containers
            If TypeOf ctl Is IColumnContainer Then
                Dim resize As IColumnContainer = DirectCast(ctl, IColumnContainer)
                If resize.LayoutType = ContainerLayoutType.NotSet Then resize.LayoutType = ContainerLayoutType.AlignInColumns
            End If
        Next
    End Sub

#End Region

#Region "Public Methods to get Controls"

    ''' <summary>
    ''' Both lists are only appended to, so the caller supplies them and clears them if needed.
    ''' BaslerGroupBoxBase controls count as data only when they contain radio buttons.
    ''' </summary>
    Public Sub GetFilteredControls(ByVal dataCtls As List(Of Control), ByVal nonDataCtls As List(Of Control))
        For Each ctl As Control In _view.ControlTable.Items
            If TypeOf ctl Is GroupBox AndAlso TypeOf ctl Is BaslerGroupBoxBase Then
                Dim bctl As BaslerGroupBoxBase = DirectCast(ctl, BaslerGroupBoxBase)
                If bctl IsNot Nothing AndAlso bctl.IsRadioButtonContainer Then
                    dataCtls.Add(ctl)
                Else
                    nonDataCtls.Add(ctl)
                End If
            Else
                ' AndAlso binds tighter than OrElse, so this reads as a non-data label, or any of
                ' the panel or splitter types. A plain GroupBox that is not a BaslerGroupBoxBase
                ' matches none of these and so counts as data.
                If TypeOf ctl Is Label AndAlso Not TypeOf ctl Is BaslerDataLabel OrElse TypeOf ctl Is Panel OrElse TypeOf ctl Is FlowLayoutPanel OrElse TypeOf ctl Is TableLayoutPanel OrElse TypeOf ctl Is SplitContainer Then

                    nonDataCtls.Add(ctl)
                Else
                    dataCtls.Add(ctl)
                End If
            End If
        Next
    End Sub

#End Region

#Region "Private Resizing and Layout Methods"
    ''' <summary>
    ''' Does nothing unless the view is an IView with an auto-gen entry. Its targets are the root
    ''' controls, filtered by _ignoreInvisibleControls if a rule set it. Horizontal views are
    ''' stacked side by side, other views are aligned and stacked in columns, and overlaps are fixed
    ''' last in both cases.
    ''' </summary>
    Private Sub RunDefaultResizingRules()
        If TypeOf _view Is IView Then
            Dim autoGenView As AutoGenViewCollection.AutoGenView = _autoGenViews.GetAutoGenView(_view.Name)
            If autoGenView IsNot Nothing Then
                Dim slu As ScreenLayoutUtils = CreateScreenLayoutUtils(True)
                SetSpacing(slu)
                If autoGenView.IsHorinzontalAlignment Then
                    slu.StackHorizontally()
                Else
                    slu.AlignInColumns()
                    slu.StackInColumns()
                End If
                slu.FixOverlaps()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the view has no rules collection, and callers treat that the same as an
    ''' empty rule list.
    ''' </summary>
    Private Function GetAutoGenResizingRules() As ICollection(Of ResizingRulesCollection.ResizingRule)
        Dim rules As ResizingRulesCollection = _autoGenViews.GetViewResizingRules(_view.Name)
        Dim icRules As ICollection(Of ResizingRulesCollection.ResizingRule)
        If rules IsNot Nothing Then
            icRules = rules.Items
        Else
            icRules = Nothing
        End If
        Return icRules
    End Function

    Private Sub SetSpacing(ByVal slu As ScreenLayoutUtils)
        ' The base spacings are doubled and scaled by DPI. At a factor of 1.0 this gives 16
        ' horizontal and 6 vertical; at 1.5 it gives 24 and 9.
        slu.HorzizontalSpacing = 8 * Basler.Utilities.FormUtils.GetScreenDPIScaleFactor(_view) * 2
        slu.VerticalSpacing = 3 * Basler.Utilities.FormUtils.GetScreenDPIScaleFactor(_view) * 2
    End Sub

    ''' <summary>
    ''' Gets the horizontal gap for a control name (thanks to the controlspacer).
    ''' </summary>
    ''' <returns>Control's horizontal gap, or a normal gap if it doesn't have the XGap attribute set</returns>
    ''' <remarks></remarks>
    Public Function GetHGap(ByVal ctlName As String) As Int32
        ' The control is looked up by name in the view's control table, and its spacing is scaled
        ' by the same DPI factor as the rule gaps.
        Return BaslerControlSpacing.GetHorizontalSpacing(_view.ControlTable(ctlName)) * Basler.Utilities.FormUtils.GetScreenDPIScaleFactor(_view)
    End Function

    ''' <summary>
    ''' Gets the vertical gap for a control name (thanks to the controlspacer).
    ''' </summary>
    ''' <returns>Control's vertical gap, or a standard gap if it's XGap attribute not set</returns>
    ''' <remarks></remarks>
    Public Function GetVGap(ByVal ctlName As String) As Int32
        ' Same lookup and DPI scaling as GetHGap, but for vertical spacing.
        Return BaslerControlSpacing.GetVerticalSpacing(_view.ControlTable(ctlName)) * Basler.Utilities.FormUtils.GetScreenDPIScaleFactor(_view)
    End Function

    ''' <summary>
    ''' AlignInColumns uses this when its rule gives a negative gap.
    ''' </summary>
    Public Function GetDefaultColumnGap() As Int32
        Return BaslerControlSpacing.GetDefaultHorizontalGroupBoxSpacing * Basler.Utilities.FormUtils.GetScreenDPIScaleFactor(_view)
    End Function

#End Region

End Class
