' Restyles the isoline chart IsoSurface1 using settings held on the form. InitIsoline first turns
' off the zone rectangles and drawn lines. It then copies the shared label and title font values
' onto all four axes and paints every axis element with TickColor. After that it applies the
' tick-mark menu state, IsolineBorderType and IsolineAxisTitles. Label steps come from Surface1's
' axis ranges, so they follow whatever extent Surface1 has when the call is made, and an error at
' any step ends the routine quietly with earlier steps kept and later ones skipped.
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing


Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by InitIsoline, where element 1 becomes the bottom axis title and element 2 the left
    ''' axis title.
    ''' </summary>
    Private IsolineAxisTitles() As String
    ''' <summary>
    ''' Single colour given to label text, title text, axis lines, major ticks and minor ticks on
    ''' all four axes; an unassigned field is Color.Empty, and every one of those elements then
    ''' receives that.
    ''' </summary>
    Private TickColor As System.Drawing.Color
    ''' <summary>
    ''' Chooses which axes InitIsoline shows: 1, 2 and 3 select a layout, and any other value keeps
    ''' the current visibility.
    ''' </summary>
    Private IsolineBorderType As Short
    ''' <summary>
    ''' Zone marker tools; InitIsoline touches elements 1 to 20, so the array needs an upper bound
    ''' of at least 20, and element 0 is never reset there.
    ''' </summary>
    Private RectangleZone() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Resets the isoline view: removes drawn lines and zone markers, then applies the saved axis
    ''' fonts, one shared colour, tick marks, visible axes, titles and label steps.
    ''' </summary>
    Public Sub InitIsoline()
        ' Any runtime error jumps to Line4 and the sub ends without raising to the caller, so a
        ' short RectangleZone array or a missing IsolineAxisTitles entry silently skips every
        ' later setting.
        On Error GoTo Line4
        ' Only drawing on DrawLine1 is switched off; its existing lines are not cleared, unlike
        ' DrawLine2 and DrawLine4 below.
        Me.DrawLine1.EnableDraw = False
        Dim RtCount As Integer
        ' Deactivated rather than removed, so the tools stay in the array and can be switched on
        ' again.
        For RtCount = 1 To 20
            Me.RectangleZone(RtCount).Active = False
        Next RtCount
        ' Clearing both tools' line lists removes lines already drawn, so the view starts empty.
        Me.DrawLine2.Lines.Clear()
        Me.DrawLine4.Lines.Clear()

        ' Label fonts take the shared Axes*1 values; the colour is set separately from TickColor
        ' further down.
        Me.IsoSurface1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Me.IsoSurface1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Me.IsoSurface1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Me.IsoSurface1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        Me.IsoSurface1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Me.IsoSurface1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Me.IsoSurface1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Me.IsoSurface1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

        Me.IsoSurface1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Me.IsoSurface1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Me.IsoSurface1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Me.IsoSurface1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        Me.IsoSurface1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Me.IsoSurface1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Me.IsoSurface1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Me.IsoSurface1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Me.IsoSurface1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Me.IsoSurface1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Me.IsoSurface1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Me.IsoSurface1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Me.IsoSurface1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Me.IsoSurface1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Me.IsoSurface1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Me.IsoSurface1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        Me.IsoSurface1.Chart.Axes.Bottom.Labels.Font.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Right.Labels.Font.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Left.Labels.Font.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Top.Labels.Font.Color = TickColor


        ' Title fonts use the separate AxesT*1 values, so titles can differ from labels in face,
        ' size and style.
        Me.IsoSurface1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Me.IsoSurface1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Me.IsoSurface1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Me.IsoSurface1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Me.IsoSurface1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Me.IsoSurface1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Me.IsoSurface1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Me.IsoSurface1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

        Me.IsoSurface1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Me.IsoSurface1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Me.IsoSurface1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Me.IsoSurface1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Me.IsoSurface1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Me.IsoSurface1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Me.IsoSurface1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Me.IsoSurface1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Me.IsoSurface1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Me.IsoSurface1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Me.IsoSurface1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Me.IsoSurface1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Me.IsoSurface1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Me.IsoSurface1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Me.IsoSurface1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Me.IsoSurface1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Me.IsoSurface1.Chart.Axes.Bottom.Title.Font.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Right.Title.Font.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Left.Title.Font.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Top.Title.Font.Color = TickColor

        ' AutoSize lets each title's box follow its text and font size.
        Me.IsoSurface1.Chart.Axes.Bottom.Title.AutoSize = True
        Me.IsoSurface1.Chart.Axes.Right.Title.AutoSize = True
        Me.IsoSurface1.Chart.Axes.Left.Title.AutoSize = True
        Me.IsoSurface1.Chart.Axes.Top.Title.AutoSize = True


        ' Axis lines get the same colour as the labels and ticks; their width is set later from
        ' BordSize1.
        Me.IsoSurface1.Chart.Axes.Bottom.AxisPen.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Left.AxisPen.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Right.AxisPen.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Top.AxisPen.Color = TickColor

        ' Tick length 7 and width 1 are fixed here and do not come from any stored setting.
        Me.IsoSurface1.Chart.Axes.Left.Ticks.Length = 7
        Me.IsoSurface1.Chart.Axes.Right.Ticks.Length = 7
        Me.IsoSurface1.Chart.Axes.Bottom.Ticks.Length = 7
        Me.IsoSurface1.Chart.Axes.Top.Ticks.Length = 7

        Me.IsoSurface1.Chart.Axes.Left.Ticks.Width = 1
        Me.IsoSurface1.Chart.Axes.Right.Ticks.Width = 1
        Me.IsoSurface1.Chart.Axes.Bottom.Ticks.Width = 1
        Me.IsoSurface1.Chart.Axes.Top.Ticks.Width = 1

        Me.IsoSurface1.Chart.Axes.Bottom.Ticks.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Left.Ticks.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Right.Ticks.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Top.Ticks.Color = TickColor


        ' Minor ticks are coloured but their visibility is not changed in either menu branch
        ' below.
        Me.IsoSurface1.Chart.Axes.Bottom.MinorTicks.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Left.MinorTicks.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Right.MinorTicks.Color = TickColor
        Me.IsoSurface1.Chart.Axes.Top.MinorTicks.Color = TickColor

        ' With the menu item unchecked, labels and major ticks are hidden on all four axes, while
        ' the axis lines themselves stay as IsolineBorderType sets them.
        If TickMarksToolStripMenuItem.Checked = False Then
            Me.IsoSurface1.Chart.Axes.Right.Labels.Visible = False
            Me.IsoSurface1.Chart.Axes.Bottom.Labels.Visible = False
            Me.IsoSurface1.Chart.Axes.Left.Labels.Visible = False
            Me.IsoSurface1.Chart.Axes.Top.Labels.Visible = False
            Me.IsoSurface1.Chart.Axes.Left.Ticks.Visible = False
            Me.IsoSurface1.Chart.Axes.Right.Ticks.Visible = False
            Me.IsoSurface1.Chart.Axes.Bottom.Ticks.Visible = False
            Me.IsoSurface1.Chart.Axes.Top.Ticks.Visible = False
        Else
            ' When checked, the top axis keeps its labels hidden even though its ticks are shown,
            ' so only bottom, left and right carry numbers.
            If TickMarksToolStripMenuItem.Checked = True Then
                Me.IsoSurface1.Chart.Axes.Right.Labels.Visible = True
                Me.IsoSurface1.Chart.Axes.Bottom.Labels.Visible = True
                Me.IsoSurface1.Chart.Axes.Left.Labels.Visible = True
                Me.IsoSurface1.Chart.Axes.Top.Labels.Visible = False
                Me.IsoSurface1.Chart.Axes.Left.Ticks.Visible = True
                Me.IsoSurface1.Chart.Axes.Right.Ticks.Visible = True
                Me.IsoSurface1.Chart.Axes.Bottom.Ticks.Visible = True
                Me.IsoSurface1.Chart.Axes.Top.Ticks.Visible = True
            End If
        End If

        ' Applied to all four axes, including those hidden by the layout below, so an axis made
        ' visible later already has the same width.
        Me.IsoSurface1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Me.IsoSurface1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Me.IsoSurface1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Me.IsoSurface1.Chart.Axes.Top.AxisPen.Width = BordSize1

        ' IsolineBorderType picks the visible axes: 1 shows left and bottom, 2 adds right, and 3
        ' shows all four. Any other value leaves axis visibility unchanged.
        Select Case IsolineBorderType

            ' Layout 1 draws only the two axes that carry labels; with IsolineBorderType 2, right,
            ' bottom and left are shown and only top is hidden.
            Case 1
                Me.IsoSurface1.Chart.Axes.Right.Visible = False
                Me.IsoSurface1.Chart.Axes.Bottom.Visible = True
                Me.IsoSurface1.Chart.Axes.Left.Visible = True
                Me.IsoSurface1.Chart.Axes.Top.Visible = False

            Case 2
                Me.IsoSurface1.Chart.Axes.Right.Visible = True
                Me.IsoSurface1.Chart.Axes.Bottom.Visible = True
                Me.IsoSurface1.Chart.Axes.Left.Visible = True
                Me.IsoSurface1.Chart.Axes.Top.Visible = False

            Case 3
                Me.IsoSurface1.Chart.Axes.Right.Visible = True
                Me.IsoSurface1.Chart.Axes.Bottom.Visible = True
                Me.IsoSurface1.Chart.Axes.Left.Visible = True
                Me.IsoSurface1.Chart.Axes.Top.Visible = True

        End Select

        ' IsolineAxisTitles must hold index 2; index 0 is unused. Only the bottom and left titles
        ' are set, so the right and top titles keep their text.
        Me.IsoSurface1.Chart.Axes.Bottom.Title.Text = IsolineAxisTitles(1)
        Me.IsoSurface1.Chart.Axes.Left.Title.Text = IsolineAxisTitles(2)
        ' Label step is a tenth of the X range reported by Surface1's bottom axis, not
        ' IsoSurface1's, and top reuses the same value; for example MinXValue 0 and MaxXValue 50
        ' give a step of 5.
        Me.IsoSurface1.Chart.Axes.Top.Increment = (Me.Surface1.Chart.Axes.Bottom.MaxXValue - Me.Surface1.Chart.Axes.Bottom.MinXValue) / 10
        Me.IsoSurface1.Chart.Axes.Bottom.Increment = (Me.Surface1.Chart.Axes.Bottom.MaxXValue - Me.Surface1.Chart.Axes.Bottom.MinXValue) / 10
        ' Left and right share a tenth of Surface1's left-axis Y range; MinYValue 100 and
        ' MaxYValue 400 give a step of 30.
        Me.IsoSurface1.Chart.Axes.Left.Increment = (Me.Surface1.Chart.Axes.Left.MaxYValue - Me.Surface1.Chart.Axes.Left.MinYValue) / 10
        Me.IsoSurface1.Chart.Axes.Right.Increment = (Me.Surface1.Chart.Axes.Left.MaxYValue - Me.Surface1.Chart.Axes.Left.MinYValue) / 10

        ' Leaves before the error label on the normal path.
        Exit Sub
' Error target for the On Error statement; nothing follows it, so reaching it ends the sub with
' whatever settings were already applied.
Line4:

    End Sub

End Class
