' Shows Kriging grid results as a contour map on TChart1, and holds the form's helpers for axis
' pen widths, mode resets, level colours and overlay lines. On Load, the form places the chart
' under the menu and tool strips and fixes or frees the axis ranges. It then loads the same
' Kriging X, Z and Y arrays into four series, keeps only Contour1 active, and writes the Kriging
' level values into Contour1's levels before automatic levels are switched off. PlotXY either
' applies the range stored in XminDist, XmaxDist, CMin and CMax or lets the chart pick the range
' and reads it back, depending on FirstTimeMap. PlotTemplate and PlotXYLine clear DrawLine5 and
' DrawLine3 and then fill them with new line items, using the form-level FillCol as the pen
' colour.
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Level colours that GetColors fills at indices 1 to CountLevels; index 0 is never written
    ''' there.
    ''' </summary>
    Dim CI() As Integer
    Dim DepBand As String
    ''' <summary>
    ''' Upper bound of the loops in GetColors and PlotXYLine.
    ''' </summary>
    Dim CountLevels As Integer
    Dim ViewOrthogonal As Boolean
    Dim ColorPicker As Boolean
    Dim ShowScrollBar As Boolean
    Dim PointerTool As Boolean
    Dim LineTool As Boolean
    Dim RectangleTool As Boolean
    Dim CodeMode As Boolean
    Dim DataPoints As Boolean
    Dim MultiLine As Boolean
    Dim AutomaticMaterial As Boolean
    Dim FillArea As Boolean
    Dim TitleStr As String
    ''' <summary>
    ''' Read by PlotXYLine at indices 0 to CountLevels - 1.
    ''' </summary>
    Dim Xlow() As Double
    ''' <summary>
    ''' Pen colour for the overlay lines on DrawLine5 and DrawLine3; black until changed elsewhere.
    ''' </summary>
    Dim FillCol As Color = Color.Black
    Dim RoofLoCoordsX() As Single
    Dim RoofLoCoordsY() As Single
    Dim RoofHiCoordsX() As Single
    Dim RoofHiCoordsY() As Single
    Dim NumBands As Integer
    Dim TitleWasChanged As Boolean
    Dim LabelsChanged As Boolean
    ''' <summary>
    ''' XminDist and XmaxDist become the bottom and top axis range in PlotXY when FirstTimeMap is
    ''' False.
    ''' </summary>
    Dim XminDist As Single
    Dim XmaxDist As Single
    ''' <summary>
    ''' CMin and CMax become the left and right axis range in PlotXY when FirstTimeMap is False.
    ''' </summary>
    Dim CMin As Single
    Dim CMax As Single
    ''' <summary>
    ''' Kept at 0.6 on Load, which matches the chart's Aspect.Zoom of 60 percent.
    ''' </summary>
    Dim Zoom As Single
    ''' <summary>
    ''' Chooses in PlotXY between the stored axis range (False) and the chart's automatic range read
    ''' back into XMin to YMax (True).
    ''' </summary>
    Dim FirstTimeMap As Boolean
    Dim EraseLast As Boolean
    Dim Axes As Boolean
    ''' <summary>
    ''' Axis limits last applied or read back by PlotXY.
    ''' </summary>
    Dim XMin As Single
    Dim XMax As Single
    Dim YMin As Single
    Dim YMax As Single
    ''' <summary>
    ''' EditMode, ZoomMode, ResetView, RotationMode and ShowPaletteLegend are all cleared by
    ''' UnDoStatus, like the view flags above them.
    ''' </summary>
    Dim EditMode As Boolean
    Dim ZoomMode As Boolean
    Dim ResetView As Boolean
    Dim RotationMode As Boolean
    Dim ShowPaletteLegend As Boolean
    ''' <summary>
    ''' Set to True just before WaitForm1 is closed in ContMap_Load.
    ''' </summary>
    Dim UNLOAD_WAITFORM_FLAG As Boolean

    ''' <summary>
    ''' Sets up the window, the axes and all four grid series from the Kriging results, leaving only
    ''' the contour series active. Any error jumps to ErrHand, which disposes the chart, reports
    ''' the error and leaves the form open without the chart.
    ''' </summary>
    Private Sub ContMap_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error GoTo ErrHand
        ' The title text comes from Title11 at load time.
        TitleStr = Title11
        ' An open map keeps ContOpt3d from plotting another until this one is closed.
        ContLoaded = True
        UNLOAD_WAITFORM_FLAG = True
        WaitForm1.Close()
        Me.AutoSize = False
        ' GetGraphCoords runs here only when the plot is not from a file; it runs again below in
        ' every case, after GraphType is set.
        If Plotfromfile = True Then
        Else
            Call GetGraphCoords()
        End If
        Call InitVariables()
        RectangleTool1.Active = False
        If Num = 0 Then
            View = True
        End If
        GraphType = "XY Plot"
        ' Runs whatever Plotfromfile was, with GraphType already "XY Plot".
        Call GetGraphCoords()
        ' The chart is undocked so it can sit below both strips; e.g. a client height of 600 with
        ' a 24-high menu and a 25-high tool strip gives Top 49 and Height 551.
        TChart1.Dock = DockStyle.None
        TChart1.Top = ToolStrip1.Height + MenuStrip1.Height
        TChart1.Height = Me.ClientSize.Height - MenuStrip1.Height - ToolStrip1.Height
        TChart1.Width = Width
        TChart1.Left = 0
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.Both
        TChart1.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Values
        ' The theme is applied before the axis and legend settings that follow, so those settings
        ' are not replaced by the theme's values.
        Dim ct As New Steema.TeeChart.Themes.ClassicTheme(TChart1.Chart)
        ct.Apply()
        ' With AutoPlotScale, every axis, depth axes included, takes its range from the data.
        ' Otherwise bottom and top take the Kriging X range and left and right take the Kriging Y
        ' range, and the depth axes are left as they are.
        If AutoPlotScale = True Then
            TChart1.Chart.Axes.Bottom.AutomaticMaximum = True
            TChart1.Chart.Axes.Right.AutomaticMaximum = True
            TChart1.Chart.Axes.Left.AutomaticMaximum = True
            TChart1.Chart.Axes.Top.AutomaticMaximum = True
            TChart1.Chart.Axes.Right.AutomaticMinimum = True
            TChart1.Chart.Axes.Bottom.AutomaticMinimum = True
            TChart1.Chart.Axes.Left.AutomaticMinimum = True
            TChart1.Chart.Axes.Top.AutomaticMinimum = True
            TChart1.Chart.Axes.Depth.AutomaticMinimum = True
            TChart1.Chart.Axes.Depth.AutomaticMaximum = True
            TChart1.Chart.Axes.DepthTop.AutomaticMinimum = True
            TChart1.Chart.Axes.DepthTop.AutomaticMaximum = True
        Else
            TChart1.Chart.Axes.Bottom.AutomaticMaximum = False
            TChart1.Chart.Axes.Right.AutomaticMaximum = False
            TChart1.Chart.Axes.Left.AutomaticMaximum = False
            TChart1.Chart.Axes.Top.AutomaticMaximum = False
            TChart1.Chart.Axes.Right.AutomaticMinimum = False
            TChart1.Chart.Axes.Bottom.AutomaticMinimum = False
            TChart1.Chart.Axes.Left.AutomaticMinimum = False
            TChart1.Chart.Axes.Top.AutomaticMinimum = False
            TChart1.Chart.Axes.Bottom.Minimum = Kriging.XMin3D
            TChart1.Chart.Axes.Left.Minimum = Kriging.YMin3D
            TChart1.Chart.Axes.Bottom.Maximum = Kriging.XMax3D
            TChart1.Chart.Axes.Left.Maximum = Kriging.YMax3D
            TChart1.Chart.Axes.Top.Minimum = Kriging.XMin3D
            TChart1.Chart.Axes.Right.Minimum = Kriging.YMin3D
            TChart1.Chart.Axes.Top.Maximum = Kriging.XMax3D
            TChart1.Chart.Axes.Right.Maximum = Kriging.YMax3D
        End If
        TChart1.Chart.Axes.Bottom.Labels.RoundFirstLabel = True
        TChart1.Chart.Axes.Left.Labels.RoundFirstLabel = True
        ' Zero offsets make each axis end exactly at its minimum and maximum, with no padding.
        TChart1.Chart.Axes.Bottom.MinimumOffset = 0
        TChart1.Chart.Axes.Right.MinimumOffset = 0
        TChart1.Chart.Axes.Left.MinimumOffset = 0
        TChart1.Chart.Axes.Top.MinimumOffset = 0
        TChart1.Chart.Axes.Bottom.MaximumOffset = 0
        TChart1.Chart.Axes.Right.MaximumOffset = 0
        TChart1.Chart.Axes.Left.MaximumOffset = 0
        TChart1.Chart.Axes.Top.MaximumOffset = 0
        TChart1.Axes.Bottom.Grid.Visible = False
        TChart1.Axes.Left.Grid.Visible = False
        XToolStripTextBox1.Visible = True
        YToolStripTextBox1.Visible = True
        XToolStripLabel1.Visible = True
        YToolStripLabel1.Visible = True
        LegendScrollBar1.AutoRepeat = True
        LegendScrollBar1.DrawStyle = ScrollBarDrawStyle.WhenNeeded
        ' The chart starts as a flat 2D view; Rotate1.Speed is set here, but the tool ends up
        ' inactive once the contour block has run.
        With TChart1
            .Aspect.View3D = False
            .Aspect.Orthogonal = False
            .Legend.Visible = True
            .Aspect.Chart3DPercent = 100
            .Aspect.Zoom = 60
            Zoom = 0.6
            .Legend.TopLeftPos = 4
            .Legend.AutoSize = True
            .Legend.LegendStyle = Steema.TeeChart.LegendStyles.Values
            .Legend.TextStyle = Steema.TeeChart.LegendTextStyles.LeftValue
            .Legend.Visible = True
            .Aspect.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
            Rotate1.Speed = 100
            .Axes.Bottom.Title.Text = AxesTitle(1)
            .Axes.Left.Title.Text = AxesTitle(2)
            .Header.Text = ""
            .Header.Visible = True
        End With

        Rotate1.Active = True
        Dim srfso As Steema.TeeChart.Styles.IsoSurface
        ' The Kriging arrays are passed in X, Z, Y order, so Kriging Z fills the series' value
        ' argument and Kriging Y its depth argument; the same order is used for all four series.
        srfso = IsoSurface1
        With srfso
            .IrregularGrid = True
            .Add(Kriging.XCoord3D, Kriging.ZCoord3D, Kriging.YCoord3D)
            ' The iso-surface holds the data but is neither active nor visible after load.
            .Active = False
            .Visible = False

            ' ColModel 1 to 4 picks a palette; any other value leaves the series' palette style as
            ' it was. The same choice is repeated for each series.
            Select Case ColModel
                Case 1
                    .PaletteStyle = PaletteStyles.Rainbow
                Case 2
                    .PaletteStyle = PaletteStyles.Pale
                Case 3
                    .PaletteStyle = PaletteStyles.Strong
                Case 4
                    .PaletteStyle = PaletteStyles.GrayScale
            End Select
            .UsePalette = True
            .SmoothPalette = True

            .SideBrush.Visible = False
            .SideLines.Visible = False

            .BandPen.Visible = True
            .Legend.Visible = True

            .Chart.Walls.Visible = False

        End With

        Dim grd3d As Surface
        ' The surface gets the same points and palette as the iso-surface and also stays inactive.
        grd3d = Surface1
        With grd3d
            .IrregularGrid = True



            .Add(Kriging.XCoord3D, Kriging.ZCoord3D, Kriging.YCoord3D)
            .Active = False

            Select Case ColModel
                Case 1
                    .PaletteStyle = PaletteStyles.Rainbow
                Case 2
                    .PaletteStyle = PaletteStyles.Pale
                Case 3
                    .PaletteStyle = PaletteStyles.Strong
                Case 4
                    .PaletteStyle = PaletteStyles.GrayScale
            End Select


            .UsePalette = True
            .SmoothPalette = True
            .Pen.Visible = False
            .Legend.Visible = True
            .Chart.Walls.Visible = False
        End With
        Dim colg As ColorGrid
        ' The colour grid also stays inactive; unlike the surfaces, it does not set SmoothPalette.
        colg = ColorGrid1
        With colg
            .IrregularGrid = True
            .Add(Kriging.XCoord3D, Kriging.ZCoord3D, Kriging.YCoord3D)
            .Active = False
            Select Case ColModel
                Case 1
                    .PaletteStyle = PaletteStyles.Rainbow
                Case 2
                    .PaletteStyle = PaletteStyles.Pale
                Case 3
                    .PaletteStyle = PaletteStyles.Strong
                Case 4
                    .PaletteStyle = PaletteStyles.GrayScale
            End Select
            .UsePalette = True
            .Pen.Visible = False
            .Legend.Visible = True
        End With
        Dim cont As Contour
        ' Contour1 is the only series left active and visible after load.
        cont = Contour1
        With cont
            .IrregularGrid = True
            .Add(Kriging.XCoord3D, Kriging.ZCoord3D, Kriging.YCoord3D)
            ' The point highlight (ToolStripTextBox2) numbers these grid points. They are added
            ' without a colour of their own, which is what a highlighted point gets back.
            ContNumPoints = UBound(Kriging.XCoord3D) + 1
            ' One entry per grid point, indices 0 to ContNumPoints - 1; e.g. a UBound of 399 gives
            ' 400 points and entries 0 to 399.
            ReDim ContColorsColor(ContNumPoints - 1)
            ' One more level than ContLevels; e.g. ContLevels 9 gives 10 levels, indexed 0 to 9 by
            ' the loop below.
            .NumLevels = Kriging.ContLevels + 1
            .ContourMarks.AntiOverlap = True
            .Marks.Font.Size = Kriging.ContLabelSize
            ' Turns off rotation, which was switched on a few lines earlier, so the map opens flat
            ' and unrotated.
            Rotate1.Active = False

            ' Levels are drawn as lines only, with the contour marks shown as labels.
            Contour1.FillLevels = False

            Contour1.ContourMarks.Visible = True
            ' Must be True for CreateAutoLevels below to build the level list that the loop then
            ' overwrites.
            .AutomaticLevels = True

            .UsePalette = True
            .Active = True
            .Visible = True
            Select Case ColModel
                Case 1
                    .PaletteStyle = PaletteStyles.Rainbow
                Case 2
                    .PaletteStyle = PaletteStyles.Pale
                Case 3
                    .PaletteStyle = PaletteStyles.Strong
                Case 4
                    .PaletteStyle = PaletteStyles.GrayScale
            End Select
            .Pen.Visible = True
            .Pen.Transparency = 0
            ' Builds NumLevels entries in Levels, so the loop below has an entry to write at each
            ' index.
            .CreateAutoLevels()
            Dim lev As System.Collections.Generic.List(Of Steema.TeeChart.Styles.ContourLevel) = Contour1.Levels
            ' Capacity only reserves room and adds no entries; a value below the list's current
            ' Count makes List raise an error, which ends in ErrHand.
            lev.Capacity = Kriging.ContLevels + 1
            ' Levels needs ContLevels + 1 entries, and ContLevelsVal needs indices 0 to
            ' ContLevels. A shorter array raises an error that ends in ErrHand. The Double
            ' loop index is converted to an Integer list index.
            For i As Double = 0 To Kriging.ContLevels
                lev(i).UpToValue = Kriging.ContLevelsVal(i)
            Next
            ' This only drops the local reference; Contour1.Levels keeps its entries, which the
            ' chart no longer recalculates.
            lev = Nothing
            Contour1.AutomaticLevels = False
        End With

        ' DTables is reset to 0 for this map.
        DTables = 0
        XToolStripTextBox1.Visible = True
        YToolStripTextBox1.Visible = True
        XToolStripLabel1.Visible = True
        YToolStripLabel1.Visible = True
        TChart1.Legend.AutoSize = True
        Me.Text = "Contour 3D"
        ' GetPlotType runs before the first explicit draw, so its settings show in the opening
        ' view.
        Call GetPlotType()
        TChart1.Draw()
        Exit Sub

ErrHand:
        TChart1.Dispose()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Contour Map Error")
        Exit Sub
    End Sub

    ''' <summary>
    ''' The five width items act as one group: each click checks only its own item and sets all four
    ''' axis pens to its width, with items 5 to 9 giving 1 to 5.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem7.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        ' The width is also kept in BordSize1 before it is applied to the bottom, right, left and
        ' top axis pens.
        BordSize1 = 3
        TChart1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Right.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Left.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Top.AxisPen.Width = BordSize1
        TChart1.Refresh()
    End Sub

    ''' <summary>
    ''' Width 1, the narrowest of the group.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem5.Click
        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 1
        TChart1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Right.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Left.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Top.AxisPen.Width = BordSize1
        TChart1.Refresh()
    End Sub

    ''' <summary>
    ''' Width 2.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 2
        TChart1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Right.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Left.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Top.AxisPen.Width = BordSize1
        TChart1.Refresh()
    End Sub

    ''' <summary>
    ''' Width 4.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem8.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False
        BordSize1 = 4
        TChart1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Right.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Left.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Top.AxisPen.Width = BordSize1
        TChart1.Refresh()
    End Sub

    ''' <summary>
    ''' Width 5, the widest of the group.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        BordSize1 = 5
        TChart1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Right.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Left.AxisPen.Width = BordSize1
        TChart1.Chart.Axes.Top.AxisPen.Width = BordSize1
        TChart1.Refresh()
    End Sub

    ''' <summary>
    ''' Returns the form to having no tool mode: every drawing, view and edit flag is cleared, and
    ''' DrawLine7 and Rotate1 are deactivated.
    ''' </summary>
    Public Sub UnDoStatus()
        SelectMode = False
        Line_Draw = False
        BoxDraw = False
        InsCircle = False
        Filledboxdownflag = False
        FilledellipsedownFlag = False
        TextGraph = False
        ModifySymb2 = False
        DrawLine7.Active = False
        Rotate1.Active = False
        ResetView = False
        ZoomMode = False
        EditMode = False
        CodeMode = False
        DataPoints = False
        Axes = False
        EraseLast = False
        RotationMode = False
        ShowPaletteLegend = False
        ViewOrthogonal = False
        MultiLine = False
        AutomaticMaterial = False
        FillArea = False
        ColorPicker = False
        ShowScrollBar = False
        LabelsChanged = False
        TitleWasChanged = False
        ' Stops DrawLine1 from drawing new lines on a mouse press.
        DrawLine1.EnableDraw = False
        ' Picking lines is the select button's mode; in the others a press draws.
        DrawLine1.EnableSelect = False
    End Sub
    ''' <summary>
    ''' Turns the colour codes in SampleColor into ColSet1 entries in CI, one for each level from 1
    ''' to CountLevels.
    ''' </summary>
    Public Sub GetColors()
        On Error GoTo ErrHand
        Dim k As Integer
        ' Color names the same array as SampleColor, so a replaced code also changes SampleColor.
        Dim Color() As Integer = SampleColor
        ' With CountLevels at 0 or below, the loop does not run and CI keeps its old contents. If
        ' SampleColor has too few entries, the error exits the method, leaving CI filled up to the
        ' last complete level.
        For k = 1 To CountLevels
            ' CI grows by one each pass and keeps earlier values; after the loop its upper bound
            ' is CountLevels.
            ReDim Preserve CI(k)
            ' A code outside 1 to 15 is replaced by 5 and written back into Color, so the next
            ' call sees 5 as well.
            If Color(k) < 1 Or Color(k) > 15 Then Color(k) = 5
            ' Each code picks the ColSet1 entry at the same index, so CI(k) equals
            ' ColSet1(Color(k)); e.g. a code of 0 becomes 5 and gives ColSet1(5).
            If Color(k) = 1 Then CI(k) = ColSet1(1)
            If Color(k) = 2 Then CI(k) = ColSet1(2)
            If Color(k) = 3 Then CI(k) = ColSet1(3)
            If Color(k) = 4 Then CI(k) = ColSet1(4)
            If Color(k) = 5 Then CI(k) = ColSet1(5)
            If Color(k) = 6 Then CI(k) = ColSet1(6)
            If Color(k) = 7 Then CI(k) = ColSet1(7)
            If Color(k) = 8 Then CI(k) = ColSet1(8)
            If Color(k) = 9 Then CI(k) = ColSet1(9)
            If Color(k) = 10 Then CI(k) = ColSet1(10)
            If Color(k) = 11 Then CI(k) = ColSet1(11)
            If Color(k) = 12 Then CI(k) = ColSet1(12)
            If Color(k) = 13 Then CI(k) = ColSet1(13)
            If Color(k) = 14 Then CI(k) = ColSet1(14)
            If Color(k) = 15 Then CI(k) = ColSet1(15)
        Next
        Exit Sub
' Errors are dropped without any message.
ErrHand:
        Exit Sub
    End Sub

    Private Sub ContMap_LocationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub ContMap_MaximumSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MaximumSizeChanged

    End Sub

    Private Sub ContMap_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
    End Sub
    ''' <summary>
    ''' Redraws the template read by Open Template on DrawLine5 after clearing its old lines. Lines
    ''' are drawn only when GraphType is "XY Plot", one from (TemplateX, TemplateY) to
    ''' (TrueResPolyx, TrueResPolyy) for each of the indices 1 to TotalTX.
    ''' </summary>
    Public Sub PlotTemplate()
        ' Indices 1 to TotalTX are used; index 0 stays empty.
        Dim TemplateLines() As DrawLineItem

        On Error GoTo err
        DrawLine5.Pen.Color = FillCol
        DrawLine5.Pen.Width = 1
        DrawLine5.Active = True
        DrawLine5.EnableSelect = False
        ' Old template lines are removed first, so calling this again does not stack copies.
        DrawLine5.Lines.Clear()

        DrawLine5.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid
        Dim X1 As Single, X2 As Single, Y1 As Single, Y2 As Single, i As Integer
        ' For any other GraphType, DrawLine5 is left active but with no lines.
        If GraphType = "XY Plot" Then
            ' With TotalTX at 0 or below, no lines are made. TemplateX, TemplateY, TrueResPolyx
            ' and TrueResPolyy must each reach index TotalTX.
            For i = 1 To TotalTX
                ReDim Preserve TemplateLines(i)
                X1 = TemplateX(i)
                X2 = TrueResPolyx(i)
                Y1 = TemplateY(i)
                Y2 = TrueResPolyy(i)
                Dim x11, Y11, x22, Y22 As Single
                x11 = X1
                Y11 = Y1
                x22 = X2
                Y22 = Y2
                TemplateLines(i) = New DrawLineItem(Me.DrawLine5)
                TemplateLines(i).StartPos = New Steema.TeeChart.Drawing.PointDouble(x11, Y11)
                TemplateLines(i).EndPos = New Steema.TeeChart.Drawing.PointDouble(x22, Y22)
                ' Set on every pass, so once a line exists a mouse press on DrawLine5 does not
                ' draw another.
                DrawLine5.EnableDraw = False
            Next i
        End If
        Exit Sub
' The failure is shown in a "Template Error" box; lines built before the error stay on DrawLine5.
err:
        Dim errmsg As String
        errmsg = Err.Description
        MsgBox(errmsg, vbExclamation, "Template Error")
        Exit Sub
    End Sub
    ''' <summary>
    ''' Resets the axes of TChart1 for an XY view and redraws it, using the stored limits or
    ''' automatic ranging as FirstTimeMap selects.
    ''' </summary>
    Public Sub PlotXY()
        On Error GoTo ErrHand
        TChart1.Clear()
        ' The stored X range comes from XminDist and XmaxDist and the Y range from CMin and CMax.
        If FirstTimeMap = False Then
            YMax = CMax
            YMin = CMin
            XMax = XmaxDist
            XMin = XminDist
        ElseIf FirstTimeMap = True Then

        End If
        ' All four axes are made linear and given auto labels, with 9 minor ticks between major
        ' ticks.
        TChart1.Chart.Axes.Bottom.Logarithmic = False
        TChart1.Chart.Axes.Right.Logarithmic = False
        TChart1.Chart.Axes.Left.Logarithmic = False
        TChart1.Chart.Axes.Top.Logarithmic = False

        TChart1.Chart.Axes.Bottom.Labels.OnAxis = True
        TChart1.Chart.Axes.Left.Labels.OnAxis = True
        TChart1.Chart.Axes.Right.Labels.OnAxis = True
        TChart1.Chart.Axes.Top.Labels.OnAxis = True
        TChart1.Chart.Axes.Bottom.MinorTicks.Visible = True
        TChart1.Chart.Axes.Left.MinorTicks.Visible = True
        TChart1.Chart.Axes.Right.MinorTicks.Visible = True
        TChart1.Chart.Axes.Top.MinorTicks.Visible = True
        TChart1.Chart.Axes.Bottom.MinorTickCount = 9
        TChart1.Chart.Axes.Left.MinorTickCount = 9
        TChart1.Chart.Axes.Right.MinorTickCount = 9
        TChart1.Chart.Axes.Top.MinorTickCount = 9
        TChart1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        TChart1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        TChart1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        TChart1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        ' X
        If FirstTimeMap = False Then

            TChart1.Chart.Axes.Right.AutomaticMaximum = False
            TChart1.Chart.Axes.Bottom.AutomaticMaximum = False
            TChart1.Chart.Axes.Left.AutomaticMaximum = False
            TChart1.Chart.Axes.Top.AutomaticMaximum = False
            TChart1.Chart.Axes.Right.AutomaticMinimum = False
            TChart1.Chart.Axes.Bottom.AutomaticMinimum = False
            TChart1.Chart.Axes.Left.AutomaticMinimum = False
            TChart1.Chart.Axes.Top.AutomaticMinimum = False
            TChart1.Chart.Axes.Bottom.Maximum = XMax
            TChart1.Chart.Axes.Bottom.Minimum = XMin
            TChart1.Chart.Axes.Top.Maximum = XMax
            TChart1.Chart.Axes.Top.Minimum = XMin
            TChart1.Chart.Axes.Left.Maximum = YMax
            TChart1.Chart.Axes.Left.Minimum = YMin
            TChart1.Chart.Axes.Right.Maximum = YMax
            TChart1.Chart.Axes.Right.Minimum = YMin
            ' Major ticks are a tenth of each range; e.g. X from 0 to 500 gives an increment of
            ' 50.
            TChart1.Chart.Axes.Bottom.Increment = (XMax - XMin) / 10
            TChart1.Chart.Axes.Left.Increment = (YMax - YMin) / 10
            TChart1.Chart.Axes.Right.Increment = (YMax - YMin) / 10
            TChart1.Chart.Axes.Top.Increment = (XMax - XMin) / 10
        ElseIf FirstTimeMap = True Then
            ' With FirstTimeMap, the range comes from the data, and the fields are refreshed from
            ' the axes further down.
            TChart1.Chart.Axes.Bottom.AutomaticMaximum = True
            TChart1.Chart.Axes.Right.AutomaticMaximum = True
            TChart1.Chart.Axes.Left.AutomaticMaximum = True
            TChart1.Chart.Axes.Top.AutomaticMaximum = True
            TChart1.Chart.Axes.Right.AutomaticMinimum = True
            TChart1.Chart.Axes.Bottom.AutomaticMinimum = True
            TChart1.Chart.Axes.Left.AutomaticMinimum = True
            TChart1.Chart.Axes.Top.AutomaticMinimum = True

        End If
        TChart1.Chart.Axes.Bottom.Labels.RoundFirstLabel = True
        TChart1.Chart.Axes.Right.Labels.RoundFirstLabel = True
        TChart1.Chart.Axes.Left.Labels.RoundFirstLabel = True
        TChart1.Chart.Axes.Top.Labels.RoundFirstLabel = True
        TChart1.Chart.Axes.Bottom.MaximumOffset = 0
        TChart1.Chart.Axes.Bottom.MinimumOffset = 0
        TChart1.Chart.Axes.Top.MaximumOffset = 0
        TChart1.Chart.Axes.Top.MinimumOffset = 0
        TChart1.Chart.Axes.Left.MaximumOffset = 0
        TChart1.Chart.Axes.Left.MinimumOffset = 0
        TChart1.Chart.Axes.Right.MaximumOffset = 0
        TChart1.Chart.Axes.Right.MinimumOffset = 0
        If FirstTimeMap = True Then
            ' The chosen axis limits are read back into XMin to YMax, so these fields show the
            ' range now on screen.
            XMax = TChart1.Chart.Axes.Bottom.Maximum
            XMin = TChart1.Chart.Axes.Bottom.Minimum
            YMax = TChart1.Chart.Axes.Left.Maximum
            YMin = TChart1.Chart.Axes.Left.Minimum
            ' The increment is a tenth of the span of the data values rather than of the axis
            ' limits.
            TChart1.Chart.Axes.Top.Increment = (TChart1.Chart.Axes.Bottom.MaxXValue - TChart1.Chart.Axes.Bottom.MinXValue) / 10
            TChart1.Chart.Axes.Bottom.Increment = (TChart1.Chart.Axes.Bottom.MaxXValue - TChart1.Chart.Axes.Bottom.MinXValue) / 10
            TChart1.Chart.Axes.Left.Increment = (TChart1.Chart.Axes.Left.MaxYValue - TChart1.Chart.Axes.Left.MinYValue) / 10
            TChart1.Chart.Axes.Right.Increment = (TChart1.Chart.Axes.Left.MaxYValue - TChart1.Chart.Axes.Left.MinYValue) / 10
        ElseIf FirstTimeMap = True Then

        End If
        TChart1.Draw()
        Exit Sub
' Any error skips the final Draw and leaves without a message.
ErrHand:
    End Sub
    ''' <summary>
    ''' Replaces the lines on DrawLine3 with segments built from consecutive Xlow entries.
    ''' </summary>
    Public Sub PlotXYLine()
        Dim SegmentLines() As DrawLineItem
        On Error GoTo ErrHand
        Dim StartX As Single, StartY As Single, EndX As Single, EndY As Single, i As Integer
        Dim s As Integer = 0
        DrawLine3.Pen.Color = FillCol
        DrawLine3.Pen.Width = 1
        DrawLine3.Active = True
        DrawLine3.EnableSelect = False
        DrawLine3.Lines.Clear()

        ' One segment per adjacent pair; e.g. CountLevels 3 gives i of 0 and 1, so two segments
        ' joining the points from Xlow(0), Xlow(1) and Xlow(2). CountLevels below 2 gives none.
        For i = 0 To CountLevels - 2
            s = s + 1
            ' The array index starts at 1, so SegmentLines(0) is never used.
            ReDim Preserve SegmentLines(s)
            ' Xlow must reach index CountLevels - 1; a shorter array ends the loop in ErrHand, and
            ' the segments made so far stay.
            StartX = Xlow(i)
            StartY = Xlow(i)
            EndX = Xlow(i + 1)
            EndY = Xlow(i + 1)
            SegmentLines(s) = New DrawLineItem(Me.DrawLine3)
            SegmentLines(s).StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
            SegmentLines(s).EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
            ' Keeps a mouse press on DrawLine3 from drawing new lines once segments exist.
            DrawLine3.EnableDraw = False
        Next i
        Exit Sub
' Errors are dropped without a message.
ErrHand:
        Exit Sub

    End Sub

    Public Sub GetGraphType()
    End Sub

End Class
