Imports System.Drawing.Drawing2D
Imports System.Reflection
Imports Steema.TeeChart.Tools

''' <summary>
''' Drawing on the map (Edit menu and toolbar): each tool by a mouse drag or click on the chart,
''' undo, redo, Delete All and the Delete key, as a user does them after a plot.
''' </summary>
Public Class DrawingTests
    ''' <summary>Raises a mouse event of the chart at a pixel, as the mouse does: the release
    ''' raises Click before MouseUp.</summary>
    Friend Shared Sub Mouse(ByVal map As Contour3DMS.ContMap, ByVal name As String, ByVal p As Point)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
        ' Left-button arguments with one click and no wheel delta are built once and shared by
        ' every event this call raises. OnClick and the named handlers are protected members of
        ' Control, so they are reached by reflection with the NonPublic and Instance flags.
        ' Invoking the MethodInfo taken from Control still runs the chart's own override if there
        ' is one. The name must be an exact Control method such as OnMouseDown, OnMouseMove or
        ' OnMouseUp, or GetMethod returns Nothing and the Invoke call fails.
        If name = "OnMouseUp" Then GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(map.TChart1, {args})
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(map.TChart1, {args})
    End Sub

    ''' <summary>The pixel of a map point (x, y values of the plotted hill, 0 to 100).</summary>
    Friend Shared Function Pixel(ByVal map As Contour3DMS.ContMap, ByVal x As Double, ByVal y As Double) As Point
        ' CalcXPosValue and CalcYPosValue turn axis values into chart pixels from the axes'
        ' current range and the chart's current layout, so a pixel taken before a resize or
        ' rescale no longer matches the same map point afterwards.
        Return New Point(map.Contour1.CalcXPosValue(x), map.Contour1.CalcYPosValue(y))
    End Function

    ''' <summary>
    ''' A press at the first point, one move straight to the second, then a release at the same
    ''' pixel as the move, so a tool that follows movement sees only this single step.
    ''' </summary>
    Friend Shared Sub Drag(ByVal map As Contour3DMS.ContMap, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        Mouse(map, "OnMouseDown", Pixel(map, x1, y1))
        Mouse(map, "OnMouseMove", Pixel(map, x2, y2))
        Mouse(map, "OnMouseUp", Pixel(map, x2, y2))
    End Sub

    ''' <summary>
    ''' A press and release at one pixel with no move between them; through Mouse the release also
    ''' raises Click, which is how the text, symbol, strike and select steps below are driven.
    ''' </summary>
    Friend Shared Sub ClickAt(ByVal map As Contour3DMS.ContMap, ByVal x As Double, ByVal y As Double)
        Mouse(map, "OnMouseDown", Pixel(map, x, y))
        Mouse(map, "OnMouseUp", Pixel(map, x, y))
    End Sub

    ''' <summary>Counts the pixels of a colour that the chart shows between two map points.</summary>
    Friend Shared Function Count(ByVal map As Contour3DMS.ContMap, ByVal c As Color, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Integer
        ' The two map points may come in any order, because Min and Max give an inclusive pixel
        ' box: corners at pixels (100, 200) and (140, 180) check 41 by 21 = 861 pixels. GetPixel
        ' throws if a corner falls outside the chart, so both points must map inside it.
        Dim a = Pixel(map, x1, y1), b = Pixel(map, x2, y2), n = 0
        Using shot As New Bitmap(map.TChart1.Width, map.TChart1.Height)
            map.TChart1.DrawToBitmap(shot, New Rectangle(0, 0, shot.Width, shot.Height))
            For x = Math.Min(a.X, b.X) To Math.Max(a.X, b.X)
                For y = Math.Min(a.Y, b.Y) To Math.Max(a.Y, b.Y)
                    ' ToArgb compares alpha as well as red, green and blue, so only exact colour
                    ' matches count and blended edge pixels are left out; this is why the tests
                    ' use rough lower bounds.
                    If shot.GetPixel(x, y).ToArgb() = c.ToArgb() Then n += 1
                Next
            Next
        End Using
        Return n
    End Function

    ''' <summary>Answers the line and box options dialog with a width, style and fill pattern.</summary>
    Friend Shared Sub Options(ByVal width As Integer, ByVal style As Integer, ByVal hatch As String)
        ' The answer casts the form to BoxOptions1, so it fits only the options dialog of the line
        ' and box tools; any other form makes CType throw.
        Ui.Answer(Sub(f)
                      Dim o = CType(f, Contour3DMS.BoxOptions1)
                      o.NumericUpDown1.Value = width
                      ' Style is an index into ComboBox1, not a DashStyle value: the line tool
                      ' test passes 1 and expects DashStyle.Dash on the pen.
                      o.ComboBox1.SelectedIndex = style
                      ' The hatch is chosen by item text, Cross or DiagonalCross in these tests,
                      ' so the string must match an entry of ComboBox2.
                      o.ComboBox2.SelectedItem = hatch
                      Ui.Click(o, "OK")
                  End Sub)
    End Sub

    Friend Shared Sub DrawColor(ByVal map As Contour3DMS.ContMap, ByVal c As Color)
        ' The colour is set on ColorDialog1 before the menu item opens it, so the dialog already
        ' holds it when OK is chosen, and later shapes are expected in that colour.
        map.ColorDialog1.Color = c
        Ui.Answer("OK")
        map.DrawColorToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>Places the character with this code by the symbol tool (Font2 dialog).</summary>
    Friend Shared Sub Symbol(ByVal map As Contour3DMS.ContMap, ByVal code As Integer, ByVal x As Double, ByVal y As Double)
        ' A 30-point font makes the placed character cover enough pixels for the tests' counts of
        ' more than 10 over an 8-unit window.
        Contour3DMS.Module1.NewSymbolFont = New Font("Arial", 30)
        Ui.Answer(Sub(f)
                      Dim d = CType(f, Contour3DMS.Font2)
                      d.NumericUpDown1.Value = code
                      Ui.Click(d, "OK")
                  End Sub)
        ' The button click brings up the Font2 dialog answered above, and only then does the click
        ' on the map place the character.
        map.ToolStripButton6.PerformClick()
        ClickAt(map, x, y)
    End Sub

    Private Shared Function Texts(ByVal map As Contour3DMS.ContMap) As List(Of RectangleTool)
        ' Only active tools with non-empty text count, so a RectangleTool that stays in the Tools
        ' collection after being switched off or emptied is not treated as placed text.
        Return map.TChart1.Tools.OfType(Of RectangleTool)().Where(Function(t) t.Active AndAlso t.Text <> "").ToList()
    End Function

    <Fact>
    Public Sub LineToolDrawsTheDraggedLineWithTheChosenWidthAndStyle()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' Options comes before the tool click because that click shows the options
                   ' dialog; width 3, style index 1 and Cross are the values the asserts read back
                   ' from the pen.
                   Options(3, 1, "Cross")
                   map.ToolStripButton5.PerformClick()
                   Drag(map, 20, 30, 70, 60)
                   Dim line = map.DrawLine1.Lines.Single()
                   Assert.Equal(DrawLineStyle.Line, line.Style)
                   Assert.Equal(3, line.Pen.Width)
                   Assert.Equal(DashStyle.Dash, line.Pen.Style)
                   Assert.Equal(Color.Black.ToArgb(), line.Pen.Color.ToArgb())
                   ' Each end is checked to within one map unit, because the drag goes from map
                   ' values to whole pixels and back: the press at x 20 must give a start X from
                   ' 19 to 21, and the release at y 60 an end Y from 59 to 61.
                   Assert.InRange(line.StartPos.X, 19, 21)
                   Assert.InRange(line.EndPos.Y, 59, 61)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub BoxMenuDrawsARectangle()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   Options(2, 0, "Cross")
                   map.BoxDraToolStripMenuItem.PerformClick()
                   Drag(map, 20, 20, 60, 50)
                   Dim box = map.DrawLine1.Lines.Single()
                   Assert.Equal(DrawLineStyle.Rectangle, box.Style)
                   Assert.Equal(2, box.Pen.Width)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub EllipseToolDrawsAnEllipseInTheDrawColour()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   DrawColor(map, Color.Magenta)
                   Options(1, 0, "Cross")
                   map.ToolStripButton11.PerformClick()
                   Drag(map, 20, 20, 60, 50)
                   Dim ellipse = map.DrawLine1.Lines.Single()
                   Assert.Equal(DrawLineStyle.Ellipse, ellipse.Style)
                   Assert.Equal(Color.Magenta.ToArgb(), ellipse.Pen.Color.ToArgb())
                   ' The window is the dragged box from (20, 20) to (60, 50) grown by 5 units on
                   ' every side, so it holds the whole outline; more than 100 magenta pixels show
                   ' that the ellipse was drawn and not only stored.
                   Assert.True(Count(map, Color.Magenta, 15, 15, 65, 55) > 100, "ellipse not shown")
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub FilledBoxIsHatchedInside()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   DrawColor(map, Color.Magenta)
                   Options(1, 0, "Cross")
                   map.ToolStripButton12.PerformClick()
                   Drag(map, 20, 20, 60, 60)
                   Assert.Equal(DrawLineStyle.Rectangle, map.DrawLine1.Lines.Single().Style)
                   ' The window from (25, 25) to (55, 55) lies 5 units inside the box from (20,
                   ' 20) to (60, 60), so the outline falls outside it and only the fill pattern
                   ' can give more than 1000 magenta pixels.
                   Assert.True(Count(map, Color.Magenta, 25, 25, 55, 55) > 1000, "no hatch inside the box")
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub ALinePressOutsideThePlotKeepsTheNextFilledBoxHatched()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   DrawColor(map, Color.Magenta)
                   Options(1, 0, "Cross")
                   map.ToolStripButton5.PerformClick()
                   ' Pixel (5, 5) lies near the chart's top-left corner, outside the plotted area;
                   ' a press and release there with the line tool on must not stop the next box
                   ' from being filled.
                   Mouse(map, "OnMouseDown", New Point(5, 5))
                   Mouse(map, "OnMouseUp", New Point(5, 5))
                   Options(1, 0, "Cross")
                   map.ToolStripButton12.PerformClick()
                   Drag(map, 20, 20, 60, 60)
                   Assert.True(Count(map, Color.Magenta, 25, 25, 55, 55) > 1000, "no hatch inside the box")
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub FilledEllipseIsHatchedInside()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   DrawColor(map, Color.Magenta)
                   Options(1, 0, "DiagonalCross")
                   map.ToolStripMenuItem24.PerformClick()
                   Drag(map, 20, 20, 60, 60)
                   Assert.Equal(DrawLineStyle.Ellipse, map.DrawLine1.Lines.Single().Style)
                   Assert.True(Count(map, Color.Magenta, 35, 35, 45, 45) > 20, "no hatch inside the ellipse")
                   ' The dragged square gives an ellipse centred at (40, 40) with a radius of 20
                   ' units. The corner window from (21, 21) to (23, 23) is inside the square but
                   ' outside the ellipse: its nearest point, (23, 23), is about 24 units from the
                   ' centre. No magenta there shows that the hatch is clipped to the ellipse.
                   Assert.Equal(0, Count(map, Color.Magenta, 21, 21, 23, 23))
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub TextToolPlacesATextBoxWhereClickedForTyping()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   map.ToolStripButton1.PerformClick()
                   ClickAt(map, 40, 50)
                   Dim text = Texts(map).Single()
                   Assert.Equal("Enter Text", text.Text)
                   ' The text's left edge is at the clicked pixel, so the text starts at the click
                   ' rather than being centred on it.
                   Assert.Equal(Pixel(map, 40, 50).X, text.Left)
                   ' The first key replaces the placeholder Enter Text instead of being added to
                   ' it.
                   Ui.Raise(map.TChart1, "OnKeyPress", New KeyPressEventArgs("W"c))
                   Assert.Equal("W", text.Text)
                   ' The tool places one text per click.
                   ClickAt(map, 70, 20)
                   Assert.Single(Texts(map))
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub KeysTypedOnTheScreenGoIntoThePlacedTextNotToTheMenus()
        Dim map As Contour3DMS.ContMap = Nothing
        Dim keys As Process = Nothing
        Ui.Run(Sub()
                   map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   map.ToolStripButton1.PerformClick()
                   Dim p = map.TChart1.PointToScreen(Pixel(map, 40, 50))
                   ' The keys reach the chart through the message loop, as a user's do; the
                   ' mnemonics of the menus are F, E, O and H.
                   keys = Process.Start(New ProcessStartInfo("xdotool", "mousemove " & p.X & " " & p.Y & " click 1 sleep 1 key shift+h o l e space e f Return mousemove restore") With {.UseShellExecute = False})
               End Sub)
        ' The wait and the sleep run between the two Ui.Run calls, outside both lambdas; the extra
        ' second lets the window handle the last keys that xdotool sent before it exited.
        keys.WaitForExit()
        Threading.Thread.Sleep(1000)
        Ui.Run(Sub()
                   ' shift+h, o, l, e, space, e and f spell "Hole ef", and Return adds no
                   ' character. The letters o, e, f and h are also menu mnemonics, so the text
                   ' holds all of them only if the chart kept every key.
                   Assert.Equal("Hole ef", Texts(map).Single().Text)
                   Assert.DoesNotContain(map.MenuStrip1.Items.OfType(Of ToolStripMenuItem)(), Function(m) m.DropDown.Visible)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub SymbolToolPlacesTheChosenCharacterWhereClicked()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The colour is set before Symbol so that the character can be counted as
                   ' magenta; the window from (36, 46) to (44, 54) is 8 units square around the
                   ' click at (40, 50).
                   Contour3DMS.Module1.NewSymbolColor = Color.Magenta
                   Symbol(map, 35, 40, 50)
                   Assert.True(Count(map, Color.Magenta, 36, 46, 44, 54) > 10, "no symbol at the click")
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub StrikeToolPlacesItsPatternWhereClicked()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The pattern the program starts with: the dialog offers a character that draws.
                   Contour3DMS.Module1.GlobStrikePat = 0
                   Ui.Answer("OK", "Strike Symbol")
                   map.ToolStripButton14.PerformClick()
                   ' The window around (70, 20) must hold no black pixels before the click, so any
                   ' found afterwards come from the placed pattern and not from the plot.
                   Assert.Equal(0, Count(map, Color.Black, 65, 15, 75, 25))
                   ClickAt(map, 70, 20)
                   Assert.True(Count(map, Color.Black, 65, 15, 75, 25) > 0, "no strike symbol with the defaults")
                   Ui.Answer(Sub(f)
                                 Dim d = CType(f, Contour3DMS.StrikeSymb1)
                                 d.NumericUpDown1.Value = 90
                                 d.NumericUpDown2.Value = 35
                                 d.NumericUpDown3.Value = 30
                                 Ui.Click(d, "OK")
                             End Sub)
                   map.ToolStripButton14.PerformClick()
                   Assert.Equal(0, Count(map, Color.Black, 35, 45, 45, 55))
                   ClickAt(map, 40, 50)
                   Assert.True(Count(map, Color.Black, 35, 45, 45, 55) > 10, "no strike symbol at the click")
                   Maps.CloseAll()
               End Sub)
    End Sub

    ''' <summary>Draws a magenta line across the bottom, then a magenta box hatched with Cross.</summary>
    Private Shared Sub LineAndFilledBox(ByVal map As Contour3DMS.ContMap)
        ' Each tool click shows the options dialog, so Options is answered before both buttons.
        ' The line runs from (10, 10) to (90, 15), so its midpoint (50, 12.5) is the point that
        ' later tests click to select it, well away from the box.
        DrawColor(map, Color.Magenta)
        Options(1, 0, "Cross")
        map.ToolStripButton5.PerformClick()
        Drag(map, 10, 10, 90, 15)
        Options(1, 0, "Cross")
        map.ToolStripButton12.PerformClick()
        Drag(map, 20, 20, 60, 60)
    End Sub

    <Fact>
    Public Sub UndoRemovesTheLastShapeAndRedoBringsItBackHatched()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   LineAndFilledBox(map)
                   ' Undo takes the newest shape, the box, so only the Line remains, and the box's
                   ' hatch must go with it.
                   map.UndoDrawToolStripMenuItem.PerformClick()
                   Assert.Equal(DrawLineStyle.Line, map.DrawLine1.Lines.Single().Style)
                   Assert.Equal(0, Count(map, Color.Magenta, 25, 25, 55, 55))
                   map.ToolStripMenuItem11.PerformClick()
                   Assert.Equal(2, map.DrawLine1.Lines.Count)
                   Assert.True(Count(map, Color.Magenta, 25, 25, 55, 55) > 1000, "redone box not hatched")
                   ' Both can be undone again.
                   map.UndoDrawToolStripMenuItem.PerformClick()
                   ' Two undos now remove both shapes, so undoing still works on a box that was
                   ' brought back by Redo.
                   map.UndoDrawToolStripMenuItem.PerformClick()
                   Assert.Empty(map.DrawLine1.Lines)
                   ' A new drawing ends Redo.
                   Options(1, 0, "Cross")
                   map.ToolStripButton5.PerformClick()
                   Drag(map, 10, 10, 90, 15)
                   ' After a new line, ToolStripMenuItem11 is disabled, so the two undone shapes
                   ' can no longer come back.
                   Assert.False(map.ToolStripMenuItem11.Enabled)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub UndoActsOnTextAndSymbolsAndRedoBringsTextBack()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   Contour3DMS.Module1.NewSymbolColor = Color.Magenta
                   Symbol(map, 35, 40, 50)
                   map.ToolStripButton1.PerformClick()
                   ClickAt(map, 70, 20)
                   map.UndoDrawToolStripMenuItem.PerformClick()
                   Assert.Empty(Texts(map))
                   map.ToolStripMenuItem11.PerformClick()
                   Assert.Equal("Enter Text", Texts(map).Single().Text)
                   map.UndoDrawToolStripMenuItem.PerformClick()
                   map.UndoDrawToolStripMenuItem.PerformClick()
                   Assert.Equal(0, Count(map, Color.Magenta, 36, 46, 44, 54))
                   Assert.Empty(Texts(map))
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAllAsksThenClearsDrawingsTextAndSymbols()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   DrawColor(map, Color.Magenta)
                   Symbol(map, 35, 40, 50)
                   map.ToolStripButton1.PerformClick()
                   ClickAt(map, 70, 20)
                   Options(1, 0, "Cross")
                   map.ToolStripButton5.PerformClick()
                   Drag(map, 10, 10, 90, 15)
                   ' With No as the answer, the drawn line and the text both stay; only Yes clears
                   ' them.
                   Ui.Answer("No", "Delete All?")
                   map.DeleteAllToolStripMenuItem.PerformClick()
                   Assert.Single(map.DrawLine1.Lines)
                   Assert.Single(Texts(map))
                   Ui.Answer("Yes", "Delete All?")
                   map.DeleteAllToolStripMenuItem.PerformClick()
                   Assert.Empty(map.DrawLine1.Lines)
                   Assert.Empty(Texts(map))
                   Assert.Equal(0, Count(map, Color.Magenta, 36, 46, 44, 54))
                   ' Drawing starts afresh: a new filled box is hatched.
                   Options(1, 0, "Cross")
                   map.ToolStripButton12.PerformClick()
                   Drag(map, 20, 20, 60, 60)
                   Assert.True(Count(map, Color.Magenta, 25, 25, 55, 55) > 1000, "no hatch after Delete All")
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteKeyRemovesTheSelectedLineOnly()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   LineAndFilledBox(map)
                   map.ToolStripButton1.PerformClick()
                   ClickAt(map, 75, 40)
                   Dim pressDelete = Sub() Ui.Raise(map.TChart1, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                   ' After ToolStripButton9, a click on the line's midpoint (50, 12.5) selects the
                   ' line, and a click at (80, 80), away from every shape, drops that selection
                   ' again.
                   map.ToolStripButton9.PerformClick()
                   ' A press away from the line ends its selection, and Delete then removes nothing.
                   ClickAt(map, 50, 12.5)
                   ClickAt(map, 80, 80)
                   pressDelete()
                   Assert.Equal(2, map.DrawLine1.Lines.Count)
                   Assert.True(Count(map, Color.Magenta, 25, 25, 55, 55) > 1000, "the box lost its hatch")
                   ClickAt(map, 50, 12.5)
                   pressDelete()
                   Assert.Equal(DrawLineStyle.Rectangle, map.DrawLine1.Lines.Single().Style)
                   Assert.True(Count(map, Color.Magenta, 25, 25, 55, 55) > 1000, "the box left lost its hatch")
                   ' The deleted line keeps its undo entry: Undo takes the text, then the box.
                   map.ToolStripButton2.PerformClick()
                   Assert.Empty(Texts(map))
                   Assert.Single(map.DrawLine1.Lines)
                   map.ToolStripButton2.PerformClick()
                   Assert.Empty(map.DrawLine1.Lines)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub AfterSelectAShapeToolDrawsFromAPointOnALine()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   LineAndFilledBox(map)
                   map.ToolStripButton9.PerformClick()
                   ' The click selects the line at its midpoint, and the shape tool chosen next
                   ' starts its drag from that same point, adding a third shape to the two from
                   ' LineAndFilledBox.
                   ClickAt(map, 50, 12.5)
                   Options(1, 0, "Cross")
                   map.ToolStripButton4.PerformClick()
                   Drag(map, 50, 12.5, 80, 80)
                   Assert.Equal(3, map.DrawLine1.Lines.Count)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub CancelledOptionsLeaveTheToolOffAndThePenAsItWas()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The dialog gets width 5 and is then cancelled, so the tool stays off, and the
                   ' drag that follows must add no line.
                   Ui.Answer(Sub(f)
                                 CType(f, Contour3DMS.BoxOptions1).NumericUpDown1.Value = 5
                                 Ui.Click(f, "Cancel")
                             End Sub)
                   map.ToolStripButton5.PerformClick()
                   Drag(map, 20, 30, 70, 60)
                   Assert.Empty(map.DrawLine1.Lines)
                   ' Confirming the dialog unchanged for the box tool gives width 1, so the 5
                   ' entered before the cancel was not kept.
                   Ui.Answer("OK")
                   map.BoxDraToolStripMenuItem.PerformClick()
                   Drag(map, 20, 30, 70, 60)
                   Assert.Equal(1, map.DrawLine1.Lines.Single().Pen.Width)
                   Maps.CloseAll()
               End Sub)
    End Sub
End Class
