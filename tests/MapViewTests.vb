Imports Steema.TeeChart.Tools

''' <summary>
''' The map window's views and view switches (Options menu and toolbar), tried on a plotted map.
''' </summary>
Public Class MapViewTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each test's maps are closed afterwards on the UI thread, so the tests in this class do
        ' not close them themselves.
        Ui.Run(AddressOf Maps.CloseAll)
    End Sub

    ' Types the text into the toolbar or menu text box and presses Enter.
    Private Shared Sub Enter(ByVal box As ToolStripTextBox, ByVal text As String)
        box.Text = text
        ' Enter is sent as a KeyPress to the inner TextBox, since the value is expected to be
        ' taken on that key and not as the text changes.
        Ui.Raise(box.TextBox, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
    End Sub

    Private Shared Function Span(ByVal map As Contour3DMS.ContMap) As Double
        ' Returns the width of the bottom axis in data units; the zoom tests compare it before and
        ' after each change.
        Return map.TChart1.Axes.Bottom.Maximum - map.TChart1.Axes.Bottom.Minimum
    End Function

    ' Width in pixels of the plotted X range.
    Private Shared Function PlotWidth(ByVal map As Contour3DMS.ContMap) As Integer
        ' CalcXPosValue turns axis values into pixels, so the result changes with the plot's size
        ' but not with axis zoom.
        Return map.Contour1.CalcXPosValue(map.TChart1.Axes.Bottom.Maximum) - map.Contour1.CalcXPosValue(map.TChart1.Axes.Bottom.Minimum)
    End Function

    ' The legend lines as the chart paints them.
    Private Shared Function LegendTexts(ByVal map As Contour3DMS.ContMap) As List(Of String)
        Dim texts As New List(Of String)
        ' The handler records each text the legend asks for while the chart is drawn into an
        ' off-screen bitmap. It is then removed so later drawing adds nothing. A hidden legend
        ' gives an empty list.
        Dim h As New Steema.TeeChart.TChart.GetLegendTextEventHandler(Sub(s, e) texts.Add(e.Text))
        AddHandler map.TChart1.GetLegendText, h
        Using b As New Bitmap(map.TChart1.Width, map.TChart1.Height)
            map.TChart1.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
        End Using
        RemoveHandler map.TChart1.GetLegendText, h
        Return texts
    End Function

    Private Shared Function ActiveSeries(ByVal map As Contour3DMS.ContMap) As String
        ' Names the active series among the first four, joined by commas, for example "Contour" or
        ' "Surface".
        Return String.Join(",", map.TChart1.Series.Take(4).Where(Function(s) s.Active).Select(Function(s) s.GetType().Name))
    End Function

    <Fact>
    Public Sub TheLoadedMapRunsItsSetUpToTheEnd()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   Assert.Equal("Contour", ActiveSeries(map))
                   ' Set at the end of InitVariables: a map plotted from a file has no custom lines.
                   Assert.False(map.ToolStripMenuItem20.Available)
                   Assert.True(map.TickMarksToolStripMenuItem.Checked)
                   Assert.False(map.UndoDrawToolStripMenuItem.Enabled)
                   ' Every toolbar item lies inside the strip, none in an overflow.
                   Assert.All(map.ToolStrip1.Items.Cast(Of ToolStripItem)(), Sub(i) Assert.True(i.Placement = ToolStripItemPlacement.Main AndAlso i.Width > 0 AndAlso map.ToolStrip1.ClientRectangle.Contains(i.Bounds), i.Name))
                   ' The chart must start below the toolbar so that neither covers the other.
                   Assert.True(map.TChart1.Top >= map.ToolStrip1.Bottom)
               End Sub)
    End Sub

    <Fact>
    Public Sub ContourViewsFillMarkOrGridTheMap()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' Each view item is checked by its fill, contour marks and colours. Item 12
                   ' returns to plain contour lines with neither fill nor marks.
                   map.ToolStripMenuItem16.PerformClick()
                   Assert.True(map.Contour1.FillLevels AndAlso map.Contour1.ContourMarks.Visible AndAlso map.Contour1.ColorEach)
                   map.ToolStripMenuItem15.PerformClick()
                   Assert.True(map.Contour1.FillLevels AndAlso Not map.Contour1.ContourMarks.Visible)
                   map.ToolStripMenuItem14.PerformClick()
                   Assert.True(Not map.Contour1.FillLevels AndAlso map.Contour1.ContourMarks.Visible)
                   map.ColorGridToolStripMenuItem.PerformClick()
                   Assert.Equal("ColorGrid", ActiveSeries(map))
                   map.ToolStripMenuItem12.PerformClick()
                   Assert.Equal("Contour", ActiveSeries(map))
                   Assert.True(Not map.Contour1.FillLevels AndAlso Not map.Contour1.ContourMarks.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ThreeDViewsAskBeforeDeletingTheDrawings()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' Gives the map one drawing that a switch to a 3D view would delete.
                   Dim drawn As New DrawLineItem(map.DrawLine1)
                   ' Cancel leaves the 2D contour and the drawing in place.
                   Ui.Answer("Cancel", "DeleteAll?")
                   map.DSurfaceMapToolStripMenuItem.PerformClick()
                   Assert.Equal("Contour", ActiveSeries(map))
                   Assert.Contains(drawn, map.DrawLine1.Lines)
                   ' After OK, the surface is shown in 3D with rotation on, the position box and
                   ' legend hidden, and the drawings gone.
                   Ui.Answer("OK", "DeleteAll?")
                   map.DSurfaceMapToolStripMenuItem.PerformClick()
                   Assert.Equal("Surface", ActiveSeries(map))
                   Assert.True(map.TChart1.Aspect.View3D AndAlso map.Rotate1.Active)
                   Assert.False(map.XToolStripTextBox1.Available Or map.TChart1.Legend.Visible)
                   Assert.Empty(map.DrawLine1.Lines)
                   ' From the surface no drawing can be lost, so the 3D chart does not ask.
                   map.DChartToolStripMenuItem.PerformClick()
                   Assert.Equal("IsoSurface", ActiveSeries(map))
                   ' Returning from 3D to the contour asks again, and the position box comes back.
                   Ui.Answer("OK", "DeleteAll?")
                   map.ToolStripMenuItem14.PerformClick()
                   Assert.Equal("Contour", ActiveSeries(map))
                   Assert.True(Not map.TChart1.Aspect.View3D AndAlso map.XToolStripTextBox1.Available)
               End Sub)
    End Sub

    <Fact>
    Public Sub LegendTogglesAndShowsLevelsWithTheChosenDecimals()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   Assert.True(map.TChart1.Legend.Visible AndAlso map.ChartLegendToolStripMenuItem.Checked)
                   map.ChartLegendToolStripMenuItem.PerformClick()
                   Assert.False(map.TChart1.Legend.Visible Or map.ChartLegendToolStripMenuItem.Checked)
                   Assert.Empty(LegendTexts(map))
                   ' The number of decimals is set before the legend is shown again, so the shown
                   ' texts must use it.
                   Kriging.ContDecPoints = 2
                   map.ChartLegendToolStripMenuItem.PerformClick()
                   Dim texts = LegendTexts(map)
                   ' The legend is expected to list level indexes from ContLevels down to 0, so
                   ' there are ContLevels + 1 texts, highest first. With ContLevels = 10, for
                   ' example, there are 11 texts.
                   Assert.Equal(CInt(Kriging.ContLevels) + 1, texts.Count)
                   Assert.Equal(Format(Kriging.ContLevelsVal(CInt(Kriging.ContLevels)), "0.00"), texts(0))
                   Assert.Equal(Format(Kriging.ContLevelsVal(0), "0.00"), texts.Last())
                   ' The colour grid's own values get the same decimals.
                   map.ColorGridToolStripMenuItem.PerformClick()
                   map.ChartLegendToolStripMenuItem.PerformClick()
                   texts = LegendTexts(map)
                   Assert.NotEmpty(texts)
                   ' Every colour grid text must end in exactly two decimals, with either a point
                   ' or a comma as the mark.
                   Assert.All(texts, Sub(t) Assert.Matches("^-?\d+[.,]\d\d$", t))
                   ' Where the decimal mark is a comma, the values keep their decimals.
                   Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                   ' Try/Finally restores the thread's culture even if drawing throws.
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                   Try
                       texts = LegendTexts(map)
                   Finally
                       Threading.Thread.CurrentThread.CurrentCulture = culture
                   End Try
                   ' At least one value must contain a comma and not end in ",00", so the decimals
                   ' are kept and not rounded to whole numbers.
                   Assert.Contains(texts, Function(t) t.Contains(",") And Not t.EndsWith(",00"))
                   ' ContDecPoints is shared state, so it is set back to 1 for the tests that
                   ' follow.
                   Kriging.ContDecPoints = 1
               End Sub)
    End Sub

    <Fact>
    Public Sub PointerPositionShowsInTheToolbar()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' A move over the data point (25, 75) must show both coordinates in the toolbar
                   ' within ±1.
                   DrawingTests.Mouse(map, "OnMouseMove", DrawingTests.Pixel(map, 25, 75))
                   Assert.InRange(CDbl(map.XToolStripTextBox1.Text), 24, 26)
                   Assert.InRange(CDbl(map.YToolStripTextBox1.Text), 74, 76)
               End Sub)
    End Sub

    <Fact>
    Public Sub PointNumberShowsItsCalloutAndNumbersOffTheGridAreIgnored()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' Returns the one active annotation whose text starts with "Point ", or Nothing
                   ' once it is hidden.
                   Dim callout = Function() map.TChart1.Tools.OfType(Of Annotation)().SingleOrDefault(Function(a) a.Active AndAlso a.Text.StartsWith("Point "))
                   Enter(map.ToolStripTextBox2, "1")
                   Assert.StartsWith("Point 1" & vbCrLf, callout().Text)
                   ' Point 1 is node index 0, so the callout's corner must sit on that node's
                   ' pixel position.
                   Assert.Equal(New Point(map.Contour1.CalcXPos(0), map.Contour1.CalcYPos(0)), callout().Bounds.Location)
                   Enter(map.ToolStripTextBox2, CStr(Kriging.nk))
                   Assert.StartsWith("Point " & Kriging.nk & vbCrLf, callout().Text)
                   ' 0 and nk + 1 fall outside 1..nk. Entering them must leave the callout still
                   ' showing point nk.
                   For Each number In {"0", CStr(Kriging.nk + 1)}
                       Enter(map.ToolStripTextBox2, number)
                       Assert.StartsWith("Point " & Kriging.nk & vbCrLf, callout().Text)
                   Next
                   ' A click on the chart hides the callout.
                   DrawingTests.ClickAt(map, 40, 50)
                   Assert.Null(callout())
               End Sub)
    End Sub

    <Fact>
    Public Sub ZoomItemsScaleThePlotAndPercentsZoomTheAxes()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' Zoom 100 sets the baseline pixel width against which the smaller scales are
                   ' measured.
                   map.Zoom100ToolStripMenuItem.PerformClick()
                   Dim full = PlotWidth(map)
                   For Each item In {map.Zoom80ToolStripMenuItem, map.Zoom60ToolStripMenuItem, map.Zoom40ToolStripMenuItem}
                       item.PerformClick()
                       ' Val reads the leading number of the item's text, so 80 expects a ratio
                       ' from 0.78 to 0.82.
                       Assert.InRange(PlotWidth(map) / full, Val(item.Text) / 100 - 0.02, Val(item.Text) / 100 + 0.02)
                   Next
                   ' Each percent item zooms the axes from the current span: span becomes before ×
                   ' 100 / percent, so 200 halves it. The steps compound from one item to the
                   ' next.
                   For Each item In {map.ToolStripMenuItem29, map.ToolStripMenuItem30, map.ToolStripMenuItem31, map.ToolStripMenuItem32}
                       Dim before = Span(map)
                       item.PerformClick()
                       Assert.Equal(before * 100 / Val(item.Text), Span(map), 6)
                   Next
                   Dim span1 = Span(map)
                   Ui.Answer("OK", "Incorrect Zoom Percent")
                   ' 1001 is refused with a message and the span is unchanged; 200 then halves it.
                   Enter(map.ToolStripTextBox1, "1001")
                   Assert.Equal(span1, Span(map))
                   Enter(map.ToolStripTextBox1, "200")
                   Assert.Equal(span1 / 2, Span(map), 6)
               End Sub)
    End Sub

    <Fact>
    Public Sub ToggleItemsSwitchMouseZoomRotateSidesPensWallsAndAxes()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The drag runs from (20, 80) to (60, 40), a box 40 units wide.
                   Dim drag = Sub() DrawingTests.Drag(map, 20, 80, 60, 40)
                   Dim span1 = Span(map)
                   map.FalseToolStripMenuItem4.PerformClick()
                   drag()
                   ' With mouse zoom off, the drag must leave the span unchanged.
                   Assert.Equal(span1, Span(map))
                   map.TrueToolStripMenuItem4.PerformClick()
                   drag()
                   ' With mouse zoom on, the span becomes about the 40 units dragged.
                   Assert.InRange(Span(map), 38, 42)
                   map.TrueToolStripMenuItem.PerformClick()
                   Assert.True(map.Rotate1.Active)
                   map.FalseToolStripMenuItem.PerformClick()
                   Assert.False(map.Rotate1.Active)
                   map.TrueToolStripMenuItem2.PerformClick()
                   Assert.True(map.Surface1.SideBrush.Visible AndAlso map.IsoSurface1.SideBrush.Visible)
                   map.FalseToolStripMenuItem2.PerformClick()
                   Assert.False(map.Surface1.SideBrush.Visible Or map.IsoSurface1.SideBrush.Visible)
                   map.FalseToolStripMenuItem3.PerformClick()
                   Assert.False(map.Contour1.Pen.Visible Or map.IsoSurface1.BandPen.Visible)
                   map.TrueToolStripMenuItem3.PerformClick()
                   Assert.True(map.Contour1.Pen.Visible AndAlso map.IsoSurface1.BandPen.Visible)
                   map.ToolStripMenuItem18.PerformClick()
                   ' Item 18 hides the axes and back wall together and unchecks itself; a second
                   ' click restores all three.
                   Assert.False(map.TChart1.Axes.Visible Or map.TChart1.Walls.Back.Visible Or map.ToolStripMenuItem18.Checked)
                   map.ToolStripMenuItem18.PerformClick()
                   Assert.True(map.TChart1.Axes.Visible AndAlso map.TChart1.Walls.Back.Visible AndAlso map.ToolStripMenuItem18.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheMapAsksFirst()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' No must keep the map open, and Yes must dispose of it.
                   Ui.Answer("No", "Close Map?")
                   map.CloseToolStripMenuItem.PerformClick()
                   Assert.False(map.IsDisposed)
                   Ui.Answer("Yes", "Close Map?")
                   map.CloseToolStripMenuItem.PerformClick()
                   Assert.True(map.IsDisposed)
               End Sub)
    End Sub
End Class
