' Partial code of the ContMap form that styles the color-grid chart's axes, maps data values to
' pixel positions on TChart1, redoes the last undone drawn line or text box, and shows a callout
' for a clicked grid point. InitColorGrid applies the shared font, color, tick and border settings
' to all four axes of ColorGrid1. Redo1 shares the counters LastLine, UndoLine and UndoText and
' the UndoAction stack with the undo code, and restores whatever LastUndoneKind names.
' InitAnnotCallout must run before MoveSymbol, because it creates the LastClick1 annotation that
' MoveSymbol fills in and shows. The pixel converters read the true axis bounds and the size of
' TChart1, so those must be set first.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports System.Math
Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    Dim ucCount As Integer
    Dim ucCountD As Integer
    Dim ColorGridAxisTitles() As String
    ''' <summary>
    ''' One color used for the axis labels, titles, axis pens, ticks and minor ticks of every
    ''' ColorGrid1 axis.
    ''' </summary>
    Dim ColorGridAxesColor As Color
    ''' <summary>
    ''' Value range of the X axis used by ConvXtoPix; if min and max are equal, the Single division
    ''' there yields an infinite or NaN result instead of an error.
    ''' </summary>
    Dim XMinTrueAxis As Single
    Dim XMaxTrueAxis As Single
    ''' <summary>
    ''' Value range of the Y axis used by ConvYtoPix, with the same equal-bounds behavior as the X
    ''' range.
    ''' </summary>
    Dim YMinTrueAxis As Single
    Dim YMaxTrueAxis As Single
    Dim Undo3() As String
    Dim Undo2 As Integer
    ''' <summary>
    ''' Applies only when the tick-marks menu item is checked; otherwise minor ticks are hidden
    ''' whatever this holds.
    ''' </summary>
    Dim ShowMinorTicks1 As Boolean
    ''' <summary>
    ''' Border style read by InitColorGrid: 1 shows left and bottom axes, 2 adds the right axis, 3
    ''' shows all four; any other value leaves axis visibility as it was.
    ''' </summary>
    Dim BordNum1 As Short
    Dim rcText1() As RectangleTool
    ''' <summary>
    ''' InitColorGrid deactivates entries 1 through 20, so the array needs an upper bound of at
    ''' least 20 before that method runs.
    ''' </summary>
    Dim rcLine1() As RectangleTool
    ''' <summary>
    ''' Single line held for redo; Redo1 adds this same object back to DrawLine1, so only one line
    ''' at a time can be redone.
    ''' </summary>
    Dim RedoLine As DrawLineItem
    ''' <summary>
    ''' Created by InitAnnotCallout and then moved, filled and shown by MoveSymbol.
    ''' </summary>
    Dim LastClick1 As Annotation

    Public Sub InitColorGrid()
        ' Subroutine to format the colorgrid
        Dim UndoRedo1 As Boolean = True
        ' Any runtime error jumps to ErrorHandler2, which holds no statements, so the method ends
        ' silently and every setting after the failing line is skipped.
        On Error GoTo ErrorHandler2
        ' Drawing is switched off and the line overlays are hidden or cleared before restyling, so
        ' no user line survives a reformat.
        DrawLine1.EnableDraw = False
        ' Indexes 1 to 20 are used; element 0, if present, is not touched.
        For I = 1 To 20
            rcLine1(I).Active = False
        Next I
        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()

        ' Tick label fonts come from the AxesFont... settings and are applied alike to all four
        ' axes; titles further down use the separate AxesTFont... settings.
        ColorGrid1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        ColorGrid1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        ColorGrid1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        ColorGrid1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        ColorGrid1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        ColorGrid1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        ColorGrid1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        ColorGrid1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

        ColorGrid1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        ColorGrid1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        ColorGrid1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        ColorGrid1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        ColorGrid1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        ColorGrid1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        ColorGrid1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        ColorGrid1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        ColorGrid1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        ColorGrid1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        ColorGrid1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        ColorGrid1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        ColorGrid1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        ColorGrid1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        ColorGrid1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        ColorGrid1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        ColorGrid1.Chart.Axes.Bottom.Labels.Font.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Right.Labels.Font.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Left.Labels.Font.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Top.Labels.Font.Color = ColorGridAxesColor

        ColorGrid1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        ColorGrid1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        ColorGrid1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        ColorGrid1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        ColorGrid1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        ColorGrid1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        ColorGrid1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        ColorGrid1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

        ColorGrid1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        ColorGrid1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        ColorGrid1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        ColorGrid1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        ColorGrid1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        ColorGrid1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        ColorGrid1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        ColorGrid1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        ColorGrid1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        ColorGrid1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        ColorGrid1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        ColorGrid1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        ColorGrid1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        ColorGrid1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        ColorGrid1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        ColorGrid1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        ColorGrid1.Chart.Axes.Bottom.Title.Font.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Right.Title.Font.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Left.Title.Font.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Top.Title.Font.Color = ColorGridAxesColor

        ' AutoSize lets each title take the space its text and font need.
        ColorGrid1.Chart.Axes.Bottom.Title.AutoSize = True
        ColorGrid1.Chart.Axes.Right.Title.AutoSize = True
        ColorGrid1.Chart.Axes.Left.Title.AutoSize = True
        ColorGrid1.Chart.Axes.Top.Title.AutoSize = True

        ColorGrid1.Chart.Axes.Bottom.AxisPen.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Left.AxisPen.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Right.AxisPen.Color = ColorGridAxesColor

        ColorGrid1.Chart.Axes.Top.AxisPen.Color = ColorGridAxesColor

        ' Tick length and width are fixed values, not taken from the user settings.
        ColorGrid1.Chart.Axes.Left.Ticks.Length = 7
        ColorGrid1.Chart.Axes.Right.Ticks.Length = 7
        ColorGrid1.Chart.Axes.Bottom.Ticks.Length = 7
        ColorGrid1.Chart.Axes.Top.Ticks.Length = 7

        ColorGrid1.Chart.Axes.Left.Ticks.Width = 1
        ColorGrid1.Chart.Axes.Right.Ticks.Width = 1
        ColorGrid1.Chart.Axes.Bottom.Ticks.Width = 1
        ColorGrid1.Chart.Axes.Top.Ticks.Width = 1

        ColorGrid1.Chart.Axes.Bottom.Ticks.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Left.Ticks.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Right.Ticks.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Top.Ticks.Color = ColorGridAxesColor

        ColorGrid1.Chart.Axes.Bottom.MinorTicks.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Left.MinorTicks.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Right.MinorTicks.Color = ColorGridAxesColor
        ColorGrid1.Chart.Axes.Top.MinorTicks.Color = ColorGridAxesColor

        ' AXES TICK LABELS AND TICK MARKS VISIBILITY IF THE USER CHOOSES NO TICKS
        Select Case TickMarksToolStripMenuItem.Checked
            ' With tick marks turned off, labels, major ticks and minor ticks are hidden on every
            ' axis.
            Case False
                ColorGrid1.Chart.Axes.Right.Labels.Visible = False
                ColorGrid1.Chart.Axes.Bottom.Labels.Visible = False
                ColorGrid1.Chart.Axes.Left.Labels.Visible = False
                ColorGrid1.Chart.Axes.Top.Labels.Visible = False

                ColorGrid1.Chart.Axes.Left.Ticks.Visible = False
                ColorGrid1.Chart.Axes.Right.Ticks.Visible = False
                ColorGrid1.Chart.Axes.Bottom.Ticks.Visible = False
                ColorGrid1.Chart.Axes.Top.Ticks.Visible = False

                ColorGrid1.Chart.Axes.Left.MinorTicks.Visible = False
                ColorGrid1.Chart.Axes.Right.MinorTicks.Visible = False
                ColorGrid1.Chart.Axes.Bottom.MinorTicks.Visible = False
                ColorGrid1.Chart.Axes.Top.MinorTicks.Visible = False

            ' Top labels stay hidden even with ticks on, so the bottom axis alone carries the X
            ' labels.
            Case True
                ColorGrid1.Chart.Axes.Left.Ticks.Visible = True
                ColorGrid1.Chart.Axes.Right.Ticks.Visible = True
                ColorGrid1.Chart.Axes.Bottom.Ticks.Visible = True
                ColorGrid1.Chart.Axes.Top.Ticks.Visible = True

                ColorGrid1.Chart.Axes.Left.MinorTicks.Visible = ShowMinorTicks1
                ColorGrid1.Chart.Axes.Right.MinorTicks.Visible = ShowMinorTicks1
                ColorGrid1.Chart.Axes.Bottom.MinorTicks.Visible = ShowMinorTicks1
                ColorGrid1.Chart.Axes.Top.MinorTicks.Visible = ShowMinorTicks1

                ColorGrid1.Chart.Axes.Bottom.Labels.Visible = True
                ColorGrid1.Chart.Axes.Left.Labels.Visible = True
                ColorGrid1.Chart.Axes.Right.Labels.Visible = True
                ColorGrid1.Chart.Axes.Top.Labels.Visible = False
        End Select

        ' SET AXES THICKNESS
        ColorGrid1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        ' All four pens get the same BordSize1 width, even for axes hidden by BordNum1 below.
        ColorGrid1.Chart.Axes.Right.AxisPen.Width = BordSize1
        ColorGrid1.Chart.Axes.Left.AxisPen.Width = BordSize1
        ColorGrid1.Chart.Axes.Top.AxisPen.Width = BordSize1

        ' Visibility is set after the pen width, so a hidden axis keeps its width for when it is
        ' shown again.
        Select Case BordNum1
            Case 1
                ColorGrid1.Chart.Axes.Right.Visible = False
                ColorGrid1.Chart.Axes.Bottom.Visible = True
                ColorGrid1.Chart.Axes.Left.Visible = True
                ColorGrid1.Chart.Axes.Top.Visible = False
            Case 2
                ColorGrid1.Chart.Axes.Right.Visible = True
                ColorGrid1.Chart.Axes.Bottom.Visible = True
                ColorGrid1.Chart.Axes.Left.Visible = True
                ColorGrid1.Chart.Axes.Top.Visible = False
            Case 3
                ColorGrid1.Chart.Axes.Right.Visible = True
                ColorGrid1.Chart.Axes.Bottom.Visible = True
                ColorGrid1.Chart.Axes.Left.Visible = True
                ColorGrid1.Chart.Axes.Top.Visible = True
        End Select
        ' ColorGridAxisTitles is read at indexes 1 and 2, so it must hold at least three elements.
        ColorGrid1.Chart.Axes.Bottom.Title.Text = ColorGridAxisTitles(1)
        ColorGrid1.Chart.Axes.Left.Title.Text = ColorGridAxisTitles(2)
        ' Each increment is a tenth of the value range, giving about ten major ticks; for example
        ' a bottom range of 0 to 50 gives 5. Top reuses the bottom range and right reuses the left
        ' range, so paired axes tick at the same spacing. A zero range gives an increment of 0.
        ColorGrid1.Chart.Axes.Top.Increment = (ColorGrid1.Chart.Axes.Bottom.MaxXValue - ColorGrid1.Chart.Axes.Bottom.MinXValue) / 10
        ColorGrid1.Chart.Axes.Bottom.Increment = (ColorGrid1.Chart.Axes.Bottom.MaxXValue - ColorGrid1.Chart.Axes.Bottom.MinXValue) / 10
        ColorGrid1.Chart.Axes.Left.Increment = (ColorGrid1.Chart.Axes.Left.MaxYValue - ColorGrid1.Chart.Axes.Left.MinYValue) / 10
        ColorGrid1.Chart.Axes.Right.Increment = (ColorGrid1.Chart.Axes.Left.MaxYValue - ColorGrid1.Chart.Axes.Left.MinYValue) / 10
        ' Leaves before the label on the normal path; the label itself does nothing.
        Exit Sub

ErrorHandler2:
    End Sub
    ''' <summary>
    ''' Worked example: width 400, XMinTrueAxis 10, XMaxTrueAxis 50 and XUser1 30 give (30 - 10) *
    ''' (400 / 40) = 200. The division is in Single, so an empty axis range raises no error and
    ''' gives an infinite or NaN result.
    ''' </summary>
    Public Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)

        'Just translates user coordinates (values) to pixel coordinates
        Dim Width1 As Single
        ' The whole control width is used, so the result measures from the control's left edge
        ' across its full width, not from the plot area.
        Width1 = TChart1.Width
        XPix1 = (XUser1 - XMinTrueAxis) * (Width1 / (XMaxTrueAxis - XMinTrueAxis))

    End Sub
    ''' <summary>
    ''' Gets the X pixel from the Contour1 series' own axis mapping instead of the linear formula in
    ''' ConvXtoPix. YUser1 is not used.
    ''' </summary>
    Public Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Single)

        ' Drawing first updates the chart layout, so CalcXPosValue maps against current axis
        ' positions.
        TChart1.Draw()
        XPix1 = Contour1.CalcXPosValue(XUser1)
        ' Abs makes the returned pixel value non-negative.
        XPix1 = Abs(XPix1)
        Dim AA1 As Integer = 2

    End Sub
    ''' <summary>
    ''' Same formula as ConvXtoPix, using the height and the Y bounds. Example: height 400,
    ''' YMinTrueAxis 20, YMaxTrueAxis 120 and YUser1 45 give 25 * 4 = 100.
    ''' </summary>
    Public Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)

        'Just translates user coordinates (values) to pixel coordinates
        Dim Height1 As Single
        Height1 = TChart1.Height
        YPix1 = (YUser1 - YMinTrueAxis) * (Height1 / (YMaxTrueAxis - YMinTrueAxis))

    End Sub
    ''' <summary>
    ''' Unlike ConvXtoPix2 this does not redraw, so it maps against the layout from the last draw;
    ''' calling ConvXtoPix2 first refreshes that layout.
    ''' </summary>
    Public Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Single)

        YPix1 = Contour1.CalcYPosValue(YUser1)
        YPix1 = Abs(YPix1)
        Dim AA1 As Integer = 2
    End Sub
    ''' <summary>
    ''' Rescales a coordinate from a 535-unit reference width to the current chart width and rounds
    ''' it.
    ''' </summary>
    Public Sub ConvertX(ByRef XCoord1 As Single)

        'Just translates user coordinates (values) to pixel coordinates
        Dim XUser1 As Single
        Dim XData2 As Single
        Dim XPix1 As Single
        Dim XPix2 As Single
        Dim Coord1 As Single
        XUser1 = 0
        XData2 = TChart1.Width
        XPix1 = 0
        XPix2 = TChart1.Height
        ' Example: XCoord1 107 with a chart width of 800 gives 107 / 535 * 800 = 160. CInt rounds
        ' halves to the even integer, so 2.5 becomes 2.
        Coord1 = XCoord1 / 535 * XData2
        XCoord1 = CInt(Coord1)

    End Sub
    ''' <summary>
    ''' Rescales a coordinate from a 535-unit reference to the current height of TChart1's bounds
    ''' and rounds it.
    ''' </summary>
    Public Sub ConvertY(ByRef YCoord1 As Single)

        'Just translates user coordinates (values) to pixel coordinates
        Dim XUser1 As Single
        Dim XData2 As Single
        Dim YPix1 As Single
        Dim YPix2 As Single
        Dim ConvCoord As Single
        Dim Ratio1 As Single
        Dim Ratio2 As Single
        XUser1 = 0
        XData2 = TChart1.Width
        YPix1 = 0
        YPix2 = TChart1.Bounds.Height
        Ratio1 = YCoord1 / 96
        Ratio2 = YPix2 / 96
        ' Example: YCoord1 214 with a height of 600 gives 214 * 600 / 535 = 240, stored back
        ' through the ByRef argument.
        ConvCoord = YCoord1 * (YPix2 / 535)
        YCoord1 = CInt(ConvCoord)

    End Sub
    ''' <summary>
    ''' Menu command for redo; its Enabled state is toggled by Redo1.
    ''' </summary>
    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click

        Redo1()

    End Sub
    ''' <summary>
    ''' Restores the item last undone, chosen by LastUndoneKind, and pushes its kind onto the
    ''' UndoAction stack so it can be undone again. If LastUndoneKind matches no kind, nothing is
    ''' restored, but redo is still disabled.
    ''' </summary>
    Public Sub Redo1()

        ' The two checks are independent, but LastUndoneKind can hold only one value, so at most
        ' one kind is restored per call.
        If LastUndoneKind = "UndoLine" Then
            ' LastLine is the top index of the UndoAction history; raising it before the ReDim
            ' makes the new top slot the one written below.
            LastLine += 1
            ' The counter goes up first. Lines is zero-based, so the line put back (kept by Undo1)
            ' is at index UndoLine - 1.
            UndoLine += 1
            DrawLine1.Lines.Add(RedoLine)
            ' Preserve keeps the earlier entries. UndoAction grows by one slot for each redo.
            ReDim Preserve UndoAction(LastLine)
            UndoAction(LastLine) = "UndoLine"
        End If

        ' Text boxes are not recreated; the slot stays in CurrText and is only made active again.
        If LastUndoneKind = "UndoText" Then
            UndoText += 1
            LastLine += 1
            ' CurrText is used from index 1, so the count after the increment is the slot to
            ' reactivate.
            CurrText(UndoText).Active = True
            ReDim Preserve UndoAction(LastLine)
            UndoAction(LastLine) = "UndoText"
        End If
        ' The items up to the counts are shown again, and can be undone again.
        SetVisible1()
        ' After a redo there is again something to undo, while redo is disabled because only one
        ' undone item is kept.
        UndoDrawToolStripMenuItem.Enabled = True
        ToolStripMenuItem11.Enabled = False
        ' Refresh repaints the chart so the restored line or text box shows at once.
        TChart1.Refresh()

    End Sub
    Public Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, ByVal NumberLabel As Integer)

    End Sub
    ''' <summary>
    ''' Each call builds a fresh annotation on TChart1, replacing the reference in LastClick1, and
    ''' it is left hidden until MoveSymbol shows it.
    ''' </summary>
    Public Sub InitAnnotCallout()
        'this subroutine tells the annoatations the desired default values for size and style
        'initialize the annotation subroutine
        LastClick1 = New Annotation(TChart1.Chart)
        ' CurrentAnnotation points at the same object, so changes through either name affect the
        ' one annotation.
        CurrentAnnotation = LastClick1
        ' In percent units the Left and Top set at the end are read as percentages; MoveSymbol
        ' switches to pixels before placing the box.
        LastClick1.PositionUnits = PositionUnits.Percent
        LastClick1.AllowEdit = False
        LastClick1.AutoSize = True
        LastClick1.Shape.Color = System.Drawing.Color.White
        LastClick1.Shape.Pen.Color = System.Drawing.Color.Black
        LastClick1.Shape.Transparent = False
        LastClick1.Shape.Font.Color = System.Drawing.Color.Black
        LastClick1.Shape.Font.Name = "MS SansSerif"
        LastClick1.Shape.Font.Size = 8
        LastClick1.Shape.Font.Bold = False
        LastClick1.Shape.Font.Italic = False
        LastClick1.Shape.Font.Underline = False
        ' CustomPosition makes the chart use Left and Top instead of placing the annotation
        ' itself.
        LastClick1.Shape.CustomPosition = True
        LastClick1.Callout.Visible = True
        LastClick1.Callout.Arrow.Visible = True
        LastClick1.Callout.Arrow.Color = System.Drawing.Color.Black

        ' The callout is turned on above only to set its arrow style; the final state is hidden
        ' and inactive.
        LastClick1.Callout.Visible = False
        LastClick1.Active = False
        LastClick1.Left = TChart1.Left
        LastClick1.Top = TChart1.Top
    End Sub

    ''' <summary>
    ''' Shows the callout built by InitAnnotCallout at pixel XPos, YPos, with the coordinates of
    ''' grid point Index.
    ''' </summary>
    Public Sub MoveSymbol(ByVal Index As Integer, ByVal XPos As Integer, ByVal YPos As Integer)
        ' Pixel units make XPos and YPos land at the given screen position within the chart.
        LastClick1.PositionUnits = PositionUnits.Pixels
        ' Index is zero-based into the Kriging coordinate arrays but shown one-based, so Index 4
        ' reads "Point 5"; each coordinate uses ValueFormat1.
        LastClick1.Text = "Point " & CStr(Index + 1) & vbCrLf & "X: " & Format(Kriging.XCoord3D(Index), ValueFormat1) & _
            vbCrLf & "Y: " & Format(Kriging.YCoord3D(Index), ValueFormat1) & vbCrLf & "Z: " & Format(Kriging.ZCoord3D(Index), ValueFormat1)
        LastClick1.Left = XPos
        LastClick1.Top = YPos
        LastClick1.Callout.Visible = True
        LastClick1.Active = True
        ' Refresh repaints so the newly filled callout appears right away.
        TChart1.Refresh()
    End Sub

    ''' <summary>
    ''' Handles clicks on ToolStripTextBox2; its body holds no statements.
    ''' </summary>
    Private Sub Undo12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.Click

    End Sub
End Class
