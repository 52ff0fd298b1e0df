' Makes a group box act both as a child in a parent column layout and as a column container for
' its own children. Nearly every container property and method forwards to the
' ColumnContainerLayout in _colInfo, which holds the layout state. RefreshContainer passes the
' caption's width, taken from the base class, to that layout as a minimum. It then lets the layout
' rearrange the children, and finally widens the box itself if it is still narrower than that
' minimum. Setting EnableLayoutEvent makes every Layout event run the same refresh. Changes to
' Enabled go through a CompatibilityHelper, which is handed the base handlers as delegates and
' raises SetEnabled to push a value back.
Imports System.ComponentModel
Imports Basler.TracerX
Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary

Public Class BaslerGroupBox
    Inherits BaslerGroupBoxBase
    Implements IColumnControl, IColumnContainer, ICompatibilityControl

    ''' <summary>
    ''' The layout object is built with a reference to this box and owns all container settings; the
    ''' properties below keep no copies of their own, so a value set here and one set directly on
    ''' _colInfo are the same value.
    ''' </summary>
    Public _colInfo As ColumnContainerLayout = New ColumnContainerLayout(Me)
    Private ReadOnly log As Basler.TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.CustomControls.BaslerGroupBox")

    ' Events for implementing IColumnContainer
    Public Event ContainerSizeChanged As IColumnContainer.ContainerSizeChangedEventHandler Implements IColumnContainer.ContainerSizeChanged

#Region "Properties"

    ''' <summary>
    ''' The 1-based column this box occupies when a parent column container lays it out.
    ''' </summary>
    Dim _columnNumber As Integer = 1

    <Category("Basler Properties"), _
    Description("Column number the control is in."), _
    DefaultValue(1)> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber

        Get
            Return Me._columnNumber
        End Get

        Set(ByVal value As Integer)
            ' Clamped to at least 1, so 0 or -3 is stored as 1.
            If value < 1 Then
                value = 1
            End If
            Me._columnNumber = value
        End Set

    End Property


    Dim _ColumnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

    <Category("Basler Properties"), _
    Description("Column alignment (left,center,right) default is left"), _
    DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment

        Get
            Return _ColumnAlignment
        End Get

        Set(ByVal value As ColumnControlAlignment)
            _ColumnAlignment = value
        End Set

    End Property


    ''' <summary>
    ''' Fixed at False, so a parent layout is told to reserve no error-icon room beside this box.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            Return False
        End Get
    End Property

    <Category("Basler Properties"), _
    Description("Number of columns of the container"), _
    DefaultValue(1)> _
    Public Property NumberOfColumns() As Integer Implements IColumnContainer.NumberOfColumns

        Get
            Return _colInfo.NumberofColumns
        End Get

        Set(ByVal value As Integer)
            ' Counts below 1 are raised to 1 before reaching the layout, so a container configured
            ' through this property has at least one column.
            If value < 1 Then
                value = 1
            End If
            _colInfo.NumberofColumns = value
        End Set

    End Property

    <Category("Basler Properties"), _
     Description("Sets the minimium column width of each column in the container"), _
     DefaultValue(10)> _
    Public Property MinimumColumnWidth() As Integer Implements IColumnContainer.MinimumColumnWidth

        Get
            Return Me._colInfo.MinColWidth
        End Get

        Set(ByVal value As Integer)
            ' Negative widths fall back to 10, the declared default, rather than 0. Zero itself is
            ' accepted, so -5 becomes 10 but 0 stays 0.
            If value < 0 Then
                value = 10
            End If
            Me._colInfo.MinColWidth = value
        End Set

    End Property

    <Category("Basler Properties"), _
     Description("Sets the layout behavior for the container, If None then horizontal and vertical layouts are ignored. Default behavior is Column"), _
     DefaultValue(GetType(ContainerLayoutType), "Default")> _
    Public Property LayoutType() As ContainerLayoutType Implements IColumnContainer.LayoutType
        Get
            Return Me._colInfo.LayoutType
        End Get
        Set(ByVal value As ContainerLayoutType)
            Me._colInfo.LayoutType = value
        End Set
    End Property

    <Category("Basler Properties"), _
     Description("Property used to set the size of the gap between columns."), _
     DefaultValue("24")> _
    Public Property SpacingHorizontal() As String Implements IColumnContainer.SpacingHorizontal
        Get
            Return Me._colInfo.SpacingHorizontal
        End Get

        Set(ByVal value As String)
            Me._colInfo.SpacingHorizontal = value
        End Set

    End Property

    <Category("Basler Properties"), _
     Description("Sets the vertical spacing between the controls (if -1 and column layout it uses control margins if -1 and not column layout spacing will be zero)"), _
     DefaultValue(-1)> _
    Public Property SpacingVertical() As Integer Implements IColumnContainer.SpacingVertical
        Get
            Return Me._colInfo.SpacingVertical
        End Get

        Set(value As Integer)
            Me._colInfo.SpacingVertical = value
        End Set
    End Property

    <Category("Basler Properties"), _
    Description("Ignores the top padding of the container when the caption is blank (Group Boxes only)"), _
    DefaultValue(True)> _
    Public Property IgnoreTopPaddingWhenCaptionIsBlank() As Boolean Implements IColumnContainer.IgnoreTopPaddingWhenCaptionIsBlank
        Get
            Return Me._colInfo.IgnoreTopPaddingWhenCaptionIsBlank
        End Get

        Set(ByVal value As Boolean)
            Me._colInfo.IgnoreTopPaddingWhenCaptionIsBlank = value
        End Set
    End Property

    <Category("Basler Properties"), _
     Description("Ignores widths and or heights of invisible controls in size calculations and during layout"), _
     DefaultValue(GetType(ContainerIgnoreInvisibleControlSizeType), "WidthAndHeight")> _
    Public Property IgnoreInvisibleControlSize() As ContainerIgnoreInvisibleControlSizeType Implements IColumnContainer.IgnoreInvisibleControlSize
        Get
            Return Me._colInfo.IgnoreInvisibleControlSize
        End Get

        Set(ByVal value As ContainerIgnoreInvisibleControlSizeType)
            Me._colInfo.IgnoreInvisibleControlSize = value
        End Set
    End Property

    <Category("Basler Properties"), _
    Description("if true, the container will not shrink to its internally calculated size"), _
    DefaultValue(False)> _
   Public Property GrowOnly() As Boolean Implements IColumnContainer.GrowOnly
        Get
            Return Me._colInfo.GrowOnly
        End Get

        Set(ByVal value As Boolean)
            Me._colInfo.GrowOnly = value
        End Set
    End Property

    <Category("Basler Properties"), _
    Description("If true, horizontal layout is ignored"), _
    DefaultValue(False)> _
    Public Property FreezeColumns() As Boolean Implements IColumnContainer.FreezeColumns
        Get
            Return Me._colInfo.FreezeColumns
        End Get

        Set(ByVal value As Boolean)
            Me._colInfo.FreezeColumns = value
        End Set
    End Property

    <Category("Basler Properties"), _
   Description("If true, vertical layout is ignored"), _
   DefaultValue(False)> _
    Public Property FreezeRows() As Boolean Implements IColumnContainer.FreezeRows
        Get
            Return Me._colInfo.FreezeRows
        End Get

        Set(ByVal value As Boolean)
            Me._colInfo.FreezeRows = value
        End Set
    End Property

    ''' <summary>
    ''' The list goes to the layout object as given; there is no null or length check here.
    ''' </summary>
    Public Sub SetColumnWidths(ByVal widths As List(Of Integer)) Implements IColumnContainer.SetColumnWidths
        _colInfo.SetColumnWidths(widths)
    End Sub

    Sub SetColumnMinWidths(ByVal widths As List(Of Integer)) Implements IColumnContainer.SetColumnMinWidths
        _colInfo.SetColumnMinWidths(widths)
    End Sub

    <Browsable(False)> _
    Public ReadOnly Property isDirty() As Boolean Implements IColumnContainer.isDirty
        Get
            ' Read-only view of the layout object's dirty flag; nothing in this class sets or
            ' clears it.
            Return Me._colInfo.IsDirty
        End Get
    End Property

#End Region

#Region "Layout"

    ''' <summary>
    ''' When True the RefreshContainer method will automatically be called whenever the Layout event occurs.
    ''' </summary>
    <Browsable(True), _
     Category("Basler Properties"), _
     Description("When True the RefreshContainer method will automatically be called whenever the Layout event occurs."), _
     DefaultValue(False)> _
    Public Property EnableLayoutEvent() As Boolean = False

    ''' <summary>
    ''' The base layout runs first, and only then the column refresh. With EnableLayoutEvent on,
    ''' each Layout event triggers a full recursive RefreshContainer, which can itself resize the
    ''' box.
    ''' </summary>
    Protected Overrides Sub OnLayout(levent As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(levent)
        If EnableLayoutEvent Then
            RefreshContainer(True)
        End If
    End Sub

#End Region

#Region "Compatibility"

    ''' <summary>
    ''' Created inline with delegates to the base OnEnabledChanged and OnParentEnabledChanged. The
    ''' overrides below do not call MyBase, so the base handling runs only when the helper invokes
    ''' these delegates.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    <Browsable(False), _
    DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' The current Enabled value is passed along with the event arguments, leaving the helper
        ' to decide what reaches the base handler.
        _compatibilityHelper.OnEnabledChanged(e, Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' The helper raises SetEnabled to change the state. If the value differs, assigning Enabled
    ''' raises OnEnabledChanged again, which goes back through the helper.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub

#End Region

    Public Sub Reset(Optional ByVal recursive As Boolean = True) Implements IColumnContainer.Reset
        ' The recursive flag is passed straight to the layout object; the default True asks for
        ' nested containers to be included.
        Me._colInfo.Reset(recursive)
    End Sub


    Public Sub RefreshContainer(Optional ByVal recursive As Boolean = True) Implements IColumnContainer.RefreshContainer

        ' Minimum width is the width the caption text needs, as measured by the base class.
        Dim minWidth As Integer = GetMinWidth()

        ' Set before the refresh so the layout pass can take the caption width into account.
        Me._colInfo.MinContainerWidth = minWidth

        Me._colInfo.RefreshContainer(recursive)

        'Now set the width of the groupbox
        If (Me.Width < minWidth) Then
            ' BoundsSpecified.Width makes SetBounds change only the width, ignoring the zero x, y
            ' and height. This runs after the layout refresh, so it has the last word: a 120-pixel
            ' box whose caption needs 150 becomes 150 wide, while a 200-pixel box is left as is.
            Me.SetBounds(0, 0, minWidth, 0, BoundsSpecified.Width)
        End If

    End Sub

    ''' <param name="fnt">Sets the font of the control</param>
    Public Sub SetFont(ByVal fnt As Font) Implements IColumnContainer.SetFont

        ' Only direct children are assigned the font; the group box's own Font is not changed.
        For Each ctrl As Control In Me.Controls
            ctrl.Font = fnt
        Next

    End Sub

    Public Function ToColumnArray() As System.Collections.Generic.List(Of System.Collections.Generic.List(Of System.Windows.Forms.Control)) Implements IColumnContainer.ToColumnArray
        ' Returns the layout object's grouping of the children into one list per column.
        Return _colInfo.ToColumnArray
    End Function

    Public Function GetColumn(ByVal colNum As Integer) As System.Collections.Generic.List(Of System.Windows.Forms.Control) Implements IColumnContainer.GetColumn
        ' The column number goes to the layout unchecked, with False as its second argument.
        Return Me._colInfo.GetColumn(colNum, False)
    End Function

End Class
