' Arranges a panel's children into side-by-side columns and sizes the panel to fit them.
' SetupColumnDetails builds one entry per column from the layout settings, UpdateColumnData widens
' an entry for each reported child, and UpdateColumnDetails restacks the left edges.
' UpdateContainerSize applies the width and child positions once _columnDataChanged is set, then
' raises ContainerSizeChanged. The total width comes from the columns alone, with no title term.
' Child additions and removals are relayed through ChildControlAdded and ChildControlRemoved, and
' in design mode the panel draws a dashed outline.
Option Strict On
Imports System.ComponentModel

''' <summary>
''' Attaches the smart-tag designer that shows BaslerResizingPanelActionList for this panel.
''' </summary>
<Designer(GetType(SmartTagDesigners.SmartTagScrollableControlDesigner(Of BaslerResizingPanelActionList)))> _
 Public Class BaslerResizingPanel
    Inherits Panel
    Implements IColumnControl, IResizingParentControl

    ''' <summary>
    ''' Boxed in _columnDetails, so a changed copy must be written back into the list to take
    ''' effect.
    ''' </summary>
    Private Structure ColumnDetailsData
        Dim ControlLeft As Integer
        Dim MaxControlWidth As Integer
        ''' <summary>
        ''' Widest GroupBox child seen in the column. It starts at 0, and UpdateContainerSize
        ''' applies it as the width of GroupBox children in that column.
        ''' </summary>
        Dim MaxGroupBoxWidth As Integer
    End Structure


    ' Members
    Private _columnDetails As ArrayList

    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left
    ''' <summary>
    ''' Set by any rebuild or widening and cleared by UpdateContainerSize, which skips all work
    ''' while it is False.
    ''' </summary>
    Private _columnDataChanged As Boolean = False
    Private _columnGapSize As Integer = 0
    Private _columnNumber As Integer = 1
    Private _SizeChangedEventInitialized As Boolean
    Public Event ContainerSizeChanged() Implements IResizingParentControl.ContainerSizeChanged
    Private _leftMarginSize As Integer = 12
    Private _minimumColumnWidth As Integer = 50
    Private _numberOfColumns As Integer = 1
    Private _rightMarginSize As Integer = 12

    ' Events
    ' Event used by this parent control to notify any interested subscribers when a new child is added at runtime.
    Public Event ChildControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs)
    ' Event used by this parent control to notify any interested subscribers when a new child is removed at runtime.
    Public Event ChildControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs)


    ' Methods
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        SetupColumnDetails()
    End Sub

#Region " Public Properties "
    <Description("Column alignment (left,center,right) default is left"), Category("Basler Properties")> _
    <DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property
    Public ReadOnly Property ColumnDataChanged() As Boolean
        Get
            Return _columnDataChanged
        End Get
    End Property

    <Description("Property used to set the size of the gap between columns."), _
     DefaultValue(0), _
     Category("Basler Properties")> _
    Public Property ColumnGapSize() As Integer
        Get
            Return _columnGapSize
        End Get
        Set(ByVal Value As Integer)
            ' Negative gaps are clamped to 0. This setter does not rebuild the column data, so a
            ' new gap is used at the next SetupColumnDetails or UpdateColumnDetails.
            If Value < 0 Then
                _columnGapSize = 0
            Else
                _columnGapSize = Value
            End If
        End Set
    End Property

    <Description("Column number the control is in."), DefaultValue(1), Category("Basler Properties")> _
        Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal Value As Integer)
            ' Column numbers are 1-based, and anything below 1 becomes 1.
            If Value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = Value
            End If
        End Set
    End Property

    <Browsable(False)> _
        Public Property SizeChangedEventInitialized() As Boolean Implements IResizingParentControl.SizeChangedEventInitialized
        Get
            Return _SizeChangedEventInitialized
        End Get
        Set(ByVal value As Boolean)
            _SizeChangedEventInitialized = value
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' A panel never asks its own parent for the 40-pixel error-provider allowance.
            Return False
        End Get
    End Property


    <Description("Property used to set the size of the left margin for each child control in each column."), _
     DefaultValue(12), _
     Category("Basler Properties")> _
    Public Property LeftMarginSize() As Integer
        Get
            Return _leftMarginSize
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                _leftMarginSize = 0
            Else
                _leftMarginSize = Value
            End If

            ' Rebuilding discards every width recorded by UpdateColumnData, so children must be
            ' reported again before the next UpdateContainerSize.
            SetupColumnDetails()
        End Set
    End Property

    <Description("Property used to set the minimum column width of each column in the Group Box."), _
     DefaultValue(50), _
     Category("Basler Properties")> _
    Public Property MinimumColumnWidth() As Integer
        Get
            Return _minimumColumnWidth
        End Get
        Set(ByVal Value As Integer)
            ' Widths below 10 are raised to 10 before the column data is rebuilt.
            If Value < 10 Then
                _minimumColumnWidth = 10
            Else
                _minimumColumnWidth = Value
            End If

            SetupColumnDetails()
        End Set
    End Property

    <Description("Property used to set the number of columns in this Group Box."), _
     DefaultValue(1), _
     Category("Basler Properties")> _
    Public Property NumberOfColumns() As Integer Implements IResizingParentControl.NumberOfColumns
        Get
            Return _numberOfColumns
        End Get
        Set(ByVal Value As Integer)
            If Value < 1 Then
                _numberOfColumns = 1
            Else
                _numberOfColumns = Value
            End If

            ' The rebuild gives the list one entry per column. Without it, a larger count would
            ' make later lookups index past the end of the list.
            SetupColumnDetails()
        End Set
    End Property

    <Description("Property used to set the size of the minimum right margin for each child control in each column."), _
     DefaultValue(12), _
     Category("Basler Properties")> _
    Public Property RightMarginSize() As Integer
        Get
            Return _rightMarginSize
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                _rightMarginSize = 0
            Else
                _rightMarginSize = Value
            End If

            SetupColumnDetails()
        End Set
    End Property
#End Region

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        MyBase.OnPaintBackground(e)

        ' Draws a dashed rectangle around the panel to make it easy to 
        'see it on the form and to use the control. NOTE: this only happens when in design mode...
        If DesignMode Then
            ' One pixel less on each side keeps the right and bottom edges of the outline inside
            ' the drawable area.
            Dim rect As New Rectangle(0, 0, Width - 1, Height - 1)

            Using pen As New Pen(Color.Black, 1)
                pen.DashStyle = Drawing2D.DashStyle.Dash

                e.Graphics.DrawRectangle(pen, rect)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' The Static local is kept per instance. The first call always rebuilds the column data, and
    ''' later calls rebuild only when forceReset is True.
    ''' </summary>
    Public Sub ResetColumnDetails(Optional ByVal forceReset As Boolean = False) Implements IResizingParentControl.ResetColumnDetails
        Static initializedReset As Boolean = False
        If forceReset OrElse initializedReset = False Then
            SetupColumnDetails()
            initializedReset = True
        End If
    End Sub
    ''' <summary>
    ''' Update the column data information.
    ''' </summary>
    ''' <param name="ctl">Control to update the column data.</param>
    ''' <remarks></remarks>
    Public Sub UpdateColumnData(ByVal ctl As System.Windows.Forms.Control) Implements IResizingParentControl.UpdateColumnData
        ' BaslerLine children take no part in column widths.
        If TypeOf ctl Is BaslerLine Then Return

        Dim columnNumber As Integer
        Dim additionalboxsize As Integer

        If TypeOf ctl Is IColumnControl Then
            columnNumber = DirectCast(ctl, IColumnControl).ColumnNumber()
            ' Controls that reserve room for an error provider count as 40 pixels wider; for
            ' example, a 150-pixel control is recorded as 190.
            If DirectCast(ctl, IColumnControl).NeedsSpaceForErrorProvider = True Then
                additionalboxsize = 40
            Else
                additionalboxsize = 0
            End If
        Else
            columnNumber = 1
            additionalboxsize = 0
        End If

        ' Children assigned to a column beyond the current count are skipped instead of indexing
        ' past the list.
        If columnNumber > _numberOfColumns Then
            Return
        End If

        Dim columnDetailsIndex As Integer = columnNumber - 1
        '-- If the control is a Label, do we do the size of the control, plus the size of ErrorProvider
        Dim columnDetails As ColumnDetailsData = DirectCast(_columnDetails(columnDetailsIndex), ColumnDetailsData)
        Dim modified As Boolean = False
        ' Recorded widths only ever grow. A narrower child leaves the maximum unchanged until
        ' SetupColumnDetails rebuilds the list.
        If ctl.Width + additionalboxsize > columnDetails.MaxControlWidth Then
            columnDetails.MaxControlWidth = ctl.Width + additionalboxsize
            modified = True
        End If
        If TypeOf ctl Is GroupBox AndAlso ctl.Width > columnDetails.MaxGroupBoxWidth Then
            columnDetails.MaxGroupBoxWidth = ctl.Width
            modified = True
        End If

        ' Only a real change stores the copy back and restacks every column, because later
        ' columns' left edges depend on earlier widths.
        If modified Then
            _columnDetails(columnDetailsIndex) = columnDetails
            UpdateColumnDetails()
        End If

    End Sub

    Public Sub UpdateContainerSize() Implements IResizingParentControl.UpdateContainerSize

        ' With no new data since the last layout, the width and child positions stay as they are.
        If _columnDataChanged = False Then Exit Sub
        Me.Width = CalculateTotalWidth()
        Dim ctl As Control

        For Each ctl In Me.Controls
            If TypeOf ctl Is BaslerLine Then Continue For
            Dim columnNumber As Integer

            If TypeOf ctl Is IColumnControl Then
                columnNumber = DirectCast(ctl, IColumnControl).ColumnNumber
                ' Out-of-range numbers from other IColumnControl implementations are reported
                ' through EventUtils.AddEventForTesting and then placed in column 1.
                If columnNumber < 1 OrElse columnNumber > NumberOfColumns Then
                    Basler.Utilities.EventUtils.AddEventForTesting(String.Format("The control ({0}) has it's column property set wrong.  It is currently set to {1} and the number of columns in the parent controls is set to {2}.", ctl.Name, columnNumber, NumberOfColumns))
                    columnNumber = 1
                End If
            Else
                columnNumber = 1
            End If

            Dim columnDetails As ColumnDetailsData = DirectCast(_columnDetails(columnNumber - 1), ColumnDetailsData)
            ' Only Left is set, so each child keeps its Top and Height.
            ctl.Left = columnDetails.ControlLeft
            If TypeOf ctl Is GroupBox Then
                ctl.Width = columnDetails.MaxGroupBoxWidth
            End If
        Next
        _columnDataChanged = False

        ' Raised after the width is set and every child has been placed, so subscribers see the
        ' final layout.
        RaiseEvent ContainerSizeChanged()
    End Sub
    Private Sub BaslerResizingPanel_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' The sender is the panel itself and e.Control is the child, so subscribers can follow
        ' child changes without handling ControlAdded themselves.
        RaiseEvent ChildControlAdded(sender, e)

    End Sub

    Private Sub BaslerResizingPanel_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlRemoved
        RaiseEvent ChildControlRemoved(sender, e)
    End Sub
    ''' <summary>
    ''' Sums each column's margins and widest control, then adds the gaps between columns. For
    ''' example, one column whose widest control is 200 pixels gives 12 + 200 + 12 = 224 with the
    ''' default margins.
    ''' </summary>
    Private Function CalculateTotalWidth() As Integer
        Dim totalWidth As Integer
        For i As Integer = 0 To _numberOfColumns - 1
            Dim columnDetails As ColumnDetailsData = DirectCast(_columnDetails(i), ColumnDetailsData)
            totalWidth += _leftMarginSize + columnDetails.MaxControlWidth + _rightMarginSize

        Next
        totalWidth += (_numberOfColumns - 1) * _columnGapSize
        Return totalWidth
    End Function


    ''' <summary>
    ''' Starts every column at the minimum width, spaced evenly. With the defaults, columns are 74
    ''' pixels apart, so column 1 starts at 12 and column 2 at 86.
    ''' </summary>
    Private Sub SetupColumnDetails()

        _columnDetails = New ArrayList

        For i As Integer = 0 To _numberOfColumns - 1
            Dim columnDetails As New ColumnDetailsData
            Dim spacerWidth As Integer = i * (_leftMarginSize + _minimumColumnWidth + RightMarginSize + _columnGapSize)

            columnDetails.ControlLeft = spacerWidth + _leftMarginSize
            ' With a minimum width of 10 and margins of 12, this starts at 10 - 12 - 12 = -14, so
            ' the first child reported to the column always widens it.
            columnDetails.MaxControlWidth = _minimumColumnWidth - _leftMarginSize - _rightMarginSize
            _columnDetails.Add(columnDetails)
        Next

        _columnDataChanged = True
    End Sub


    ''' <summary>
    ''' Restacks each left edge from the recorded widths. With margins of 12, no gap and widths of
    ''' 26 and 100, column 1 starts at 12 and column 2 at 50 + 12 = 62.
    ''' </summary>
    Private Sub UpdateColumnDetails()
        Dim newLeft As Integer = 0

        For i As Integer = 0 To _numberOfColumns - 1
            Dim columnDetails As ColumnDetailsData = DirectCast(_columnDetails(i), ColumnDetailsData)
            columnDetails.ControlLeft = newLeft + _leftMarginSize
            newLeft += _leftMarginSize + columnDetails.MaxControlWidth + _rightMarginSize + _columnGapSize
            _columnDetails(i) = columnDetails
        Next

        _columnDataChanged = True
    End Sub

End Class
