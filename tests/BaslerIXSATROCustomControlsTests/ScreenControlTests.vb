' Tests the screen controls as they run inside a shown form, where handles exist and layout has
' run: LED colours are checked by rendering the LED's shape to a bitmap and sampling it. Other
' tests cover the gate that blocks plain LED updates and its override, the colour scheme names,
' graph Y auto-scaling and docking, column layout in a group box, the list view's sub-item store,
' mouse-wheel handling on a combo box and a type converter round trip. The only shared code is the
' colour sampler. Every form, bitmap and font is disposed by a Using block, so no test leaves
' windows open for the next.
Imports Basler.ShapeControls

''' <summary>
''' Indicators and layout as the screens use them: an LED coloured by its state, and a column
''' container placing its controls by column number.
''' </summary>
Public Class ScreenControlTests

    ''' <summary>The colour drawn at the centre of the LED's shape.</summary>
    Private Shared Function LedCentreColour(led As BaslerLEDAndLabel) As Color
        ' Single throws unless the LED holds exactly one ShapeEx child, so a second shape added to
        ' the LED would break every colour check.
        Dim shape As ShapeEx = led.Controls.OfType(Of ShapeEx)().Single()
        Using bmp As New Bitmap(shape.Width, shape.Height)
            shape.DrawToBitmap(bmp, New Rectangle(0, 0, shape.Width, shape.Height))
            ' Sampling the centre keeps the reading away from the outline and edge shading; with
            ' integer division a 21 by 21 shape is read at (10, 10).
            Return bmp.GetPixel(shape.Width \ 2, shape.Height \ 2)
        End Using
    End Function

    <Fact>
    Public Sub LED_DrawsTheColoursOfItsState_AndHoldsWhileUpdatesAreDisabled()
        ' The form is shown so the LED has a handle and is laid out before DrawToBitmap renders
        ' it.
        Using form As New Form
            Dim led As New BaslerLEDAndLabel With {.Description = "Breaker Closed"}
            form.Controls.Add(led)
            form.Show()

            Dim off As Color = LedCentreColour(led)
            ' Off is judged as grey: adjacent channels differ by less than 16, so (128, 130, 140)
            ' passes but (100, 130, 100) fails.
            Assert.True(Math.Abs(CInt(off.R) - off.G) < 16 AndAlso Math.Abs(CInt(off.G) - off.B) < 16, off.ToString)

            led.LEDState = 1
            Dim onColour As Color = LedCentreColour(led)
            ' On must be green by a margin of more than 40 over both red and blue, so a green tint
            ' on a grey body is not enough.
            Assert.True(onColour.G > onColour.R + 40 AndAlso onColour.G > onColour.B + 40, onColour.ToString)

            ' While DisableUpdates is True, setting LEDState directly is ignored and the state
            ' stays at 1.
            led.DisableUpdates = True
            led.LEDState = 2
            Assert.Equal(1, led.LEDState)
            ' Passing True to SetLEDState applies the state despite the gate, and the call returns
            ' True when it did so.
            Assert.True(led.SetLEDState(2, True))
            Assert.Equal(2, led.LEDState)
            Dim alarm As Color = LedCentreColour(led)
            Assert.True(alarm.R > alarm.G + 40 AndAlso alarm.R > alarm.B + 40, alarm.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub LED_OverrideFromTheUpdateThread_ChangesItWhileUpdatesAreDisabled()
        Using form As New Form
            Dim led As New BaslerLEDAndLabel With {.Description = "ECU Lamp", .DisableUpdates = True}
            form.Controls.Add(led)
            form.Show()

            ' The override runs on a pool thread. Meanwhile this loop keeps pumping the UI
            ' thread's messages so that work posted to it can run, and it stops waiting after 10
            ' seconds.
            Dim update As Task(Of Boolean) = Task.Run(Function() led.SetLEDState(1, True))
            Dim giveUp As Date = Date.Now.AddSeconds(10)
            While Not update.IsCompleted AndAlso Date.Now < giveUp
                Application.DoEvents()
            End While
            Assert.True(update.Result)
            Assert.Equal(1, led.LEDState)
        End Using
    End Sub

    <Fact>
    Public Sub LedColourScheme_GivesItsColoursWhateverNameTheScreenUses()
        Dim state As New LEDState
        ' The Red scheme draws a gradient from LightSalmon to Red.
        state.LEDColor = LEDState.ColorScheme.Red
        Assert.Equal(Color.LightSalmon, state.StartColor)
        Assert.Equal(Color.Red, state.EndColor)
        ' Assigning GreenRed gives Green's end colour, and reading the scheme back yields Green,
        ' so the two names resolve to the same scheme.
        state.LEDColor = LEDState.ColorScheme.GreenRed
        Assert.Equal(Color.Green, state.EndColor)
        Assert.Equal(LEDState.ColorScheme.Green, state.LEDColor)
    End Sub

    <Fact>
    Public Sub ParameterGraph_AutoScalesItsYAxisToTheData_WithTenPercentMargin()
        Using form As New Form
            Dim graph As New ParamGraphUC
            form.Controls.Add(graph)
            form.Show()
            ' The Y data span 10 to 50 and are not in order, so the limits must come from the
            ' minimum and maximum rather than from the first and last points.
            graph.ucZGph.uiGph.GraphPane.AddCurve("Volts", New Double() {0, 1, 2, 3}, New Double() {30, 10, 50, 20}, Color.Blue)
            graph.SetTitle("Bus Volts")
            Assert.Equal("Bus Volts", graph.GetTitle())

            graph.SetAutoScale(ParamGraphUC.AxisType.YAxis)
            Assert.True(graph.IsAutoScale(ParamGraphUC.AxisType.YAxis))
            ' The limits are only read after they have been refreshed from the plotted curve.
            graph.RefreshYMinMaxFromGraphData()
            ' Ten percent of each extreme, not of the span: 10 × 0.9 = 9 and 50 × 1.1 = 55,
            ' whereas a margin on the span of 40 would give 6 and 54.
            Assert.Equal(9.0, CDbl(graph.GetYMin()), 3)
            Assert.Equal(55.0, CDbl(graph.GetYMax()), 3)

            ' The second argument False turns auto-scaling off again.
            graph.SetAutoScale(ParamGraphUC.AxisType.YAxis, False)
            Assert.False(graph.IsAutoScale(ParamGraphUC.AxisType.YAxis))
        End Using
    End Sub

    <Fact>
    Public Sub ParameterGraph_PlotFillsTheGraphsPlace_BelowItsHeader()
        ' With a 600 by 400 client area, the plot must be more than 550 wide and more than 250
        ' high once the header takes its share.
        Using form As New Form With {.ClientSize = New Size(600, 400)}
            Dim graph As New ParamGraphUC With {.Dock = DockStyle.Fill}
            form.Controls.Add(graph)
            form.Show()
            ' DoEvents lets docking and layout finish before any bounds are measured.
            Application.DoEvents()
            ' The plot stands inside the graph below the parameter header and takes most of its height.
            Dim within = Function(c As Control) graph.RectangleToClient(c.RectangleToScreen(c.ClientRectangle))
            ' The child's client rectangle is taken to screen coordinates and back into the
            ' graph's, so controls nested at any depth compare in one frame.
            Dim plot As Rectangle = within(graph.ucZGph.uiGph)
            Assert.True(graph.ClientRectangle.Contains(plot), $"{plot} in {graph.ClientRectangle}")
            Assert.True(plot.Top >= within(graph.uiParameter).Bottom AndAlso plot.Height > 250 AndAlso plot.Width > 550, plot.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub GroupBox_PlacesControlsInTheirColumns()
        Using form As New Form
            ' Two columns are asked for; each cell's ColumnNumber decides which column it goes to.
            Dim box As New BaslerGroupBox With {.LayoutType = ContainerLayoutType.Columns, .NumberOfColumns = 2}
            form.Controls.Add(box)
            Dim cells As New List(Of BaslerTextBoxAndLabel)
            For i As Integer = 0 To 3
                ' ColumnNumber = 1 + i \ 2 puts cells 0 and 1 in column 1 and cells 2 and 3 in
                ' column 2; TabIndex gives their order within a column.
                Dim cell As New BaslerTextBoxAndLabel With {.Name = "uiCell" & i, .Description = "Setting " & i, .ColumnNumber = 1 + i \ 2, .TabIndex = i}
                cells.Add(cell)
                box.Controls.Add(cell)
            Next
            form.Show()
            ' Layout is refreshed after Show so the cells already have their created sizes.
            box.RefreshContainer()

            ' Column 1 holds cells 0 and 1 one above the other; column 2 starts right of column 1.
            Assert.Equal(cells(0).Left, cells(1).Left)
            Assert.True(cells(1).Top >= cells(0).Bottom, $"{cells(0).Bounds} {cells(1).Bounds}")
            Assert.Equal(cells(2).Left, cells(3).Left)
            Assert.True(cells(2).Left >= cells(0).Right, $"{cells(0).Bounds} {cells(2).Bounds}")
            ' Both columns start at the same top.
            Assert.Equal(cells(0).Top, cells(2).Top)
            ' The box must have grown to hold the far column and its lowest cell.
            Assert.True(box.Width >= cells(2).Right AndAlso box.Height >= cells(3).Bottom, $"{box.Size} {cells(3).Bounds}")
        End Using
    End Sub

    <Fact>
    Public Sub ListView_SizesItsColumns_WhenARowHasFewerCells()
        Using form As New Form
            Dim list As New BaslerListView With {.View = View.Details}
            list.Columns.Add("Register")
            list.Columns.Add("Description")
            list.Columns.Add("Scale")
            form.Controls.Add(list)
            ' The row fills two of the three columns, leaving Scale with no cell.
            list.Items.Add(New ListViewItem({"40001", "Generator Voltage Phase A"}))
            form.Show()

            list.AutoResizeColumns()
            ' After auto-sizing, the column that no row fills must still be at least 20 wide
            ' rather than collapsed.
            Assert.True(list.Columns(2).Width >= 20, list.Columns(2).Width.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub ListView_GivesNoSubItems_ForARowItDoesNotHold()
        Using list As New BaslerListView
            ' A lookup made before any sub-item store is created gives an empty result rather than
            ' failing.
            Assert.Empty(list.GetBaslerSubItems("40001"))
            list.CreateNewBaslerSubItems()
            list.AddBaslerSubItem("40001", 1)
            list.AddItemWithBaslerSubItems(New ListViewItem)
            ' The stored sub-item is keyed "40001", so an item whose text is "40002" finds
            ' nothing.
            Assert.Empty(list.GetBaslerSubItems(New ListViewItem("40002")))
        End Using
    End Sub

    <Fact>
    Public Sub Graph_IsEmptyOnlyUntilACurveIsPlotted()
        Using graph As New ZGraph
            Assert.True(graph.IsGraphEmpty())
            graph.uiGph.GraphPane.AddCurve("Volts", New Double() {0, 1, 2}, New Double() {30, 10, 50}, Color.Blue)
            ' Any plotted curve makes the graph non-empty.
            Assert.False(graph.IsGraphEmpty())
        End Using
    End Sub

    <Fact>
    Public Sub ComboBox_WheelScrollsItsFormAndKeepsItsItem()
        ' AutoScroll together with a label at y = 1000 gives the form a vertical scroll range for
        ' the wheel to move.
        Using form As New Form With {.AutoScroll = True, .Size = New Size(300, 200)}
            Dim combo As New ComboBox_wScrollOption With {.DisableMouseWheelScrool = True}
            combo.Items.AddRange({"One", "Two"})
            combo.SelectedIndex = 0
            form.Controls.Add(combo)
            form.Controls.Add(New Label With {.Location = New Point(0, 1000)})
            form.Show()

            ' Mono hands OnMouseWheel a plain MouseEventArgs, as its window procedure makes it.
            GetType(Control).GetMethod("OnMouseWheel", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(combo, {New MouseEventArgs(MouseButtons.None, 0, 5, 5, -120)})

            ' A delta of −120 (one notch down) scrolls the form by 120, and the combo keeps its
            ' selection at 0.
            Assert.Equal(120, form.VerticalScroll.Value)
            Assert.Equal(0, combo.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub TextProperties_WithAFont_ReadBackFromTheTextTheyWriteAsTheSame()
        Dim converter As TypeConverter = TypeDescriptor.GetConverter(GetType(TextProperties))
        Using font As New Font(FontFamily.GenericSansSerif, 9.0F, FontStyle.Bold)
            Dim written As String = converter.ConvertToInvariantString(New TextProperties("On", font, Color.Red, ContentAlignment.MiddleLeft))
            Dim back As TextProperties = CType(converter.ConvertFromInvariantString(written), TextProperties)

            Assert.Equal("On", back.Text)
            ' Font equality compares family, size and style, so the font must survive the text
            ' round trip whole.
            Assert.Equal(font, back.TextFont)
            ' Colours are compared by ARGB because Color.Equals also compares whether a colour is
            ' named, and Color.Red read back from text need not be the named colour.
            Assert.Equal(Color.Red.ToArgb(), back.TextColor.ToArgb())
            Assert.Equal(ContentAlignment.MiddleLeft, back.TextAlignment)
        End Using
    End Sub

End Class
