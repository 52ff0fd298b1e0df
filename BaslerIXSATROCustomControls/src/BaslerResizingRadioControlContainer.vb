' Lays out child controls of a radio-button group container in one or more side-by-side columns
' and widens the container to fit them. Per-column state lives in an ArrayList of
' ColumnDetailsData structures, one per column, indexed by column number minus one. The expected
' order is SetupColumnDetails (or ResetColumnDetails) to build minimum-width columns,
' UpdateColumnData for each child to grow its column to the widest control, then
' UpdateContainerSize to apply widths and positions. The shared _columnDataChanged flag lets
' UpdateContainerSize do nothing when no column data has changed since the last layout.
Option Strict On
Option Explicit On 

Imports System.Drawing
Imports System.ComponentModel

Partial Public Class BaslerResizingRadioControlContainer
    Inherits BaslerRadioControlContainer
    Implements IColumnControl, IResizingParentControl


#Region " Column Control Data "

    ''' <summary>
    ''' Holds one column's layout. It is a value type, so code that changes a copy must store it
    ''' back into _columnDetails for the change to stick.
    ''' </summary>
    Private Structure ColumnDetailsData

        ''' <summary>
        ''' X position given to each child control placed in this column.
        ''' </summary>
        Public ControlLeft As Integer
        ''' <summary>
        ''' Widest control width seen so far in this column, including any error provider room.
        ''' </summary>
        Public MaxControlWidth As Integer

    End Structure

    Dim _columnDetails As ArrayList
    ''' <summary>
    ''' Set by every rebuild or recompute of column details and cleared by UpdateContainerSize after
    ''' it applies the layout.
    ''' </summary>
    Dim _columnDataChanged As Boolean = False
    ''' <summary>
    ''' The setter does not rebuild column details, so a new gap only takes effect at the next
    ''' rebuild or column width update.
    ''' </summary>
    Dim _columnGapSize As Integer = 0
    Dim _columnNumber As Integer = 1
#End Region

#Region " IResizingParentControl Data "

    ''' <summary>
    ''' Only stored here and exposed through the interface property; nothing in this class reads it.
    ''' </summary>
    Dim _SizeChangedEventInitialized As Boolean

    Public Event ContainerSizeChanged() Implements IResizingParentControl.ContainerSizeChanged

#End Region

#Region " Resizing Container Data "

    Dim _leftMarginSize As Integer = 12
    Dim _minimumColumnWidth As Integer = 50
    Dim _numberOfColumns As Integer = 1
    Dim _rightMarginSize As Integer = 12

#End Region

#Region " Column Control Constructor "

    Public Sub New()

        ' Field initializers have already run, so SetupColumnDetails sees the default margins,
        ' width and column count.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Create the column details
        SetupColumnDetails()

    End Sub

#End Region

#Region " Column Control Properties "

    Public ReadOnly Property ColumnDataChanged() As Boolean

        Get

            Return _columnDataChanged

        End Get

    End Property

    <DefaultValue(0), _
     Category("Basler Properties"), _
     Description("Property used to set the size of the gap between columns.")> _
    Public Property ColumnGapSize() As Integer
        Get

            Return _columnGapSize

        End Get

        Set(ByVal Value As Integer)

            If Value < 0 Then

                _columnGapSize = 0

            Else

                _columnGapSize = Value

            End If

        End Set

    End Property

    <DefaultValue(1), _
     Category("Basler Properties"), _
     Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements CustomControls.IColumnControl.ColumnNumber
        Get

            Return _columnNumber

        End Get

        Set(ByVal Value As Integer)

            If Value < 1 Then

                _columnNumber = 1

            Else

                _columnNumber = Value

            End If

        End Set

    End Property

#End Region

#Region " IResizingParentControl Properties "

    <Browsable(False)> _
    Public Property SizeChangedEventInitialized() As Boolean Implements IResizingParentControl.SizeChangedEventInitialized
        Get
            Return _SizeChangedEventInitialized

        End Get
        Set(ByVal Value As Boolean)

            _SizeChangedEventInitialized = Value

        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements CustomControls.IColumnControl.NeedsSpaceForErrorProvider
        Get

            Return False

        End Get
    End Property

#End Region

#Region " Resizing Container Properties "

    <DefaultValue(12), _
     Category("Basler Properties"), _
     Description("Property used to set the size of the left margin for each child control in each column.")> _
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

            ' Rebuilding resets every column to the minimum width, which discards widths recorded
            ' by earlier UpdateContainerSize passes.
            Call SetupColumnDetails()

        End Set
    End Property

    <DefaultValue(50), _
      Category("Basler Properties"), _
      Description("Property used to set the minimum column width of each column in the Group Box.")> _
    Public Property MinimumColumnWidth() As Integer
        Get
            Return _minimumColumnWidth

        End Get
        Set(ByVal Value As Integer)

            ' Values below 10 are raised to 10.
            If Value < 10 Then

                _minimumColumnWidth = 10

            Else

                _minimumColumnWidth = Value

            End If

            Call SetupColumnDetails()

        End Set
    End Property

    <DefaultValue(1), _
     Category("Basler Properties"), _
     Description("Property used to set the number of columns in this Group Box.")> _
    Public Property NumberOfColumns() As Integer Implements IResizingParentControl.NumberOfColumns
        Get
            Return _numberOfColumns

        End Get
        Set(ByVal Value As Integer)

            ' Any value below 1 becomes 1, so _columnDetails always holds at least one entry after
            ' a rebuild.
            If Value < 1 Then

                _numberOfColumns = 1

            Else

                _numberOfColumns = Value

            End If

            Call SetupColumnDetails()

        End Set
    End Property

    <DefaultValue(12), _
     Category("Basler Properties"), _
     Description("Property used to set the size of the minimum right margin for each child control in each column.")> _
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

            Call SetupColumnDetails()

        End Set

    End Property

#End Region

#Region " Column Control Methods "

    ''' <summary>
    ''' runOnce is a Static local in an instance method, so each container keeps its own flag. Only
    ''' the first call rebuilds, unless forceReset is True.
    ''' </summary>
    Public Sub ResetColumnDetails(Optional ByVal forceReset As Boolean = False) Implements IResizingParentControl.ResetColumnDetails
        Static runOnce As Boolean = False

        If forceReset OrElse Not runOnce Then
            'Recreate the column details
            SetupColumnDetails()

            runOnce = True

        End If

    End Sub

    Public Sub UpdateColumnData(ByVal ctl As Control) Implements IResizingParentControl.UpdateColumnData

        Dim columnNumber As Integer
        Dim columnDetails As ColumnDetailsData
        Dim errorProviderRoom As Integer

        ' Controls that do not implement IColumnControl always count as column 1 with no error
        ' provider room.
        If TypeOf ctl Is IColumnControl Then

            columnNumber = DirectCast(ctl, IColumnControl).ColumnNumber

            If DirectCast(ctl, IColumnControl).NeedsSpaceForErrorProvider Then

                errorProviderRoom = 40

            Else

                errorProviderRoom = 0

            End If

        Else

            columnNumber = 1
            errorProviderRoom = 0

        End If

        ' Children assigned to a column beyond the current column count are ignored here.
        ' UpdateContainerSize still places them in column 1.
        If columnNumber > _numberOfColumns Then

            Exit Sub

        End If

        Dim index As Integer = columnNumber - 1

        columnDetails = DirectCast(_columnDetails(index), ColumnDetailsData)

        ' The comparison and the stored width both add the error provider room.
        ' For example, a 100 pixel control that needs it records 140, so a later 120 pixel control
        ' that needs it replaces it with 160.
        If ctl.Width + errorProviderRoom > columnDetails.MaxControlWidth Then

            columnDetails.MaxControlWidth = ctl.Width + errorProviderRoom

            ' Writing the modified copy back is required because ColumnDetailsData is a structure.
            _columnDetails(index) = columnDetails

            'Update the column details
            Call UpdateColumnDetails()

        End If

    End Sub

#End Region

#Region " IResizingParentControl Method "

    Public Sub UpdateContainerSize() Implements IResizingParentControl.UpdateContainerSize
        ' Updates the Resizing Container Control Width
        ' This method is also a member of the IResizingParentControl interface.

        'Update the container width only if the column data has changed

        If _columnDataChanged Then

            ' Width comes from the current column data, so column lefts must already be recomputed
            ' before this runs.
            Me.Width = CalculateTotalWidth()

            Dim ctl As Control
            Dim columnNumber As Integer
            Dim columnDetails As ColumnDetailsData

            For Each ctl In Me.Controls

                If TypeOf ctl Is IColumnControl Then

                    columnNumber = DirectCast(ctl, IColumnControl).ColumnNumber

                Else

                    columnNumber = 1

                End If

                ' Out-of-range columns fall back to column 1, so the list index stays valid.
                If columnNumber > _numberOfColumns Then

                    columnNumber = 1

                End If

                columnDetails = DirectCast(_columnDetails(columnNumber - 1), ColumnDetailsData)

                ctl.Left = columnDetails.ControlLeft
            Next

            'Reset the column data changed flag
            _columnDataChanged = False

            'Indicate something has changed with my size
            RaiseEvent ContainerSizeChanged()

        End If

    End Sub

#End Region

#Region " Private Methods "

    Private Function CalculateTotalWidth() As Integer
        'Return the newly calculated total width, based on column data

        Dim containerWidth As Integer
        Dim headerWidth As Integer
        Dim headerSize As SizeF

        Using g As Graphics = Me.CreateGraphics()
            headerSize = g.MeasureString(Me.Text, Me.Font)
        End Using

        ' Adds 24 pixels to the measured caption width so the group box text fits. The container
        ' is never narrower than its caption.
        headerWidth = 24 + CInt((headerSize.Width))

        For n As Integer = 0 To _numberOfColumns - 1

            Dim columnDetails As ColumnDetailsData = DirectCast(_columnDetails(n), ColumnDetailsData)

            ' Each column adds its left margin, widest control and right margin. Example: two
            ' columns with widths 26 and 40, margins 12 and gap 5 give 50 + 64 + 5 = 119.
            containerWidth += _leftMarginSize _
                            + columnDetails.MaxControlWidth _
                            + _rightMarginSize


        Next

        'Add in the space between columns
        containerWidth += (_numberOfColumns - 1) * _columnGapSize

        Return System.Math.Max(headerWidth, containerWidth)


    End Function

    Private Sub SetupColumnDetails()
        'Calculates the details for each column

        _columnDetails = New ArrayList

        Dim columnLeft As Integer
        Dim columnDetails As ColumnDetailsData

        For n As Integer = 0 To _numberOfColumns - 1

            columnDetails = New ColumnDetailsData()

            ' Columns start at their minimum width, so each one advances by margins, minimum width
            ' and gap. With defaults (12, 50, 12, gap 0), column index 1 starts at 74 and its
            ' ControlLeft is 86.
            columnLeft = n * ( _
                            _leftMarginSize _
                          + _minimumColumnWidth _
                          + RightMarginSize _
                          + _columnGapSize _
                            )

            columnDetails.ControlLeft = columnLeft + _leftMarginSize
            ' The minimum width includes both margins, so the default control width is 50 - 12 -
            ' 12 = 26. A minimum width below the sum of the margins gives a negative start value.
            columnDetails.MaxControlWidth = _minimumColumnWidth - _leftMarginSize - _rightMarginSize

            _columnDetails.Add(columnDetails)

        Next

        ' Marks the layout dirty so the next UpdateContainerSize reapplies it.
        _columnDataChanged = True

    End Sub

    ''' <summary>
    ''' Recomputes each column's left from the actual widths recorded so far, leaving widths
    ''' unchanged.
    ''' </summary>
    Private Sub UpdateColumnDetails()

        Dim totalLeft As Integer = 0

        For m As Integer = 0 To _numberOfColumns - 1

            Dim columnDetails As ColumnDetailsData = DirectCast(_columnDetails(m), ColumnDetailsData)

            columnDetails.ControlLeft = totalLeft + _leftMarginSize
            ' Example: with widths 26 and 40, margins 12 and gap 5, column 0 gets left 12.
            ' totalLeft then becomes 55, so column 1 gets left 67.
            totalLeft += _leftMarginSize + columnDetails.MaxControlWidth + _rightMarginSize + _columnGapSize

            _columnDetails(m) = columnDetails

        Next

        _columnDataChanged = True

    End Sub

#End Region

    ''' <summary>
    ''' Stored and exposed through IColumnControl. The layout code in this class does not read it.
    ''' </summary>
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

    <Description("Column alignment (left,center,right) default is left"), _
     DefaultValue(GetType(ColumnControlAlignment), "Left"), _
     Category("Basler Properties")> _
    Public Property ColumnAlignment As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property
End Class
