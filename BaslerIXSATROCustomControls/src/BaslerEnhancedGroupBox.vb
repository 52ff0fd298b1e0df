' A group box that takes part in a column layout (IColumnControl) and also arranges its own
' children in columns (IColumnContainer). Nearly every layout property and method forwards to one
' ColumnContainerLayout built around this box. That object holds the layout state, and this class
' mostly clamps inputs on the way in. RefreshContainer gives it the caption-based minimum width
' before laying out, and it runs on every Layout event when EnableLayoutEvent is on. Enabled
' changes go through a CompatibilityHelper, which raises SetEnabled to change the box's Enabled
' value.
Option Strict On
Option Explicit On
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls.CompatibilityHelper

Partial Public Class BaslerEnhancedGroupBox
    Inherits BaslerEnhancedGroupBoxBase
    Implements IColumnControl
    Implements CustomControls.IColumnContainer
    Implements ICompatibilityControl

    'colInfo must be a singleton variable in order for container adjustments to work correctly
    Private _colInfo As New ColumnContainerLayout(Me)
    ''' <summary>
    ''' Designer initialization only; _colInfo already exists from its field initializer, which runs
    ''' before this body.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private ReadOnly log As Tracerx.Logger = Tracerx.Logger.GetLogger("Basler.IXSATRO.CustomControls.BaslerEnhancedGroupBox")

    ' *******************************************************************************
    '   IColumnControl Members
    ' *******************************************************************************
    Private _columnNumber As Int32 = 1
    ''' <summary>
    ''' Columns are numbered from 1; the setter clamps values below 1, so setting 0 or -3 stores 1.
    ''' </summary>
    <DefaultValue(1)> _
    <Description("Column number the control is in.")> _
    <Category("Basler Properties")> _
    Public Property ColumnNumber() As Int32 Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal Value As Int32)
            If Value < 1 Then
                Value = 1
            End If

            _columnNumber = Value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
    <DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <System.ComponentModel.Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _ColumnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _ColumnAlignment = value
        End Set
    End Property
    ''' <summary>
    ''' Left matches the DefaultValue attribute, so the designer does not serialize an unchanged
    ''' alignment.
    ''' </summary>
    Private _ColumnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

    ''' <summary>
    ''' This assumes the the controls are invisible in order to increase the width.
    ''' This cannot be determined at design time since the controls are not visible
    ''' at design time.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' Always reports false, whatever the box contains or however its children are set up.
            Return False
        End Get
    End Property

    ' *******************************************************************************
    '   IColumnContainer Members
    ' *******************************************************************************

    <DefaultValue(1)> _
    <Description("Number of columns of the container")> _
    <Category("Basler Properties")> _
    Public Property NumberOfColumns() As Int32 Implements IColumnContainer.NumberOfColumns
        Get
            ' No local field holds the column count; it lives only in the layout object.
            Return _colInfo.NumberofColumns
        End Get
        Set(ByVal Value As Int32)
            ' Clamped like ColumnNumber before forwarding, so setting 0 gives one column.
            If Value < 1 Then
                Value = 1
            End If

            _colInfo.NumberofColumns = Value
        End Set
    End Property

    <DefaultValue(10)> _
    <Description("Sets the minimium column width of each column in the container")> _
    <Category("Basler Properties")> _
    Public Property MinimumColumnWidth() As Int32 Implements IColumnContainer.MinimumColumnWidth
        Get
            Return _colInfo.MinColWidth
        End Get
        Set(ByVal value As Int32)
            ' Only negative widths are rejected, and they become 10 rather than 0. For example, -5
            ' stores 10, while 0 passes through as a valid minimum.
            If value < 0 Then
                value = 10
            End If

            _colInfo.MinColWidth = value
        End Set
    End Property

    ''' <summary>
    ''' This and the other container options below keep no copy here; every get and set goes
    ''' straight to _colInfo.
    ''' </summary>
    <DefaultValue(GetType(ContainerLayoutType), "Default")> _
    <Description("Sets the layout behavior for the container, If None then horizontal and vertical layouts are ignored. Default behavior is Column")> _
    <Category("Basler Properties")> _
    Public Property LayoutType() As ContainerLayoutType Implements IColumnContainer.LayoutType
        Get
            Return _colInfo.LayoutType
        End Get
        Set(ByVal value As ContainerLayoutType)
            _colInfo.LayoutType = value
        End Set
    End Property

    ''' <summary>
    ''' The gap between columns is carried as text and passed on without any validation here.
    ''' </summary>
    <DefaultValue("24")> _
    <Description("Property used to set the size of the gap between columns.")> _
    <Category("Basler Properties")> _
    Public Property SpacingHorizontal() As String Implements IColumnContainer.SpacingHorizontal
        Get
            Return _colInfo.SpacingHorizontal
        End Get
        Set(ByVal value As String)
            _colInfo.SpacingHorizontal = value
        End Set
    End Property

    ''' <summary>
    ''' No clamping, so -1 and any other negative value reach the layout object as given.
    ''' </summary>
    <DefaultValue(-1)> _
    <Description("Sets the vertical spacing between the controls (if -1 and column layout it uses control margins if -1 and not column layout spacing will be zero)")> _
    <Category("Basler Properties")> _
    Public Property SpacingVertical() As Integer Implements IColumnContainer.SpacingVertical
        Get
            Return _colInfo.SpacingVertical
        End Get
        Set(ByVal value As Integer)
            _colInfo.SpacingVertical = value
        End Set
    End Property

    <Description("Ignores the top padding of the container when the caption is blank (Group Boxes only)")> _
    <DefaultValue(True)> _
    <Category("Basler Properties")> _
    Public Property IgnoreTopPaddingWhenCaptionIsBlank() As Boolean Implements IColumnContainer.IgnoreTopPaddingWhenCaptionIsBlank
        Get
            Return _colInfo.IgnoreTopPaddingWhenCaptionIsBlank
        End Get
        Set(ByVal value As Boolean)
            _colInfo.IgnoreTopPaddingWhenCaptionIsBlank = value
        End Set
    End Property

    <DefaultValue(GetType(ContainerIgnoreInvisibleControlSizeType), "WidthAndHeight")> _
    <Description("Ignores widths and or heights of invisible controls in size calculations and during layout")> _
    <Category("Basler Properties")> _
    Public Property IgnoreInvisibleControlSize() As ContainerIgnoreInvisibleControlSizeType Implements IColumnContainer.IgnoreInvisibleControlSize
        Get
            Return _colInfo.IgnoreInvisibleControlSize
        End Get
        Set(ByVal value As ContainerIgnoreInvisibleControlSizeType)
            _colInfo.IgnoreInvisibleControlSize = value
        End Set
    End Property

    <Description("if true, the container will not shrink to its internally calculated size")> _
    <DefaultValue(False)> _
    <Category("Basler Properties")> _
    Public Property GrowOnly() As Boolean Implements IColumnContainer.GrowOnly
        Get
            Return _colInfo.GrowOnly
        End Get
        Set(ByVal value As Boolean)
            _colInfo.GrowOnly = value
        End Set
    End Property

    <Description("If true, horizontal layout is ignored")> _
    <DefaultValue(False)> _
    <Category("Basler Properties")> _
    Public Property FreezeColumns() As Boolean Implements IColumnContainer.FreezeColumns
        Get
            Return _colInfo.FreezeColumns
        End Get
        Set(ByVal value As Boolean)
            _colInfo.FreezeColumns = value
        End Set
    End Property

    <Description("If true, vertical layout is ignored")> _
    <DefaultValue(False)> _
    <Category("Basler Properties")> _
    Public Property FreezeRows() As Boolean Implements IColumnContainer.FreezeRows
        Get
            Return _colInfo.FreezeRows
        End Get
        Set(ByVal value As Boolean)
            _colInfo.FreezeRows = value
        End Set
    End Property

    ''' <summary>
    ''' Both width lists are handed to the layout object as given; this method checks neither for
    ''' null nor for empty.
    ''' </summary>
    Public Sub SetColumnWidths(ByVal widths As System.Collections.Generic.List(Of Integer)) Implements IColumnContainer.SetColumnWidths
        _colInfo.SetColumnWidths(widths)
    End Sub

    Public Sub SetColumnMinWidths(ByVal widths As System.Collections.Generic.List(Of Integer)) Implements IColumnContainer.SetColumnMinWidths
        _colInfo.SetColumnMinWidths(widths)
    End Sub

    ''' <summary>
    ''' The dirty state belongs to the layout object; this property is hidden from the property
    ''' grid.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property isDirty() As Boolean Implements IColumnContainer.isDirty
        Get
            Return _colInfo.IsDirty
        End Get
    End Property

    <DefaultValue(False)> _
    <Browsable(True)> _
    <Description("When True the RefreshContainer method will automatically be called whenever the Layout event occurs.")> _
    <Category("Basler Properties")> _
    Public Property EnableLayoutEvent() As Boolean
        Get
            Return _EnableLayoutEvent
        End Get
        Set(ByVal value As Boolean)
            _EnableLayoutEvent = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to false, so layout changes do not refresh the columns unless a caller asks for it.
    ''' </summary>
    Private _EnableLayoutEvent As Boolean = False

    ''' <summary>
    ''' The base layout runs first, and the column refresh comes after it. With EnableLayoutEvent
    ''' on, every Layout event runs RefreshContainer with its default recursive = true.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
        MyBase.OnLayout(levent)
        If EnableLayoutEvent Then
            Me.RefreshContainer()
        End If
    End Sub

    Public Event ContainerSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Implements IColumnContainer.ContainerSizeChanged

    ' *******************************************************************************
    '   ICompatibilityControl Members
    ' *******************************************************************************
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    ''' <summary>
    ''' The helper is built with delegates to the base OnEnabledChanged and OnParentEnabledChanged.
    ''' The overrides below do not call those base methods themselves.
    ''' </summary>
    <Browsable(False)> _
    <DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    ''' <summary>
    ''' MyBase is not called here. The base handler runs only through the delegate the helper
    ''' received at construction, and the helper also gets the current Enabled value.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    ''' <summary>
    ''' Parent enable changes also go to the helper instead of the base method.
    ''' </summary>
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Raised by the helper to change the box's Enabled. If the value actually changes,
    ''' EnabledChanged fires again and comes back to the helper through OnEnabledChanged.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub

    ' *******************************************************************************
    '   BaslerEnhancedGroupBox members
    ' *******************************************************************************
    ''' <summary>
    ''' Resets positions of controls within the container to their starting point.
    ''' (only controls with *_startpostion properties set in the designer)
    ''' </summary>
    Public Sub Reset(Optional ByVal recursive As Boolean = True) Implements IColumnContainer.Reset
        ' recursive defaults to true and is passed to the layout object unchanged.
        _colInfo.Reset(recursive)
    End Sub

    ''' <summary>
    ''' Refresh of the container so that controls position correctly
    ''' </summary>
    Public Sub RefreshContainer(Optional ByVal recursive As Boolean = True) Implements IColumnContainer.RefreshContainer
        ' The minimum width is the caption title width from the base class, so the box stays wide
        ' enough to show its text.
        Dim minWidth As Integer = Me.GetMinWidth()
        ' Set before the layout runs, so the layout object has the caption width during this
        ' refresh.
        _colInfo.MinContainerWidth = minWidth

        _colInfo.RefreshContainer(recursive)

        ' Checked again after layout in case the box ended up narrower. Example: the caption needs
        ' 140 px and the layout leaves 120 px, so the width becomes 140. BoundsSpecified.Width
        ' changes only the width, and the zero x, y and height arguments are ignored.
        If Me.Width < minWidth Then
            Me.SetBounds(0, 0, minWidth, 0, BoundsSpecified.Width)
        End If
    End Sub

    ''' <summary>
    ''' Loop through all the controls of the container setting the font.
    ''' </summary>
    Public Sub SetFont(ByVal fnt As Font) Implements IColumnContainer.SetFont
        ' Only direct children are assigned the font; this loop does not visit controls nested
        ' inside child containers.
        Dim ctrl As Control
        For Each ctrl In Me.Controls
            ctrl.Font = fnt
        Next
    End Sub

    ''' <summary>
    ''' Returns array of layout info based on control bounds (column, row, etc).
    ''' Used primarily to create an array to be used for setting layout on other
    ''' pages.
    ''' </summary>
    Public Function ToColumnArray() As System.Collections.Generic.List(Of System.Collections.Generic.List(Of System.Windows.Forms.Control)) Implements IColumnContainer.ToColumnArray
        Return _colInfo.ToColumnArray()
    End Function

    Public Function GetColumn(ByVal colNum As Integer) As List(Of Control) Implements IColumnContainer.GetColumn
        ' False is always passed as the second argument, and colNum is not range-checked here.
        Return _colInfo.GetColumn(colNum, False)
    End Function

End Class
