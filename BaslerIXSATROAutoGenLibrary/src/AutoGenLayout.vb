' Places WinForms controls automatically as they are generated. Each added control is recorded
' with a column number and a root flag. Containers, looked up by control name, supply the
' MaxX/MaxY limits, the orientation and the control-break settings for each panel. AddControl
' records a control and assigns its column; PerformLayout wraps a child of a Panel or
' BaslerGroupBoxBase when it overflows its container's limit or is a flow break; LayoutRoot does
' the same for controls placed directly on a Form, measured against the first registered
' container. CurrentX/CurrentY form a shared placement cursor that the wrap helpers and
' UpdateCurrentXYBasedOnContainer move. IsHorizontal, MaxX and MaxY read whichever container is
' current, so containers must be registered, root container first, before layout calls.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities


Public Class AutoGenLayout
    Public Property RootStartX As Integer
    Public Property RootStartY As Integer
    ''' <summary>
    ''' Placement cursor shared by the wrap helpers, SetCurrentXYToInternal and
    ''' UpdateCurrentXYBasedOnContainer; it holds the position where the next control is expected to
    ''' go.
    ''' </summary>
    Public Property CurrentX As Integer
    Public Property CurrentY As Integer
    ''' <summary>
    ''' When False, isControlBreak subtracts one from the child count for root controls, treating
    ''' one child as the label.
    ''' </summary>
    Public IsMetering As Boolean
    Private ReadOnly _view As Control
    ''' <summary>
    ''' One record per added control, in insertion order; lookups by name return the first match,
    ''' and the backward scan in GetLastControlWithSameParent relies on this order.
    ''' </summary>
    Private ReadOnly _controls As List(Of AutoGenLayoutControl) = New List(Of AutoGenLayoutControl)(100)
    ''' <summary>
    ''' Registration order matters: index 0 is treated as the root container by GetRootContainer.
    ''' </summary>
    Private ReadOnly _containers As List(Of AutoGenContainer) = New List(Of AutoGenContainer)(10)
    ''' <summary>
    ''' Index into _containers of the container that IsHorizontal, MaxX and MaxY read; it starts at
    ''' 0, so the root container is current until another one is selected.
    ''' </summary>
    Private _containerIdx As Integer
    ''' <summary>
    ''' Column of the most recently placed root; a flow break or wrap to a new row resets it to 1,
    ''' and a wrap to a new column increments it.
    ''' </summary>
    Private _currentRootColumn As Integer = 1 
    Public IgnoreLayout As Boolean = False
    Public DPI As Single
    Public DPIScale As Single=1
    ''' <summary>
    ''' The DPI scale is read once here for the view, and only limits passed through Scale use it.
    ''' </summary>
    Public Sub New(view As Control)
        _view = view
        DPIScale = FormUtils.GetScreenDPIScaleFactor(view)
    End Sub
    Public Function GetCurrentXY() As Point 
        Return New Point(CurrentX, CurrentY)
    End Function
    ''' <summary>
    ''' Records a control without computing a column and without adding it to the parent's Controls
    ''' collection; the column is always 1 and Root is set when the parent is a Form.
    ''' </summary>
    Public Sub AddToControlList(ctl As Control, parent As Control, isContainer As Boolean, isFlowBreak As Boolean) 
        _controls.Add(New AutoGenLayoutControl() With { _
             .Control = ctl, _
             .Column = 1, _
             .Root = IsRoot(parent), _
             .IsContainer = isContainer, _
             .IsFlowBreak = isFlowBreak _
         })
    End Sub
    ''' <summary>
    ''' Records a new or existing control and assigns its column from the last recorded sibling.
    ''' Horizontal containers advance one column per sibling, and vertical ones keep the sibling's
    ''' column. For example, if the previous sibling is in column 2 of a horizontal IColumnContainer
    ''' and ctl is an IColumnControl, ctl gets column 3 and the parent's NumberOfColumns grows to at
    ''' least 3. Existing controls skip the column logic and are recorded with column 1.
    ''' </summary>
    Public Sub AddControl(ctl As Control, parent As Control, isContainer As Boolean, isFlowBreak As Boolean, isExistingControl As Boolean)
        Dim addToRoots As Boolean = IsRoot(parent)
        ' If the parent has no registered container, the previously current container stays
        ' selected, and IsHorizontal below reads that one.
        SetCurrentContainerUsingControlName(parent.Name)
        Dim column As Integer = 1
        If Not isExistingControl Then
            
             
            If parent.Controls.Count = 0 Then
                SetControlColumn(ctl, parent, column)
                
            Else
                Dim prevCtl As Control = GetLastControlWithSameParent(ctl, parent)
                 
                ' If no earlier control shares this parent's name, column stays 1 and is not
                ' written to ctl.
                If prevCtl IsNot Nothing Then
                    column =  GetControlColumn(prevCtl)
                    
                    If IsHorizontal Then
                        
                        ' This replaces the inherited column: when the parent is not an
                        ' IColumnContainer or ctl is not an IColumnControl, the result is 1.
                        column = IncrementHorizontalColumnInfo(ctl, parent, prevCtl)
                        
                    Else
                        SetControlColumn(ctl, parent, column)
                    End If
                End If
                
            End If
            
            
            If addToRoots Then
                _currentRootColumn = column
            End If
            
        End If
      
        _controls.Add(New AutoGenLayoutControl() With { _
              .Control = ctl, _
              .Column = column, _
              .Root = addToRoots, _
              .IsContainer = isContainer, _
              .IsFlowBreak = isFlowBreak _
          })
        ' A Form is never added as a child; existing controls are assumed to already be in their
        ' parent's collection.
        If Not isExistingControl AndAlso Not IsRoot(ctl) Then parent.Controls.Add(ctl)
    End Sub
    Public Function FindControl(Name As String) As Control 
        For Each layoutControl As AutoGenLayoutControl In _controls
            If layoutControl.Control.Name = Name Then Return layoutControl.Control                 
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' Reports whether a break is due in a control-break container. The adjusted child count must
    ''' be a positive multiple of ControlBreakCount. For example, with a count of 3 and 4 children,
    ''' a non-metered root subtracts 1 for its label, leaving 3; 3 Mod 3 is 0, so the result is
    ''' True. If ctl is already in the parent's collection, one more is subtracted, giving 2, and
    ''' the result is False.
    ''' </summary>
    Public Function isControlBreak(parent As Control, isCtlRoot As Boolean, existsInParentControlsCollection As Boolean) As Boolean
        Dim parentContainer As AutoGenContainer = GetParentContainer(parent)
        If parentContainer IsNot Nothing AndAlso
            (parentContainer.IsControlBreak And parentContainer.ControlBreakCount > 0) AndAlso _
           parent.Controls.Count > 0 Then
            Dim ctlCnt As Integer = parent.Controls.Count 
            '
            ' check if need to subtract 1 for the label
            '
            If Not IsMetering And isCtlRoot Then ctlCnt -= 1

            '
            ' check if control has already been added to the collection
            '
            If existsInParentControlsCollection Then ctlCnt -= 1

            If ctlCnt > 0 AndAlso ctlCnt Mod parentContainer.ControlBreakCount = 0 Then 
                Return True
                
            End If
        End If
         
        Return False
    End Function
    ''' <summary>
    ''' Returns the flow-break flag of the first root record holding this exact control instance, or
    ''' False if it was never recorded as a root.
    ''' </summary>
    Public Function isRootFlowBreak(root As Control) As Boolean
        For Each ctl As AutoGenLayoutControl In _controls
            If ctl.Root And ctl.Control.Equals(root) Then
                Return ctl.IsFlowBreak
            End If
        Next

        Return False
    End Function
    Private Function GetRoots() As List(Of Control)
        
        Dim lst As List(Of Control) = New List(Of Control)(10)
        For Each ctl As AutoGenLayoutControl In _controls
            If ctl.Root Then
                lst.Add(ctl.Control)
            End If
        Next
        
        Return lst
    End Function
    
    ''' <summary>
    ''' Matches parents by Name rather than by reference, scanning newest to oldest, so the most
    ''' recently added sibling wins. Any exception during the scan makes it return Nothing.
    ''' </summary>
    Private Function GetLastControlWithSameParent(ctl As Control, parent As Control) As Control
         
        Try
            
            For i As Integer = _controls.Count - 1 To 0 Step - 1 
                If _controls(i).Control IsNot Nothing AndAlso _
                    _controls(i).Control.Parent IsNot Nothing AndAlso _
                    _controls(i).Control.Parent.Name = parent.Name Then
                    Return _controls(i).Control
                End If
            Next
        Catch ex As Exception
            
        End Try
        
        Return Nothing 
    End Function
    ''' <summary>
    ''' Walks up the Parent chain until the direct child of the layout's view is reached; ctl must
    ''' be a descendant of that view.
    ''' </summary>
    Public Function GetRootControl(ctl As Control) As Control
        
        If ctl.Parent Is _view Then
            Return ctl
        Else
            Return GetRootControl(ctl.Parent)
        End If
        
    End Function
    Public Function GetLastRoot() As Control
        Dim lst As List(Of Control) = GetRoots()
        
        If lst.Count > 0 Then
            Return lst(lst.Count - 1)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns the column from the first record with the same control name, or 1 if none exists.
    ''' </summary>
    Private Function GetControlColumn(ctl As Control) As Integer
        
        For Each aCtl As AutoGenLayoutControl In _controls
            If aCtl.Control.Name = ctl.Name Then Return aCtl.Column 
        Next
        
        Return 1
    End Function
   
    Private Function IncrementHorizontalColumnInfo(ctl As Control, parent As Control, prevCtl As Control) As Integer
        Dim column As Integer = 1
        If TypeOf parent Is IColumnContainer AndAlso TypeOf ctl Is IColumnControl Then
            column = GetControlColumn(prevCtl) + 1
            SetControlColumn(ctl, parent, column)
        End If
        
        Return column
    End Function
    ''' <summary>
    ''' Only IColumnControl instances receive a column. The parent's NumberOfColumns only ever grows
    ''' here; shrinking is left to AdjustParentNumberOfColumns.
    ''' </summary>
    Private Sub SetControlColumn(ctl As Control, parent As Control, column As Integer)
        If TypeOf ctl Is IColumnControl Then 
            CType(ctl, IColumnControl).ColumnNumber = column
            
            '
            ' If parent is of IColumnContainer type, then set column count if column > number of columns
            ' in container
            '
            If TypeOf parent Is IColumnContainer Then
                CType(parent, IColumnContainer).NumberOfColumns = Math.Max(column, CType(parent, IColumnContainer).NumberOfColumns)
            End If
            
           
            ' When called from AddControl, the record for ctl is usually not yet in the list, so
            ' it is updated only for controls already recorded.
            Dim layoutCtl As AutoGenLayoutControl = _controls.Find(Function(p) p.Control.Equals(ctl))
            If layoutCtl IsNot Nothing Then layoutCtl.Column = column
        End If
        
    End Sub
    Public Shared Function IsRoot(ctl As Control) As Boolean
        Return TypeOf ctl Is Form
    End Function
    Public Function IsTypeOfControlContainer(ctl As Control) As Boolean
        Return IsTypeOfControlPanel(ctl) OrElse IsTypeOfControlGroupBox(ctl)
    End Function
    Public Shared Function IsTypeOfControlPanel(ctl As Control) As Boolean
        Return TypeOf ctl Is Panel
    End Function
    Public Shared Function IsTypeOfControlGroupBox(ctl As Control) As Boolean
        Return TypeOf ctl Is BaslerGroupBoxBase
    End Function
    Public ReadOnly Property IsHorizontal As Boolean
        Get
            Return GetCurrentContainer().IsHorizontal
        End Get
    End Property
    ''' <summary>
    ''' Resolves the width limit through the container chain: the current container's own limit if
    ''' it has a layout, otherwise the nearest ancestor container with one, otherwise
    ''' Int32.MaxValue, which means no horizontal wrap ever happens. The setter always writes the
    ''' current container, even when the getter reads an ancestor.
    ''' </summary>
    Public Property MaxX As Integer
        Get
            Dim parent As AutoGenContainer = GetCurrentContainer()
            If parent.HasLayout Then
                Return GetCurrentContainer.MaxX
            End If
            
            parent = GetParentWithDefinedLayout(parent.ParentControlName)
            If parent IsNot Nothing Then Return parent.MaxX
            
            Return Int32.MaxValue
        End Get
        Set
            GetCurrentContainer().MaxX =  Value
        End Set
    End Property
    ''' <summary>
    ''' Same resolution as MaxX, applied to the height limit and vertical wrapping.
    ''' </summary>
    Public Property MaxY As Integer
        Get
            Dim parent As AutoGenContainer = GetCurrentContainer()
            If parent.HasLayout Then
                Return GetCurrentContainer.MaxY
            End If
            
            parent = GetParentWithDefinedLayout(parent.ParentControlName)
            If parent IsNot Nothing Then Return parent.MaxY
            
            Return Int32.MaxValue
        End Get
        Set
            GetCurrentContainer().MaxY =  Value
        End Set
    End Property
    ''' <summary>
    ''' Follows ParentControlName links recursively and stops at the first container with a layout
    ''' or at a name with no registered container.
    ''' </summary>
    Private Function GetParentWithDefinedLayout(ParentName As String) As AutoGenContainer
        Dim container As AutoGenContainer = FindContainerByControlName(ParentName)
        If container Is Nothing Then
            Return Nothing
        ElseIf container.HasLayout
            Return container
        Else
            Return GetParentWithDefinedLayout(container.ParentControlName)
        End If
            
      
        
    End Function
    ''' <summary>
    ''' Converts a layout-file size to device pixels; for example, 300 at a DPIScale of 1.25 becomes
    ''' 375. Results above Int32.MaxValue are clamped before conversion.
    ''' </summary>
    Private Function Scale(val As Integer) As Integer
        Dim v As Single = val * DPIScale
        If v > Int32.MaxValue Then v = Int32.MaxValue
        Return CInt(v)
    End Function
    
    '
    ' Used to create Containers for each panel group box control added to xml layout file
     ' 
    Public Sub AddContainerProperties(controlName As String, parentName As String, name As String, maxX As Integer, maxY As Integer, isHorz As Boolean) 
        Dim container As AutoGenContainer = New AutoGenContainer(controlName,parentName,name, _
            Scale(maxX),scale(maxY),isHorz,False,False, _
            False, False,0)
        _containers.Add(container)
    End Sub

    '
    ' used to create containers for dynamic groupbox controls (frames)
    '
    Public Sub AddContainerProperties(controlName As String, parentName As String, name As String)
        ' Frame containers get -1 limits, which are not scaled, and all flags off, including
        ' control break.
        Dim container As AutoGenContainer = New AutoGenContainer(controlName,parentName,name,-1,-1, False,False,False, _
                                                                 False, False, 0)
        _containers.Add(container)
    End Sub

    ''' <summary>
    ''' Full form of the registration; the limits are DPI-scaled and the remaining flags are stored
    ''' as given.
    ''' </summary>
    Public Sub AddContainerProperties(controlName As String, parentName As String, name As String, maxX As Integer, maxY As Integer, isHorz As Boolean, isCompFlag As Boolean, isResizeFlag As Boolean, isPanelFlag As Boolean, isCtlBreak As Boolean, ctlBreakCount As Integer)
        Dim container As AutoGenContainer = New AutoGenContainer(controlName, parentName, name, _
            Scale(maxX),
            Scale(maxY), isHorz, isCompFlag, isResizeFlag, isPanelFlag, isCtlBreak, ctlBreakCount)
        _containers.Add(container)
    End Sub
    Public Function GetRootContainer() As AutoGenContainer
        If _containers.Count =0 Then
            Return Nothing
        Else
            Return _containers(0)
        End If
    End Function
    Public Function GetParentContainer(parent As Control) As AutoGenContainer
        Return FindContainerByControlName(parent.Name)
    End Function
    ''' <summary>
    ''' An unknown name leaves the current container unchanged rather than clearing it.
    ''' </summary>
    Public Sub SetCurrentContainerUsingControlName(name As String)
        Dim node As AutoGenContainer = FindContainerByControlName(name)
        
        If node IsNot Nothing Then
            _containerIdx = _containers.IndexOf(node)

        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing when no containers are registered or the index is out of range; callers such
    ''' as IsHorizontal and MaxX then fail, so a container must exist first.
    ''' </summary>
    Public Function GetCurrentContainer() As AutoGenContainer
        Try
            If _containers.Count > 0 Then Return _containers(_containerIdx)
            
        Catch ex As Exception
            
        End Try
         Return Nothing
    End Function
    
    ''' <summary>
    ''' Returns the first container whose ControlName matches; duplicate names shadow later entries.
    ''' </summary>
    Public Function FindContainerByControlName(name As String) As AutoGenContainer
         
        Dim found As Boolean 
        Dim cnt As Integer = 0
        For Each node As AutoGenContainer In _containers
            If node.ControlName = name Then
                found = True
                Exit For
            End If
            cnt +=1
        Next

        If found Then
            Return _containers(cnt)
        Else
            Return Nothing
        End If
        
        
    End Function 
    ''' <summary>
    ''' Computes the furthest right and bottom edges, margins included, of the listed controls,
    ''' skipping exclude; an empty list yields 0 and 0.
    ''' </summary>
    Private Sub GetMaxXYOfControls(lst As List(Of Control), ByRef maxX As Integer, ByRef maxY As Integer, exclude As Control)
        maxX = 0
        maxY = 0
        For Each ctl As Control In lst
            Dim include As Boolean = False
            If exclude Is Nothing 
                include = True
            ElseIf Not ctl.Equals(exclude)
                include = True
            End If
            If include
                If GetRight(ctl) > maxX Then maxX = GetRight(ctl)
                If GetBottom(ctl) > maxY Then maxY = GetBottom(ctl) 
            End If
            
        Next
        
    End Sub
    
    Private Shared Function GetRight(ctl As Control) As Integer
        Return ctl.Right + ctl.Margin.Right
    End Function
    Private Shared Function GetBottom(ctl As Control) As Integer
        Return ctl.Bottom + ctl.Margin.Bottom
    End Function
    
    ''' <summary>
    ''' Depth-first, preorder collection of all descendants of parent, appended to lst.
    ''' </summary>
    Private Shared Sub GetChildControls(parent As Control, lst As List(Of Control))
        For Each ctl As Control In parent.Controls
            lst.Add(ctl) 
            
            If ctl.HasChildren Then  
                GetChildControls(ctl, lst) 
            End If
        Next
    End Sub
    
    ''' <summary>
    ''' Lays out a child of a Panel or group box. The first child of a container is left where it
    ''' was placed. A flow break always starts a new row (horizontal) or column (vertical);
    ''' otherwise the control moves only when it overflows the container limit.
    ''' </summary>
    Public Sub PerformLayout(ctl As Control, isFlowBreak As Boolean)
        If Not IsTypeOfControlContainer(ctl.Parent) OrElse ctl.Parent.Controls.Count = 1 Then
            Return
        End If

        SetCurrentContainerUsingControlName(ctl.Parent.Name)

        '
        ' Wrap to the outside of the parent control
        '
        If isFlowBreak Then
            If IsHorizontal Then 
                 SetXYChildToNextRow(ctl) 
            Else 
                SetXYChildToNextColumn(ctl) 
            End If
            
            Return
        End If

        '
        ' Wrap inside the parent control
        '
        TryWrapControlnsideParentContainer(ctl)
        
    End Sub
    
    Private Sub SetXYChildToNextColumn(ctl As Control)
        
        ' Left becomes the furthest right edge plus margin of the other children, at least 16; for
        ' example, siblings ending at 120 and 200 with a right margin of 3 put ctl at 203.
        ctl.Left = GetMaxChildWidth(ctl.Parent, ctl)
        ctl.Top = ctl.Parent.Padding.Top
        CurrentX = ctl.Left
        CurrentY = ctl.Top

        ' Column info is only kept when the parent implements IColumnContainer.
        ' The new column is always one past the parent's current count.
        If Not TypeOf ctl.Parent Is IColumnContainer Then Return
        ' The new column is one past the parent's current count, not one past the previous
        ' sibling's column.
        Dim column As Integer = CType(ctl.Parent, IColumnContainer).NumberOfColumns + 1
        SetControlColumn(ctl, ctl.Parent, column)

    End Sub
   
    ''' <summary>
    ''' Starts a new row at the parent's left padding, below the lowest sibling (at least 16) plus
    ''' ctl's top margin, and resets ctl to column 1.
    ''' </summary>
    Private Sub SetXYChildToNextRow(ctl As Control)
         
        ctl.Left = ctl.Parent.Padding.Left
        ctl.Top = GetMaxChildHeight(ctl.Parent, ctl) + ctl.Margin.Top
        CurrentX = ctl.Left
        CurrentY = ctl.Top
        SetControlColumn(ctl, ctl.Parent, 1)
        ' Needed because SetControlColumn only grows NumberOfColumns; after ctl drops to column 1
        ' the count is recomputed from the children.
        AdjustParentNumberOfColumns(ctl.Parent)
    End Sub
    
    ''' <summary>
    ''' Sets NumberOfColumns to the highest ColumnNumber among IColumnControl children, with a
    ''' minimum of 1 when there are none.
    ''' </summary>
    Private Shared Sub AdjustParentNumberOfColumns(parent As Control)
        If Not TypeOf parent Is IColumnContainer Then Return
        Dim cnt As Integer = 1
        
        For Each ctl As Control In parent.Controls
            If TypeOf  ctl Is IColumnControl Then
                cnt = Math.Max(CType(ctl, IColumnControl).ColumnNumber, cnt)                     
            End If
        Next

        CType(parent, IColumnContainer).NumberOfColumns = cnt
    End Sub 
    Private Shared Function GetMaxChildHeight(ctl As Control, excludeCtl As Control) As Integer
        Dim h As Integer = 16

        For Each cCtl As Control In ctl.Controls
            If excludeCtl IsNot Nothing AndAlso excludeCtl.Equals(cCtl) Then Continue For

            If GetBottom(cCtl) > h Then h = GetBottom(cCtl)
        Next

        Return h
    End Function

    Private Shared Function GetMaxChildWidth(ctl As Control, excludeCtl As Control) As Integer
        Dim w As Integer = 16

        For Each cCtl As Control In ctl.Controls
            If excludeCtl IsNot Nothing AndAlso excludeCtl.Equals(cCtl) Then Continue For

            If GetRight(cCtl) > w Then w = GetRight(cCtl)
        Next

        Return w
    End Function
    ''' <summary>
    ''' Horizontal containers wrap on the right edge against MaxX, and vertical ones on the bottom
    ''' edge against MaxY; with no defined limit the bound is Int32.MaxValue and nothing wraps.
    ''' </summary>
    Private Function TryWrapControlnsideParentContainer(ctl As Control) As Boolean
        '
        ' First position all the root controls that will end up in the dialog
        '
        If IsHorizontal Then
            If GetRight(ctl) > MaxX Then
                SetXYChildToNextRow(ctl)
                Return True
            End If
        ElseIf GetBottom(ctl) > MaxY Then
            SetXYChildToNextColumn(ctl)
            Return True
        End If
        
        Return False
    End Function
    
    ''' <summary>
    ''' Moves the cursor to the inner top-left of ctl, inside its padding, for placing its first
    ''' child.
    ''' </summary>
    Public Sub SetCurrentXYToInternal(ctl As Control)
        CurrentX = ctl.Padding.Left
        CurrentY = ctl.Padding.Top
    End Sub
    ''' <summary>
    ''' Advances the cursor past ctl in its parent container's direction: to its right edge on the
    ''' same top when horizontal, or below its bottom edge on the same left when vertical.
    ''' </summary>
    Public Sub UpdateCurrentXYBasedOnContainer(ctl As Control)
    
        SetCurrentContainerUsingControlName(ctl.Parent.Name)
        
        If IsHorizontal Then
            CurrentX = GetRight(ctl)
            CurrentY = ctl.Top
        Else
            CurrentX = ctl.Left
            CurrentY = GetBottom(ctl)
        End If

    End Sub

    ''' <summary>
    ''' The first root goes to RootStartX/RootStartY. Later roots follow the last recorded root in
    ''' the root container's direction, and only the vertical case adds ctl's top margin. If roots
    ''' exist but no container is registered, the result is (0, 0).
    ''' </summary>
    Public Function GetNextRootLocationFromLastRoot(ctl As Control) As Point
        
        Dim lastRoot As Control = GetLastRoot()
        If lastRoot Is Nothing Then Return New Point(RootStartX,RootStartY)

        Dim containerRoot As AutoGenContainer = GetRootContainer()
        If containerRoot Is Nothing Then Return New Point()

        If containerRoot.IsHorizontal Then
            Return New Point(GetRight(lastRoot),lastRoot.Top)
        Else
            Return New Point(lastRoot.Left,GetBottom (lastRoot) +ctl.Margin.Top)
        End If
    End Function

    
    ''' <summary>
    ''' Starts a new root column to the right of all other roots, at RootStartY. Unlike the row
    ''' case, the cursor is left at ctl's bottom edge.
    ''' </summary>
    Private Sub WrapRootToNextColumn(ctl As Control)
        
        Dim maxX As Integer 
        Dim maxY As Integer 
        GetMaxXYOfControls(GetRoots(), maxX, maxY,ctl)
        ctl.Left = maxX
        ctl.Top = RootStartY
        CurrentX = ctl.Left
        CurrentY = GetBottom(ctl)
    End Sub
    
     
    ''' <summary>
    ''' Starts a new root row at RootStartX, below the lowest other root plus ctl's top margin.
    ''' </summary>
    Private Sub WrapRootToNextRow( ctl As Control)

        Dim maxX As Integer 
        Dim maxY As Integer 
        GetMaxXYOfControls(GetRoots(), maxX, maxY,ctl)
        ctl.Left = RootStartX
        ctl.Top = maxY + ctl.Margin.Top
        CurrentX = ctl.Left 
        CurrentY = ctl.Top
    End Sub
    
    ''' <summary>
    ''' Places a control that sits directly on the form, using the root container. It returns True
    ''' only when ctl was moved to a new row or column. Both branches keep _currentRootColumn and
    ''' the root's record in step. The root container must be registered before this is called.
    ''' </summary>
    Public Function LayoutRoot(ctl As Control, isFlowBreak As Boolean) As Boolean
        
        If isFlowBreak Then
            
            If GetRootContainer().IsHorizontal
                WrapRootToNextRow(ctl)
                _currentRootColumn = 1
                UpdateRootColumnInfo(ctl, _currentRootColumn)
            Else
                WrapRootToNextColumn(ctl)
                _currentRootColumn += 1
                UpdateRootColumnInfo(ctl, _currentRootColumn)
            End If
            
            Return True 
        End If

        Dim rootContainer As AutoGenContainer = GetRootContainer()
       
        If rootContainer.IsHorizontal Then
            '
            ' Test if control is on a separate row than any other row then set container max x
            ' to the right edge of this root to avoid unexpected wrap in setting X of next root
            '
                If GetRootRowCount(ctl) = 1 
                    If GetRight(ctl) > rootContainer.MaxX Then rootContainer.MaxX = GetRight(ctl)

                    Return False
                End If

                If GetRight(ctl) > rootContainer.MaxX
                    WrapRootToNextRow(ctl)
                    _currentRootColumn = 1
                    UpdateRootColumnInfo(ctl, _currentRootColumn)
                    ' Grows the root container's height to cover the wrapped row so the limit
                    ' tracks the dialog's extent.
                    If GetBottom(ctl) > rootContainer.MaxY 
                        rootContainer.MaxY = GetBottom(ctl)
                         
                    End If
                
                    Return True
                End If
            
            Return False
        End If
            
        '
        ' Test if control is on a separate column than any other column then set container max y
        ' to the bottom edge of this root to avoid unexpected wrap in setting Y of next root
        '
            If GetRootColumnCount(ctl) = 1 
                If GetBottom(ctl) > rootContainer.MaxY Then rootContainer.MaxY = GetBottom(ctl)
                Return False
            End If
            
            If GetBottom(ctl) > rootContainer.MaxY Then
                WrapRootToNextColumn(ctl)
                _currentRootColumn += 1
                UpdateRootColumnInfo(ctl, _currentRootColumn)
                If GetRight(ctl) > rootContainer.MaxX Then rootContainer.MaxX = GetRight(ctl)
                Return True
            End If
            
        Return False
            
    End Function

    ''' <summary>
    ''' Updates only the first record with ctl's name.
    ''' </summary>
    Private Sub UpdateRootColumnInfo(ctl As Control, column As Integer)
        For Each layoutCtl As AutoGenLayoutControl In _controls
            If layoutCtl.Control.Name = ctl.Name Then
                layoutCtl.Column = column
                Return 
            End If
            
        Next
    End Sub
    
    Private Function GetRootRowCount(ctl As Control) As Integer
        Dim cnt As Integer = 0
        For Each rootCtl As Control In GetRoots()
            If isSameRow(rootCtl, ctl) Then cnt +=1
        Next 
         
        Return cnt
    End Function
    Private Function GetRootColumnCount(ctl As Control) As Integer
        Dim cnt As Integer = 0
        For Each rootCtl As Control In GetRoots()
             If isSameColumn(rootCtl, ctl) Then cnt += 1
        Next
        
        Return cnt
    End Function
   
    ''' <summary>
    ''' Counts a as being in b's row when a starts at or below b's top and ends at or below b's
    ''' bottom, or when either edge of a falls within b's vertical span. For example, with b at
    ''' 0–50, a at 100–150 matches the first test.
    ''' </summary>
    Private Shared Function isSameRow(a As Control, b As Control) As Boolean
        If a.Top >= b.Top And a.Bottom >= b.Bottom Then 
            Return True
        ElseIf a.Top >= b.Top And a.Top <= b.Bottom Then 
            Return True
        ElseIf a.Bottom >= b.Top And a.Bottom <= b.Bottom
            Return True
        End If
        
        Return False
     
    End Function
    
    ''' <summary>
    ''' Horizontal counterpart of isSameRow, comparing the Left and Right edges.
    ''' </summary>
    Private Shared Function isSameColumn(a As Control, b As Control) As Boolean
        If a.Left >= b.Left And a.Right >= b.Right Then 
            Return True
        ElseIf a.Left >= b.Left And a.Left <= b.Right Then 
            Return True
        ElseIf a.Right >= b.Left And a.Right <= b.Right
            Return True
        End If
        
        Return False
     
    End Function
    
End Class
