Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.CustomControls.BaslerUserControlTypes
Imports Basler.Utilities

''' <summary>
''' Builds a grid of live meter values: one column per entry in ColumnNames, one row per entry in
''' RowNames, with each row's label in the column after the last value column.
''' </summary>
Public Class MeterGridGenerator
    ''' <summary>
    ''' The container only gets grid settings when it implements IColumnContainer. It gets one
    ''' column per meter column plus one for the row label, so 3 meter columns make 4 grid columns.
    ''' </summary>
    Friend Shared Sub AddControls(ByVal autoGenMeterGrids As AutoGenMeterGridCollection, ByVal view As Control, ByVal containerControl As Control, ByVal meterGridType As String)
        Dim meterGrid As AutoGenMeterGrid = autoGenMeterGrids(meterGridType)
        If (TypeOf containerControl Is IColumnContainer) Then
            Dim columnContainer As IColumnContainer = CType(containerControl, IColumnContainer)
            ' add one extra column for the row label
            columnContainer.NumberOfColumns = meterGrid.ColumnNames.Count + 1
            'we should take control of the layout as well
            CType(containerControl, IColumnContainer).LayoutType = ContainerLayoutType.Columns
            ' With 4 grid columns this gives "0,0,8" at a scale factor of 1. Only the gap before
            ' the row label column is non-zero.
            columnContainer.SpacingHorizontal = GetHorizontalSpacing(columnContainer.NumberOfColumns, view)
            columnContainer.SpacingVertical = 0
        End If
        ' add column names
        Dim labelHeight As Integer
        ' Set by AddColumnNames. It is True when every column name is empty or there are no
        ' columns.
        Dim IsHeaderBlank As Boolean
        AddColumnNames(meterGrid, view, containerControl, labelHeight, IsHeaderBlank)

        'Adds Rows
        AddRows(meterGrid, view, containerControl, labelHeight, IsHeaderBlank)

        ' With a blank header no heading labels are added and labelHeight stays 0, so the rows
        ' start at the top padding.
        If IsHeaderBlank = True AndAlso TypeOf containerControl Is IColumnContainer Then
            'set the Ignore invisible control sizing property
            CType(containerControl, IColumnContainer).IgnoreInvisibleControlSize = ContainerIgnoreInvisibleControlSizeType.HeightOnly
        End If
    End Sub
    ''' <summary>
    ''' Returns count - 1 comma-separated gaps. A count of 1 gives an empty string.
    ''' </summary>
    Private Shared Function GetHorizontalSpacing(ByVal count As Integer, ByVal view As Control) As String
        Dim spacing As String = String.Empty
        ' one less than count because first column and label don't follow spacing rule
        For i = 0 To count - 2
            If spacing.Length > 0 Then
                spacing += ","
            End If
            ' The last gap matches the 8 pixel scaled offset AddRows puts before each row label,
            ' e.g. 10 at a scale factor of 1.25.
            If i = count - 2 Then
                spacing += CType((8.0F * FormUtils.GetScreenDPIScaleFactor(view)), String)
            Else
                spacing += CStr(0)
            End If
        Next
        Return spacing
    End Function
    Private Shared Sub InitFormatting(ByVal ctl As Control)
        Utils.SetAttributes(ctl)
        Utils.SetMeterFont(ctl, FormUtils.GetMeterFont())
    End Sub
    Private Shared Sub AddColumnNames(ByVal meterGrid As AutoGenMeterGrid, ByVal view As System.Windows.Forms.Control, ByVal containerControl As System.Windows.Forms.Control, ByRef labelHeight As Integer, ByRef IsHeaderBlank As Boolean)
        ' add column names
        Dim columnWidth As Integer
        Dim label As BaslerResizingLabel
        'set starting x value to left padding of container
        Dim x As Integer = containerControl.Padding.Left
        ' set starting y to top padding
        Dim y As Integer = containerControl.Padding.Top
        Dim columnNumber As Integer = 0
        labelHeight = 0

        ' check if header is all blank
        IsHeaderBlank = True
        ' An empty ColumnNames leaves IsHeaderBlank True, so no headings are built.
        For Each s As String In meterGrid.ColumnNames
            If s <> String.Empty Then
                IsHeaderBlank = False
                Exit For
            End If
        Next

        ' if header is not blank, set the visible label width and add labels
        If (Not IsHeaderBlank) Then
            ' ColumnIDs and ColumnLengths are indexed by the same position as ColumnNames, so each
            ' needs at least as many entries.
            For index As Integer = 0 To meterGrid.ColumnNames.Count - 1
                Dim controlName As String = meterGrid.ColumnIDs.Item(index).ToString()
                ' add label
                Dim labelText As String = meterGrid.ColumnNames(index).ToString()
                ' Spaces are stripped from the ID and "Lbl" is appended, so "Phase A" gives
                ' "PhaseALbl".
                label = CType(ControlFactory.CreateAutoGenControl(controlName.Replace(" ", String.Empty) & "Lbl", "Label", labelText), BaslerResizingLabel)
                InitFormatting(label)
                'assign column number to the IXSATRO label
                label.ColumnNumber = columnNumber + 1
                'set column alignment to center aligned for meter grid labels
                label.ColumnAlignment = ColumnControlAlignment.CENTER
                With label
                    .Text = labelText
                    .Location = New Point(x, y)
                    Dim width As Integer = 0
                    ' When a length is found, the heading is capped at the width of its meter
                    ' value, e.g. 100 becomes 125 at a scale of 1.25. The height cap of 32000
                    ' leaves the height free. If no length is found, the heading is not capped.
                    If ControlFactory.GetAutoGenControlLength("MeterValue", AutoGenMeterGrid.ToCtlLength(meterGrid.ColumnLengths(columnNumber).ToString), width) Then
                        width *= FormUtils.GetScreenDPIScaleFactor(containerControl)
                        label.MaximumSize = New System.Drawing.Size(width, 32000)
                    End If
                    If columnNumber = 0 Then
                        ' Only the first heading's height sets labelHeight, which is where the
                        ' rows start.
                        labelHeight = label.Height
                    End If
                    containerControl.Controls.Add(label)
                    x += columnWidth
                    label.Width = columnWidth
                    If IsHeaderBlank Then
                        label.Visible = False
                    End If
                End With
                columnNumber += 1
            Next

            ' add extra label so "stretch" prop works right with cell width
            Dim labelExtra As BaslerResizingLabel = CType(ControlFactory.CreateAutoGenControl("extra", "Label", " "), BaslerResizingLabel)
            InitFormatting(labelExtra)
            With labelExtra
                .ColumnNumber = columnNumber + 1
                .AutoSize = True
                .Location = New Point(x, y)
                containerControl.Controls.Add(labelExtra)
                If IsHeaderBlank Then
                    .Visible = False
                End If
            End With
            If IsHeaderBlank Then
                FormUtils.CreateWindowHandles(view)
            End If
        End If
    End Sub
    Private Shared Sub AddRows(ByVal meterGrid As AutoGenMeterGrid, ByVal view As System.Windows.Forms.Control, ByVal containerControl As System.Windows.Forms.Control, ByVal labelHeight As Integer, ByVal IsHeaderBlank As Boolean)
        ' start x, y values at top left corner of container
        ' set starting x value to left padding of container
        Dim x As Integer = containerControl.Padding.Left
        ' set starting y to top padding
        Dim y As Integer = containerControl.Padding.Top + labelHeight
        'set tabindex
        Dim tabIndex As Integer = 0
        ' controls array for the current row
        Dim rowWaterFall As New List(Of Control)
        ' add row names and value control array for each row
        For index As Integer = 0 To meterGrid.RowNames.Count - 1
            ' RowIDs is indexed in parallel with RowNames and must be at least as long.
            Dim rowID As String = meterGrid.RowIDs(index).ToString()
            ' add rowName
            Dim rowName As String = meterGrid.RowNames(index).ToString()

            ' x is set to the left padding of the containerControl because we use padding structure to set the distance from the bordered box to the componect columns
            x = containerControl.Padding.Left

            ' add controls array for this row
            rowWaterFall.Clear()
            Dim columnNumber As Integer = 0
            ' add meter value control
            For Each columnName As String In meterGrid.ColumnNames
                ' The name is row ID, column ID and suffix with spaces removed, e.g. "Phase A",
                ' "Amps" and "X" give "PhaseAAmpsX". Repeated ID pairs produce repeated names.
                Dim meterValue As BaslerMeterValue = CType(ControlFactory.CreateAutoGenControl(meterGrid.RowIDs(index).ToString.Replace(" ", String.Empty) & meterGrid.ColumnIDs(columnNumber).ToString.Replace(" ", String.Empty) & meterGrid.ControlNameSuffix, "MeterValue", String.Empty), BaslerMeterValue)
                InitFormatting(meterValue)
                With meterValue
                    .Margin = New System.Windows.Forms.Padding(0)
                    .ColumnNumber = columnNumber + 1
                    .MeterGridColumnName = columnName
                    ' Tab order runs row by row, left to right.
                    .TabIndex = tabIndex
                    tabIndex += 1
                    .Location = New Point(x, y)
                    .Description = rowName
                    .UseDescription = False
                    Dim width As Integer = 0
                    If ControlFactory.GetAutoGenControlLength("MeterValue", AutoGenMeterGrid.ToCtlLength(meterGrid.ColumnLengths(columnNumber).ToString), width) Then
                        width *= FormUtils.GetScreenDPIScaleFactor(containerControl)
                        ControlFactory.SetAutoGenControlLength(meterValue, "MeterValue", width)
                    End If
                    ' Advancing by each value's width puts the row label after the last value.
                    x += .Width
                    containerControl.Controls.Add(meterValue)
                    .BringToFront()
                End With
                Dim rowHeight As Integer = meterValue.Height
                rowWaterFall.Add(meterValue)
                columnNumber += 1
            Next

            'add rowId label for each row
            Dim rowLabel As BaslerResizingLabel = CType(ControlFactory.CreateAutoGenControl(rowID.Replace(" ", String.Empty) & "Lbl", "Label", rowName), BaslerResizingLabel)
            With rowLabel
                .ColumnNumber = columnNumber + 1
                ' Same scaled 8 pixel gap as the last horizontal spacing entry.
                .Location = New Point(x + (CType((8.0F * FormUtils.GetScreenDPIScaleFactor(view)), Integer)), y)
                containerControl.Controls.Add(rowLabel)
                Utils.SetMeterFont(rowLabel, FormUtils.GetMeterFont())
            End With

            ' The row label's height sets the row height. Every value in the row is resized to
            ' match and may only grow taller from there.
            Dim rowHeight_InLabel As Integer = rowLabel.Height

            For Each control As BaslerMeterValue In rowWaterFall
                control.Height = rowHeight_InLabel
                control.GrowOnlyHeight = True
            Next

            ' The next row starts directly below this row's label.
            y = y + rowHeight_InLabel
        Next
    End Sub
    ''' <summary>
    ''' Add the appropriate meter value controls within the specified master controls on the specified view.
    ''' </summary>
    ''' <param name="autoGenMeterGrids">Auto gen meter grid collection.</param>
    ''' <param name="view">View or any other container control that contains the specified master controls.</param>
    ''' <param name="containerControl">Container to parent control with meter grids.</param>
    ''' <param name="meterGridType">Type of the meter grid.</param>
    Friend Shared Sub AddControlsWithoutLayout(ByVal autoGenMeterGrids As AutoGenMeterGridCollection, ByVal view As Control, ByVal containerControl As Control, ByVal meterGridType As String)
        ' Creates only named, tab-ordered values with no positions, fonts or column numbers. Names
        ' here use the column name, not the column ID that AddControls uses, so the two match only
        ' where these are equal.
        Dim meterGrid As AutoGenMeterGrid = autoGenMeterGrids(meterGridType)
        Dim tabIndex As Integer = 0
        ' add row names and value control array for each row
        For index As Integer = 0 To meterGrid.RowNames.Count - 1
            Dim rowID As String = meterGrid.RowIDs(index).ToString()
            Dim rowName As String = meterGrid.RowNames(index).ToString()
            Dim columnNumber As Integer = 0
            ' add meter value control
            For Each columnName As String In meterGrid.ColumnNames
                ' Created directly rather than through ControlFactory, so InitFormatting and the
                ' length settings are not applied.
                Dim meterValue As New BaslerMeterValue
                meterValue.Name = rowID.Replace(" ", String.Empty) & columnName.Replace(" ", String.Empty) & meterGrid.ControlNameSuffix
                meterValue.TabIndex = tabIndex
                tabIndex += 1
                columnNumber += 1
                containerControl.Controls.Add(meterValue)
            Next
        Next
    End Sub
End Class
