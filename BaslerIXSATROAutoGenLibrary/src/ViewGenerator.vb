' Builds WinForms controls at run time from AutoGen view definitions and places them with an
' AutoGenLayout. AddControls, reached through Init, resets the layout to the start coordinate and
' may add a title. It then passes each control definition through ParseAutoGenCtrl, which picks
' the parent from a dotted "CONTAINER.CONTROL" name, and through CreateControl, which builds the
' control, registers containers with the layout and positions it. Composite definitions are
' expanded recursively into their new container, and meter grid definitions go to
' MeterGridGenerator. Each root container is laid out when the next root starts, and the last one
' in FinalizeLayout, which then fixes the sizes of the top-level boxes.
Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.CustomControls.BaslerUserControlTypes
Imports Basler.Utilities

''' <summary>
''' Holds the layout start coordinate. AddControls sets both CurrentX and CurrentY to FormXYStart
''' before anything is placed.
''' </summary>
Public Class AutoGenLayoutSpacing
    Public Const FormXYStart As Integer = 16
End Class

Public Class ViewGenerator
    Implements IViewGenerator

    ''' <summary>
    ''' Source of the view, composite and meter grid definitions. It is set by AddControls or
    ''' AddControlsWithoutLayout and must be set before GetCompositeControl or
    ''' GetCompositeControlMetering is called.
    ''' </summary>
    Protected _viewCollection As AutoGenViewCollection
    ''' <summary>
    ''' Running bit counter. It is passed ByRef to ControlFactory.UpdateBitInfo for every created
    ''' control and is reset to 0 after each container, so the children of a container count from 0.
    ''' </summary>
    Protected _nextBitNum As Integer
    Protected _view As Control
    Protected agSpacing As New AutoGenLayoutSpacing
    ''' <summary>
    ''' True when the view's ViewType is "existingview". It suppresses the title, the root and
    ''' composite layout passes, and FinalizeLayout's work.
    ''' </summary>
    Protected _isExistingView As Boolean

    ''' <summary>
    ''' Only direct children of the view are visited. Nested column containers are refreshed only if
    ''' RefreshContainer(True) reaches them.
    ''' </summary>
    Public Sub Refresh() Implements IViewGenerator.Refresh
        IResizingParentControlRefreshAllControls(_view)
    End Sub

    Friend Sub Init(autoGenViews As AutoGenViewCollection, view As Control,
                    vtype As ViewGeneratorFactory.ViewGeneratedType, viewText As String) Implements IViewGenerator.Init
        ' A Meter view is built in metering mode. That mode skips the title and selects the meter
        ' font, DPI-scaled lengths and the LED container fallback.
        AddControls(autoGenViews, view, viewText, vtype = ViewGeneratorFactory.ViewGeneratedType.Meter)
    End Sub
    Friend Sub AddControlsWithoutLayout(agl As AutoGenLayout, autoGenViews As AutoGenViewCollection, view As Control)
        _view = view
        _viewCollection = autoGenViews
        Dim parent = _view
        ' Looks the view up through the collection's indexer by the view's name, so the view
        ' control's Name must match a definition.
        For Each ctl As AutoGenControl In _viewCollection(_view.Name).Controls.Items
            AddControlsWithoutLayout(agl, parent, ctl, "")
        Next
    End Sub
    Friend Sub AddControlsWithoutLayout(agl As AutoGenLayout, parent As Control, ctl As AutoGenControl, Optional controlNamePrefix As String = "")
        ' create control with few properties. Meter grid does not need dynamic layout
        Dim newControl = Me.CreateControl(agl, parent, ctl, controlNamePrefix, String.Empty, False)
        parent.Controls.Add(newControl)
    End Sub

    Friend Overridable Sub AddControls(autoGenViews As AutoGenViewCollection, view As Control, viewText As String,
                                         isMetering As Boolean)
        Try
            _view = view
            _viewCollection = autoGenViews
            ' The layout object is created per call and bound to the view. Everything registered
            ' with it lives only for this build.
            Dim agl As New AutoGenLayout(_view)
            Dim agView As AutoGenViewCollection.AutoGenView = autoGenViews.GetAutoGenView(view.Name)

            ' Returns -1 when no "controlbreak" property exists or it cannot be parsed. Only a
            ' count above 0 marks the root as having a control break.
            Dim viewBreakCount = GetViewControlBreak(agView)
            _isExistingView = IsExistingView(agView)

            ' This is container's expected "length", NOT the container's bounds.
            agl.AddContainerProperties(_view.Name, String.Empty, _view.Name,
                                       agView.XMax, agView.YMax, agView.IsHorinzontalAlignment, False, False, False, viewBreakCount > 0, viewBreakCount)

            agl.IsMetering = isMetering

            'make sure currentX and Y are correctly set to the root coordinates.
            agl.CurrentX = AutoGenLayoutSpacing.FormXYStart
            agl.CurrentY = AutoGenLayoutSpacing.FormXYStart
            If Not isMetering And Not _isExistingView Then
                ' AddTitle takes CurrentX and CurrentY ByRef, so CurrentY comes back moved below
                ' the title. For example, it goes from 16 to 16 plus the title height plus its
                ' bottom margin.
                AddTitle(view, viewText, agl.CurrentX, agl.CurrentY)
            End If

            'start updating root location from within, with currentXY being used to set the current container
            agl.RootStartX = agl.CurrentX
            ' The root start is captured after the title, so root containers are placed below it.
            agl.RootStartY = agl.CurrentY

            Dim parent As Control = Nothing
            Dim autoGenControls = agView.Controls.Items
            Dim containerName As String = String.Empty

            For Each ctl As AutoGenControl In autoGenControls
                Dim controlNamePrefix As String = String.Empty
                ' Arguments match by position. The local controlNamePrefix receives the container
                ' segment, which is the part before the dot or the root container name, and the
                ' next line passes it as CreateControl's ContainerName with an empty name prefix.
                ParseAutoGenCtrl(ctl, view, agl, controlNamePrefix, parent, containerName)
                CreateControl(agl, parent, ctl, String.Empty, controlNamePrefix, True)
            Next

            ' Must run after the loop. It lays out the last root container, which no following
            ' root triggers.
            FinalizeLayout(agl)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as in Refresh: each direct child that implements IColumnContainer is told to refresh,
    ''' and other controls are ignored.
    ''' </summary>
    Protected Sub IResizingParentControlRefreshAllControls(parent As Control)
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is IColumnContainer Then
                TryCast(ctl, IColumnContainer).RefreshContainer(True)
            End If
        Next
    End Sub

    Private Sub ParseAutoGenCtrl(ctl As AutoGenControl, view As Control, agl As AutoGenLayout,
                                 ByRef containerName As String, ByRef parent As Control, ByRef prefix As String)
        Dim tmp() As String
        parent = Nothing
        ' Only the first two segments are used. "Box1.Speed" gives parent Box1 and prefix "Speed",
        ' and a name without a dot is parented to the view itself.
        tmp = Split(ctl.ControlName, ".")
        If tmp.Length > 1 Then
            ' If no registered control is found under the container name, the control falls back
            ' to the view as its parent.
            parent = agl.FindControl(tmp(0))
            If parent Is Nothing Then
                parent = view
            Else
                parent = DirectCast(parent, Control)
            End If
            containerName = tmp(0)
            prefix = tmp(1)
        Else
            parent = view
            ' An undotted control belongs to the layout's root container, whose name is then
            ' reported back as the container name.
            containerName = agl.GetRootContainer().ContainerName
        End If
    End Sub

    Protected Function CreateControl(agl As AutoGenLayout, parent As Control, ctl As AutoGenControl,
                                     controlNamePrefix As String, ContainerName As String, withLayout As Boolean) As Control

        Dim isContainer As Boolean
        Dim isNewPanel As Boolean
        Dim conCnt As Integer
        Dim xMax As Integer
        Dim yMax As Integer
        Dim isPanel As Boolean
        Dim resizingContainer As Boolean

        ' The default comes from the current layout container. A composite definition found below
        ' overrides it.
        isPanel = agl.GetCurrentContainer.IsPanel
        agl.IgnoreLayout = Not withLayout

        Dim hasComp As Boolean
        Dim isHorizontal As Boolean
        Dim horizontalOverride As Boolean = False
        Dim hasControlBreak As Boolean
        Dim existingControl As Boolean
        ' Composite definitions are keyed by ControlType. On a match, the control is built as a
        ' container that takes its size limits, alignment and panel flag from the composite.
        Dim comp As AutoGenComposite = GetCompositeControl(ctl.ControlType)
        If comp IsNot Nothing Then
            ContainerName = ctl.ControlType
            With comp
                resizingContainer = .IsResizing
                isPanel = .IsPanel
                xMax = .XMax
                yMax = .YMax
                isHorizontal = .IsHorinzontalAlignment 'can't have generic horizontal alignment for composite
            End With
            hasComp = True
        End If

        ' Also advances _nextBitNum and reports through ByRef whether the result is a container
        ' and whether it was reused from the view.
        Dim newControl As Control = CreateControl(agl, ctl, _nextBitNum, isContainer, agl.IsMetering, isPanel, existingControl,
                                                   controlNamePrefix)
        If TypeOf newControl Is IAutoResizeable Then
            DirectCast(newControl, IAutoResizeable).ForceResize()
        End If

        If hasComp Then
            ' Children of the composite are named with this prefix. For example, a composite
            ' control "Box1.Speed" adds "Speed", and its child "Gain" then becomes "SpeedGain".
            controlNamePrefix &= Me.GetPrefix(ctl)
        End If

        Dim isRoot As Boolean = AutoGenLayout.IsRoot(parent)
        Dim isContainer2 As Boolean = agl.IsTypeOfControlContainer(newControl)

        ' ------ container and control creation, nesting and properties handled here -------
        hasControlBreak = Me.IsControlBreak(ctl, conCnt)

        'AddControl. A root container is also part of this logic
        If isRoot And Not _isExistingView Then

            'Layout the last root
            If agl.GetLastRoot IsNot Nothing Then
                ' The previous root is laid out only now, when the next root starts. The final
                ' root is handled in FinalizeLayout.
                Dim rootBreak = agl.isRootFlowBreak(agl.GetLastRoot())
                agl.LayoutRoot(agl.GetLastRoot(), rootBreak)
            End If

            If hasComp Then
                agl.AddContainerProperties(newControl.Name, parent.Name, ContainerName, xMax, yMax,
                                           isHorizontal, True, resizingContainer, isPanel, hasControlBreak, conCnt)
            ElseIf isContainer2 Then
                Dim rootContainer = agl.GetRootContainer
                ' An "ishorizontalalignment" property wins. Otherwise the root container's
                ' alignment is inherited.
                Dim containerIsHorizontal = If(IsHorizontalOverride(ctl, horizontalOverride), horizontalOverride, rootContainer.IsHorizontal)
                ' A plain container gets -1 for both limits, unlike a composite, which supplies
                ' its own XMax and YMax.
                agl.AddContainerProperties(newControl.Name, parent.Name, String.Empty, -1, -1, containerIsHorizontal,
                                           False, True, TypeOf newControl Is Panel, hasControlBreak, conCnt)
            End If
            ' Roots are placed relative to the last root rather than at the current X/Y.
            newControl.Location = agl.GetNextRootLocationFromLastRoot(newControl)

            If isContainer2 Then
                'when a control is docked to the parent (group box) the current X Y can not be adjusted
                'because the control does not reposition itself. Set the currentXY values based on control sizes.
                agl.SetCurrentXYToInternal(newControl)
            End If

            isNewPanel = Me.IsFlowBreak(ctl) Or agl.isControlBreak(parent, True, False)
            agl.AddControl(newControl, parent, isContainer2, isNewPanel, existingControl)

        ElseIf existingControl Then
            'control reuses an existing container of the base view.
            'Register it as a container with its own alignment
            agl.SetCurrentXYToInternal(newControl)
            ContainerName = newControl.Name
            Dim pc = agl.GetParentContainer(parent)
            Dim containerIsHorizontal = If(IsHorizontalOverride(ctl, horizontalOverride), horizontalOverride, pc.IsHorizontal)
            agl.AddContainerProperties(newControl.Name, parent.Name, String.Empty, -1, -1, containerIsHorizontal,
                              False, True, TypeOf newControl Is Panel, hasControlBreak, conCnt)
            isNewPanel = False
            agl.AddControl(newControl, parent, isContainer2, isNewPanel, existingControl)

        ElseIf isContainer2 Then
            ' Nested container: it is placed at the current X/Y of its parent container before its
            ' own internal X/Y becomes current.
            Me.SetLocation(newControl, agl, agl.GetCurrentXY)

            agl.SetCurrentXYToInternal(newControl)

            If hasComp Then
                agl.AddContainerProperties(newControl.Name, parent.Name, ContainerName, xMax, yMax,
                                           isHorizontal, hasComp, resizingContainer, isPanel, hasControlBreak, conCnt)
            Else
                ' A non-composite container reports its ControlType as the container name, which
                ' is then passed on to its children.
                ContainerName = ctl.ControlType
                Dim pc = agl.GetParentContainer(parent)
                Dim containerIsHorizontal = If(IsHorizontalOverride(ctl, horizontalOverride), horizontalOverride, pc.IsHorizontal)
                agl.AddContainerProperties(newControl.Name, parent.Name, String.Empty, -1, -1, containerIsHorizontal,
                            False, True, TypeOf newControl Is Panel, hasControlBreak, conCnt)
            End If
            isNewPanel = Me.IsFlowBreak(ctl) Or agl.isControlBreak(parent, False, False)
            agl.AddControl(newControl, parent, isContainer2, isNewPanel, existingControl)

        ElseIf Not isContainer2 Then 'Control that is not a container and not part of a root.

            Me.SetLocation(newControl, agl, agl.GetCurrentXY)
            isNewPanel = Me.IsFlowBreak(ctl) Or agl.isControlBreak(parent, False, False)
            agl.AddControl(newControl, parent, False, isNewPanel, existingControl)
            ' Plain controls are laid out immediately, and the current X/Y is then advanced past
            ' them for the next sibling.
            agl.PerformLayout(newControl, isNewPanel)
            agl.UpdateCurrentXYBasedOnContainer(newControl)
            Dim column As Integer = 1
            If IsSpecificColumnNumber(ctl, column) = True Then
                ' The column number is applied only to column controls, and the container keeps at least that
                ' many columns (its layout leaves a control numbered past them where it was placed). When the
                ' property is absent, or not numeric, nothing is assigned.
                If TypeOf newControl Is IColumnControl Then TryCast(newControl, IColumnControl).ColumnNumber = column
                If TypeOf parent Is IColumnContainer Then CType(parent, IColumnContainer).NumberOfColumns = Math.Max(column, CType(parent, IColumnContainer).NumberOfColumns)
            End If
        End If

        ' ----- if control composite -----
        If hasComp Or isContainer Then
            Dim cmp = Me.GetCompositeControl(ctl.ControlType)
            If cmp IsNot Nothing Then
                For Each c As AutoGenControl In cmp.Controls.Items
                    ' Recursion: each composite child is created inside newControl with the
                    ' accumulated prefix and the same layout mode, so composites may nest.
                    Me.CreateControl(agl, newControl, c, controlNamePrefix, ContainerName, withLayout)
                Next
                'control to control's parent's index might cause tab order issues
                For Each child As Control In newControl.Controls
                    ' Shifts child tab indexes by the container's own. For example, container
                    ' TabIndex 5 and child TabIndex 2 give 7.
                    child.TabIndex += newControl.TabIndex
                Next
            Else
                ' A non-composite container whose ControlType names a meter grid is filled by
                ' MeterGridGenerator. The layout mode is carried over through the separate
                ' AddControlsWithoutLayout entry.
                Dim meterGrid As AutoGenMeterGrid = GetCompositeControlMetering(ctl.ControlType)
                If meterGrid IsNot Nothing Then
                    If withLayout Then
                        MeterGridGenerator.AddControls(_viewCollection.MeterGridCollection, _view, newControl, ctl.ControlType)
                    Else
                        MeterGridGenerator.AddControlsWithoutLayout(_viewCollection.MeterGridCollection, _view, newControl, ctl.ControlType)
                    End If

                    'control controls of control's parent's index might cause tab order issues
                    For Each child As Control In newControl.Controls
                        child.TabIndex += newControl.TabIndex
                    Next
                End If
            End If
        End If
        If hasComp And Not _isExistingView Then
            ' A composite is laid out only after its children exist, so its size reflects them.
            ' Roots go through LayoutRoot, and others through PerformLayout.
            Dim isNewPanel1 As Boolean = Me.IsFlowBreak(ctl) Or agl.isControlBreak(newControl.Parent, isRoot, True)
            If isRoot Then
                agl.LayoutRoot(newControl, isNewPanel1)
            Else
                agl.PerformLayout(newControl, isNewPanel1)
            End If
            agl.UpdateCurrentXYBasedOnContainer(newControl)
        End If

        Return newControl
    End Function

    Private Shared Sub SetLocation(ctl As Control, agl As AutoGenLayout, pt As Point)
        ' In a horizontal layout the point is used as is. In a vertical one the control's top
        ' margin is added, so (16, 40) with Margin.Top 3 becomes (16, 43).
        If agl.IsHorizontal Then
            ctl.Location = pt
        Else
            ctl.Location = New Point(pt.X, pt.Y + ctl.Margin.Top)
        End If
    End Sub

    Protected Sub FinalizeLayout(agl As AutoGenLayout)

        If Not _isExistingView Then
            If agl.GetLastRoot IsNot Nothing Then
                ' The view must be the current container before the last root is laid out with its
                ' own flow-break setting.
                agl.SetCurrentContainerUsingControlName(_view.Name)
                agl.LayoutRoot(agl.GetLastRoot, agl.isRootFlowBreak(agl.GetLastRoot))
            End If

            'Disable autoresize for the root containers of the view.
            'When we finally traverse through all controls in this window they will be certainly Root container
            ' all others nested child containers will be reachable from here through Controls.items collection
            '  we should be entering through these root container controls only.
            For Each ctl As Control In _view.Controls
                If TypeOf ctl Is GroupBox Then
                    Dim gb = DirectCast(ctl, GroupBox)
                    ' The size is captured before AutoSize is turned off and then written back, so
                    ' each top-level box keeps the size it had grown to. Later layout passes then
                    ' cannot resize it.
                    Dim savedSize = gb.Size
                    gb.AutoSize = False
                    gb.Size = savedSize
                ElseIf TypeOf ctl Is Panel Then
                    Dim pnl = DirectCast(ctl, Panel)
                    Dim savedSize = pnl.Size
                    pnl.AutoSize = False
                    pnl.Size = savedSize
                End If
            Next

        End If
    End Sub

    ' a 'control's container is either indicated by '<CONTAINER>.<CONTROL>'
    ' or assumed as root container of the view
    Private Shared Function GetPrefix(ctl As AutoGenControl) As String
        Dim tmp() As String
        tmp = Split(ctl.ControlName, ".")

        ' Any dotted name yields its second segment. "A.B.C" gives "B", while the private
        ' CreateControl names the control itself after the last segment, "C".
        If tmp.Length <> 1 Then
            Return tmp(1)
        End If
        Return tmp(0)
    End Function

    Private Shared Function IsHorizontalOverride(ctl As AutoGenControl, ByRef isHorizontal As Boolean) As Boolean
        Dim hasHorizontalOverride As Boolean = False
        Try
            If ctl.Properties.Count = 0 Then
                Return False
            End If
            ' Matched case-insensitively. If CBool fails, the exception is swallowed before
            ' isHorizontal is assigned, so the caller's value is unchanged and False is returned.
            Dim p As AutoGenProperty = ctl.Properties.Find(Function(n) n.Name.ToLower = "ishorizontalalignment")
            If p IsNot Nothing Then
                isHorizontal = CBool(p.Value)
                hasHorizontalOverride = True
            End If
            Return hasHorizontalOverride

        Catch ex As Exception

        End Try

        Return False
    End Function

    Private Shared Function IsFlowBreak(ctl As AutoGenControl) As Boolean
        Try
            ' A missing property or an unconvertible value both yield False.
            Dim p As AutoGenProperty = ctl.Properties.Find(Function(n) n.Name.ToLower = "flowbreak")
            If p IsNot Nothing Then
                Return CBool(p.Value)
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    Private Shared Function IsControlBreak(ctl As AutoGenControl, ByRef cnt As Integer) As Boolean
        ' if controlbreak is available, use it
        Try
            If ctl.Properties.Count = 0 Then
                Return False
            End If
            Dim p As AutoGenProperty = ctl.Properties.Find(Function(n) n.Name.ToLower = "controlbreak")
            If p IsNot Nothing Then
                ' Presence alone makes this True, even for a value of 0. An unparsable value
                ' throws before cnt is set, and the swallowed exception makes the result False.
                cnt = CInt(p.Value)
                Return True
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    Private Shared Function IsSpecificColumnNumber(ctl As AutoGenControl, ByRef col As Integer) As Boolean
        Try
            Dim p As AutoGenProperty = ctl.Properties.Find(Function(n) n.Name.ToLower = "columnnumber")
            ' IsNumeric guards the conversion, and CInt rounds a fractional value, for example
            ' "2.6" to 3.
            If p IsNot Nothing AndAlso IsNumeric(p.Value) Then
                col = CInt(p.Value)
                Return True
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    Protected Shared Function GetViewControlBreak(agv As AutoGenViewCollection.AutoGenView) As Integer
        Try
            If agv.Properties.Count = 0 Then
                Return -1
            End If
            Dim p As AutoGenProperty = agv.Properties.Find(Function(n) n.Name.ToLower = "controlbreak")
            If p IsNot Nothing Then
                ' A value that cannot be converted is caught and reported as -1, the same as an
                ' absent property.
                Return CInt(p.Value)
            End If
        Catch ex As Exception

        End Try
        Return -1
    End Function

    Protected Shared Function IsExistingView(agv As AutoGenViewCollection.AutoGenView) As Boolean
        Try
            ' Compared case-insensitively. A failing comparison is caught and treated as not an
            ' existing view.
            Return agv.ViewType.ToLower = "existingview"
        Catch ex As Exception

        End Try
        Return False
    End Function

    Private Shared Function IsExistingContainer(ctl As AutoGenControl) As Boolean
        Dim hasContainer As Boolean = False
        Try
            If ctl.Properties.Count = 0 Then
                Return False
            End If
            ' Only the presence of the property counts. Its value is ignored, so
            ' "existingcontainer" set to "false" still reuses a container.
            Dim p As AutoGenProperty = ctl.Properties.Find(Function(n) n.Name.ToLower = "existingcontainer")
            If p IsNot Nothing Then
                hasContainer = True
            End If
            Return hasContainer
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Creates a group box through the factory with column layout, the standard attributes and the
    ''' normal font, and attaches it to the parent at (x, y).
    ''' </summary>
    Protected Overridable Function AddGroupBox(parent As Control, name As String, text As String, tabOrder As Integer, x As Integer, y As Integer) As BaslerGroupBox
        Dim gb As BaslerGroupBox = Nothing
        gb = DirectCast(ControlFactory.CreateAutoGenControl(name, "GroupBox", text), BaslerGroupBox)
        gb.Location = New Point(x, y)
        gb.TabIndex = tabOrder
        gb.LayoutType = ContainerLayoutType.Columns
        Utils.SetAttributes(gb)
        Utils.SetFont(gb, FormUtils.GetNormalFont)
        parent.Controls.Add(gb)
        Return gb
    End Function

    Protected Overridable Sub AddTitle(parent As Control, viewText As String, ByRef x As Integer, ByRef y As Integer)
        Dim ttl As BaslerTitle = CType(ControlFactory.CreateAutoGenControl("Title", "Title", viewText), BaslerTitle)
        ttl.Location = New Point(x, y)
        ' The title always takes tab index 0.
        ttl.TabIndex = 0
        Utils.SetAttributes(ttl)
        Utils.SetFont(ttl, FormUtils.GetNormalFont)
        parent.Controls.Add(ttl)
        ' Only y is advanced, by the title height plus its bottom margin, so content placed at the
        ' returned y starts below the title.
        y += ttl.Height + ttl.Margin.Bottom
    End Sub

    ' create control from a generator definition, falling back to a groupbox, panel or LED container
    ' Parameters:
    '     ctl:    a view generator control definition
    Private Function CreateControl(agl As AutoGenLayout, ctl As AutoGenControl, ByRef nextBitNum As Integer, ByRef isContainer As Boolean,
                                   isMetering As Boolean, isPanel As Boolean, ByRef isExistingControl As Boolean, Optional controlNamePrefix As String = "") As Control
        Dim c As Control = Nothing
        Try
            ' build the control's name from its type
            Dim controlName As String = String.Empty
            If ctl.ControlName.Contains(".") Then
                ' seems like a control with a placeholder.
                Dim tmp = ctl.ControlName.Split(New Char() {"."c})
                ' A dotted name keeps only its last segment. With prefix "Motor", "Box1.Speed"
                ' becomes "MotorSpeed".
                controlName = controlNamePrefix & tmp(tmp.Length - 1)
            Else
                controlName = controlNamePrefix & ctl.ControlName
            End If
            ' The literal "NA" means the control shows its generated name as text.
            Dim controlText As String = If(ctl.ControlText = "NA", controlName, ctl.ControlText)
            If Not IsExistingContainer(ctl) Then  'create a new container 
                c = ControlFactory.CreateAutoGenControl(controlName, ctl.ControlType, controlText)
            Else 'Use existing container defined in base view file
                ' For reused containers ControlType holds the name to search for. The search
                ' covers the whole control tree of the view, and the control is reused only when
                ' exactly one match exists.
                Dim ctlFound As Control() = _view.Controls.Find(ctl.ControlType, True)
                If ctlFound.Length = 1 Then
                    'Reuse an existing container
                    c = ctlFound(0)
                    ' The reused control is renamed to the generated name. Only a GroupBox also
                    ' takes the definition's text.
                    c.Name = controlName
                    If TypeOf c Is GroupBox Then
                        c.Text = controlText
                    End If
                    isExistingControl = True
                End If
            End If

            ' Fallback when nothing was created or found: a panel if the container is a panel, an
            ' LED container in metering mode, and a group box otherwise.
            If c Is Nothing Then
                If isPanel Then
                    c = ControlFactory.CreateAutoGenControl(controlName, "Panel", controlText)
                ElseIf isMetering Then
                    c = ControlFactory.CreateAutoGenControl(controlName, "LEDcontainer", controlText)
                Else
                    c = ControlFactory.CreateAutoGenControl(controlName, "GroupBox", controlText)
                End If
            End If
            If TypeOf c Is IColumnContainer Then
                DirectCast(c, IColumnContainer).LayoutType = ContainerLayoutType.Columns
            End If

            'scale control length for metering only
            Dim defaultLength As Integer = 0
            If ControlFactory.GetAutoGenControlLength(ctl.ControlType, ctl.ControlLength, defaultLength) Then
                ' Only metering lengths are scaled by screen DPI. For example, a default length of
                ' 100 with a factor of 1.5 becomes 150.
                If isMetering Then defaultLength = CInt(defaultLength * FormUtils.GetScreenDPIScaleFactor(_view)) 'better than forcing screen resolution.
                ControlFactory.SetAutoGenControlLength(c, ctl.ControlType, defaultLength)
            End If

            ControlFactory.UpdateBitInfo(c, nextBitNum)

            isContainer = ControlFactory.IsContainer(c)
            ' The reset happens after the container's own bit info is set, so numbering restarts
            ' at 0 for the controls created inside it.
            If isContainer = True Then
                nextBitNum = 0
            End If
            ' set rest of attributes
            c.TabIndex = ctl.TabOrder
            Utils.SetAttributes(c)
            Dim fnt As Font = Nothing
            If isMetering Then
                fnt = FormUtils.GetMeterFont
                Utils.SetMeterFont(c, fnt)
            Else
                fnt = FormUtils.GetNormalFont
                Utils.SetFont(c, fnt)
            End If


            If ctl.Properties.Count >= 0 Then
                Dim hasOtherProperties As Boolean = False
                For Each prop In ctl.Properties
                    Dim propName = prop.Name.ToLower
                    ' Reflection runs only if at least one property is not one of the five layout
                    ' keys handled elsewhere in this class.
                    If propName <> "controlbreak".ToLower AndAlso propName <> "flowbreak".ToLower _
                        AndAlso propName <> "columnnumber".ToLower AndAlso propName <> "ishorizontalalignment".ToLower _
                        AndAlso propName <> "existingcontainer".ToLower Then
                        hasOtherProperties = True
                        Exit For
                    End If
                Next

                If hasOtherProperties Then
                    Dim typ = c.GetType()
                    For Each prop As AutoGenProperty In ctl.Properties
                        ' The lookup matches public instance properties by exact name. A
                        ' definition property with no such member, including the layout keys, is
                        ' skipped.
                        Dim propInfo As System.Reflection.PropertyInfo = typ.GetProperty(prop.Name,
                                    System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)

                        If propInfo IsNot Nothing Then
                            Dim newVal As Object
                            If propInfo.PropertyType.IsEnum Then
                                ' Enum-typed properties are parsed from the text value, and all
                                ' others are converted with Convert.ChangeType. A failure lands in
                                ' the catch below.
                                newVal = [Enum].Parse(propInfo.PropertyType, prop.Value)
                            Else
                                newVal = Convert.ChangeType(prop.Value, propInfo.PropertyType)
                            End If
                            propInfo.SetValue(c, newVal, Nothing)
                        End If
                    Next
                End If

            End If

        Catch ex As Exception
            ' On any failure a message box is shown and the exception is passed on to the
            ' caller.
            MsgBox("create control failed")
            Throw
        End Try
        Return c
    End Function

    Private Function GetCompositeControl(ctrlType As String) As AutoGenComposite
        Dim ctrl As AutoGenComposite = Nothing
        ' TryGetValue leaves the result Nothing when no composite is registered under the type.
        _viewCollection.CompositeCollection.TryGetValue(ctrlType, ctrl)
        Return ctrl
    End Function

    Private Function GetCompositeControlMetering(ctrlType As String) As AutoGenMeterGrid
        Dim view As AutoGenMeterGrid = Nothing
        ' Same lookup against the meter grid definitions. Nothing means the type is not a meter
        ' grid.
        _viewCollection.MeterGridCollection.TryGetValue(ctrlType, view)
        Return view
    End Function

#Region "Timer functions for performance testing"
    Protected Shared Function StartTimer() As System.Diagnostics.Stopwatch
        Return Nothing
    End Function

    ''' <summary>
    ''' Has an empty body, so calling it has no effect; StartTimer likewise returns Nothing.
    ''' </summary>
    Protected Shared Sub StopTimer(sw As System.Diagnostics.Stopwatch, msg As String)
    End Sub
#End Region

End Class
