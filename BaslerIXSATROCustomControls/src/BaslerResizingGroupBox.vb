' Lays out a group box's child controls in side-by-side columns and sizes the box to fit them.
' SetupColumnDetails builds one data entry per column from the margin, minimum-width and
' column-count settings. UpdateColumnData widens an entry for each child reported to it.
' UpdateContainerSize then sets the box width, moves every child to its column's left edge and
' raises ContainerSizeChanged. The _columnDataChanged flag links these steps: rebuilding or
' widening sets it, and UpdateContainerSize does nothing until it is set and clears it when done.
' Enabled-state changes go through a CompatibilityHelper instead of the base group box handlers.
Option Strict On
Imports System.ComponentModel

Imports Basler.IXSATRO.CustomControls.BaslerGroupBox

Public Class BaslerResizingGroupBox
    Inherits BaslerGroupBox
    Implements IColumnControl, IResizingParentControl, ICompatibilityControl
    ''' <summary>
    ''' Layout data for one column. Entries are boxed in an ArrayList, so code that changes a field
    ''' works on a copy and must store it back into the list.
    ''' </summary>
    Private Structure ColumnDetailsData
        Dim ControlLeft As Integer
        ''' <summary>
        ''' Widest child seen in the column, including any error-provider allowance. It starts at
        ''' the minimum column width less both margins, which is 50 - 12 - 12 = 26 with the
        ''' defaults.
        ''' </summary>
        Dim MaxControlWidth As Integer
        ''' <summary>
        ''' Widest GroupBox child in the column. UpdateContainerSize sets every GroupBox child in
        ''' that column to this width.
        ''' </summary>
        Dim MaxGroupBoxWidth As Integer
    End Structure
    ' Members
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left
    ''' <summary>
    ''' One ColumnDetailsData per column, with index 0 holding column 1. SetupColumnDetails replaces
    ''' the whole list.
    ''' </summary>
    Private _columnDetails As ArrayList
    ''' <summary>
    ''' Set whenever column data is rebuilt or widened, and cleared by UpdateContainerSize, so a
    ''' repeated resize request with no new data does no work.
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
    ''' <summary>
    ''' The base-class enabled handlers are handed over as delegates, and the overrides below never
    ''' call MyBase, so base behaviour is reached only through the helper.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, _
                                                               AddressOf MyBase.OnParentEnabledChanged)


    ' Methods
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        SetupColumnDetails()

    End Sub

#Region " Public Properties "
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
            ' Negative gaps are clamped to 0. Unlike the margin and width setters, this setter
            ' does not rebuild the column data, so a new gap is used at the next
            ' SetupColumnDetails or UpdateColumnDetails.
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
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements Basler.IXSATRO.CustomControls.IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' A container never asks its own parent for the extra 40 pixels that UpdateColumnData
            ' adds for error providers.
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
            ' reported again before UpdateContainerSize can produce a fitted layout.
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
            ' make UpdateColumnData and UpdateContainerSize index past the end of the list.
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

#Region " ICompatibilityControl implementation "
    ''' <summary>
    ''' This property is required to handle Container Controls (Panel,Group Box) 
    ''' enabled/disabled state when it is initially disabled in the designer and 
    ''' should always be disabled on start up.
    ''' </summary>
    ''' <remarks></remarks>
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

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' The current Enabled value is passed to the helper with the event args, and the base
        ' handler runs only if the helper invokes the delegate it was given.
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' Setting Enabled raises OnEnabledChanged again when the value changes, and that call
        ' routes back into the helper.
        Me.Enabled = enabled
    End Sub

#End Region

    ''' <summary>
    ''' A Static local in an instance method keeps its value per instance. So the first call on each
    ''' box always rebuilds the column data, and later calls rebuild only when forceReset is True.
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
            ' example, a 150-pixel text box is recorded as 190.
            If DirectCast(ctl, IColumnControl).NeedsSpaceForErrorProvider = True Then
                additionalboxsize = 40
            Else
                additionalboxsize = 0
            End If
        Else
            ' Controls without a column setting go into column 1.
            columnNumber = 1
            additionalboxsize = 0
        End If

        ' Children assigned to a column beyond the current count are ignored here instead of
        ' indexing past the list.
        If columnNumber > _numberOfColumns Then
            Return
        End If

        Dim columnDetailsIndex As Integer = columnNumber - 1
        '-- If the control is a Label, do we do the size of the control, plus the size of ErrorProvider
        Dim columnDetails As ColumnDetailsData = DirectCast(_columnDetails(columnDetailsIndex), ColumnDetailsData)
        Dim modified As Boolean = False
        ' Widths only ever grow here. A narrower control never lowers the recorded maximum, so
        ' shrinking a column takes a SetupColumnDetails rebuild.
        If ctl.Width + additionalboxsize > columnDetails.MaxControlWidth Then
            columnDetails.MaxControlWidth = ctl.Width + additionalboxsize
            modified = True
        End If
        If TypeOf ctl Is GroupBox AndAlso ctl.Width > columnDetails.MaxGroupBoxWidth Then
            columnDetails.MaxGroupBoxWidth = ctl.Width
            modified = True
        End If

        ' Only a real change writes the copied structure back and restacks the columns, because
        ' each column's left edge depends on the widths of the columns before it.
        If modified Then
            _columnDetails(columnDetailsIndex) = columnDetails
            UpdateColumnDetails()
        End If

    End Sub
    Public Sub UpdateContainerSize() Implements IResizingParentControl.UpdateContainerSize

        ' Nothing has changed since the last layout, so the width and child positions are left as
        ' they are.
        If _columnDataChanged = False Then Exit Sub
        Me.Width = CalculateTotalWidth()
        Dim ctl As Control

        For Each ctl In Me.Controls
            If TypeOf ctl Is BaslerLine Then Continue For
            Dim columnNumber As Integer

            If TypeOf ctl Is IColumnControl Then
                columnNumber = DirectCast(ctl, IColumnControl).ColumnNumber
                ' Out-of-range numbers from other IColumnControl implementations are reported
                ' through EventUtils.AddEventForTesting and then treated as column 1.
                If columnNumber < 1 OrElse columnNumber > NumberOfColumns Then
                    Basler.Utilities.EventUtils.AddEventForTesting(String.Format("The control ({0}) has it's column property set wrong.  It is currently set to {1} and the number of columns in the parent controls is set to {2}.", ctl.Name, columnNumber, NumberOfColumns))
                    columnNumber = 1
                End If
            Else
                columnNumber = 1
            End If

            '-- In case someone is brave enough to disable this control, reset the value back for the new control.
            If columnNumber > _numberOfColumns Then columnNumber = 1

            Dim columnDetails As ColumnDetailsData = DirectCast(_columnDetails(columnNumber - 1), ColumnDetailsData)
            ' Only Left is set, so each child keeps its Top and Height.
            ctl.Left = columnDetails.ControlLeft
            If TypeOf ctl Is GroupBox Then
                ctl.Width = columnDetails.MaxGroupBoxWidth
            End If
        Next
        _columnDataChanged = False

        ' Raised only after the width is set and every child has been placed, so subscribers see
        ' the final layout.
        RaiseEvent ContainerSizeChanged()
    End Sub


    ''' <summary>
    ''' Returns the larger of the title text width plus 12 pixels on each side and the column total.
    ''' For example, two columns with widest controls of 100 and 80, margins of 12 and a gap of 10
    ''' give 124 + 104 + 10 = 238. A title measuring 60 gives 84, so 238 is returned.
    ''' </summary>
    Private Function CalculateTotalWidth() As Integer
        Dim totalWidth As Integer
        Dim additionalWidth As Integer
        'Note: this line of code says the groupbox width can not be less than just the title size + margins
        Dim sFontSize As SizeF
        ' The Graphics object is disposed as soon as the title has been measured.
        Using g As Graphics = CreateGraphics()
            sFontSize = g.MeasureString(Text, Font)
        End Using
        additionalWidth = 12 + 12 + CInt(sFontSize.Width)

        For i As Integer = 0 To _numberOfColumns - 1
            Dim columnDetails As ColumnDetailsData = DirectCast(_columnDetails(i), ColumnDetailsData)
            totalWidth += _leftMarginSize + columnDetails.MaxControlWidth + _rightMarginSize
        Next
        ' Gaps fall only between columns, so a single column adds no gap.
        totalWidth += (_numberOfColumns - 1) * _columnGapSize

        Return Math.Max(additionalWidth, totalWidth)

    End Function


    ''' <summary>
    ''' Starts every column at the minimum width and spaces the columns evenly. With the defaults,
    ''' columns are 12 + 50 + 12 + 0 = 74 pixels apart, so column 1 starts at 12 and column 2 at 86.
    ''' Any widths recorded earlier are lost.
    ''' </summary>
    Private Sub SetupColumnDetails()

        _columnDetails = New ArrayList

        For i As Integer = 0 To _numberOfColumns - 1
            Dim columnDetails As New ColumnDetailsData
            Dim spacerWidth As Integer = i * (_leftMarginSize + _minimumColumnWidth + RightMarginSize + _columnGapSize)

            columnDetails.ControlLeft = spacerWidth + _leftMarginSize
            columnDetails.MaxControlWidth = _minimumColumnWidth - _leftMarginSize - _rightMarginSize
            _columnDetails.Add(columnDetails)
        Next

        _columnDataChanged = True

    End Sub

    ''' <summary>
    ''' Recomputes each left edge from the recorded widths, placing each column after the previous
    ''' column's margins, width and gap. With margins of 12, a gap of 10 and widths of 100 and 80,
    ''' column 1 starts at 12 and column 2 at 134 + 12 = 146.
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
End Class
