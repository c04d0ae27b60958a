' Event handlers for the ContMap form's chart, toolbar text box, grid and 3D menu item. A typed
' point number or a grid row colours that point red on Contour1 and restores the previous one from
' ContColorsColor, with HighlightedPoint carrying the index between selections. After each chart
' repaint, TChart1_AfterDraw paints three layers on top in turn: rotated one-character text items,
' drill symbols at the data points, and hatched fills for drawn ellipses and boxes. The legend
' handler reformats level values to Kriging.ContDecPoints decimals. The Delete key removes
' selected drawn objects and lowers ContDrawingNObj by one for each object removed.
#Region "Imports"
Option Strict Off
Option Explicit On

Imports Steema
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports System
Imports System.Drawing.Printing
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports FlexCell
Imports System.Drawing.Drawing2D
#End Region

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ' Moving Symbol Variables
    Dim HighlightedPoint As Integer
    'Variables for Symbols
    Dim SymbChar() As Single
    ''' <summary>
    ''' Base colour of each data point; used to undo the red highlight and to colour each point's
    ''' symbol in AfterDraw.
    ''' </summary>
    Dim ContColorsColor() As Color
    ''' <summary>
    ''' Number of data points; bounds the typed point index and the symbol loop, which runs from 0
    ''' to ContNumPoints - 1.
    ''' </summary>
    Dim ContNumPoints As Integer
    ''' <summary>
    ''' Data coordinates of the points; a symbol is drawn only when its point lies inside the
    ''' current bottom and left axis ranges.
    ''' </summary>
    Dim PointX() As Double
    Dim PointY() As Double
    Dim ShowSymbols As Boolean

    'drawing lines
    Dim ContDrawingType() As String
    Dim ContNDrawingLines As Integer

    ' Variables for mouse selection of drawn objects
    Dim ContLineSelected As Boolean
    ''' <summary>
    ''' SelectedObjIndex is the index the Delete handler uses in CurrShapeExists, CurrentPoly,
    ''' ContPolyPar and UndoSym1.
    ''' </summary>
    Dim ContPolySelected As Boolean
    Dim SelectedObjIndex As Integer
    Dim CurrentPoly As Steema.TeeChart.Tools.RectangleTool()

    ' Variables for Undo Draw
    Dim ContLinePar() As Boolean
    Dim ContPolyPar() As Boolean
    Dim ContTextPar() As Boolean
    ''' <summary>
    ''' Count of drawn objects; each object removed by the Delete key lowers it by one.
    ''' </summary>
    Dim ContDrawingNObj As Integer

    ' Variables for Filled Objects
    Dim FillStyle() As Drawing2D.HatchStyle

    ' List of Properties of Drawing Text
    Dim ContTextFontName() As String
    Dim ContTextFontSize() As Single
    Dim ContTextFontBold() As Boolean
    Dim ContTextFontItalic() As Boolean
    Dim ContTextFontUnderline() As Boolean
    Dim ContTextFontColor() As Color
    Dim ContTextAngle() As Single
    Dim SymbCharCode() As Single
    ''' <summary>
    ''' Data coordinates of each text item, indexed from 1 like the Comp arrays read in AfterDraw.
    ''' </summary>
    Dim ContTextX() As Single
    Dim ContTextY() As Single
    Dim ContDrawTextNObj As Integer
    ''' <summary>
    ''' Pixel positions of the text items, rewritten on every repaint by AfterDraw.
    ''' </summary>
    Dim ValXOrd() As Single
    Dim ValYOrd() As Single

    'Drawing text variables
    Dim CurrentAnnotation As Steema.TeeChart.Tools.Annotation
    Dim AnnotationClicked As Boolean

    ''' <summary>
    ''' Enter takes a 1-based point number: typing "3" selects index 2. The previous point's colour
    ''' is restored first. Non-numeric text makes CInt raise, and On Error then ends the handler
    ''' with no point highlighted.
    ''' </summary>
    Private Sub ToolStripTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress
        On Error GoTo L0
        Dim i, XPos, YPos As Integer
        Select Case e.KeyChar
            Case ControlChars.Cr
                Contour1(HighlightedPoint).Color = ContColorsColor(HighlightedPoint)
                i = CInt(ToolStripTextBox2.Text) - 1
                ' An out-of-range number also leaves no point highlighted, because the old colour
                ' has already been restored.
                If i >= 0 And i < ContNumPoints Then
                    Contour1(i).Color = Color.Red
                    ' HighlightedPoint lets the next selection restore this point's colour.
                    HighlightedPoint = i
                    ' Pixel position of the chosen point on Contour1, which MoveSymbol receives.
                    XPos = Contour1.CalcXPos(i)
                    YPos = Contour1.CalcYPos(i)
                    MoveSymbol(i, XPos, YPos)
                End If
        End Select
        Exit Sub
L0:
    End Sub

    Private Sub ToolStripTextBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ToolStripTextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ToolStripTextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyValue
            Case 13
        End Select
    End Sub

    Private Sub ToolStripTextBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    ''' <summary>
    ''' Grid row 1 maps to point 0. There is no range check, so any error ends the handler quietly,
    ''' possibly after the previous colour has already been restored.
    ''' </summary>
    Private Sub Grid1_RowColChange(ByVal sender As Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs)
        On Error GoTo L0
        Contour1(HighlightedPoint).Color = ContColorsColor(HighlightedPoint)
        Dim i As Integer = e.Row - 1
        Contour1(i).Color = Color.Red
        HighlightedPoint = i
L0:
    End Sub

    ''' <summary>
    ''' Switches to a 3D view. If Series(1) is inactive, the user must confirm deleting all drawing
    ''' items first, and Cancel leaves the chart unchanged.
    ''' </summary>
    Private Sub DChartToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DChartToolStripMenuItem.Click
        On Error GoTo L0
        Dim Msg, Title As String
        Dim Response As DialogResult
        If Not TChart1.Series(1).Active Then
            Title = "DeleteAll?"
            Msg = "All Drawing Items will be Deleted"
            Response = MessageBox.Show(Msg, Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If Response = DialogResult.Cancel Then
                Exit Sub
            End If
            DeleteAll2()
        End If
        UnDoStatus()
        ' Only Series(0) stays active, and the 2D position boxes, axis titles and legend are
        ' hidden.
        TChart1.Series(0).Active = True
        TChart1.Series(1).Active = False
        TChart1.Series(2).Active = False
        TChart1.Series(3).Active = False
        TChart1.Aspect.View3D = True
        TChart1.Axes.Bottom.Title.Text = ""
        TChart1.Axes.Left.Title.Text = ""
        XToolStripTextBox1.Visible = False
        YToolStripTextBox1.Visible = False
        XToolStripLabel1.Visible = False
        YToolStripLabel1.Visible = False
        ChartLegendToolStripMenuItem.Checked = False
        TChart1.Legend.Visible = False
        Rotate1.Active = True
        With IsoSurface1
            .SmoothPalette = True
            .UsePalette = True
        End With
        DisableToolbar()
        Exit Sub
L0:
    End Sub

    Private Sub ContMap_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged
    End Sub

    ''' <summary>
    ''' Runs after every repaint, so all three layers are redrawn each time. Any error jumps to L1
    ''' and ends the whole pass, which skips the layers that come later.
    ''' </summary>
    Private Sub TChart1_AfterDraw(ByVal sender As Object, ByVal g As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw
        Dim XPos, YPos As Single
        Dim StartPoint, EndPoint As System.Drawing.Point
        On Error GoTo L1
        ' Sizes are in pixels, so CompTextSize and SymbSize1 are pixel heights.
        g.Font.Unit = GraphicsUnit.Pixel
        Dim i As Integer
        Dim SymbX, SymbY, SymbWidth, SymbHeight, SymbTextWidth As Single
        Dim ObjWidth, ObjHeight As Integer
        Dim ObjRect As System.Drawing.Rectangle
        Dim ObjPath As GraphicsPath
        Dim EllipseBrush As HatchBrush
        Dim EllipseRegion As System.Drawing.Region
        Dim BoxBrush As HatchBrush
        Dim BoxRegion As System.Drawing.Region

        ' Text items are numbered from 1 to ScaleSymbol, and only those with UndoSym1(i) set are
        ' drawn.
        For i = 1 To ScaleSymbol
            If UndoSym1(i) Then
                g.Font.Name = CompFont(i)
                g.Font.Size = CInt(CompTextSize(i))
                g.Font.Italic = CompItalic(i)
                g.Font.Bold = CompBold(i)
                g.Font.Underline = ContTextFontUnderline(i)
                g.Font.Color = CompObjectColor(i)
                Dim LineHeight, CharWidth, CharHeight, RotWidth, RotHeight, RotWidth1, RotHeight1, AngleRad, NormalRad As Single
                Dim TextFamily As New FontFamily(CompFont(i))
                Dim CharFont As New System.Drawing.Font(TextFamily, CompTextSize(i), FontStyle.Regular, GraphicsUnit.Pixel)
                Dim TextOrigin As New PointF(10.0F, 10.0F)
                Dim LineSpacing As Integer = CInt(TextFamily.GetLineSpacing(g.Font.Style) * g.Font.Size / TextFamily.GetEmHeight(g.Font.Style))
                Dim Descent As Integer = CInt(TextFamily.GetCellDescent(g.Font.Style) * g.Font.Size / TextFamily.GetEmHeight(g.Font.Style))
                Dim Ascent As Integer = CInt(TextFamily.GetCellAscent(g.Font.Style) * g.Font.Size / TextFamily.GetEmHeight(g.Font.Style))
                Descent = LineSpacing - Ascent
                LineHeight = g.Font.DrawingFont.Height
                CharHeight = g.Font.DrawingFont.Height
                ' Each text item is drawn as one character whose code is SymbCharCode(i). For
                ' example, 65 gives "A".
                CharWidth = g.TextWidth(CStr(Chr(CInt(SymbCharCode(i)))))
                Dim TextAngle As Double = CompAngle(i)
                ' The angle is negated, matching the -CompAngle passed to RotateLabel.
                ' NormalRad is the direction at right angles to the text.
                AngleRad = -TextAngle * 3.1415926 / 180.0
                NormalRad = 1.5707963 - AngleRad
                ' These are the extents of the rotated character box. At angle 0, AngleRad is 0
                ' and NormalRad is pi/2, so RotWidth = CharWidth and RotHeight = CharHeight.
                RotWidth = CharHeight * Math.Cos(NormalRad) + CharWidth * Math.Cos(AngleRad)
                RotHeight = CharHeight * Math.Sin(NormalRad) + CharWidth * Math.Sin(AngleRad)
                RotWidth1 = LineHeight * Math.Cos(NormalRad) + CharWidth * Math.Cos(AngleRad)
                RotHeight1 = LineHeight * Math.Sin(NormalRad) + CharWidth * Math.Sin(AngleRad)
                ' The first active series supplies the data-to-pixel mapping. If none is active,
                ' XPos and YPos keep the values from the previous item, or 0 for the first.
                If Contour1.Active Then
                    XPos = Contour1.CalcXPosValue(ContTextX(i))
                    YPos = Contour1.CalcYPosValue(ContTextY(i))
                ElseIf ColorGrid1.Active Then
                    XPos = ColorGrid1.CalcXPosValue(ContTextX(i))
                    YPos = ColorGrid1.CalcYPosValue(ContTextY(i))
                ElseIf Surface1.Active Then
                    XPos = Surface1.CalcXPosValue(ContTextX(i))
                    YPos = Surface1.CalcYPosValue(ContTextY(i))
                ElseIf IsoSurface1.Active Then
                    XPos = IsoSurface1.CalcXPosValue(ContTextX(i))
                    YPos = IsoSurface1.CalcYPosValue(ContTextY(i))
                End If
                ' Shifts the anchor so the character is centred on its point. At angle 0, with
                ' width 10 and height 20 at pixel (100,200), X = 95 and Y = 200 + 10 - 20 = 190.
                XPos = XPos - RotWidth / 2
                YPos = YPos + RotHeight / 2
                YPos = YPos - CharHeight * Math.Cos(AngleRad)
                ' LineHeight and CharHeight are the same font height, so RotWidth1 equals RotWidth
                ' and these two shifts are zero.
                XPos = XPos - (RotWidth1 - RotWidth) / 2
                YPos = YPos - (RotHeight1 - RotHeight) / 2
                ' ReDim Preserve grows each array up to index i and keeps the earlier entries.
                ReDim Preserve ValXOrd(i)
                ReDim Preserve ValYOrd(i)
                ValXOrd(i) = XPos
                ValYOrd(i) = YPos
                g.RotateLabel(Convert.ToInt32(XPos), Convert.ToInt32(YPos), CStr(Chr(CInt(SymbCharCode(i)))), -CompAngle(i))
                CharFont.Dispose()
                TextFamily.Dispose()
            End If
        Next

        ' Symbols are drawn only in the Contour1 or ColorGrid1 views. Positions come from
        ' Contour1's mapping even when ColorGrid1 is the active series.
        If ShowSymbols Then
            If Contour1.Active Or ColorGrid1.Active Then
                For i = 0 To ContNumPoints - 1
                    If PointX(i) >= TChart1.Axes.Bottom.Minimum And PointX(i) <= TChart1.Axes.Bottom.Maximum And PointY(i) >= TChart1.Axes.Left.Minimum And PointY(i) <= TChart1.Axes.Left.Maximum Then
                        ConvertSymbol(i)
                        ' Each symbol is one character of the DrillSymbol font, whose code is
                        ' SymbChar(i).
                        g.Font.Name = "DrillSymbol"
                        g.Font.Size = CInt(Module1.SymbSize1)
                        g.Font.Italic = False
                        g.Font.Bold = False
                        g.Font.Underline = False
                        g.Font.Color = ContColorsColor(i)
                        SymbX = Contour1.CalcXPosValue(PointX(i))
                        SymbY = Contour1.CalcYPosValue(PointY(i))
                        SymbHeight = g.Font.DrawingFont.Height
                        SymbTextWidth = g.TextWidth(CStr(Chr(CInt(SymbChar(i)))))
                        SymbWidth = SymbTextWidth
                        ' Centres the character on the point. At pixel (50,60), with width 8 and
                        ' height 12, the top-left is (46,54).
                        SymbX = SymbX - SymbWidth / 2
                        SymbY = SymbY - SymbHeight / 2
                        g.TextOut(Convert.ToInt32(SymbX), Convert.ToInt32(SymbY), CStr(Chr(CInt(SymbChar(i)))))
                    End If
                Next
            End If
        End If

        ' DrawLine7's handles are drawn both before and after the fills, so the second call puts
        ' them on top of any fill.
        If DrawLine7.Active Then
            DrawLine7.Lines(0).DrawHandles()
        End If

        ' Shape i pairs with line i - 1, because ShapeName, ShapeHatchStyle and ShapeLineColor are
        ' 1-based.
        If DrawLine1.Lines.Count > 0 Then
            For i = 1 To UndoLine
                StartPoint.X = DrawLine1.Lines(i - 1).StartHandle.X
                StartPoint.Y = DrawLine1.Lines(i - 1).StartHandle.Y
                EndPoint.X = DrawLine1.Lines(i - 1).EndHandle.X
                EndPoint.Y = DrawLine1.Lines(i - 1).EndHandle.Y
                ObjWidth = Math.Abs(DrawLine1.Lines(i - 1).EndHandle.X - DrawLine1.Lines(i - 1).StartHandle.X)
                ObjHeight = Math.Abs(DrawLine1.Lines(i - 1).EndHandle.Y - DrawLine1.Lines(i - 1).StartHandle.Y)
                ObjRect = New System.Drawing.Rectangle()
                ' The top-left corner is the smaller X and Y of the two handles plus 4 pixels.
                ' Start (10,50) and end (40,20) give (14,24), size 30 by 30. If the handles share
                ' an X or a Y, no branch matches and the corner stays at (0,0).
                If StartPoint.X < EndPoint.X And StartPoint.Y < EndPoint.Y Then
                    ObjRect.X = StartPoint.X + 4
                    ObjRect.Y = StartPoint.Y + 4
                ElseIf StartPoint.X > EndPoint.X And StartPoint.Y < EndPoint.Y Then
                    ObjRect.X = EndPoint.X + 4
                    ObjRect.Y = StartPoint.Y + 4
                ElseIf StartPoint.X < EndPoint.X And StartPoint.Y > EndPoint.Y Then
                    ObjRect.X = StartPoint.X + 4
                    ObjRect.Y = EndPoint.Y + 4
                ElseIf StartPoint.X > EndPoint.X And StartPoint.Y > EndPoint.Y Then
                    ObjRect.X = EndPoint.X + 4
                    ObjRect.Y = EndPoint.Y + 4
                End If
                ObjPath = New GraphicsPath()
                ' Only FilledEllipse and FilledBox get a fill; other shape names only create and
                ' dispose an empty path.
                Select Case ShapeName(i)
                    Case "FilledEllipse"
                        ObjRect.Height = ObjHeight
                        ObjRect.Width = ObjWidth
                        ' The transparent background lets the chart show between the hatch lines.
                        EllipseBrush = New HatchBrush(ShapeHatchStyle(i), ShapeLineColor(i), Color.Transparent)
                        ObjPath.AddEllipse(ObjRect)
                        EllipseRegion = New System.Drawing.Region(ObjPath)
                        g.FillRegion(EllipseBrush, EllipseRegion)
                        EllipseBrush.Dispose()
                        EllipseRegion.Dispose()
                    Case "FilledBox"
                        ObjRect.Height = ObjHeight
                        ObjRect.Width = ObjWidth
                        BoxBrush = New HatchBrush(ShapeHatchStyle(i), ShapeLineColor(i), Color.Transparent)
                        ObjPath.AddRectangle(ObjRect)
                        BoxRegion = New System.Drawing.Region(ObjPath)
                        g.FillRegion(BoxBrush, BoxRegion)
                        BoxBrush.Dispose()
                        BoxRegion.Dispose()
                End Select
                ObjPath.Dispose()
            Next
        End If

        If DrawLine7.Active Then
            DrawLine7.Lines(0).DrawHandles()
        End If
        Exit Sub
L1:
    End Sub

    Private Sub TChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.Click
        ' Nothing sets AnnotationClicked, so every click on the chart hides the point callout.
        If Not AnnotationClicked Then CurrentAnnotation.Active = False
        AnnotationClicked = False
    End Sub

    Private Sub TChart1_ClickSeries(ByVal sender As Object, ByVal s As Steema.TeeChart.Styles.Series, ByVal valueIndex As Integer, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries
    End Sub

    Private Sub TChart1_GetLegendRect(ByVal sender As Object, ByVal e As Steema.TeeChart.GetLegendRectEventArgs) Handles TChart1.GetLegendRect
    End Sub

    ''' <summary>
    ''' Legend rows run in reverse order of the levels. With ContLevels = 10, row 0 shows
    ''' ContLevelsVal(10) and row 9 shows ContLevelsVal(1).
    ''' </summary>
    Private Sub TChart1_GetLegendText(ByVal sender As Object, ByVal e As Steema.TeeChart.GetLegendTextEventArgs) Handles TChart1.GetLegendText
        On Error GoTo L0
        If Contour1.Active Then
            Select Case Kriging.ContDecPoints
                Case 0
                    ' ContDecPoints from 0 to 6 gives that many fixed decimals; for example,
                    ' 3.14159 with 2 gives "3.14".
                    e.Text = Format(Kriging.ContLevelsVal(CInt(Kriging.ContLevels - e.Index)), "###0")
                Case 1
                    e.Text = Format(Kriging.ContLevelsVal(CInt(Kriging.ContLevels - e.Index)), "###0.0")
                Case 2
                    e.Text = Format(Kriging.ContLevelsVal(CInt(Kriging.ContLevels - e.Index)), "###0.00")
                Case 3
                    e.Text = Format(Kriging.ContLevelsVal(CInt(Kriging.ContLevels - e.Index)), "###0.000")
                Case 4
                    e.Text = Format(Kriging.ContLevelsVal(CInt(Kriging.ContLevels - e.Index)), "###0.0000")
                Case 5
                    e.Text = Format(Kriging.ContLevelsVal(CInt(Kriging.ContLevels - e.Index)), "###0.00000")
                Case 6
                    e.Text = Format(Kriging.ContLevelsVal(CInt(Kriging.ContLevels - e.Index)), "###0.000000")
                Case Else
                    ' Any other setting shows one to three decimals: 2.5 gives "2.5" and 2.12345
                    ' gives "2.123".
                    e.Text = Format(Kriging.ContLevelsVal(CInt(Kriging.ContLevels - e.Index)), "###0.0##")
            End Select
        Else
            ' For the other series, the chart's own text is parsed back and reformatted. CSng reads
            ' it in the current culture, as the chart wrote it.
            Dim LegendValue As Single = CSng(e.Text)
            ' If the text does not parse, CSng raises and the chart's own text is kept unchanged.
            Select Case Kriging.ContDecPoints
                Case 0
                    e.Text = Format(LegendValue, "###0")
                Case 1
                    e.Text = Format(LegendValue, "###0.0")
                Case 2
                    e.Text = Format(LegendValue, "###0.00")
                Case 3
                    e.Text = Format(LegendValue, "###0.000")
                Case 4
                    e.Text = Format(LegendValue, "###0.0000")
                Case 5
                    e.Text = Format(LegendValue, "###0.00000")
                Case 6
                    e.Text = Format(LegendValue, "###0.000000")
                Case Else
                    e.Text = Format(LegendValue, "###0.0##")
            End Select
        End If
        Exit Sub
L0:
    End Sub

    ''' <summary>
    ''' In the Contour1 or ColorGrid1 views, one key press can remove a selected line, a selected
    ''' rectangle and the active text item together. Each removal disables Undo Draw and lowers the
    ''' object count by one.
    ''' </summary>
    Private Sub TChart1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown
        On Error GoTo L0
        Select Case e.KeyCode
            Case Keys.Delete
                If Contour1.Active Or ColorGrid1.Active Then
                    If ContLineSelected Then
                        DrawLine1.DeleteSelected()
                        UndoDrawToolStripMenuItem.Enabled = False
                        CurrShapeExists(SelectedObjIndex) = False
                        CompactObjects()
                        ContDrawingNObj = ContDrawingNObj - 1
                        ContLineSelected = False
                    End If
                    If ContPolySelected Then
                        UndoDrawToolStripMenuItem.Enabled = False
                        ' The rectangle tool stays in CurrentPoly. It is hidden by turning its pen
                        ' off and making its fill transparent, and the pen colour is left black.
                        CurrentPoly(SelectedObjIndex).Shape.Pen.Visible = True
                        CurrentPoly(SelectedObjIndex).Shape.Pen.Color = Color.Black
                        CurrentPoly(SelectedObjIndex).Shape.Pen.Visible = False
                        CurrentPoly(SelectedObjIndex).Shape.Transparent = True
                        ContPolySelected = False
                        ContPolyPar(SelectedObjIndex) = False
                        CompactObjects()
                        ContDrawingNObj = ContDrawingNObj - 1
                    End If
                    ' Clearing UndoSym1(SelectedObjIndex) stops AfterDraw from drawing that text
                    ' item, since it draws only entries that are still set.
                    If DrawLine7.Active Then
                        DrawLine7.Active = False
                        UndoDrawToolStripMenuItem.Enabled = False
                        UndoSym1(SelectedObjIndex) = False
                        CompactObjects()
                        ContDrawingNObj = ContDrawingNObj - 1
                    End If
                Else
                    ' In the other views only lines are removed, and CurrShapeExists and
                    ' CompactObjects are not touched.
                    If ContLineSelected Then
                        DrawLine1.DeleteSelected()
                        UndoDrawToolStripMenuItem.Enabled = False
                        ContDrawingNObj = ContDrawingNObj - 1
                        ContLineSelected = False
                    End If
                End If
        End Select
        Exit Sub
L0:
    End Sub

    Private Sub TChart1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDoubleClick
    End Sub
End Class 'ContMap
