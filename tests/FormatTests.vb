Imports Contour3DMS
Imports Steema.TeeChart.Tools

''' <summary>
''' Map formatting through ContMap's Options menu: axis fonts and colour, title, grid, ticks,
''' borders, number formats, scale ticks, axis scroll, paper size, resize and scroll bars.
''' </summary>
Public Class FormatTests
    Private Shared Function Open() As ContMap
        ' Every test starts from the same map, plotted from a comma-separated data file with the
        ' same Maps.Plot call as the drawing tests.
        Return Maps.Plot(Maps.DataFile(".csv", ","), 3)
    End Function

    Private Shared Function Title(ByVal map As ContMap) As Annotation
        ' Only an active Annotation with text counts as the title; SingleOrDefault returns Nothing
        ' when none matches and throws when more than one does.
        Return map.TChart1.Tools.OfType(Of Annotation)().SingleOrDefault(Function(t) t.Active AndAlso t.Text <> "")
    End Function

    <Fact>
    Public Sub AxesFontSetsTheAxisTitlesFont()
        Ui.Run(Sub()
                   Dim map = Open()
                   ' The font is set on FontDialog1 before the menu item opens it, so OK hands
                   ' back DejaVu Serif, 16 point, italic.
                   map.FontDialog1.Font = New Font("DejaVu Serif", 16, FontStyle.Italic)
                   Ui.Answer("OK", "Font")
                   map.AxesFontToolStripMenuItem.PerformClick()
                   Dim f = map.TChart1.Axes.Bottom.Title.Font
                   ' Name, size and italic flag are compared as strings in one array, so the size
                   ' must come back as exactly 16 points.
                   Assert.Equal({"DejaVu Serif", "16", "True"}, {f.Name, CStr(f.Size), CStr(f.Italic)})
                   Assert.Equal("X", map.TChart1.Axes.Bottom.Title.Text)
                   Assert.Equal("Y", map.TChart1.Axes.Left.Title.Text)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub AxesLabelFontSetsTheLabelsFont()
        Ui.Run(Sub()
                   Dim map = Open()
                   map.FontDialog1.Font = New Font("DejaVu Sans Mono", 10, FontStyle.Bold)
                   Ui.Answer("OK", "Font")
                   map.AxesLabelFontToolStripMenuItem.PerformClick()
                   Dim f = map.TChart1.Axes.Left.Labels.Font
                   Assert.Equal({"DejaVu Sans Mono", "10", "True"}, {f.Name, CStr(f.Size), CStr(f.Bold)})
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub DiagramColorColoursAxesLabelsAndTitles()
        Ui.Run(Sub()
                   Dim map = Open()
                   map.ColorDialog1.Color = Color.Blue
                   Ui.Answer("OK", "Color")
                   map.DiagramColorToolStripMenuItem.PerformClick()
                   Dim a = map.TChart1.Axes.Left
                   ' The axis line, its ticks, the label font and the title font of the left axis
                   ' must all take the one chosen colour.
                   Assert.Equal({Color.Blue, Color.Blue, Color.Blue, Color.Blue}, {a.AxisPen.Color, a.Ticks.Color, a.Labels.Font.Color, a.Title.Font.Color})
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub SetTitleShowsTheTitleAboveThePlot()
        Ui.Run(Sub()
                   Dim map = Open()
                   Ui.Answer(Sub(f)
                                 ' The title dialog is filled through its only TextBox; Single
                                 ' throws if the form holds none or more than one.
                                 Ui.AllControls(f).OfType(Of TextBox)().Single().Text = "Hill Map"
                                 Ui.Click(f, "OK")
                             End Sub)
                   map.SetTitleToolStripMenuItem.PerformClick()
                   Dim t = Title(map)
                   Assert.Equal("Hill Map", t.Text)
                   ' The title must lie within the chart and end no more than one pixel below the
                   ' pixel of the left axis maximum, the top of the plot, so it stays above the
                   ' plotted area.
                   Assert.InRange(t.Top, 0, map.TChart1.Height)
                   Assert.InRange(t.Bounds.Bottom, 0, map.Contour1.CalcYPosValue(map.TChart1.Axes.Left.Maximum) + 1)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub ShowGridTurnsTheGridOnAndOff()
        Ui.Run(Sub()
                   Dim map = Open()
                   ' One menu item toggles both grids together: the first click shows them and the
                   ' second hides them.
                   map.ShowGridToolStripMenuItem.PerformClick()
                   Assert.True(map.TChart1.Axes.Bottom.Grid.Visible And map.TChart1.Axes.Left.Grid.Visible)
                   map.ShowGridToolStripMenuItem.PerformClick()
                   Assert.False(map.TChart1.Axes.Bottom.Grid.Visible Or map.TChart1.Axes.Left.Grid.Visible)
                   ' ColorGridToolStripMenuItem switches the view, and the same two clicks must
                   ' still show and then hide both grids there.
                   map.ColorGridToolStripMenuItem.PerformClick()
                   map.ShowGridToolStripMenuItem.PerformClick()
                   Assert.True(map.TChart1.Axes.Bottom.Grid.Visible And map.TChart1.Axes.Left.Grid.Visible)
                   map.ShowGridToolStripMenuItem.PerformClick()
                   Assert.False(map.TChart1.Axes.Bottom.Grid.Visible Or map.TChart1.Axes.Left.Grid.Visible)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub TickMarksHidesTicksAndLabels()
        Ui.Run(Sub()
                   Dim map = Open()
                   ' Tick marks start on. One click must hide the bottom axis ticks and labels and
                   ' also uncheck the item; the Or in the assert is False only when all three are
                   ' False.
                   Assert.True(map.TickMarksToolStripMenuItem.Checked)
                   map.TickMarksToolStripMenuItem.PerformClick()
                   Dim a = map.TChart1.Axes.Bottom
                   Assert.False(a.Ticks.Visible Or a.Labels.Visible Or map.TickMarksToolStripMenuItem.Checked)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub BordersStepsThroughRightAxisBoxAndLeftBottom()
        Ui.Run(Sub()
                   Dim map = Open()
                   Dim a = map.TChart1.Axes
                   ' Borders steps through three states from the plot's starting one: first left,
                   ' bottom and right, then all four, then left and bottom only.
                   map.BordersToolStripMenuItem.PerformClick()
                   Assert.Equal({True, True, True, False}, {a.Left.Visible, a.Bottom.Visible, a.Right.Visible, a.Top.Visible})
                   map.BordersToolStripMenuItem.PerformClick()
                   Assert.Equal({True, True, True, True}, {a.Left.Visible, a.Bottom.Visible, a.Right.Visible, a.Top.Visible})
                   map.BordersToolStripMenuItem.PerformClick()
                   Assert.Equal({True, True, False, False}, {a.Left.Visible, a.Bottom.Visible, a.Right.Visible, a.Top.Visible})
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub BorderSizesTwoFourAndFiveSetTheAxisPens()
        Ui.Run(Sub()
                   Dim map = Open()
                   ' Each item's text is a pen width, so CInt of that text is the width that both
                   ' axes must take.
                   For Each item In {map.ToolStripMenuItem6, map.ToolStripMenuItem8, map.ToolStripMenuItem9}
                       item.PerformClick()
                       Assert.Equal(CInt(item.Text), map.TChart1.Axes.Left.AxisPen.Width)
                       Assert.Equal(CInt(item.Text), map.TChart1.Axes.Bottom.AxisPen.Width)
                       ' Only the clicked item may stay checked in the Border Size drop-down, so
                       ' each click must clear the check on the previous size.
                       Assert.Equal({item}, map.BorderSizeToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem)().Where(Function(i) i.Checked))
                   Next
                   Maps.CloseAll()
               End Sub)
    End Sub

    ' Each of the four views applies the formatting, reading its own border type and colour.
    <Fact>
    Public Sub EveryViewTakesTheFormatting()
        Ui.Run(Sub()
                   Dim map = Open()
                   Dim a = map.TChart1.Axes
                   map.ColorDialog1.Color = Color.Red
                   Ui.Answer("OK", "Color")
                   map.DiagramColorToolStripMenuItem.PerformClick()
                   For Each viewItem In {map.ColorGridToolStripMenuItem, map.DSurfaceMapToolStripMenuItem, map.DChartToolStripMenuItem}
                       If viewItem Is map.DSurfaceMapToolStripMenuItem Then Ui.Answer("OK", "DeleteAll?")
                       viewItem.PerformClick()
                       ' The left axis is made black and the right axis hidden by hand, so the
                       ' next Borders click must restore both from the stored formatting rather
                       ' than leave them as set here.
                       a.Left.AxisPen.Color = Color.Black
                       a.Right.Visible = False
                       map.BordersToolStripMenuItem.PerformClick()
                       Assert.True(a.Right.Visible, viewItem.Text)
                       Assert.Equal(Color.Red, a.Left.AxisPen.Color)
                       ' Two more clicks make three per pass, one full turn of the three Borders
                       ' states, so every view starts its pass at the same step and its first
                       ' click shows the right axis.
                       map.BordersToolStripMenuItem.PerformClick()
                       map.BordersToolStripMenuItem.PerformClick()
                   Next
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub NumberFormatsChangeTheAxisLabels()
        Ui.Run(Sub()
                   Dim map = Open()
                   For Each item In {map.ToolStripMenuItem37, map.ToolStripMenuItem39, map.E0ToolStripMenuItem, map.ToolStripMenuItem38}
                       item.PerformClick()
                       ' The E0 item's text is not its format string, so its expected format is
                       ' written out here; for the other three items, the item text is the format.
                       Dim format = If(item Is map.E0ToolStripMenuItem, "#.0E+0", item.Text)
                       Assert.Equal(format, map.TChart1.Axes.Left.Labels.ValueFormat)
                       Assert.Equal(format, map.TChart1.Axes.Bottom.Labels.ValueFormat)
                   Next
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub ScaleTicksSetsTheNumberOfSteps()
        Ui.Run(Sub()
                   Dim map = Open()
                   Ui.Answer(Sub(f)
                                 ' With 4 steps, the increment must be a quarter of the bottom
                                 ' axis range, for example 25 for a range from 0 to 100, compared
                                 ' to 6 decimal places.
                                 CType(f, SetTicks1).NumericUpDown1.Value = 4
                                 Ui.Click(f, "OK")
                             End Sub)
                   map.ToolStripMenuItem28.PerformClick()
                   Dim a = map.TChart1.Axes.Bottom
                   Assert.Equal((a.Maximum - a.Minimum) / 4, a.Increment, 6)
                   Maps.CloseAll()
               End Sub)
    End Sub

    ' The minor tick choice holds through the next formatting step.
    <Fact>
    Public Sub MinorTicksStayAsChosenThroughLaterFormatting()
        Ui.Run(Sub()
                   Dim map = Open()
                   ' The grid toggle applies the formatting again, and the minor ticks must keep
                   ' the choice made just before it, first on and then off.
                   map.TrueToolStripMenuItem6.PerformClick()
                   map.ShowGridToolStripMenuItem.PerformClick()
                   Assert.True(map.TChart1.Axes.Left.MinorTicks.Visible)
                   map.FalseToolStripMenuItem6.PerformClick()
                   map.ShowGridToolStripMenuItem.PerformClick()
                   Assert.False(map.TChart1.Axes.Left.MinorTicks.Visible)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub AxisScrollDragsTheBottomAxis()
        Ui.Run(Sub()
                   Dim map = Open()
                   ' TrueToolStripMenuItem5 turns axis scrolling on, and Draw lays out the chart
                   ' so that CalcYPosValue returns current pixels.
                   map.TrueToolStripMenuItem5.PerformClick()
                   map.TChart1.Draw()
                   ' The press is 10 pixels below the pixel of the left axis minimum, where the
                   ' bottom axis runs, because screen Y grows downward.
                   Dim a = map.TChart1.Axes.Bottom, y = map.Contour1.CalcYPosValue(map.TChart1.Axes.Left.Minimum) + 10
                   Dim min = a.Minimum
                   ' A drag 100 pixels to the left must raise the bottom axis minimum by more than
                   ' 1 unit.
                   DrawingTests.Mouse(map, "OnMouseDown", New Point(400, y))
                   DrawingTests.Mouse(map, "OnMouseMove", New Point(300, y))
                   DrawingTests.Mouse(map, "OnMouseUp", New Point(300, y))
                   Assert.True(a.Minimum > min + 1, "axis not scrolled")
                   Maps.CloseAll()
               End Sub)
    End Sub

    ' Paper size sizes the chart, and the scroll bars in front of it move it.
    <Fact>
    Public Sub PaperSizeSizesTheChartWithScrollBarsThatMoveIt()
        Ui.Run(Sub()
                   Dim map = Open()
                   Ui.Answer(Sub(f)
                                 Dim d = CType(f, ResizePlot1)
                                 ' With CheckBox1 cleared, the dialog takes a paper size of 40 by
                                 ' 30; the asserts divide these by 2.54, treating them as
                                 ' centimetres.
                                 d.CheckBox1.Checked = False
                                 d.NumericUpDown1.Value = 40
                                 d.NumericUpDown2.Value = 30
                                 Ui.Click(d, "OK")
                             End Sub)
                   map.ToolStripMenuItem25.PerformClick()
                   AutosizeMap1 = True
                   Dim dpi As Single
                   Using g = map.CreateGraphics()
                       dpi = g.DpiX
                   End Using
                   ' At 96 dpi, 40 / 2.54 * 96 = 1511.8, so CInt gives 1512 pixels, and a height
                   ' of 30 gives 1134; each is allowed 1 pixel either way.
                   Assert.Equal(CInt(40 / 2.54 * dpi), map.TChart1.Width, 1.0)
                   Assert.Equal(CInt(30 / 2.54 * dpi), map.TChart1.Height, 1.0)
                   For Each bar As ScrollBar In {map.HScrollBar1, map.VScrollBar1}
                       Assert.True(bar.Visible)
                       ' In Windows Forms, a lower child index is nearer the front, so each bar
                       ' must come before the chart in Controls to be drawn over it.
                       Assert.True(map.Controls.GetChildIndex(bar) < map.Controls.GetChildIndex(map.TChart1), "scroll bar behind the chart")
                   Next
                   Dim left = map.TChart1.Left, top = map.TChart1.Top
                   ' Setting Value does not raise Scroll, so OnScroll is raised by hand with the
                   ' same position after each bar is moved to 80.
                   map.HScrollBar1.Value = 80
                   Raise(map.HScrollBar1, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 80))
                   map.VScrollBar1.Value = 80
                   Raise(map.VScrollBar1, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 80))
                   ' The chart's left and top must both drop, so the scroll bars move the chart
                   ' itself within the window.
                   Assert.True(map.TChart1.Left < left And map.TChart1.Top < top, "chart not moved")
                   ' Resize Plot puts the chart back at its paper size below the strips.
                   map.ToolStripMenuItem36.PerformClick()
                   Assert.Equal(New Point(left, top), map.TChart1.Location)
                   Assert.Equal(CInt(40 / 2.54 * dpi), map.TChart1.Width, 1.0)
                   Maps.CloseAll()
               End Sub)
    End Sub

    ' A map that fills its window keeps filling it when the window is resized.
    <Fact>
    Public Sub ResizingTheWindowKeepsTheChartFillingIt()
        Ui.Run(Sub()
                   Dim map = Open()
                   ' After the window shrinks by 100 pixels, the chart must take the new outer
                   ' width and a height equal to the client area less the tool strip and menu
                   ' strip, with a left of 0 and no horizontal scroll bar.
                   map.Width -= 100
                   Assert.Equal(map.Width, map.TChart1.Width)
                   Assert.Equal(map.ClientSize.Height - map.ToolStrip1.Height - map.MenuStrip1.Height, map.TChart1.Height)
                   Assert.Equal(0, map.TChart1.Left)
                   Assert.False(map.HScrollBar1.Visible)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub CancelLeavesTheMapUnchanged()
        Ui.Run(Sub()
                   Dim map = Open()
                   Ui.Answer(Sub(f)
                                 Ui.AllControls(f).OfType(Of TextBox)().Single().Text = "Hill Map"
                                 Ui.Click(f, "OK")
                             End Sub)
                   map.SetTitleToolStripMenuItem.PerformClick()
                   map.ShowGridToolStripMenuItem.PerformClick()
                   Dim a = map.TChart1.Axes.Left
                   ' The state is captured as strings after the title and grid are set, so every
                   ' cancelled dialog below can be checked against it in one comparison.
                   Dim before = {a.Title.Font.Name, a.Labels.Font.Name, a.AxisPen.Color.ToString(), CStr(a.Increment), map.TChart1.Bounds.ToString()}
                   ' New values are put into the font and colour dialogs first, so a cancel that
                   ' still applied the dialog's value would show up in the comparison.
                   map.FontDialog1.Font = New Font("DejaVu Serif", 20)
                   map.ColorDialog1.Color = Color.Green
                   Ui.Answer("Cancel", "Font")
                   map.AxesFontToolStripMenuItem.PerformClick()
                   Ui.Answer("Cancel", "Font")
                   map.AxesLabelFontToolStripMenuItem.PerformClick()
                   Ui.Answer("Cancel", "Color")
                   map.DiagramColorToolStripMenuItem.PerformClick()
                   Ui.Answer("Cancel", "Set Title")
                   map.SetTitleToolStripMenuItem.PerformClick()
                   ' Each dialog gets a changed value before Cancel, so neither the tick count of
                   ' 3 nor the width of 40 may reach the map.
                   Ui.Answer(Sub(f)
                                 CType(f, SetTicks1).NumericUpDown1.Value = 3
                                 Ui.Click(f, "Cancel")
                             End Sub)
                   map.ToolStripMenuItem28.PerformClick()
                   Ui.Answer(Sub(f)
                                 Dim d = CType(f, ResizePlot1)
                                 d.CheckBox1.Checked = False
                                 d.NumericUpDown1.Value = 40
                                 Ui.Click(d, "Cancel")
                             End Sub)
                   map.ToolStripMenuItem25.PerformClick()
                   Assert.Equal(before, {a.Title.Font.Name, a.Labels.Font.Name, a.AxisPen.Color.ToString(), CStr(a.Increment), map.TChart1.Bounds.ToString()})
                   Assert.Equal("Hill Map", Title(map).Text)
                   Maps.CloseAll()
               End Sub)
    End Sub
End Class
