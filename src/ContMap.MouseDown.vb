' Handles a press on the chart by storing the press position and, depending on which drawing-mode
' flags are set, adding a text label, a symbol, or a line, box or ellipse to the form's drawing
' state. Each placed item adds one entry to the shared undo log, where LastLine indexes
' UndoAction, and grows its own kind's parallel arrays by one element at that kind's counter.
' Pixel positions are also converted to axis values through the first active series among
' Contour1, ColorGrid1, IsoSurface1 and Surface1. The text flag is cleared after a press; this
' handler leaves the other mode flags as they were.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ' Drawing state: the press position, the undo order, and one set of arrays per kind of item.
    ' The undo order is LastLine/UndoAction (ContMap.Undo); the symbols (ScaleSymbol, ContMap.Undo)
    ' keep their position in ContTextX/ContTextY, character in SymbCharCode, style in CompFont,
    ' CompTextSize, CompBold, CompItalic, ContTextFontUnderline, CompObjectColor, angle in CompAngle
    ' and visibility in UndoSym1 (ContMap.Undo, .ChartEvents and .OpenPlan); texts keep their font
    ' name in AxTextFont and string in AxisText (ContMap.OpenPlan).
    Dim OldX, OldY As Single
    ''' <summary>
    ''' Each counter is incremented before its arrays are grown, so it always equals the highest
    ''' index this handler has filled; starting from 0, the first item of a kind lands at index 1
    ''' and index 0 is left unfilled here.
    ''' </summary>
    Dim UndoText, UndoLine As Integer
    ''' <summary>
    ''' Set to True here only when a symbol is placed; no branch in this handler resets it.
    ''' </summary>
    Dim ItemDrawn As Boolean
    ' Text items, indexed by UndoText
    Dim CurrText() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' Per-text copies of the style and position, filled from the current Text* settings at the
    ''' moment the text is placed.
    ''' </summary>
    Dim ShapeColor() As Color
    Dim ShapeFontSize(), StartLeftTextOnGrid(), StartTopTextOnGrid() As Single
    Dim ShapeFontBold(), ShapeFontItalic(), ShapeFontUnderline(), ShapeVisible() As Boolean
    ''' <summary>
    ''' Axis-value position of each text's top-left corner; it stays 0 when no series is active.
    ''' </summary>
    Dim ShapeXValue(), ShapeYValue() As Double
    ' Symbols, indexed by ScaleSymbol
    Dim CurrSymbolX(), CurrSymbolY() As Single
    ' Lines, boxes and ellipses, indexed by UndoLine
    Dim ShapeName() As String
    ''' <summary>
    ''' Press position in pixels of each line-type item, with its pen width in ShapeWidth.
    ''' </summary>
    Dim ShapeWidth(), CurrShapeX(), CurrShapeY() As Single
    Dim ShapeLineColor() As Color
    Dim LineStyles() As DashStyle
    ''' <summary>
    ''' Receives the current FillPat for every shape kind, plain lines included.
    ''' </summary>
    Dim ShapeHatchStyle() As HatchStyle
    Dim CurrShapeXValue(), CurrShapeYValue() As Double
    ''' <summary>
    ''' Declared with one element (index 0), unlike the other arrays, which stay unallocated until
    ''' their first ReDim Preserve; the ReDims below extend it in step with UndoLine.
    ''' </summary>
    Dim CurrShapeExists(0) As Boolean

#Region "MouseEvents"
    ''' <summary>
    ''' Branches run in a fixed order: select check, text, symbol, then line, filled box, box,
    ''' ellipse and filled ellipse. Every branch whose flag is set runs on the same press, so one
    ''' click can place more than one item.
    ''' </summary>
    Private Sub TChart1_MouseDown(ByVal sender As System.Object, ByVal d As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown
        ' Any runtime error jumps to the empty label at the end and leaves the handler silently.
        ' Steps already done, such as counters already incremented, stay as they are.
        On Error GoTo DrawBox_MouseDown_Error

        ' The press position is kept in form fields, so it is still available after this event
        ' returns.
        OldX = d.X
        OldY = d.Y
        ' A press ends the line selection; the DrawLine1 Select event that follows marks a line hit.
        ContLineSelected = False
        ' A newly placed item ends Redo, which could only bring back what the last Undo removed.
        If TextGraph Or ModifySymb2 Or Line_Draw Or Filledboxdownflag Or BoxDraw Or InsCircle Or FilledellipsedownFlag Then ToolStripMenuItem11.Enabled = False
        ' CheckObject1 gets the press point first, but the placement branches below still run if
        ' their flags are set.
        If SelectMode = True Then CheckObject1(d.X, d.Y)
        If TextGraph = True Then
            ' LastLine counts undo steps across all shape kinds, and UndoAction records which kind
            ' each step was. UndoText separately indexes the text-only arrays, so the two counters
            ' differ once other kinds are placed.
            LastLine = LastLine + 1
            ' UndoAction grows by one per item. For example, text, line, text gives LastLine 3 and
            ' UndoAction(1..3) = UndoText, UndoLine, UndoText, while UndoText reaches 2 and
            ' UndoLine 1.
            ReDim Preserve UndoAction(LastLine)
            UndoAction(LastLine) = "UndoText"

            UndoText = UndoText + 1
            ' One RectangleTool per text item, attached to TChart1.Chart and kept at index
            ' UndoText.
            ReDim Preserve CurrText(UndoText)
            CurrText(UndoText) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)

            ' Pixel units let Left and Top below take the mouse coordinates directly.
            CurrText(UndoText).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            CurrText(UndoText).AllowResize = True
            CurrText(UndoText).AllowEdit = True
            ' Editing and resizing are allowed, but dragging is not, so the tool is not moved by
            ' mouse drags.
            CurrText(UndoText).AllowDrag = False
            CurrText(UndoText).AutoSize = True

            ' A transparent shape shows only the text, which takes the current text colour, font,
            ' size and style.
            CurrText(UndoText).Shape.Transparent = True
            CurrText(UndoText).Shape.Font.Color = TextColor
            CurrText(UndoText).Shape.Font.Name = TextFont
            CurrText(UndoText).Shape.Font.Size = TextFontSize
            CurrText(UndoText).Shape.Font.Bold = TextFontBold
            CurrText(UndoText).Shape.Font.Italic = TextFontItalic
            CurrText(UndoText).Shape.Font.Underline = TextFontUnderline

            ' CustomPosition makes the tool use the Left and Top set below.
            CurrText(UndoText).Shape.CustomPosition = True
            CurrText(UndoText).Text = "Enter Text"
            ' EndEdit runs after the placeholder text is set, so the placeholder is in place
            ' before the height is read for positioning.
            CurrText(UndoText).EndEdit()

            CurrText(UndoText).Left = d.X
            ' Left is the press X, and Top centres the text vertically on the press. With a press
            ' at Y=200 and a bounds height of 20, Top is 190.
            CurrText(UndoText).Top = d.Y - CurrText(UndoText).Bounds.Height / 2

            CurrText(UndoText).Shape.Visible = True
            ' All text arrays are grown to UndoText together, so one index gives every property of
            ' one text item.
            ReDim Preserve ShapeColor(UndoText)
            ReDim Preserve AxTextFont(UndoText)
            ReDim Preserve ShapeFontSize(UndoText)
            ReDim Preserve ShapeFontBold(UndoText)
            ReDim Preserve ShapeFontItalic(UndoText)
            ReDim Preserve ShapeFontUnderline(UndoText)
            ReDim Preserve AxisText(UndoText)

            ReDim Preserve StartLeftTextOnGrid(UndoText)
            ReDim Preserve StartTopTextOnGrid(UndoText)
            ReDim Preserve ShapeXValue(UndoText)
            ReDim Preserve ShapeYValue(UndoText)

            ReDim Preserve ShapeVisible(UndoText)

            ShapeVisible(UndoText) = True
            ShapeColor(UndoText) = TextColor
            AxTextFont(UndoText) = TextFont
            ShapeFontSize(UndoText) = TextFontSize
            ShapeFontBold(UndoText) = TextFontBold

            ShapeFontItalic(UndoText) = TextFontItalic
            ShapeFontUnderline(UndoText) = TextFontUnderline
            ' The start position is read back from the tool rather than taken from the mouse, so
            ' it includes the centring offset applied to Top.
            StartLeftTextOnGrid(UndoText) = CurrText(UndoText).Left
            StartTopTextOnGrid(UndoText) = CurrText(UndoText).Top

            ' Only the first active series in the nested chain converts the position. If none of
            ' the four is active, ShapeXValue and ShapeYValue keep the 0 that ReDim Preserve gives
            ' a new element.
            If Contour1.Active Then
                ShapeXValue(UndoText) = Contour1.XScreenToValue(StartLeftTextOnGrid(UndoText))
                ShapeYValue(UndoText) = Contour1.YScreenToValue(StartTopTextOnGrid(UndoText))
            Else
                If ColorGrid1.Active Then
                    ShapeXValue(UndoText) = ColorGrid1.XScreenToValue(StartLeftTextOnGrid(UndoText))
                    ShapeYValue(UndoText) = ColorGrid1.YScreenToValue(StartTopTextOnGrid(UndoText))
                Else
                    If IsoSurface1.Active Then
                        ShapeXValue(UndoText) = IsoSurface1.XScreenToValue(StartLeftTextOnGrid(UndoText))
                        ShapeYValue(UndoText) = IsoSurface1.YScreenToValue(StartTopTextOnGrid(UndoText))
                    Else

                        If Surface1.Active Then
                            ShapeXValue(UndoText) = Surface1.XScreenToValue(StartLeftTextOnGrid(UndoText))
                            ShapeYValue(UndoText) = Surface1.YScreenToValue(StartTopTextOnGrid(UndoText))
                        End If
                    End If
                End If
            End If


            ' The tool is set active and visible again after its arrays are filled.
            CurrText(UndoText).Active = True
            CurrText(UndoText).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        ' Symbol placement is checked after the text branch, so a press with both flags set adds a
        ' text and a symbol, and LastLine grows by 2.
        If ModifySymb2 = True Then
            ItemDrawn = True
            LastLine = LastLine + 1
            ReDim Preserve UndoAction(LastLine)
            UndoAction(LastLine) = "UndoSymbol"

            ' All symbol arrays below are indexed by ScaleSymbol and grow together, one element per
            ' placed symbol.
            ScaleSymbol = ScaleSymbol + 1
            ReDim Preserve CurrSymbolX(ScaleSymbol)
            ReDim Preserve CurrSymbolY(ScaleSymbol)
            ReDim Preserve ContTextX(ScaleSymbol)
            ReDim Preserve ContTextY(ScaleSymbol)
            ReDim Preserve SymbCharCode(ScaleSymbol)
            ReDim Preserve CompTextSize(ScaleSymbol)
            ReDim Preserve CompObjectColor(ScaleSymbol)
            ReDim Preserve CompFont(ScaleSymbol)
            ReDim Preserve ContTextFontUnderline(ScaleSymbol)
            ReDim Preserve CompItalic(ScaleSymbol)
            ReDim Preserve CompBold(ScaleSymbol)
            ReDim Preserve UndoSym1(ScaleSymbol)
            ReDim Preserve CompAngle(ScaleSymbol)
            ' The pixel press point is kept in CurrSymbolX/Y, and its axis-value form in
            ' ContTextX/Y below, using the same series order as for texts.
            CurrSymbolX(ScaleSymbol) = d.X
            CurrSymbolY(ScaleSymbol) = d.Y
            If Contour1.Active Then
                ContTextX(ScaleSymbol) = Contour1.XScreenToValue(CurrSymbolX(ScaleSymbol))
                ContTextY(ScaleSymbol) = Contour1.YScreenToValue(CurrSymbolY(ScaleSymbol))

            Else
                If ColorGrid1.Active Then
                    ContTextX(ScaleSymbol) = ColorGrid1.XScreenToValue(CurrSymbolX(ScaleSymbol))
                    ContTextY(ScaleSymbol) = ColorGrid1.YScreenToValue(CurrSymbolY(ScaleSymbol))
                Else
                    If IsoSurface1.Active Then

                        ContTextX(ScaleSymbol) = IsoSurface1.XScreenToValue(CurrSymbolX(ScaleSymbol))
                        ContTextY(ScaleSymbol) = IsoSurface1.YScreenToValue(CurrSymbolY(ScaleSymbol))
                    Else
                        If Surface1.Active Then
                            ContTextX(ScaleSymbol) = Surface1.XScreenToValue(CurrSymbolX(ScaleSymbol))
                            ContTextY(ScaleSymbol) = Surface1.YScreenToValue(CurrSymbolY(ScaleSymbol))
                        End If
                    End If
                End If
            End If

            ' The symbol's character code in its font, chosen in the symbol or strike dialog.
            SymbCharCode(ScaleSymbol) = SymbSelected
            ' CompFont receives the current font name, not any text.
            CompFont(ScaleSymbol) = TextFont
            ' The symbol takes its size, weight, slant, underline and colour from the current text
            ' settings.
            CompTextSize(ScaleSymbol) = TextFontSize
            CompBold(ScaleSymbol) = TextFontBold
            CompItalic(ScaleSymbol) = TextFontItalic
            ContTextFontUnderline(ScaleSymbol) = TextFontUnderline
            CompObjectColor(ScaleSymbol) = TextColor
            ' New symbols start visible.
            UndoSym1(ScaleSymbol) = True
            ' The symbol's angle is the current SymbStrike value.
            CompAngle(ScaleSymbol) = SymbStrike
            UndoDrawToolStripMenuItem.Enabled = True

            ' Only this branch forces a chart redraw, so the new symbol is drawn as soon as it is
            ' placed.
            TChart1.Draw()
        End If
        ' Text mode lasts for one press: the next press will not add a text unless TextGraph is
        ' set again. This line does not clear ModifySymb2 or the shape flags.
        TextGraph = False

        ' Lines, boxes and ellipses share the UndoLine counter and one set of parallel arrays,
        ' told apart only by ShapeName. All of them log "UndoLine" in UndoAction. If several flags
        ' are set at once, one click adds one entry per set flag.
        If Line_Draw = True Then

            ' The undo log entry and the UndoLine slot are taken before the arrays are grown, so
            ' both arrays must be ReDimmed to the new counter before they are written.
            LastLine = LastLine + 1
            ReDim Preserve UndoAction(LastLine)
            UndoAction(LastLine) = "UndoLine"

            UndoLine = UndoLine + 1


            UndoDrawToolStripMenuItem.Enabled = True


            ' DrawLine1's pen takes the current line colour, width and style at press time.
            DrawLine1.Pen.Color = LineColor
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineStyle

            ' Only the line branch turns off DrawLine1 selection; the box and ellipse branches
            ' leave EnableSelect as it is.
            DrawLine1.EnableSelect = False


            ' ShapeName is the only field that tells the kinds apart; here it is set to "Line".
            ReDim Preserve ShapeName(UndoLine)
            ShapeName(UndoLine) = "Line"
            ReDim Preserve ShapeHatchStyle(UndoLine)
            ReDim Preserve ShapeLineColor(UndoLine)
            ShapeHatchStyle(UndoLine) = FillPat
            ShapeLineColor(UndoLine) = LineColor
            ReDim Preserve ShapeWidth(UndoLine)
            ShapeWidth(UndoLine) = LineWidth
            ReDim Preserve LineStyles(UndoLine)
            LineStyles(UndoLine) = LineStyle

            ReDim Preserve CurrShapeX(UndoLine)


            ' Only the press point is recorded for each line-type item. With a press at (120, 80),
            ' CurrShapeX(UndoLine) is 120 and CurrShapeY(UndoLine) is 80.
            CurrShapeX(UndoLine) = d.X


            ReDim Preserve CurrShapeY(UndoLine)


            CurrShapeY(UndoLine) = d.Y


            ReDim Preserve CurrShapeXValue(UndoLine)
            ReDim Preserve CurrShapeYValue(UndoLine)
            ' The same series order as for texts decides the axis values. If none is active, both
            ' values stay 0.
            If Contour1.Active Then
                CurrShapeXValue(UndoLine) = Contour1.XScreenToValue(CurrShapeX(UndoLine))
                CurrShapeYValue(UndoLine) = Contour1.YScreenToValue(CurrShapeY(UndoLine))
            Else
                If ColorGrid1.Active Then
                    CurrShapeXValue(UndoLine) = ColorGrid1.XScreenToValue(CurrShapeX(UndoLine))
                    CurrShapeYValue(UndoLine) = ColorGrid1.YScreenToValue(CurrShapeY(UndoLine))
                Else
                    If IsoSurface1.Active Then
                        CurrShapeXValue(UndoLine) = IsoSurface1.XScreenToValue(CurrShapeX(UndoLine))
                        CurrShapeYValue(UndoLine) = IsoSurface1.YScreenToValue(CurrShapeY(UndoLine))
                    Else
                        If Surface1.Active Then

                            CurrShapeXValue(UndoLine) = Surface1.XScreenToValue(CurrShapeX(UndoLine))
                            CurrShapeYValue(UndoLine) = Surface1.YScreenToValue(CurrShapeY(UndoLine))
                        End If
                    End If
                End If
            End If
            ' CurrShapeExists must be grown with the other shape arrays, or the assignment below
            ' would fall outside its bounds.
            ReDim Preserve CurrShapeExists(UndoLine)
            ' Each newly placed line-type entry starts with CurrShapeExists set to True.
            CurrShapeExists(UndoLine) = True


        End If

        ' A filled box gets the same record as a line under the name "FilledBox", including the
        ' current FillPat.
        If Filledboxdownflag = True Then
            DrawLine1.Pen.Color = LineColor
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineStyle
            UndoDrawToolStripMenuItem.Enabled = True


            ' Here the counters are incremented before UndoAction is grown, while the line branch
            ' grows UndoAction before UndoLine. Either order works as long as each counter is
            ' incremented before its arrays are ReDimmed.
            LastLine = LastLine + 1


            UndoLine = UndoLine + 1


            ReDim Preserve UndoAction(LastLine)
            UndoAction(LastLine) = "UndoLine"

            ReDim Preserve ShapeName(UndoLine)
            ShapeName(UndoLine) = "FilledBox"


            ReDim Preserve ShapeHatchStyle(UndoLine)
            ReDim Preserve ShapeLineColor(UndoLine)
            ShapeHatchStyle(UndoLine) = FillPat
            ShapeLineColor(UndoLine) = LineColor
            ReDim Preserve ShapeWidth(UndoLine)
            ShapeWidth(UndoLine) = LineWidth
            ReDim Preserve LineStyles(UndoLine)
            LineStyles(UndoLine) = LineStyle


            ReDim Preserve CurrShapeX(UndoLine)


            CurrShapeX(UndoLine) = d.X


            ReDim Preserve CurrShapeY(UndoLine)


            CurrShapeY(UndoLine) = d.Y


            ReDim Preserve CurrShapeXValue(UndoLine)
            ReDim Preserve CurrShapeYValue(UndoLine)
            If Contour1.Active Then
                CurrShapeXValue(UndoLine) = Contour1.XScreenToValue(CurrShapeX(UndoLine))
                CurrShapeYValue(UndoLine) = Contour1.YScreenToValue(CurrShapeY(UndoLine))
            Else
                If ColorGrid1.Active Then
                    CurrShapeXValue(UndoLine) = ColorGrid1.XScreenToValue(CurrShapeX(UndoLine))
                    CurrShapeYValue(UndoLine) = ColorGrid1.YScreenToValue(CurrShapeY(UndoLine))
                Else
                    If IsoSurface1.Active Then
                        CurrShapeXValue(UndoLine) = IsoSurface1.XScreenToValue(CurrShapeX(UndoLine))
                        CurrShapeYValue(UndoLine) = IsoSurface1.YScreenToValue(CurrShapeY(UndoLine))
                    Else
                        If Surface1.Active Then

                            CurrShapeXValue(UndoLine) = Surface1.XScreenToValue(CurrShapeX(UndoLine))
                            CurrShapeYValue(UndoLine) = Surface1.YScreenToValue(CurrShapeY(UndoLine))
                        End If
                    End If
                End If
            End If

            ReDim Preserve CurrShapeExists(UndoLine)


            ' New filled boxes are marked as existing.
            CurrShapeExists(UndoLine) = True


        End If

        ' A plain box shares the line record layout under the name "Box". If Line_Draw and BoxDraw
        ' are both set, one press raises LastLine and UndoLine by 2, with both entries at the same
        ' press point.
        If BoxDraw = True Then
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineStyle
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True


            LastLine = LastLine + 1
            UndoLine = UndoLine + 1

            ReDim Preserve UndoAction(LastLine)
            UndoAction(LastLine) = "UndoLine"


            ReDim Preserve ShapeName(UndoLine)
            ' ShapeName "Box" tells this entry apart from "FilledBox" in the same arrays.
            ShapeName(UndoLine) = "Box"


            ReDim Preserve ShapeHatchStyle(UndoLine)
            ReDim Preserve ShapeLineColor(UndoLine)
            ShapeHatchStyle(UndoLine) = FillPat
            ShapeLineColor(UndoLine) = LineColor
            ReDim Preserve ShapeWidth(UndoLine)
            ShapeWidth(UndoLine) = LineWidth
            ReDim Preserve LineStyles(UndoLine)
            LineStyles(UndoLine) = LineStyle
            ReDim Preserve CurrShapeX(UndoLine)


            CurrShapeX(UndoLine) = d.X


            ReDim Preserve CurrShapeY(UndoLine)


            CurrShapeY(UndoLine) = d.Y


            ReDim Preserve CurrShapeXValue(UndoLine)
            ReDim Preserve CurrShapeYValue(UndoLine)
            If Contour1.Active Then
                CurrShapeXValue(UndoLine) = Contour1.XScreenToValue(CurrShapeX(UndoLine))
                CurrShapeYValue(UndoLine) = Contour1.YScreenToValue(CurrShapeY(UndoLine))
            Else
                If ColorGrid1.Active Then
                    CurrShapeXValue(UndoLine) = ColorGrid1.XScreenToValue(CurrShapeX(UndoLine))
                    CurrShapeYValue(UndoLine) = ColorGrid1.YScreenToValue(CurrShapeY(UndoLine))
                Else
                    If IsoSurface1.Active Then
                        CurrShapeXValue(UndoLine) = IsoSurface1.XScreenToValue(CurrShapeX(UndoLine))
                        CurrShapeYValue(UndoLine) = IsoSurface1.YScreenToValue(CurrShapeY(UndoLine))
                    Else
                        If Surface1.Active Then

                            CurrShapeXValue(UndoLine) = Surface1.XScreenToValue(CurrShapeX(UndoLine))
                            CurrShapeYValue(UndoLine) = Surface1.YScreenToValue(CurrShapeY(UndoLine))
                        End If
                    End If
                End If
            End If

            ReDim Preserve CurrShapeExists(UndoLine)

            CurrShapeExists(UndoLine) = True


        End If
        ' An ellipse is stored like the other line-type items under the name "Ellipse"; the press
        ' point is its only position recorded here.
        If InsCircle = True Then
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineStyle
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True


            LastLine = LastLine + 1
            UndoLine = UndoLine + 1

            ReDim Preserve UndoAction(LastLine)
            UndoAction(LastLine) = "UndoLine"


            ReDim Preserve ShapeName(UndoLine)
            ShapeName(UndoLine) = "Ellipse"


            ReDim Preserve ShapeHatchStyle(UndoLine)
            ReDim Preserve ShapeLineColor(UndoLine)
            ' The current fill pattern is kept for the ellipse as well.
            ShapeHatchStyle(UndoLine) = FillPat
            ShapeLineColor(UndoLine) = LineColor
            ReDim Preserve ShapeWidth(UndoLine)
            ShapeWidth(UndoLine) = LineWidth
            ReDim Preserve LineStyles(UndoLine)
            LineStyles(UndoLine) = LineStyle
            ReDim Preserve CurrShapeX(UndoLine)


            CurrShapeX(UndoLine) = d.X


            ReDim Preserve CurrShapeY(UndoLine)


            CurrShapeY(UndoLine) = d.Y


            ReDim Preserve CurrShapeXValue(UndoLine)
            ReDim Preserve CurrShapeYValue(UndoLine)
            If Contour1.Active Then
                CurrShapeXValue(UndoLine) = Contour1.XScreenToValue(CurrShapeX(UndoLine))
                CurrShapeYValue(UndoLine) = Contour1.YScreenToValue(CurrShapeY(UndoLine))
            Else
                If ColorGrid1.Active Then
                    CurrShapeXValue(UndoLine) = ColorGrid1.XScreenToValue(CurrShapeX(UndoLine))
                    CurrShapeYValue(UndoLine) = ColorGrid1.YScreenToValue(CurrShapeY(UndoLine))
                Else
                    If IsoSurface1.Active Then
                        CurrShapeXValue(UndoLine) = IsoSurface1.XScreenToValue(CurrShapeX(UndoLine))
                        CurrShapeYValue(UndoLine) = IsoSurface1.YScreenToValue(CurrShapeY(UndoLine))
                    Else
                        If Surface1.Active Then

                            CurrShapeXValue(UndoLine) = Surface1.XScreenToValue(CurrShapeX(UndoLine))
                            CurrShapeYValue(UndoLine) = Surface1.YScreenToValue(CurrShapeY(UndoLine))
                        End If
                    End If
                End If
            End If

            ReDim Preserve CurrShapeExists(UndoLine)


            ' New ellipses are marked as existing.
            CurrShapeExists(UndoLine) = True

        End If
        ' The filled ellipse is the last branch, so with several shape flags set its entry takes
        ' the highest UndoLine index of this press.
        If FilledellipsedownFlag = True Then
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineStyle
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True


            LastLine = LastLine + 1
            UndoLine = UndoLine + 1

            ReDim Preserve UndoAction(LastLine)
            UndoAction(LastLine) = "UndoLine"


            ReDim Preserve ShapeName(UndoLine)
            ' ShapeName "FilledEllipse" tells this entry apart from "Ellipse" in the same arrays.
            ShapeName(UndoLine) = "FilledEllipse"


            ReDim Preserve ShapeHatchStyle(UndoLine)
            ReDim Preserve ShapeLineColor(UndoLine)
            ShapeHatchStyle(UndoLine) = FillPat
            ShapeLineColor(UndoLine) = LineColor
            ReDim Preserve ShapeWidth(UndoLine)
            ShapeWidth(UndoLine) = LineWidth
            ReDim Preserve LineStyles(UndoLine)
            LineStyles(UndoLine) = LineStyle
            ReDim Preserve CurrShapeX(UndoLine)


            CurrShapeX(UndoLine) = d.X


            ReDim Preserve CurrShapeY(UndoLine)


            CurrShapeY(UndoLine) = d.Y


            ReDim Preserve CurrShapeXValue(UndoLine)
            ReDim Preserve CurrShapeYValue(UndoLine)
            If Contour1.Active Then
                CurrShapeXValue(UndoLine) = Contour1.XScreenToValue(CurrShapeX(UndoLine))
                CurrShapeYValue(UndoLine) = Contour1.YScreenToValue(CurrShapeY(UndoLine))
            Else
                If ColorGrid1.Active Then
                    CurrShapeXValue(UndoLine) = ColorGrid1.XScreenToValue(CurrShapeX(UndoLine))
                    CurrShapeYValue(UndoLine) = ColorGrid1.YScreenToValue(CurrShapeY(UndoLine))
                Else
                    If IsoSurface1.Active Then
                        CurrShapeXValue(UndoLine) = IsoSurface1.XScreenToValue(CurrShapeX(UndoLine))
                        CurrShapeYValue(UndoLine) = IsoSurface1.YScreenToValue(CurrShapeY(UndoLine))
                    Else
                        If Surface1.Active Then

                            CurrShapeXValue(UndoLine) = Surface1.XScreenToValue(CurrShapeX(UndoLine))
                            CurrShapeYValue(UndoLine) = Surface1.YScreenToValue(CurrShapeY(UndoLine))
                        End If
                    End If
                End If
            End If

            ReDim Preserve CurrShapeExists(UndoLine)


            ' New filled ellipses are marked as existing.
            CurrShapeExists(UndoLine) = True

        End If
        ' Normal completion leaves here, before the error label.
        Exit Sub
' The error label holds no statements, so an error ends the handler without a message and without
' undoing earlier steps.
DrawBox_MouseDown_Error:
    End Sub
#End Region
End Class
