' Provides a panel that lays out its own children in columns and can also sit as a column member
' inside a parent container. Almost every container setting and query is forwarded to one
' ColumnContainerLayout built around this panel, which holds the column count, widths, spacing and
' freeze flags. The panel itself only clamps some inputs before forwarding them. Its own code adds
' a dashed design-time border, a RecalcHeight that fits the client height to the children, and
' SetFont for direct children.
Imports System.Drawing.Drawing2D

Public Class BaslerPanel
    Inherits Panel
    Implements IColumnControl, IColumnContainer

#Region "Member Variables "

    ''' <summary>
    ''' Created with a reference to this panel so it can work on the panel's children. Every
    ''' IColumnContainer property and method below reads or writes this object, so the panel keeps
    ''' no separate copy of those settings.
    ''' </summary>
    Private _colInfo As New ColumnContainerLayout(Me)
    ''' <summary>
    ''' These two fields describe where this panel sits in its parent container. They are kept apart
    ''' from the layout of its own children, which is held in _colInfo.
    ''' </summary>
    Private _columnNumber As Integer = 1
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

#End Region

#Region "Constructor"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Properties"

    <ComponentModel.Category("Basler Properties")> _
 <ComponentModel.DefaultValue(1)> _
 <ComponentModel.Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Column numbers start at 1, so 0 or any negative value is stored as 1.
            If value < 1 Then
                value = 1
            End If

            _columnNumber = value
        End Set
    End Property

    <ComponentModel.Category("Basler Properties")> _
<ComponentModel.DefaultValue(GetType(ColumnControlAlignment), "Left")> _
<ComponentModel.Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property

    <ComponentModel.Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' Always False, so a parent container reserves no error-provider space beside this
            ' panel.
            Return False
        End Get
    End Property

    <ComponentModel.Category("Basler Properties")> _
<System.ComponentModel.DefaultValue(1)> _
<ComponentModel.Description("Number of columns of the container")> _
    Public Property NumberOfColumns() As Integer Implements IColumnContainer.NumberOfColumns
        Get
            Return _colInfo.NumberofColumns
        End Get
        Set(ByVal value As Integer)
            ' A container keeps at least one column; for example, setting 0 stores 1.
            If value < 1 Then
                value = 1
            End If

            _colInfo.NumberofColumns = value
        End Set
    End Property

    <ComponentModel.Category("Basler Properties")> _
<System.ComponentModel.DefaultValue(10)> _
<ComponentModel.Description("Sets the minimium column width of each column in the container")> _
    Public Property MinimumColumnWidth() As Integer Implements IColumnContainer.MinimumColumnWidth
        Get
            Return _colInfo.MinColWidth
        End Get
        Set(ByVal value As Integer)
            ' A negative width falls back to 10, the attribute default, rather than to 0. A value
            ' of 0 itself is kept.
            If (value < 0) Then
                value = 10
            End If
            _colInfo.MinColWidth = value
        End Set
    End Property

    <ComponentModel.Category("Basler Properties")> _
 <ComponentModel.DefaultValue(GetType(ContainerLayoutType), "Default")> _
    <ComponentModel.Description("Sets the layout behavior for the container, If None then horizontal and vertical layouts are ignored. Default behavior is Column")> _
    Public Property LayoutType() As ContainerLayoutType Implements IColumnContainer.LayoutType
        Get
            Return _colInfo.LayoutType
        End Get
        Set(ByVal value As ContainerLayoutType)
            _colInfo.LayoutType = value
        End Set
    End Property

    ''' <summary>
    ''' The gap is held as a string and passed through unchanged; this panel neither parses nor
    ''' checks it.
    ''' </summary>
    <ComponentModel.Category("Basler Properties")> _
<ComponentModel.DefaultValue("24")> _
<ComponentModel.Description("Property used to set the size of the gap between columns.")> _
    Public Property SpacingHorizontal() As String Implements IColumnContainer.SpacingHorizontal
        Get
            Return _colInfo.SpacingHorizontal
        End Get
        Set(ByVal value As String)
            _colInfo.SpacingHorizontal = value
        End Set
    End Property

    <ComponentModel.Category("Basler Properties")> _
<ComponentModel.DefaultValue(-1)> _
<ComponentModel.Description("Sets the vertical spacing between the controls (if -1 and column layout it uses control margins if -1 and not column layout spacing will be zero)")> _
    Public Property SpacingVertical() As Integer Implements IColumnContainer.SpacingVertical
        Get
            Return _colInfo.SpacingVertical
        End Get
        Set(ByVal value As Integer)
            _colInfo.SpacingVertical = value
        End Set
    End Property

    <ComponentModel.Category("Basler Properties")> _
<ComponentModel.DefaultValue(True)> _
<ComponentModel.Description("Ignores the top padding of the container when the caption is blank (Group Boxes only)")> _
    Public Property IgnoreTopPaddingWhenCaptionIsBlank() As Boolean Implements IColumnContainer.IgnoreTopPaddingWhenCaptionIsBlank
        Get
            Return _colInfo.IgnoreTopPaddingWhenCaptionIsBlank
        End Get
        Set(ByVal value As Boolean)
            _colInfo.IgnoreTopPaddingWhenCaptionIsBlank = value
        End Set
    End Property

    <ComponentModel.Category("Basler Properties")> _
<ComponentModel.DefaultValue(GetType(ContainerIgnoreInvisibleControlSizeType), "Both")> _
   <ComponentModel.Description("Ignores widths and or heights of invisible controls in size calculations and during layout")> _
    Public Property IgnoreInvisibleControlSize() As ContainerIgnoreInvisibleControlSizeType Implements IColumnContainer.IgnoreInvisibleControlSize
        Get
            Return _colInfo.IgnoreInvisibleControlSize
        End Get
        Set(ByVal value As ContainerIgnoreInvisibleControlSizeType)
            _colInfo.IgnoreInvisibleControlSize = value
        End Set
    End Property

    <ComponentModel.Category("Basler Properties")> _
<ComponentModel.DefaultValue(False)> _
<ComponentModel.Description("if true, the container will not shrink to its internally calculated size")> _
    Public Property GrowOnly() As Boolean Implements IColumnContainer.GrowOnly
        Get
            Return _colInfo.GrowOnly
        End Get
        Set(ByVal value As Boolean)
            _colInfo.GrowOnly = value
        End Set
    End Property

    <ComponentModel.Category("Basler Properties")> _
<ComponentModel.DefaultValue(False)> _
<ComponentModel.Description("If true, horizontal layout is ignored")> _
    Public Property FreezeColumns() As Boolean Implements IColumnContainer.FreezeColumns
        Get
            Return _colInfo.FreezeColumns
        End Get
        Set(ByVal value As Boolean)
            _colInfo.FreezeColumns = value
        End Set
    End Property

    <ComponentModel.Category("Basler Properties")> _
<ComponentModel.DefaultValue(False)> _
<ComponentModel.Description("If true, vertical layout is ignored")> _
    Public Property FreezeRows() As Boolean Implements IColumnContainer.FreezeRows
        Get
            Return _colInfo.FreezeRows
        End Get
        Set(ByVal value As Boolean)
            _colInfo.FreezeRows = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Both width setters hand the list straight to the layout object. No length check against
    ''' NumberOfColumns is made here.
    ''' </summary>
    Public Sub SetColumnWidths(ByVal widths As System.Collections.Generic.List(Of Integer)) Implements IColumnContainer.SetColumnWidths
        _colInfo.SetColumnWidths(widths)
    End Sub

    Public Sub SetColumnMinWidths(ByVal widths As System.Collections.Generic.List(Of Integer)) Implements IColumnContainer.SetColumnMinWidths
        _colInfo.SetColumnMinWidths(widths)
    End Sub

    <ComponentModel.Browsable(False)>
    Public ReadOnly Property isDirty As Boolean Implements IColumnContainer.isDirty
        Get
            Return _colInfo.IsDirty
        End Get
    End Property

#End Region

#Region "Methods Impl IColumnContainer"

    Public Event ContainerSizeChanged As IColumnContainer.ContainerSizeChangedEventHandler Implements IColumnContainer.ContainerSizeChanged

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)

        If (Me.DesignMode) Then
            ' DrawRectangle covers Width+1 by Height+1 pixels, so subtracting 1 keeps the right
            ' and bottom edges of the dashed outline inside the panel. The outline is drawn only
            ' in the designer, after the normal background.
            Dim rc As New System.Drawing.Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
            Using p As New Pen(Color.Black, 1)
                p.DashStyle = DashStyle.Dash
                e.Graphics.DrawRectangle(p, rc)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Reset and RefreshContainer pass the recursive flag, which defaults to True, unchanged to the
    ''' layout object.
    ''' </summary>
    Public Sub Reset(Optional ByVal recursive As Boolean = True) Implements IColumnContainer.Reset
        _colInfo.Reset(recursive)
    End Sub

    ''' <summary>
    ''' Refresh size of an existing container that is contained in another container 
    ''' </summary>
    ''' <param name="recursive"></param>
    ''' <remarks></remarks>
    Public Sub RefreshContainer(Optional ByVal recursive As Boolean = True) Implements IColumnContainer.RefreshContainer
        _colInfo.RefreshContainer(recursive)

    End Sub

    ''' <summary>
    ''' This function is to be called when the height of the panel has changed.
    ''' Any control in this BaslerPanel may have changed size. By calling this 
    ''' function the panel will be expanded if a control is now sticking out of 
    ''' the present panel size. 
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub RecalcHeight()
        ' Starts at 0, so a panel with no children ends up exactly Padding.Top + Padding.Bottom +
        ' 1 high.
        Dim height As Integer = 0

        ' First determine the highest absolutly positioned control that
        ' is inside the panel
        For Each cntrl As Control In Me.Controls
            ' Takes the lowest edge among all children, visible or not, including each child's
            ' bottom margin. For example, a child with Bottom 40 and Margin.Bottom 3 gives 43,
            ' which beats a child with Bottom 42 and no margin.
            If cntrl.Bottom + cntrl.Margin.Bottom > height Then
                height = cntrl.Bottom + cntrl.Margin.Bottom
            End If
        Next

        ' The width is kept and the height is replaced rather than only grown, so the panel can
        ' shrink too. For example, a lowest edge of 43 with padding 5 at the top and 5 at the
        ' bottom gives a client height of 54.
        Me.ClientSize = New Size(Me.ClientSize.Width, Me.Padding.Top + height + Me.Padding.Bottom + 1)

        ' Refresh repaints at once, so the new size shows before the caller continues.
        Me.Refresh()
    End Sub

    Public Sub SetFont(ByVal fnt As Font) Implements IColumnContainer.SetFont

        ' Only direct children get the font. Controls nested inside them are not visited here, and
        ' this panel's own Font is left unchanged.
        For Each cntrl As Control In Me.Controls
            cntrl.Font = fnt
        Next
    End Sub

    Public Function ToColumnArray() As System.Collections.Generic.List(Of System.Collections.Generic.List(Of System.Windows.Forms.Control)) Implements IColumnContainer.ToColumnArray
        Return _colInfo.ToColumnArray()
    End Function

    Public Function GetColumn(ByVal colNum As Integer) As System.Collections.Generic.List(Of System.Windows.Forms.Control) Implements IColumnContainer.GetColumn
        ' This entry point always passes False as the second argument to the layout object.
        Return _colInfo.GetColumn(colNum, False)
    End Function

#End Region

End Class
