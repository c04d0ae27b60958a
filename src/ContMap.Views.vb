' Switches one chart among four series views, clears user drawings and drawing state, and arms the
' box, ellipse and strike drawing tools for the chart. The view handlers turn exactly one series
' active by index: series 1 for the 3D surface, series 2 for the color grid and series 3 for the
' three contour styles. Before switching, they confirm with the user and call DeleteAll2, which
' removes drawn lines and indicator tools and resets the flags and counters declared here. The box
' and ellipse tools pass values through shared variables: FillPat1 and LineWidth1 are seeded,
' boxoptions1 runs, and unless Cancel1 comes back as -1 the chosen values are copied back and
' FilledBoxDraw1 or FilledEllipseDraw1 sets DrawLine1's style. GetNumberPats reduces the symbol
' entries to a list of distinct ones for DisplayPatterns.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Math

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound used to size the scratch array in GetNumberPats.
    ''' </summary>
    Private ActualNumber As Integer
    Private DrawCount As Integer
    Private DrillLogFlag As Boolean            'indicates whether drill log option is on
    Private IsoSurfaceRadioFlag As Boolean  ' Is 3D isosurface chart option selected
    Private GridRadioFlag As Boolean        ' is 3D grid chart value option selected
    ''' <summary>
    ''' IndicatorNumber is the highest index DeleteAll2 walks in IndicatorLine, which is read from
    ''' index 1, so slot 0 is never touched there.
    ''' </summary>
    Private IndicatorLineNum As Integer
    Private IndicatorNumber As Integer
    Private DrawItemCount As Integer    ' number of draw items
    Private CloseContourBoxFlag As Boolean     'closing the Contour Box Flag
    Private CloseContHatchBoxFlag As Boolean   'closing the Contour Box Flag
    Private CloseCodeBoxFlag As Boolean        ' closeing the Code Box Flag
    Private CustLineStatusFlag As Boolean
    ''' <summary>
    ''' These three hold the X, Z and value of the most recent Surface1 GetYValue call, overwritten
    ''' on every cell the surface asks for.
    ''' </summary>
    Private ZPointCus As Single
    Private XPointCus As Single
    Private YPointCus As Single
    Private FilledellipsedownFlag As Boolean 'boolean indicating filled ellipse draw activated
    Private Filledboxdownflag As Boolean ' boolean indicating filled box draw activated
    ''' <summary>
    ''' Current fill pattern; the box and ellipse dialogs start from it through FillPat1 and write
    ''' the choice back only when not cancelled.
    ''' </summary>
    Private FillPat As System.Drawing.Drawing2D.HatchStyle
    Private ColorEachPal As Boolean
    Private Drawitemflag As Boolean     ' Draw Item Flag
    Private HatchLine As Boolean
    Private AddToPalette As Boolean
    ''' <summary>
    ''' StringArray2, PaletteColor and SymbolValue2 are read 1-based up to SymbolNum in
    ''' GetNumberPats, so each needs at least SymbolNum + 1 slots.
    ''' </summary>
    Private StringArray2() As String
    Private PaletteColor() As Color
    Private StringArray As String
    Private StringSize As Single
    Private StrikeTextLabel As Boolean
    Private StrikeLabelValue As Boolean
    Private StrikeVisible As Boolean
    Private StrikeDirection As Single
    Private DrillLabelColor As Color
    Private VisistatCheck As Boolean
    Private YRectNum As Integer
    Private StrikeColor As Color
    Private CustomRectNum As Integer
    Private XRectNum As Integer
    Private CustomRectangleFlag As Boolean
    Private LowerCodeFlag As Boolean
    ''' <summary>
    ''' Zoom as a fraction: the zoom items store the chart's percentage divided by 100, for example
    ''' Aspect.Zoom 60 gives 0.6. The size items set it to the symbol scale instead.
    ''' </summary>
    Private ZoomFactor As Single
    Private SymbolSize As Single
    Private SymbolValue2() As Single
    Private StrikePattern As Single
    ''' <summary>
    ''' Count of symbol entries; GetNumberPats reads entries 1 to SymbolNum.
    ''' </summary>
    Private SymbolNum As Integer
    Private SymbolDrawFlag As Boolean
    Private StrikeFlag As Boolean
    Private TChartDrillValue1 As Single
    Private EllipseItemFlag As Boolean
    Private DrillLineNum As Integer
    Private ColorLineNum As Integer
    Private IndicatorLine() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Brings the chart back to a no-drawings state: indicator tools are shut down, the three
    ''' DrawLine tools are emptied, every drawing flag and counter is cleared, and the chart is
    ''' redrawn.
    ''' </summary>
    Public Sub DeleteAll2()
        Dim i As Integer

        ' Disabled before the error handler is set, so the button stays off even if the cleanup
        ' fails later.
        ToolStripButton2.Enabled = False

        ' Any error jumps to the end, which reports it. The flags and counters below are then left
        ' as they were, so a failure in the tool cleanup leaves the drawing state unchanged.
        On Error GoTo Line0

        ' With IndicatorNumber at 0 the loop does not run. Each tool has editing ended and is
        ' deactivated before it is disposed.
        For i = 1 To IndicatorNumber
            IndicatorLine(i).EndEdit()
            IndicatorLine(i).Active = False
            IndicatorLine(i).Dispose()
            IndicatorLine(i).Invalidate()
        Next i

        For i = (DrawLine1.Lines.Count - 1) To 1 Step -1
            DrawLine1.Selected = DrawLine1.Lines(i)


            DrawLine1.DeleteSelected()
        Next i


        ' Removes whatever the loop left, including index 0, so the collection is empty even when
        ' it held a single line.
        DrawLine1.Lines.Clear()

        ' DrawLine5 and DrawLine6 are emptied by index rather than by selection, then cleared the
        ' same way as DrawLine1.
        For i = (DrawLine5.Lines.Count - 1) To 1 Step -1


            DrawLine5.Lines.RemoveAt(i)
        Next i

        DrawLine5.Lines.Clear()

        For i = (DrawLine6.Lines.Count - 1) To 1 Step -1


            DrawLine6.Lines.RemoveAt(i)
        Next i
        DrawLine6.Lines.Clear()

        ' Every drawing mode is switched off, so a later chart click starts no box, ellipse,
        ' strike or symbol placement.
        DrillLogFlag = False
        Drawitemflag = False
        ColorEachPal = False
        HatchLine = False
        AddToPalette = False
        LowerCodeFlag = False
        IsoSurfaceRadioFlag = False
        GridRadioFlag = False
        FilledellipsedownFlag = False
        Filledboxdownflag = False
        CustomRectangleFlag = False
        StrikeFlag = False
        ModifySymb2 = False

        ' Counters go back to 0 so the next drawing items are numbered from the start again.
        DrillLineNum = 0
        ColorLineNum = 0
        SymbolNum = 0
        IndicatorLineNum = 0
        IndicatorNumber = 0
        TChartDrillValue1 = 0
        DrawItemCount = 0
        XRectNum = 0
        YRectNum = 0
        CustomRectNum = 0

        CloseContourBoxFlag = False
        CloseContHatchBoxFlag = False
        CloseCodeBoxFlag = False
        ' DrawLine7 is deactivated and DrawLine1 stops taking new lines until a draw tool turns it
        ' on again.
        DrawLine7.Active = False
        DrawLine1.EnableDraw = False
        DrawCount = 0
        ' Repaints at once so the removed items disappear without waiting for another redraw.
        TChart1.Draw()

        Exit Sub
Line0:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Delete Error")
    End Sub
    ' Version 1.7.4
    Private Sub DSurfaceMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DSurfaceMapToolStripMenuItem.Click
        Dim title As String
        Dim prompt As String
        Dim response As DialogResult
        On Error GoTo Line0
        '  Issue message if Draw Item active


        If TChart1.Series(0).Active = False Then
            ' The prompt runs only while series 0 is inactive, unlike the 2D view handlers, which
            ' test series 0 or 1. When series 0 is active, the surface view opens without asking
            ' and without calling DeleteAll2.
            title = "DeleteAll?"
            prompt = "All Drawing Items will be Deleted"

            ' Cancel returns with the current view untouched; OK clears all drawings before
            ' switching.
            response = MessageBox.Show(prompt, title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If response = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            DeleteAll2()
        End If
        ' Undo state is updated before the series switch.
        UnDoStatus()

        ' The patterns-and-symbols list is unavailable in the surface view.
        PatternsSymbolsToolStripMenuItem.Enabled = False

        ' Only series 1 is left active, so the other three views stop drawing.
        TChart1.Series(0).Active = False
        TChart1.Series(1).Active = True
        TChart1.Series(2).Active = False
        TChart1.Series(3).Active = False

        ' The surface is shown in 3D with the Rotate tool on, while the X/Y entry boxes and labels
        ' used by the flat views are hidden.
        TChart1.Aspect.View3D = True
        XToolStripTextBox1.Visible = False
        YToolStripTextBox1.Visible = False
        XToolStripLabel1.Visible = False
        YToolStripLabel1.Visible = False
        ChartLegendToolStripMenuItem.Checked = False
        TChart1.Legend.Visible = False
        Rotate1.Active = True
        ' Axis titles are blanked here; the 2D handlers restore them from AxesTitle(1) for bottom
        ' and AxesTitle(2) for left.
        TChart1.Axes.Bottom.Title.Text = ""
        TChart1.Axes.Left.Title.Text = ""


        With Surface1

            ' Colors come from a smoothed palette rather than stepped bands.
            .SmoothPalette = True
            .UsePalette = True

        End With
        ' The drawing buttons and menu items are turned off in the surface view; EnableToolbar
        ' turns them back on.
        DisableToolbar()
        Exit Sub
' Errors end the handler without any message, leaving the view partly switched if a step fails.
Line0:
    End Sub

    ''' <summary>
    ''' Turns off the box and ellipse buttons, the matching menu items and template opening.
    ''' ToolStripButton11, 4 and 5 are not touched here, though EnableToolbar turns them on.
    ''' </summary>
    Public Sub DisableToolbar()
        ToolStripButton12.Enabled = False
        ToolStripButton13.Enabled = False

        ToolStripMenuItem23.Enabled = False
        ToolStripMenuItem24.Enabled = False
        ToolStripMenuItem33.Enabled = False
        ToolStripMenuItem26.Enabled = False
        OpenTemplateToolStripMenuItem.Enabled = False
    End Sub
    Public Sub EnableToolbar()
        ToolStripButton11.Enabled = True

        ToolStripButton12.Enabled = True
        ToolStripButton13.Enabled = True
        ToolStripButton4.Enabled = True
        ToolStripButton5.Enabled = True

        ToolStripMenuItem23.Enabled = True
        ToolStripMenuItem24.Enabled = True
        ToolStripMenuItem33.Enabled = True
        ToolStripMenuItem26.Enabled = True
        OpenTemplateToolStripMenuItem.Enabled = True
    End Sub

    Private Sub ColorGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorGridToolStripMenuItem.Click
        Dim title As String
        Dim prompt As String
        Dim response As DialogResult
        On Error GoTo Line0
        '  Issue message if Draw Item active
        If TChart1.Series(0).Active Or TChart1.Series(1).Active = True Then
            ' The prompt appears when series 0 or series 1 is active. Coming from a contour view
            ' (series 3) or the grid itself, no drawings are cleared.
            title = "DeleteAll?"
            prompt = "All Drawing Items will be Deleted"

            response = MessageBox.Show(prompt, title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If response = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub

            End If
            DeleteAll2()
        End If

        ' Only series 2 is left active and the view is flat with rotation off, so mouse drags do
        ' not turn the chart.
        TChart1.Series(0).Active = False
        TChart1.Series(1).Active = False
        TChart1.Series(2).Active = True
        TChart1.Series(3).Active = False
        TChart1.Aspect.View3D = False
        ChartLegendToolStripMenuItem.Checked = False
        XToolStripTextBox1.Visible = True
        YToolStripTextBox1.Visible = True
        XToolStripLabel1.Visible = True
        YToolStripLabel1.Visible = True
        TChart1.Legend.Visible = False
        Rotate1.Active = False
        ' Axis titles come from AxesTitle, index 1 for bottom and 2 for left, restoring what the
        ' surface view blanked.
        TChart1.Axes.Bottom.Title.Text = AxesTitle(1)
        TChart1.Axes.Left.Title.Text = AxesTitle(2)

        With ColorGrid1

            ' The grid cells use the rainbow palette.
            .PaletteStyle = PaletteStyles.Rainbow
            .UsePalette = True

        End With
        ' Drawing tools are available again in this flat view.
        EnableToolbar()


        Exit Sub
Line0:
    End Sub


    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        Dim title As String
        Dim prompt As String
        Dim response As DialogResult
        On Error GoTo Line0
        '  Issue message if Draw Item active
        If TChart1.Series(0).Active Or TChart1.Series(1).Active = True Then
            ' Same confirmation rule as the color grid: only series 0 or 1 being active triggers
            ' it.
            title = "DeleteAll?"
            prompt = "All Drawing Items will be Deleted"

            response = MessageBox.Show(prompt, title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If response = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub

            End If
            DeleteAll2()
        End If


        ' The three contour menu items all show series 3 and differ only in the Contour1 options
        ' set at the end.
        TChart1.Series(0).Active = False
        TChart1.Series(1).Active = False
        TChart1.Series(2).Active = False
        TChart1.Series(3).Active = True

        TChart1.Aspect.View3D = False

        TChart1.Axes.Bottom.Title.Text = AxesTitle(1)
        TChart1.Axes.Left.Title.Text = AxesTitle(2)
        ChartLegendToolStripMenuItem.Checked = False
        XToolStripTextBox1.Visible = True
        YToolStripTextBox1.Visible = True
        XToolStripLabel1.Visible = True
        YToolStripLabel1.Visible = True
        TChart1.Legend.Visible = False
        Rotate1.Active = False

        ' Lines only, with level marks: FillLevels off draws isolines without filled bands.
        Contour1.FillLevels = False
        Contour1.ContourMarks.Visible = True

        With Contour1

            ' Line colors follow the rainbow palette.
            .PaletteStyle = PaletteStyles.Rainbow
            .UsePalette = True

        End With

        EnableToolbar()


        Exit Sub
Line0:
    End Sub

    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        Dim title As String
        Dim prompt As String
        Dim response As DialogResult
        On Error GoTo Line0

        If TChart1.Series(0).Active Or TChart1.Series(1).Active = True Then
            ' Same confirmation and clearing step as the other contour views.
            title = "DeleteAll?"
            prompt = "All Drawing Items will be Deleted"

            response = MessageBox.Show(prompt, title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If response = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub

            End If
            DeleteAll2()
        End If

        TChart1.Aspect.View3D = False
        TChart1.Series(0).Active = False
        TChart1.Series(1).Active = False
        TChart1.Series(2).Active = False
        TChart1.Series(3).Active = True

        TChart1.Legend.Visible = False
        XToolStripTextBox1.Visible = True
        YToolStripTextBox1.Visible = True
        XToolStripLabel1.Visible = True
        YToolStripLabel1.Visible = True
        ChartLegendToolStripMenuItem.Checked = False
        TChart1.Axes.Bottom.Title.Text = AxesTitle(1)
        TChart1.Axes.Left.Title.Text = AxesTitle(2)


        Rotate1.Active = False

        ' Filled bands with marks, each level in its own color. ColorEach stays on after this,
        ' because the other contour items do not reset it.
        Contour1.FillLevels = True
        Contour1.ContourMarks.Visible = True
        Contour1.ColorEach = True

        EnableToolbar()


        Exit Sub
Line0:

    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        Dim title As String
        Dim prompt As String
        Dim response As DialogResult
        On Error GoTo Line0

        If TChart1.Series(0).Active Or TChart1.Series(1).Active = True Then
            ' Same confirmation and clearing step as the other contour views.
            title = "DeleteAll?"
            prompt = "All Drawing Items will be Deleted"

            response = MessageBox.Show(prompt, title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If response = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub

            End If
            DeleteAll2()
        End If

        TChart1.Series(0).Active = False
        TChart1.Series(1).Active = False
        TChart1.Series(2).Active = False
        TChart1.Series(3).Active = True
        TChart1.Aspect.View3D = False
        TChart1.Axes.Bottom.Title.Text = AxesTitle(1)
        TChart1.Axes.Left.Title.Text = AxesTitle(2)
        ChartLegendToolStripMenuItem.Checked = False
        XToolStripTextBox1.Visible = True

        YToolStripTextBox1.Visible = True
        XToolStripLabel1.Visible = True
        YToolStripLabel1.Visible = True
        TChart1.Legend.Visible = False

        Rotate1.Active = False

        ' Filled bands with the level marks hidden.
        Contour1.FillLevels = True
        Contour1.ContourMarks.Visible = False


        EnableToolbar()

        Exit Sub
Line0:


    End Sub
    ' compute grid statistics and open the statistical data grid
    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        Kriging.Gridstats1()
        Gridstats.Show()
    End Sub


    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click


        ' The check mark is the stored state: each click flips it, mirrors it into VisistatCheck
        ' and shows or hides the back, bottom and left walls together with the axes.
        If ToolStripMenuItem18.Checked = True Then
            ToolStripMenuItem18.Checked = False

            VisistatCheck = False


            TChart1.Walls.Back.Visible = False
            TChart1.Walls.Bottom.Visible = False
            TChart1.Walls.Left.Visible = False


            TChart1.Axes.Visible = False



        Else

            ToolStripMenuItem18.Checked = True

            VisistatCheck = True

            TChart1.Walls.Back.Visible = True
            TChart1.Walls.Bottom.Visible = True
            TChart1.Walls.Left.Visible = True

            TChart1.Axes.Visible = True

        End If
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click

    End Sub

    Private Sub LegendScrollBar1_Scrolled(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LegendScrollBar1.Scrolled

        ' Scrolling the legend turns rotation off; it stays off until the rotate True item is
        ' chosen again.
        Rotate1.Active = False


    End Sub

    Private Sub RotateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub LowerScaleMapToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub TrueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click


        Rotate1.Active = True

    End Sub


    Private Sub FalseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click


        Rotate1.Active = False

    End Sub


    Private Sub Zoom100ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom100ToolStripMenuItem.Click
        ' Aspect.Zoom is a percentage; ZoomFactor keeps the same scale as a fraction, 100 giving
        ' 1.0.
        TChart1.Aspect.Zoom = 100
        ZoomFactor = 1.0

    End Sub

    Private Sub Zoom80ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom80ToolStripMenuItem.Click
        TChart1.Aspect.Zoom = 80
        ZoomFactor = 0.8

    End Sub
    Private Sub Zoom60ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom60ToolStripMenuItem.Click
        TChart1.Aspect.Zoom = 60
        ZoomFactor = 0.6

    End Sub
    Private Sub Zoom40ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom40ToolStripMenuItem.Click
        TChart1.Aspect.Zoom = 40
        ZoomFactor = 0.4

    End Sub

    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click
        ' After setting the flag, Contour1 is repainted if active, otherwise ColorGrid1 if active.
        ' The 3D surface is not repainted here.
        CustLineStatusFlag = True

        If Contour1.Active = True Then
            Contour1.Repaint()
        ElseIf ColorGrid1.Active = True Then
            ColorGrid1.Repaint()

        End If

    End Sub

    Private Sub FalseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        ' Same repaint order as the True item: Contour1 first, then ColorGrid1.
        CustLineStatusFlag = False

        If Contour1.Active = True Then
            Contour1.Repaint()
        ElseIf ColorGrid1.Active = True Then
            ColorGrid1.Repaint()

        End If
    End Sub
    Private Sub Surface1_GetYValue(ByVal sender As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.Custom3DGrid.GetYValueEventArgs) Handles Surface1.GetYValue
        ' Only records the cell; e.Value is not changed, so the surface draws the grid's own
        ' value.
        ZPointCus = e.Z
        XPointCus = e.X
        YPointCus = e.Value



    End Sub

    Private Sub ToolStripLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel1.Click

    End Sub

    Private Sub ColorGrid1_GetYValue(ByVal sender As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.Custom3DGrid.GetYValueEventArgs) Handles ColorGrid1.GetYValue

    End Sub

    Private Sub Contour1_GetYValue(ByVal sender As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.Custom3DGrid.GetYValueEventArgs) Handles Contour1.GetYValue

    End Sub

    Private Sub IsoSurface1_GetYValue(ByVal sender As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.Custom3DGrid.GetYValueEventArgs) Handles IsoSurface1.GetYValue

    End Sub

    Private Sub TrueToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem2.Click
        On Error GoTo Line0

        ' Both side brushes are shown. Only Surface1's side is recolored light blue; IsoSurface1
        ' keeps its color.
        IsoSurface1.SideBrush.Visible = True
        Surface1.SideBrush.Visible = True
        Surface1.SideBrush.Color = Color.LightBlue
        Exit Sub
Line0:
    End Sub

    Private Sub FalseToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem2.Click

        ' Hides the side brushes again; unlike the True item, there is no error handler here.
        IsoSurface1.SideBrush.Visible = False
        Surface1.SideBrush.Visible = False
    End Sub

    Private Sub TrueToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem3.Click
        ' One switch controls the isosurface band outlines and the contour line pen together.
        IsoSurface1.BandPen.Visible = True
        Contour1.Pen.Visible = True
    End Sub

    Private Sub FalseToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem3.Click
        IsoSurface1.BandPen.Visible = False
        Contour1.Pen.Visible = False

    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' The dialog works on the copies FillPat1 and LineWidth1. On return, a Cancel1 of -1 means
        ' cancelled and is reset to 0 so the next dialog starts clear. Otherwise the chosen width,
        ' style and pattern replace the current ones and the box tool is armed.
        FillPat1 = FillPat
        LineWidth1 = LineWidth
        boxoptions1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
        Else
            LineWidth = LineWidth1
            LineStyle = LineStyle1
            FillPat = FillPat1
            FilledBoxDraw1()
        End If ' hold here so that status bar does not change to previous tool

    End Sub
    Sub FilledBoxDraw1()
        ' Undo state is updated first. Then the box flags are raised and DrawLine1 is set to draw
        ' rectangles in LineColor. Its pen width is fixed at 1 here, not LineWidth.
        UnDoStatus()
        '          activate rectange tool
        Filledboxdownflag = True
        Drawitemflag = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = LineColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True
    End Sub
    Sub FilledEllipseDraw1()
        ' Same setup as the box tool with the ellipse style. It raises EllipseItemFlag instead of
        ' Drawitemflag.
        UnDoStatus()
        '          activate ellipse tool
        FilledellipsedownFlag = True
        EllipseItemFlag = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = LineColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True
    End Sub
    ' this subroutine opens the filled ellipse 3D format dialog box
    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        ' Same dialog exchange as the box button, ending in the ellipse tool.
        FillPat1 = FillPat
        LineWidth1 = LineWidth
        boxoptions1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
        Else
            LineWidth = LineWidth1
            LineStyle = LineStyle1
            FillPat = FillPat1
            FilledEllipseDraw1()
        End If
    End Sub

    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        StrikeDraw1()
    End Sub
    Sub StrikeDraw1()
        On Error GoTo Line0

        ' The strike dialog reports cancel through Cancel1 = -1, which is reset to 0; only on OK
        ' is a placement armed.
        StrikeSymb1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
        Else
            UnDoStatus()
            ' A click on the map then places the strike symbol (TChart1_MouseDown): its pattern
            ' character, turned by the direction, in the symbol font at the chosen size.
            ModifySymb2 = True

            ' The strike value and pattern chosen in the dialog are copied from GlobStrikeVal and
            ' GlobStrikePat into the values placement reads.
            StrikeFlag = True
            SymbStrike = GlobStrikeVal
            SymbSelected = GlobStrikePat

            ' Strike symbols are drawn as characters of the DrillSymbol font.
            TextFont = "DrillSymbol"
            TextFontSize = GlobStrikeSize
            ' The strike is placed as a text label without a value label, colored with
            ' StrikeColor.
            StrikeTextLabel = True
            StrikeLabelValue = False
            StrikeVisible = False
            DrillLabelColor = StrikeColor
        End If

        Exit Sub
Line0:

    End Sub

    ''' <summary>
    ''' Builds a 1-based list of distinct symbols from entries 1 to SymbolNum. SymbolValue2 and
    ''' StringArray2 must each hold at least SymbolNum + 1 entries, and PaletteColor at least
    ''' SymbolNum + 1, or the error handler ends the sub with a partial list.
    ''' </summary>
    Sub GetNumberPats()

        ' Set when a later entry has the same value and name as the current one.
        Dim RepeatedLater As Boolean
        Dim tempValue1() As Single
        ' Short indices limit the loop to SymbolNum values up to 32767.
        Dim j, i As Short

        '  Test if point is already in symbol database

        On Error GoTo PatError

        ReDim tempValue1(ActualNumber)

        ' The list is rebuilt from scratch on each call, so repeated calls do not append
        ' duplicates.
        NumSymbol2 = 0
        ' Test Symbol Name
        For i = 0 To SymbolNum - 1
            ' Entry i + 1 counts only if no later entry has the same value and the same name. Of
            ' each repeated pair, the last occurrence survives. Example: values 5, 7, 5, 9 at
            ' entries 1 to 4 with equal names give NumSymbol2 = 3: entry 1 is skipped (entry 3
            ' repeats it) and entries 2, 3 and 4 count.
            RepeatedLater = False
            ' Only entries after the current one (index i + 1) are compared; earlier ones were
            ' already judged when they were current.
            For j = (i + 2) To SymbolNum

                ' Both the value and the name must match for an entry to count as a repeat; equal
                ' values with different names are both kept.
                If SymbolValue2(j) = SymbolValue2(i + 1) And StringArray2(j) = StringArray2(i + 1) Then
                    RepeatedLater = True

                    Exit For


                Else
                    RepeatedLater = False

                End If

            Next j

            ' RepeatedLater is cleared before the inner loop, which does not run for the last entry,
            ' so here it only reflects whether a match ended that loop.
            If RepeatedLater = False Then


                NumSymbol2 = NumSymbol2 + 1
                ' The three output arrays grow by one per kept entry and stay parallel. Index 0 is
                ' left unused, so the list is 1-based like the input.
                ReDim Preserve SymbolLabel2(NumSymbol2)
                ReDim Preserve SymbolFont2(NumSymbol2)
                ReDim Preserve SymbolColor2(NumSymbol2)

                ' CInt rounds half to even, so a value of 2.5 is stored as 2 and 3.5 as 4.
                SymbolLabel2(NumSymbol2) = CInt(SymbolValue2(i + 1))
                SymbolFont2(NumSymbol2) = StringArray2(i + 1)
                ' The color is taken from the same input entry as the value and name.
                SymbolColor2(NumSymbol2) = PaletteColor(i + 1)



            End If
        Next i

        Exit Sub
PatError:

    End Sub

    Private Sub PatternsSymbolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PatternsSymbolsToolStripMenuItem.Click

        ' The distinct list has to be rebuilt before DisplayPatterns shows it, so it reflects the
        ' current symbols.
        GetNumberPats()
        DisplayPatterns()

    End Sub

    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        ' The menu item opens the same strike dialog and placement as toolbar button 14.
        StrikeDraw1()
    End Sub

    Private Sub ToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click


    End Sub

    Private Sub ToolStripMenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click
        ' Menu copy of the box button: same dialog exchange, ending in FilledBoxDraw1.
        FillPat1 = FillPat
        LineWidth1 = LineWidth
        boxoptions1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
        Else
            LineWidth = LineWidth1
            LineStyle = LineStyle1
            FillPat = FillPat1
            FilledBoxDraw1()
        End If ' hold here so that status bar does not change to previous tool
    End Sub

    Private Sub ToolStripMenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem24.Click
        ' Menu copy of the ellipse button: same dialog exchange, ending in FilledEllipseDraw1.
        FillPat1 = FillPat
        LineWidth1 = LineWidth
        boxoptions1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
        Else
            LineWidth = LineWidth1
            LineStyle = LineStyle1
            FillPat = FillPat1
            FilledEllipseDraw1()
        End If
    End Sub
    Private Sub ToolStripMenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Symbol size and ZoomFactor get the same scale, 0.25 here, before Size_Changed_BU runs;
        ' the chart's Aspect.Zoom is not changed by these items.
        SymbolSize = 0.25
        ZoomFactor = 0.25
        Size_Changed_BU()
    End Sub


    Private Sub ToolStripMenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same as the 0.25 item with a scale of 0.75.
        SymbolSize = 0.75
        ZoomFactor = 0.75
        Size_Changed_BU()
    End Sub

    Private Sub ToolStripMenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same as the 0.25 item with a scale of 1.
        SymbolSize = 1
        ZoomFactor = 1
        Size_Changed_BU()
    End Sub

    Private Sub ToolStripMenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same as the 0.25 item with a scale of 1.25.
        SymbolSize = 1.25
        ZoomFactor = 1.25
        Size_Changed_BU()
    End Sub

    Private Sub ToolStripMenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same as the 0.25 item with a scale of 1.5.
        SymbolSize = 1.5
        ZoomFactor = 1.5
        Size_Changed_BU()
    End Sub

End Class
