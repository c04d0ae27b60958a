' Rebuilds the plan overlay of notes, shapes and symbol positions on the contour chart, saves that
' overlay to a plan text file, and handles zoom and axis-label format menu items. RedrawPlan2
' converts the stored data-space values into chart tools and pixel positions through Contour1's
' axis scales. The save handler reads each note's text back from CurrText, so RedrawPlan2 must
' have built those tools first. The counts UndoLine, UndoText and ScaleSymbol bound every loop
' here, and the file sections are written in a fixed order that any reader of the file must
' follow.
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The item arrays run in parallel and are read from index 1 up to UndoLine, UndoText or
    ''' ScaleSymbol. Index 0 is not used by these loops.
    ''' </summary>
    Private IndexCount As Integer
    Private TextCount As Integer
    Private LinesCount As Integer
    Private TextString() As String
    ''' <summary>
    ''' Pixel endpoints of each shape, filled by RedrawPlan2 from the same data values that are
    ''' handed to the DrawLine items.
    ''' </summary>
    Private DrawLineX1() As Integer
    Private DrawLineX2() As Integer
    Private DrawLineY1() As Integer
    Private DrawLineY2() As Integer
    ''' <summary>
    ''' Pixel anchor of each note, taken before the note is shifted up by half its height.
    ''' </summary>
    Private TransLeftP() As Single
    Private TransTopP() As Single
    Private LineSize() As Single
    Private LineStartX() As Double
    Private LineEndX() As Double
    Private LineStartY() As Double
    Private LineEndY() As Double
    Private LineType() As String
    Private TextVisibleE() As Boolean
    Private LineVisible() As Boolean
    Private TextVisibleP() As Boolean
    Private ContourTitle As String
    Private TextFontP() As String
    Private TextSizeP() As Single
    Private TextBoldP() As Boolean
    Private TextItalicP() As Boolean
    Private TextColorP() As Color
    Private SymbolFontE() As String
    Private SymbolSizeE() As Single
    Private SymbolBoldE() As Boolean
    Private SymbolItalicE() As Boolean
    Private SymbolColorE() As Color
    Private SymbolExtraE() As Single
    Private AxesTFont As Color
    Private TitleTFont As Color
    Private EmbossLight As Single
    Private EmbossMid As Single
    Private EmbossDark As Single
    Private LightAngle As Single
    Private AbsWidth1() As Single
    ''' <summary>
    ''' Pixel X of each symbol's anchor, from ContTextX; TransAbsHeightP holds the matching pixel Y
    ''' from ContTextY.
    ''' </summary>
    Private TransAbsWidthP() As Single
    Private TransAbsHeightP() As Single
    Private IndexTW As Integer
    Private TextIndexX1() As Single
    Private TextIndexY1() As Single
    ''' <summary>
    ''' Message text shown when the chosen save type is refused.
    ''' </summary>
    Private Header As String
    Private TextAno() As RectangleTool
    Private AbsLeft1() As Single
    Private AbsTop1() As Single

    ''' <summary>
    ''' Contour1 is repainted before any conversion, so every pixel value below comes from its
    ''' current axis scales. Each note, shape and symbol is processed in index order from 1.
    ''' </summary>
    Public Sub RedrawPlan2()
        Dim Point2 As Steema.TeeChart.Drawing.PointDouble
        Dim Point1 As Steema.TeeChart.Drawing.PointDouble
        ' Any runtime error jumps to Err1, which reports it. The rest of the redraw is skipped.
        On Error GoTo Err1

        Contour1.Repaint()

        For A = 1 To UndoText

            ' ReDim Preserve grows each array to index A and keeps the values already stored below
            ' it.
            ReDim Preserve TransLeftP(A)
            ReDim Preserve TransTopP(A)
            ReDim Preserve CurrText(A)

            ' The new note is placed in pixels and can be dragged, resized and edited on the
            ' chart; its font and text come from the parallel arrays at the same index.
            CurrText(A) = New RectangleTool(TChart1.Chart)
            CurrText(A).PositionUnits = PositionUnits.Pixels
            CurrText(A).AllowResize = True
            CurrText(A).AllowEdit = True
            CurrText(A).AllowDrag = True
            CurrText(A).AutoSize = True

            CurrText(A).Shape.Transparent = True

            CurrText(A).Shape.Font.Color = ShapeColor(A)
            CurrText(A).Shape.Font.Name = AxTextFont(A)
            CurrText(A).Shape.Font.Size = ShapeFontSize(A)
            CurrText(A).Shape.Font.Bold = ShapeFontBold(A)
            CurrText(A).Shape.Font.Italic = ShapeFontItalic(A)
            CurrText(A).Shape.CustomPosition = True

            CurrText(A).Text = AxisText(A)
            CurrText(A).EndEdit()

            CurrText(A).Left = Contour1.CalcXPosValue(ShapeXValue(A))
            ' Left lines up with the anchor, and Top centres the note on it: an anchor at pixel
            ' 200 with a 20-pixel-high note gives Top 190.
            CurrText(A).Top = Contour1.CalcYPosValue(ShapeYValue(A)) - CurrText(A).Bounds.Height / 2

            TransLeftP(A) = Contour1.CalcXPosValue(ShapeXValue(A))
            TransTopP(A) = Contour1.CalcYPosValue(ShapeYValue(A))


            CurrText(A).Shape.Visible = True
            CurrText(A).Active = True

        Next

        ' Symbols only get their pixel positions recorded here; no chart tool is created for them.
        For A = 1 To ScaleSymbol

            ReDim Preserve TransAbsWidthP(A)
            ReDim Preserve TransAbsHeightP(A)

            TransAbsWidthP(A) = Contour1.CalcXPosValue(ContTextX(A))
            TransAbsHeightP(A) = Contour1.CalcYPosValue(ContTextY(A))

        Next

        ' Every shape is added to the single DrawLine1 tool, so its pen colour, width and style
        ' are set from this shape's values on each pass before the item is created.
        For B = 1 To UndoLine

            ReDim Preserve DrawLineX1(B)
            ReDim Preserve DrawLineY1(B)
            ReDim Preserve DrawLineX2(B)
            ReDim Preserve DrawLineY2(B)

            DrawLine1.Pen.Color = ShapeLineColor(B)
            DrawLine1.Pen.Width = ShapeWidth(B)
            DrawLine1.Active = True

            DrawLine1.EnableSelect = False
            DrawLine1.EnableDraw = True
            DrawLine1.Pen.Style = LineStyles(B)

            ' Point1 and Point2 stay in data units for the DrawLine items, while the
            ' DrawLineX1..DrawLineY2 copies hold the same points in pixels.
            Point1.X = CurrShapeXValue(B)
            Point1.Y = CurrShapeYValue(B)

            Point2.X = ObjEndX(B)
            Point2.Y = ObjEndY(B)

            DrawLineX1(B) = Contour1.CalcXPosValue(CurrShapeXValue(B))
            DrawLineY1(B) = Contour1.CalcYPosValue(CurrShapeYValue(B))
            DrawLineX2(B) = Contour1.CalcXPosValue(ObjEndX(B))
            DrawLineY2(B) = Contour1.CalcYPosValue(ObjEndY(B))

            Dim Width, Height As Integer

            Dim TextAnnot1 As System.Drawing.Rectangle

            Width = Math.Abs(Point1.X - Point2.X)
            Height = Math.Abs(Point1.Y - Point2.Y)

            ' TextAnnot1 takes the corner nearest the smaller X and smaller Y, moved in by 4. For
            ' example, Point1 (10,50) and Point2 (30,20) match the third case and give X 14 and Y
            ' 24. If the two X values or the two Y values are equal, no case matches and the
            ' rectangle stays at 0,0.
            TextAnnot1 = Nothing
            If Point1.X < Point2.X And Point1.Y < Point2.Y Then
                TextAnnot1.X = Point1.X + 4
                TextAnnot1.Y = Point1.Y + 4
            Else
                If Point1.X > Point2.X And Point1.Y < Point2.Y Then
                    TextAnnot1.X = Point2.X + 4
                    TextAnnot1.Y = Point1.Y + 4
                Else
                    If Point1.X < Point2.X And Point1.Y > Point2.Y Then
                        TextAnnot1.X = Point1.X + 4
                        TextAnnot1.Y = Point2.Y + 4
                    Else
                        If Point1.X > Point2.X And Point1.Y > Point2.Y Then
                            TextAnnot1.X = Point2.X + 4
                            TextAnnot1.Y = Point2.Y + 4
                        End If
                    End If
                End If
            End If

            Dim Area As GraphicsPath

            ' These names must match the strings stored in ShapeName exactly. Any other value draws
            ' nothing. The filled types use the same outline styles as Box and Ellipse here.
            Select Case ShapeName(B)
                Case "Line"
                    Dim Line1 As New DrawLineItem(DrawLine1)
                    Line1.Style = DrawLineStyle.Line

                    Line1.StartPos = Point1
                    Line1.EndPos = Point2


                Case "Box"
                    Dim Line2 As New DrawLineItem(DrawLine1)
                    Line2.Style = DrawLineStyle.Rectangle

                    Line2.StartPos = Point1
                    Line2.EndPos = Point2

                Case "Ellipse"
                    Dim Line3 As New DrawLineItem(DrawLine1)
                    Line3.Style = DrawLineStyle.Ellipse

                    Line3.StartPos = Point1
                    Line3.EndPos = Point2


                Case "FilledEllipse"
                    Dim Line4 As New DrawLineItem(DrawLine1)
                    Line4.Style = DrawLineStyle.Ellipse

                    Line4.StartPos = Point1
                    Line4.EndPos = Point2


                Case "FilledBox"
                    Dim Line5 As New DrawLineItem(DrawLine1)
                    Line5.Style = DrawLineStyle.Rectangle

                    Line5.StartPos = Point1
                    Line5.EndPos = Point2

            End Select
        Next

        ' DrawLine1 stays active so the rebuilt items are shown, but interactive drawing is
        ' switched off again, and the undo item is disabled because the plan was just rebuilt.
        UndoDrawToolStripMenuItem.Enabled = False
        PointsToolStripLabel3.Text = CStr(IndexCount)
        DrawLine1.EnableDraw = False

        ' One Draw call shows all the notes and shapes added above.
        TChart1.Draw()
        Exit Sub
Err1:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Redraw Error")
    End Sub


    ''' <summary>
    ''' Marks every shape, note and symbol as shown, growing each flag array up to its count. Any
    ''' error jumps to ERH1, which does nothing, so it fails silently.
    ''' </summary>
    Public Sub SetVisible1()
        On Error GoTo ERH1

        For A = 1 To UndoLine
            ReDim Preserve CurrShapeExists(A)
            CurrShapeExists(A) = True

        Next

        For A = 1 To UndoText
            ReDim Preserve ShapeVisible(A)
            ShapeVisible(A) = True
        Next

        For A = 1 To ScaleSymbol
            ReDim Preserve UndoSym1(A)
            UndoSym1(A) = True
        Next

        Exit Sub
ERH1:
    End Sub

    ''' <summary>
    ''' Writes the plan as plain text lines, one value per line. A header line and a timestamp come
    ''' first, then each section tag is followed by its count and its records.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem26.Click
        On Error GoTo ERH1
        SaveFileDialog1.Filter = "Plan File(*.pln)|*.pln|All Files (*.*)|*.*"
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        Filter1 = SaveFileDialog1.FilterIndex
        Dim FNN As String
        FNN = Me.SaveFileDialog1.FileName

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Select Case Filter1

            ' Filter index 2 is "All Files", which is refused; only the .pln choice goes on to
            ' write.
            Case Is = 2
                Header = "Cannot Save This File Type"
                MsgBox(Header, MsgBoxStyle.Exclamation, "Save File Error")
                Exit Sub

            Case Else


        End Select

        ' Both calls run before the file is opened, so the arrays are in their final state before
        ' any line is written.
        GetPositions()
        CompactObjects()

        ' File number 1 is opened for output, so an existing file of the same name is replaced.
        FileOpen(1, FNN, OpenMode.Output)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The converter turns each Color into text so that it takes a single line in the file.
        Dim x As New ColorConverter()

        PrintLine(1, "Logplotms MS Plan File")
        PrintLine(1, My.Computer.Clock.LocalTime)
        PrintLine(1, "[Lines]")
        PrintLine(1, UndoLine)
        ' Each shape takes 9 lines in this order, so 2 shapes write the count line and then 18
        ' lines.
        For B = 1 To UndoLine
            PrintLine(1, CurrShapeXValue(B))
            PrintLine(1, CurrShapeYValue(B))
            PrintLine(1, ObjEndX(B))
            PrintLine(1, ObjEndY(B))
            PrintLine(1, ShapeWidth(B))
            PrintLine(1, x.ConvertToString(ShapeLineColor(B)))
            PrintLine(1, LineStyles(B))
            PrintLine(1, ShapeName(B))
            PrintLine(1, ShapeHatchStyle(B))
        Next B
        PrintLine(1, "[Text]")
        PrintLine(1, UndoText)
        For C = 1 To UndoText
            ReDim Preserve AxisText(UndoText)
            ' CurrText(1..UndoText) must already exist, as built by RedrawPlan2. The text is read
            ' back from each note, so edits made on the chart are what gets saved.
            AxisText(C) = CurrText(C).Text

            ' Each note takes 8 lines: position, text, colour, font name, bold, size and italic.
            PrintLine(1, ShapeXValue(C))
            PrintLine(1, ShapeYValue(C))
            PrintLine(1, AxisText(C))
            PrintLine(1, x.ConvertToString(ShapeColor(C)))
            PrintLine(1, AxTextFont(C))
            PrintLine(1, ShapeFontBold(C))
            PrintLine(1, ShapeFontSize(C))
            PrintLine(1, ShapeFontItalic(C))
        Next C
        PrintLine(1, "[Symbols]")
        PrintLine(1, ScaleSymbol)
        ' Each symbol takes 9 lines, ending with its angle.
        For X5 = 1 To ScaleSymbol
            PrintLine(1, ContTextX(X5))
            PrintLine(1, ContTextY(X5))
            PrintLine(1, SymbCharCode(X5))
            PrintLine(1, x.ConvertToString(CompObjectColor(X5)))
            PrintLine(1, CompFont(X5))
            PrintLine(1, CompBold(X5))
            PrintLine(1, CompTextSize(X5))
            PrintLine(1, CompItalic(X5))
            PrintLine(1, CompAngle(X5))
        Next X5

        PrintLine(1, "[Axes Font]")
        PrintLine(1, AxesTFont1)
        PrintLine(1, AxesTFontSize1)
        PrintLine(1, AxesTFontBold1)
        PrintLine(1, AxesTFontItalic1)
        PrintLine(1, x.ConvertToString(AxesColor))
        PrintLine(1, "[Title]")
        PrintLine(1, TitleTitle3)
        PrintLine(1, TitleFont1)
        PrintLine(1, TitleFontSize1)
        PrintLine(1, TitleFontBold1)
        PrintLine(1, TitleFontItalic1)
        PrintLine(1, x.ConvertToString(TitleColor))

        PrintLine(1, "[Options]")

        ' The four plan limits are written in order, one per line.
        PrintLine(1, PlanLimit1)
        PrintLine(1, PlanLimit2)
        PrintLine(1, PlanLimit3)
        PrintLine(1, PlanLimit4)
        ' The last tag is written with nothing after it.
        PrintLine(1, "[Extensions V2]")

        FileClose(1)

        System.Windows.Forms.Cursor.Current = Cursors.Default

        Exit Sub

' Any error closes file 1 and restores the cursor, and the lines already written stay on disk.
ERH1:
        FileClose(1)
        System.Windows.Forms.Cursor.Current = Cursors.Default

        MsgBox("File Did Not Save!", , "Save Error")

    End Sub

    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click

    End Sub


    ''' <summary>
    ''' Mouse zoom is allowed in both directions, and FullRepaint is turned off.
    ''' </summary>
    Private Sub TrueToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem4.Click
        TChart1.Zoom.Direction = ZoomDirections.Both
        TChart1.Zoom.FullRepaint = False
    End Sub

    Private Sub FalseToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem4.Click
        ' Setting the direction to None turns off mouse zoom.
        TChart1.Zoom.Direction = ZoomDirections.None
    End Sub

    ''' <summary>
    ''' Sets the same label format on the left, right and bottom axes of all four series, stores it
    ''' in ValueFormat1, and then refreshes. "0" rounds to whole numbers, so 1234.56 shows as 1235.
    ''' </summary>
    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click

        ValueFormat1 = "0"
        Contour1.Chart.Axes.Left.Labels.ValueFormat = "0"
        Contour1.Chart.Axes.Right.Labels.ValueFormat = "0"
        Contour1.Chart.Axes.Bottom.Labels.ValueFormat = "0"

        Surface1.Chart.Axes.Left.Labels.ValueFormat = "0"
        Surface1.Chart.Axes.Right.Labels.ValueFormat = "0"
        Surface1.Chart.Axes.Bottom.Labels.ValueFormat = "0"

        IsoSurface1.Chart.Axes.Left.Labels.ValueFormat = "0"
        IsoSurface1.Chart.Axes.Right.Labels.ValueFormat = "0"
        IsoSurface1.Chart.Axes.Bottom.Labels.ValueFormat = "0"


        ColorGrid1.Chart.Axes.Left.Labels.ValueFormat = "0"
        ColorGrid1.Chart.Axes.Right.Labels.ValueFormat = "0"
        ColorGrid1.Chart.Axes.Bottom.Labels.ValueFormat = "0"

        TChart1.Refresh()
    End Sub

    Private Sub ToolStripMenuItem38_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem38.Click
        ' "0.0" keeps one decimal, so 1234.56 shows as 1234.6.
        ValueFormat1 = "0.0"

        Contour1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Contour1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Contour1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

        Surface1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Surface1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Surface1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

        IsoSurface1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        IsoSurface1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        IsoSurface1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"


        ColorGrid1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        ColorGrid1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        ColorGrid1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

        TChart1.Refresh()
    End Sub

    Private Sub ToolStripMenuItem39_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem39.Click
        ' "#,##0.00" adds group separators and two decimals, so 1234.5 shows as 1,234.50, with
        ' separators that follow the current culture.
        ValueFormat1 = "#,##0.00"

        Contour1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Contour1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Contour1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

        Surface1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Surface1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Surface1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

        IsoSurface1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        IsoSurface1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        IsoSurface1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"


        ColorGrid1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        ColorGrid1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        ColorGrid1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

        TChart1.Refresh()
    End Sub

    Private Sub E0ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles E0ToolStripMenuItem.Click
        ' "#.0E+0" gives scientific notation with one decimal, so 1234.5 shows as 1.2E+3.
        ValueFormat1 = "#.0E+0"

        Contour1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Contour1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Contour1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

        Surface1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Surface1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Surface1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

        IsoSurface1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        IsoSurface1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        IsoSurface1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"


        ColorGrid1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        ColorGrid1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        ColorGrid1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

        TChart1.Refresh()
    End Sub

End Class
