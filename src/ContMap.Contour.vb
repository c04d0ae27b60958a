' Formats the axes of the contour chart and lets menu items restyle the axes of whichever series
' is on show. Each menu handler stores its choice in form fields, copying shared choices such as
' colour and border type into every view's own field, and then calls InitActiveSeries.
' InitActiveSeries reruns the formatting method of each active series and refreshes TChart1.
' InitCont1 reads the stored fields and the tick-mark menu check state, writes them onto the four
' axes of Contour1's chart, and sets each axis step to a tenth of its data range. The handlers
' only change stored values, so a change shows only once InitActiveSeries runs the formatting
' again.
Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Axis titles for the contour view: InitCont1 reads index 1 for the bottom axis and index 2
    ''' for the left axis, and index 0 is not read here.
    ''' </summary>
    Private ContourAxisTitles() As String
    ''' <summary>
    ''' Colour of the contour axis lines, ticks, labels and titles, set only by the Diagram Color
    ''' menu handler in this file.
    ''' </summary>
    Private ContourAxesColor As Color
    ''' <summary>
    ''' Grid on/off state, flipped by the Show Grid menu item and read by InitCont1 to show or hide
    ''' the TChart1 grids.
    ''' </summary>
    Private ShowGridsBool1 As Boolean
    ''' <summary>
    ''' Minor-tick setting, which InitCont1 applies only while the Tick Marks menu item is checked.
    ''' </summary>
    Private ShowContourMinorTicks1 As Boolean
    ''' <summary>
    ''' Border style of the contour view; InitCont1 acts on the values 1, 2 and 3 only.
    ''' </summary>
    Private ContourBorderType As Short
    ''' <summary>
    ''' Rectangle tools that InitCont1 switches off by index, using indices 1 through 20.
    ''' </summary>
    Private LegRect() As Steema.TeeChart.Tools.RectangleTool


    ''' <summary>
    ''' Pushes every stored axis setting onto Contour1's chart and clears the drawing tools, so the
    ''' view matches the current menu choices. InitActiveSeries calls it after each change while
    ''' Contour1 is active.
    ''' </summary>
    Public Sub InitCont1()
        ' Any runtime error jumps to label 10, which ends the method, so every step after the
        ' failing one keeps its old value with no message shown.
        On Error GoTo 10

        ' Drawing with DrawLine1 is switched off each time the contour view is formatted.
        DrawLine1.EnableDraw = False

        ' LegRect must hold elements 1 through 20. If the array is unset or shorter, the error
        ' handler ends the method here and none of the axis settings below are applied.
        For i As Integer = 1 To 20
            LegRect(i).Active = False
        Next i

        ' Lines already drawn with DrawLine2 and DrawLine4 are removed on every reformat.
        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()

        TChart1.Chart.Axes.Bottom.Labels.RoundFirstLabel = True
        TChart1.Chart.Axes.Right.Labels.RoundFirstLabel = True
        TChart1.Chart.Axes.Left.Labels.RoundFirstLabel = True
        TChart1.Chart.Axes.Top.Labels.RoundFirstLabel = True

        ' Zero offsets, at both ends, add no extra space beyond the axis range.
        TChart1.Chart.Axes.Bottom.MinimumOffset = 0
        TChart1.Chart.Axes.Right.MinimumOffset = 0
        TChart1.Chart.Axes.Left.MinimumOffset = 0
        TChart1.Chart.Axes.Top.MinimumOffset = 0

        TChart1.Chart.Axes.Bottom.MaximumOffset = 0
        TChart1.Chart.Axes.Right.MaximumOffset = 0
        TChart1.Chart.Axes.Left.MaximumOffset = 0
        TChart1.Chart.Axes.Top.MaximumOffset = 0

        ' Grid visibility follows the flag kept by the Show Grid menu item.
        Select Case ShowGridsBool1

            Case False
                TChart1.Axes.Top.Grid.Visible = False
                TChart1.Axes.Left.Grid.Visible = False
                TChart1.Axes.Bottom.Grid.Visible = False
                TChart1.Axes.Right.Grid.Visible = False
                TChart1.Axes.Depth.Grid.Visible = False
                TChart1.Axes.DepthTop.Grid.Visible = False

                TChart1.Axes.Top.MinorGrid.Visible = False
                TChart1.Axes.Left.MinorGrid.Visible = False
                TChart1.Axes.Bottom.MinorGrid.Visible = False
                TChart1.Axes.Right.MinorGrid.Visible = False
                TChart1.Axes.Depth.MinorGrid.Visible = False
                TChart1.Axes.DepthTop.MinorGrid.Visible = False

            ' Switching grids on sets only the main grids; the minor grids keep whatever
            ' visibility they had.
            Case True
                TChart1.Axes.Top.Grid.Visible = True
                TChart1.Axes.Left.Grid.Visible = True
                TChart1.Axes.Bottom.Grid.Visible = True
                TChart1.Axes.Right.Grid.Visible = True
                TChart1.Axes.Depth.Grid.Visible = True
                TChart1.Axes.DepthTop.Grid.Visible = True
        End Select

        ' The six label-font fields are filled by the Axes Label Font menu handler below.
        Contour1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Contour1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Contour1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Contour1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        Contour1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Contour1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Contour1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Contour1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

        Contour1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Contour1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Contour1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Contour1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        Contour1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Contour1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Contour1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Contour1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Contour1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Contour1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Contour1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Contour1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Contour1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Contour1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Contour1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Contour1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        ' Labels, titles, axis lines and ticks all share the colour ContourAxesColor.
        Contour1.Chart.Axes.Bottom.Labels.Font.Color = ContourAxesColor
        Contour1.Chart.Axes.Right.Labels.Font.Color = ContourAxesColor
        Contour1.Chart.Axes.Left.Labels.Font.Color = ContourAxesColor
        Contour1.Chart.Axes.Top.Labels.Font.Color = ContourAxesColor

        ' The six title-font fields are filled by the Axes Font menu handler below.
        Contour1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Contour1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Contour1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Contour1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Contour1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Contour1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Contour1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Contour1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

        Contour1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Contour1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Contour1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Contour1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Contour1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Contour1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Contour1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Contour1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Contour1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Contour1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Contour1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Contour1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Contour1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Contour1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Contour1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Contour1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Contour1.Chart.Axes.Bottom.Title.Font.Color = ContourAxesColor
        Contour1.Chart.Axes.Right.Title.Font.Color = ContourAxesColor
        Contour1.Chart.Axes.Left.Title.Font.Color = ContourAxesColor
        Contour1.Chart.Axes.Top.Title.Font.Color = ContourAxesColor

        Contour1.Chart.Axes.Bottom.Title.AutoSize = True
        Contour1.Chart.Axes.Right.Title.AutoSize = True
        Contour1.Chart.Axes.Left.Title.AutoSize = True
        Contour1.Chart.Axes.Top.Title.AutoSize = True

        Contour1.Chart.Axes.Bottom.AxisPen.Color = ContourAxesColor
        Contour1.Chart.Axes.Left.AxisPen.Color = ContourAxesColor
        Contour1.Chart.Axes.Right.AxisPen.Color = ContourAxesColor
        Contour1.Chart.Axes.Top.AxisPen.Color = ContourAxesColor

        ' Ticks are fixed at length 7 and width 1, and inner ticks are hidden, whatever the other
        ' settings.
        Contour1.Chart.Axes.Left.Ticks.Length = 7
        Contour1.Chart.Axes.Right.Ticks.Length = 7
        Contour1.Chart.Axes.Bottom.Ticks.Length = 7
        Contour1.Chart.Axes.Top.Ticks.Length = 7

        Contour1.Chart.Axes.Left.Ticks.Width = 1
        Contour1.Chart.Axes.Right.Ticks.Width = 1
        Contour1.Chart.Axes.Bottom.Ticks.Width = 1
        Contour1.Chart.Axes.Top.Ticks.Width = 1

        Contour1.Chart.Axes.Bottom.Ticks.Color = ContourAxesColor
        Contour1.Chart.Axes.Left.Ticks.Color = ContourAxesColor
        Contour1.Chart.Axes.Right.Ticks.Color = ContourAxesColor
        Contour1.Chart.Axes.Top.Ticks.Color = ContourAxesColor

        Contour1.Chart.Axes.Bottom.MinorTicks.Color = ContourAxesColor
        Contour1.Chart.Axes.Left.MinorTicks.Color = ContourAxesColor
        Contour1.Chart.Axes.Right.MinorTicks.Color = ContourAxesColor
        Contour1.Chart.Axes.Top.MinorTicks.Color = ContourAxesColor

        Contour1.Chart.Axes.Left.TicksInner.Visible = False
        Contour1.Chart.Axes.Right.TicksInner.Visible = False
        Contour1.Chart.Axes.Bottom.TicksInner.Visible = False
        Contour1.Chart.Axes.Top.TicksInner.Visible = False

        ' The menu item's check mark is the only store of the tick-mark setting, and it is read
        ' directly here.
        Select Case TickMarksToolStripMenuItem.Checked

            Case False
                Contour1.Chart.Axes.Right.Labels.Visible = False
                Contour1.Chart.Axes.Bottom.Labels.Visible = False
                Contour1.Chart.Axes.Left.Labels.Visible = False
                Contour1.Chart.Axes.Top.Labels.Visible = False


                Contour1.Chart.Axes.Left.Ticks.Visible = False
                Contour1.Chart.Axes.Right.Ticks.Visible = False
                Contour1.Chart.Axes.Bottom.Ticks.Visible = False
                Contour1.Chart.Axes.Top.Ticks.Visible = False


                Contour1.Chart.Axes.Left.MinorTicks.Visible = False
                Contour1.Chart.Axes.Right.MinorTicks.Visible = False
                Contour1.Chart.Axes.Bottom.MinorTicks.Visible = False
                Contour1.Chart.Axes.Top.MinorTicks.Visible = False

            Case True
                ' The top axis keeps its labels hidden even with tick marks on, so only the right,
                ' bottom and left axes carry numbers.
                Contour1.Chart.Axes.Right.Labels.Visible = True
                Contour1.Chart.Axes.Bottom.Labels.Visible = True
                Contour1.Chart.Axes.Left.Labels.Visible = True
                Contour1.Chart.Axes.Top.Labels.Visible = False


                Contour1.Chart.Axes.Left.Ticks.Visible = True
                Contour1.Chart.Axes.Right.Ticks.Visible = True
                Contour1.Chart.Axes.Bottom.Ticks.Visible = True
                Contour1.Chart.Axes.Top.Ticks.Visible = True


                ' Minor ticks follow ShowContourMinorTicks1 only while tick marks are switched on.
                ' When they are off, minor ticks are always hidden.
                Contour1.Chart.Axes.Left.MinorTicks.Visible = ShowContourMinorTicks1
                Contour1.Chart.Axes.Right.MinorTicks.Visible = ShowContourMinorTicks1
                Contour1.Chart.Axes.Bottom.MinorTicks.Visible = ShowContourMinorTicks1
                Contour1.Chart.Axes.Top.MinorTicks.Visible = ShowContourMinorTicks1


        End Select


        ' Axis line thickness comes from BordSize1, the same for all four axes.
        Contour1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Contour1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Contour1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Contour1.Chart.Axes.Top.AxisPen.Width = BordSize1

        ' A value outside 1 to 3 matches no case, so each axis keeps the visibility it had before.
        Select Case ContourBorderType

            Case 1
                Contour1.Chart.Axes.Right.Visible = False
                Contour1.Chart.Axes.Bottom.Visible = True
                Contour1.Chart.Axes.Left.Visible = True
                Contour1.Chart.Axes.Top.Visible = False

            Case 2
                Contour1.Chart.Axes.Right.Visible = True
                Contour1.Chart.Axes.Bottom.Visible = True
                Contour1.Chart.Axes.Left.Visible = True
                Contour1.Chart.Axes.Top.Visible = False

            Case 3
                Contour1.Chart.Axes.Right.Visible = True
                Contour1.Chart.Axes.Bottom.Visible = True
                Contour1.Chart.Axes.Left.Visible = True
                Contour1.Chart.Axes.Top.Visible = True

        End Select


        ' ContourAxisTitles must have elements at indices 1 and 2. Otherwise the error handler exits
        ' here and the axis steps below keep their old values.
        Contour1.Chart.Axes.Bottom.Title.Text = ContourAxisTitles(1)
        Contour1.Chart.Axes.Left.Title.Text = ContourAxisTitles(2)

        ' Each step is a tenth of the data range, giving about ten labelled intervals. For
        ' example, a bottom range of 0 to 50 gives an increment of 5. The top axis copies the
        ' bottom axis's range so the two stay aligned.
        Contour1.Chart.Axes.Top.Increment = (Contour1.Chart.Axes.Bottom.MaxXValue - Contour1.Chart.Axes.Bottom.MinXValue) / 10
        Contour1.Chart.Axes.Bottom.Increment = (Contour1.Chart.Axes.Bottom.MaxXValue - Contour1.Chart.Axes.Bottom.MinXValue) / 10
        Contour1.Chart.Axes.Left.Increment = (Contour1.Chart.Axes.Left.MaxYValue - Contour1.Chart.Axes.Left.MinYValue) / 10
        ' The right axis uses the left axis's Y range, so opposite axes step alike. A range of
        ' zero width gives an increment of 0.
        Contour1.Chart.Axes.Right.Increment = (Contour1.Chart.Axes.Left.MaxYValue - Contour1.Chart.Axes.Left.MinYValue) / 10
        Exit Sub

10:
    End Sub

    ''' <summary>
    ''' Applies the axis settings again through the formatting method of the series on show, and
    ''' redraws so the change shows at once.
    ''' </summary>
    Private Sub InitActiveSeries()
        ' Each active series' method runs in this order before a single refresh redraws the chart.
        If Contour1.Active Then InitCont1()
        If ColorGrid1.Active Then InitColorGrid()
        If Surface1.Active Then InitSurface()
        If IsoSurface1.Active Then InitIsoline()
        TChart1.Refresh()
    End Sub

    ''' <summary>
    ''' Font of the axis titles. The axes take their colour from Diagram Color, so the font
    ''' dialog offers no colour here.
    ''' </summary>
    Private Sub AxesFontToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AxesFontToolStripMenuItem.Click
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' The dialog's Font is copied field by field; the new values take effect only when
        ' InitActiveSeries reformats the chart.
        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        InitActiveSeries()
    End Sub

    ''' <summary>
    ''' Font of the axis labels (the numbers along the axes).
    ''' </summary>
    Private Sub AxesLabelFontToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' FontDialog1 is shared with the title-font handler, so the dialog opens on whichever font
        ' was chosen last in either handler.
        AxesFont1 = FontDialog1.Font.Name
        AxesFontSize1 = FontDialog1.Font.Size
        AxesFontBold1 = FontDialog1.Font.Bold
        AxesFontItalic1 = FontDialog1.Font.Italic
        AxesFontUnderline1 = FontDialog1.Font.Underline
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
        InitActiveSeries()
    End Sub

    ''' <summary>
    ''' One colour for the axis lines, ticks, labels and titles; each view's formatting method
    ''' reads its own copy.
    ''' </summary>
    Private Sub DiagramColorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DiagramColorToolStripMenuItem.Click
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' A Cancel returns before this line, so all four colour fields keep their previous values.
        ContourAxesColor = ColorDialog1.Color
        ColorGridAxesColor = ContourAxesColor
        TickColor = ContourAxesColor
        AxesColor = ContourAxesColor
        InitActiveSeries()
    End Sub

    ''' <summary>
    ''' The map title, shown by PlotTitle above the plot. InputBox gives "" for Cancel, so an
    ''' empty answer leaves the title as it was.
    ''' </summary>
    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SetTitleToolStripMenuItem.Click
        Dim NewTitle As String
        ' The current title is offered as the default answer.
        NewTitle = InputBox("Map title:", "Set Title", TitleTitle3)
        ' It follows that this menu can never set the title to an empty string.
        If NewTitle = "" Then Exit Sub
        TitleTitle3 = NewTitle
        PlotTitle()
    End Sub

    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShowGridToolStripMenuItem.Click
        ' Each click flips the flag, and the menu check mark mirrors it.
        ShowGridsBool1 = Not ShowGridsBool1
        ShowGridToolStripMenuItem.Checked = ShowGridsBool1
        ' The main grids are set here at once; InitActiveSeries then reformats the active view,
        ' which for the contour view applies the same flag again.
        TChart1.Axes.Top.Grid.Visible = ShowGridsBool1
        TChart1.Axes.Left.Grid.Visible = ShowGridsBool1
        TChart1.Axes.Bottom.Grid.Visible = ShowGridsBool1
        TChart1.Axes.Right.Grid.Visible = ShowGridsBool1
        TChart1.Axes.Depth.Grid.Visible = ShowGridsBool1
        TChart1.Axes.DepthTop.Grid.Visible = ShowGridsBool1
        InitActiveSeries()
    End Sub

    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TickMarksToolStripMenuItem.Click
        ' Only the check state changes here; InitCont1 reads it when InitActiveSeries reformats
        ' the chart.
        TickMarksToolStripMenuItem.Checked = Not TickMarksToolStripMenuItem.Checked
        InitActiveSeries()
    End Sub

    ''' <summary>
    ''' Steps the border type: 1 left and bottom axes, 2 adds the right axis, 3 a box of all four.
    ''' A type not yet chosen (0) shows as 1, so the first step is 2. Each view's formatting
    ''' method reads its own copy.
    ''' </summary>
    Private Sub BordersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BordersToolStripMenuItem.Click
        ' Worked cycle: 2 becomes 3, 3 becomes 1, and 1 or any other value becomes 2.
        Select Case BordNum1
            Case 2
                BordNum1 = 3
            Case 3
                BordNum1 = 1
            Case Else
                BordNum1 = 2
        End Select
        ' Copying one number into the three view fields keeps every view's border style in step;
        ' ContourBorderType is what InitCont1 switches on.
        ContourBorderType = BordNum1
        BorderType = BordNum1
        IsolineBorderType = BordNum1
        InitActiveSeries()
    End Sub

End Class
