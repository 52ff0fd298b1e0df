' A panel that, like the enhanced group box, takes part in a column layout and arranges its own
' children through one ColumnContainerLayout built around it. Its layout properties and methods
' clamp a few inputs and otherwise forward to that object, which holds the state. Unlike the group
' box, its RefreshContainer has no minimum-width step, and nothing here runs it on Layout, so
' callers must trigger it. RecalcHeight fits the height to the children, and in the designer a
' dashed outline marks the panel's bounds.
Imports System.ComponentModel

Public Class BaslerEnhancedPanel
    Inherits Panel
    Implements IColumnControl
    Implements IColumnContainer

    'colInfo must be a singleton variable in order for container adjustments to work correctly
    Private _colInfo As New ColumnContainerLayout(Me)

    ''' <summary>
    ''' Designer initialization only; _colInfo already exists from its field initializer.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ' *******************************************************************************
    '   IColumnControl Members
    ' *******************************************************************************
    ''' <summary>
    ''' Column number (starting at 1)
    ''' </summary>
    <Category("Basler Properties")> _
    <Description("Column number the control is in.")> _
    <DefaultValue(1)> _
    Public Property ColumnNumber() As Integer Implements CustomControls.IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal Value As Integer)
            ' Column numbers start at 1, so 0 or any negative value is stored as 1.
            If Value < 1 Then
                Value = 1
            End If

            _columnNumber = Value
        End Set
    End Property
    Private _columnNumber As Integer = 1

    <Category("Basler Properties")> _
    <DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements CustomControls.IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property
    ''' <summary>
    ''' Left matches the DefaultValue attribute, so the designer does not serialize an unchanged
    ''' alignment.
    ''' </summary>
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements CustomControls.IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' Always false, whatever the panel contains.
            Return False
        End Get
    End Property

    ' *******************************************************************************
    '   IColumnContainer Members
    ' *******************************************************************************
    ''' <summary>
    ''' Sets the number of columns to be used in the layout for the container 
    ''' </summary>
    <Category("Basler Properties")> _
    <Description("Number of columns of the container")> _
    <DefaultValue(1)> _
    Public Property NumberOfColumns() As Integer Implements CustomControls.IColumnContainer.NumberOfColumns
        Get
            ' No local copy; the column count is read from the layout object.
            Return _colInfo.NumberofColumns
        End Get
        Set(ByVal Value As Integer)
            ' Clamped to at least one column before forwarding, so setting 0 stores 1.
            If Value < 1 Then
                Value = 1
            End If

            _colInfo.NumberofColumns = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the minimum width used for any column contained in the container.
    ''' </summary>
    <Category("Basler Properties")> _
    <Description("Sets the minimium column width of each column in the container")> _
    <DefaultValue(10)> _
    Public Property MinimumColumnWidth() As Integer Implements CustomControls.IColumnContainer.MinimumColumnWidth
        Get
            Return _colInfo.MinColWidth
        End Get
        Set(ByVal value As Integer)
            ' Negative widths become 10, not 0, so -1 stores 10 while 0 passes through unchanged.
            If value < 0 Then
                value = 10
            End If

            _colInfo.MinColWidth = value
        End Set
    End Property

    <Category("Basler Properties")> _
    <Description("Sets the layout behavior for the container, If None then horizontal and vertical layouts are ignored. Default behavior is Column")> _
    <DefaultValue(GetType(ContainerLayoutType), "Default")> _
    Public Property LayoutType() As ContainerLayoutType Implements CustomControls.IColumnContainer.LayoutType
        Get
            ' This and the remaining container options have no local storage; reads and writes go
            ' straight to _colInfo.
            Return _colInfo.LayoutType
        End Get
        Set(ByVal value As ContainerLayoutType)
            _colInfo.LayoutType = value
        End Set
    End Property

    <Description("Property used to set the size of the gap between columns.")> _
    <DefaultValue("24")> _
    <Category("Basler Properties")> _
    Public Property SpacingHorizontal() As String Implements CustomControls.IColumnContainer.SpacingHorizontal
        Get
            ' The gap is kept as text and forwarded without validation.
            Return _colInfo.SpacingHorizontal
        End Get
        Set(ByVal value As String)
            _colInfo.SpacingHorizontal = value
        End Set
    End Property

    <Description("Sets the vertical spacing between the controls (if -1 and column layout it uses control margins if -1 and not column layout spacing will be zero)")> _
    <DefaultValue(-1)> _
    <Category("Basler Properties")> _
        Public Property SpacingVertical() As Integer Implements CustomControls.IColumnContainer.SpacingVertical
        Get
            ' Returned and stored without clamping, so -1 reaches the layout object as given.
            Return _colInfo.SpacingVertical
        End Get
        Set(ByVal value As Integer)
            _colInfo.SpacingVertical = value
        End Set
    End Property

    <Description("Ignores the top padding of the container when the caption is blank (Group Boxes only)")> _
    <DefaultValue(True)> _
    <Category("Basler Properties")> _
    Public Property IgnoreTopPaddingWhenCaptionIsBlank() As Boolean Implements CustomControls.IColumnContainer.IgnoreTopPaddingWhenCaptionIsBlank
        Get
            Return _colInfo.IgnoreTopPaddingWhenCaptionIsBlank
        End Get
        Set(ByVal value As Boolean)
            _colInfo.IgnoreTopPaddingWhenCaptionIsBlank = value
        End Set
    End Property

    ''' <summary>
    ''' The designer default here is Both, while the group box declares WidthAndHeight. The
    ''' attribute only affects what the designer treats as unchanged, not the stored value.
    ''' </summary>
    <Description("Ignores widths and or heights of invisible controls in size calculations and during layout")> _
    <DefaultValue(GetType(ContainerIgnoreInvisibleControlSizeType), "Both")> _
    <Category("Basler Properties")> _
    Public Property IgnoreInvisibleControlSize() As ContainerIgnoreInvisibleControlSizeType Implements CustomControls.IColumnContainer.IgnoreInvisibleControlSize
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
    Public Property GrowOnly() As Boolean Implements CustomControls.IColumnContainer.GrowOnly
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
    Public Property FreezeColumns() As Boolean Implements CustomControls.IColumnContainer.FreezeColumns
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
    Public Property FreezeRows() As Boolean Implements CustomControls.IColumnContainer.FreezeRows
        Get
            Return _colInfo.FreezeRows
        End Get
        Set(ByVal value As Boolean)
            _colInfo.FreezeRows = value
        End Set
    End Property

    ''' <summary>
    ''' Lists are forwarded as given; this method checks for neither null, empty nor negative
    ''' entries.
    ''' </summary>
    Public Sub SetColumnWidths(ByVal widths As System.Collections.Generic.List(Of Integer)) Implements CustomControls.IColumnContainer.SetColumnWidths
        _colInfo.SetColumnWidths(widths)
    End Sub

    Public Sub SetColumnMinWidths(ByVal widths As System.Collections.Generic.List(Of Integer)) Implements CustomControls.IColumnContainer.SetColumnMinWidths
        _colInfo.SetColumnMinWidths(widths)
    End Sub

    <Browsable(False)> _
    Public ReadOnly Property isDirty() As Boolean Implements CustomControls.IColumnContainer.isDirty
        Get
            ' The dirty state is owned by the layout object; this property is hidden from the
            ' property grid.
            Return _colInfo.IsDirty
        End Get
    End Property

    Public Event ContainerSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Implements CustomControls.IColumnContainer.ContainerSizeChanged

    ' *******************************************************************************
    '   BaslerEnhancedPanel Members
    ' *******************************************************************************
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The background is painted first so the outline is drawn over it.
        MyBase.OnPaintBackground(e)

        ' The outline appears only at design time; at run time the panel paints like a plain
        ' panel.
        If Me.DesignMode Then
            ' DrawRectangle covers width+1 by height+1 pixels, hence the minus one. A 100x50 panel
            ' gets a 0,0,99,49 rectangle, with edges on pixels 0 and 99 across and 0 and 49 down.
            Dim rect As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)

            ' Using disposes the pen after each paint.
            Using pen As Pen = New Pen(Color.Black, 1)
                pen.DashStyle = Drawing2D.DashStyle.Dash

                e.Graphics.DrawRectangle(pen, rect)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Resets positions of controls within the container to their starting point.
    ''' (only controls with *_startpostion properties set in the designer)
    ''' </summary>
    Public Sub Reset(Optional ByVal recursive As Boolean = True) Implements CustomControls.IColumnContainer.Reset
        ' recursive defaults to true and is handed to the layout object unchanged.
        _colInfo.Reset(recursive)
    End Sub

    ''' <summary>
    ''' Refresh of the container so that controls position correctly
    ''' </summary>
    Public Sub RefreshContainer(Optional ByVal recursive As Boolean = True) Implements CustomControls.IColumnContainer.RefreshContainer
        ' Unlike the group box, no minimum width is computed or enforced around this call.
        _colInfo.RefreshContainer(recursive)
    End Sub

    Public Sub RecalcHeight()
        ' Tracks the lowest child bottom plus its bottom margin. Hidden children count too, since
        ' the loop never checks Visible.
        Dim bottom As Integer = 0
        Dim ctrl As Control
        For Each ctrl In Me.Controls
            If ctrl.Bottom + ctrl.Margin.Bottom > bottom Then
                bottom = ctrl.Bottom + ctrl.Margin.Bottom
            End If
        Next
        ' The width is kept, and the height adds both paddings and 1 pixel. Example: a child with
        ' Bottom 80 and Margin.Bottom 3, with padding of 3 at top and bottom, gives 3 + 83 + 3 + 1
        ' = 90. With no children the height is just the two paddings plus 1.
        Me.ClientSize = New Size(Me.ClientSize.Width, Me.Padding.Top + bottom + Me.Padding.Bottom + 1)
        ' Refresh repaints at once instead of waiting for the next paint cycle.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Loop through all the controls of the container setting the font.
    ''' </summary>
    Public Sub SetFont(ByVal fnt As Font) Implements CustomControls.IColumnContainer.SetFont
        Dim ctrl As Control
        ' Only direct children are set; controls inside nested containers are not visited.
        For Each ctrl In Me.Controls
            ctrl.Font = fnt
        Next
    End Sub

    ''' <summary>
    ''' Returns array of layout info based on control bounds (column, row, etc).
    ''' Used primarily to create an array to be used for setting layout on other
    ''' pages.
    ''' </summary>
    Public Function ToColumnArray() As System.Collections.Generic.List(Of System.Collections.Generic.List(Of System.Windows.Forms.Control)) Implements CustomControls.IColumnContainer.ToColumnArray
        Return _colInfo.ToColumnArray()
    End Function

    Public Function GetColumn(ByVal colNum As Integer) As System.Collections.Generic.List(Of System.Windows.Forms.Control) Implements CustomControls.IColumnContainer.GetColumn
        ' False is always passed as the second argument, and colNum is not checked here.
        Return _colInfo.GetColumn(colNum, False)
    End Function

End Class
