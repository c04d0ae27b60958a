' Restyles the four axes of the Surface1 chart on the ContMap form using settings held in form
' fields, after clearing drawn overlays. InitSurface first deactivates the holding rectangle tools
' and empties two line-drawing tools. It then records the bottom and left axis limits in the Axes
' and Legend fields, and applies fonts, colours, ticks, visibility and titles to every axis. The
' top and right axes reuse the bottom and left ranges, so each pair shares one increment. Any
' runtime error ends the method at once, and whatever settings were already applied stay in place.
Imports Steema.TeeChart

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Titles are read at index 1 for the bottom axis and index 2 for the left axis, so the array
    ''' needs an upper bound of at least 2. Index 0 is not read here.
    ''' </summary>
    Dim AxisTitles() As String
    ''' <summary>
    ''' One colour is shared by every axis line, tick, minor tick, label and title that InitSurface
    ''' styles.
    ''' </summary>
    Dim AxesColor As Color
    ''' <summary>
    ''' These hold the bottom axis limits recorded by InitSurface before it changes any increment,
    ''' so they keep whatever Maximum and Minimum the axis had at that moment.
    ''' </summary>
    Private AxesMin As Single
    Private AxesMax As Single
    ''' <summary>
    ''' These hold the left axis limits, recorded the same way as AxesMin and AxesMax.
    ''' </summary>
    Private LegendMin As Single
    Private LegendMax As Single
    ''' <summary>
    ''' Chooses which set of axes InitSurface makes visible.
    ''' </summary>
    Dim BorderType As Short
    ''' <summary>
    ''' InitSurface reads slots 1 to 20, so the array must reach index 20.
    ''' </summary>
    Dim HoldingAnnos() As Steema.TeeChart.Tools.RectangleTool

    Public Sub InitSurface()
        ' Any error, such as a HoldingAnnos slot that is out of range or Nothing, jumps to
        ' ExitHere and skips every later step without a message.
        On Error GoTo ExitHere
        ' Drawing is turned off and the 20 holding tools are deactivated before the axes are
        ' restyled. Index 0 is never touched by the loop.
        DrawLine1.EnableDraw = False
        For I = 1 To 20
            HoldingAnnos(I).Active = False
        Next
        ' Both line collections are emptied, so lines drawn for an earlier surface do not carry
        ' over.
        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()

        Surface1.Chart.Axes.Bottom.Labels.RoundFirstLabel = True
        Surface1.Chart.Axes.Right.Labels.RoundFirstLabel = True
        Surface1.Chart.Axes.Left.Labels.RoundFirstLabel = True
        Surface1.Chart.Axes.Top.Labels.RoundFirstLabel = True

        ' The limits are recorded before any increment changes. Maximum and Minimum are Doubles,
        ' so CSng narrows them to single precision.
        AxesMax = CSng(Surface1.Chart.Axes.Bottom.Maximum)
        AxesMin = CSng(Surface1.Chart.Axes.Bottom.Minimum)
        LegendMax = CSng(Surface1.Chart.Axes.Left.Maximum)
        LegendMin = CSng(Surface1.Chart.Axes.Left.Minimum)

        ' Each increment is one tenth of the series range on its axis, which gives about ten
        ' steps. For X values from 0 to 50 the step is 5. The top axis reuses the bottom range, so
        ' both horizontal axes tick alike.
        Surface1.Chart.Axes.Top.Increment = (Surface1.Chart.Axes.Bottom.MaxXValue - Surface1.Chart.Axes.Bottom.MinXValue) / 10
        Surface1.Chart.Axes.Bottom.Increment = (Surface1.Chart.Axes.Bottom.MaxXValue - Surface1.Chart.Axes.Bottom.MinXValue) / 10

        ' The right axis reuses the left axis range the same way, so both vertical axes share one
        ' step.
        Surface1.Chart.Axes.Left.Increment = (Surface1.Chart.Axes.Left.MaxYValue - Surface1.Chart.Axes.Left.MinYValue) / 10
        Surface1.Chart.Axes.Right.Increment = (Surface1.Chart.Axes.Left.MaxYValue - Surface1.Chart.Axes.Left.MinYValue) / 10

        ' Each label font property is set to the same value on all four axes, so no axis keeps a
        ' font from an earlier chart.
        Surface1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Surface1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Surface1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Surface1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        ' CInt rounds to the nearest whole number with ties going to even, so a stored size of
        ' 10.5 becomes 10 and 11.5 becomes 12.
        Surface1.Chart.Axes.Bottom.Labels.Font.Size = CInt(AxesFontSize1)
        Surface1.Chart.Axes.Right.Labels.Font.Size = CInt(AxesFontSize1)
        Surface1.Chart.Axes.Left.Labels.Font.Size = CInt(AxesFontSize1)
        Surface1.Chart.Axes.Top.Labels.Font.Size = CInt(AxesFontSize1)

        Surface1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Surface1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Surface1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Surface1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        Surface1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Surface1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Surface1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Surface1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Surface1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Surface1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Surface1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Surface1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Surface1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Surface1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Surface1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Surface1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        Surface1.Chart.Axes.Bottom.Labels.Font.Color = AxesColor
        Surface1.Chart.Axes.Right.Labels.Font.Color = AxesColor
        Surface1.Chart.Axes.Left.Labels.Font.Color = AxesColor
        Surface1.Chart.Axes.Top.Labels.Font.Color = AxesColor

        ' Title fonts take their own group of settings, separate from the label fonts, but use the
        ' same colour.
        Surface1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Surface1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Surface1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Surface1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Surface1.Chart.Axes.Bottom.Title.Font.Size = CInt(AxesTFontSize1)
        Surface1.Chart.Axes.Right.Title.Font.Size = CInt(AxesTFontSize1)
        Surface1.Chart.Axes.Left.Title.Font.Size = CInt(AxesTFontSize1)
        Surface1.Chart.Axes.Top.Title.Font.Size = CInt(AxesTFontSize1)

        Surface1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Surface1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Surface1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Surface1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Surface1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Surface1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Surface1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Surface1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Surface1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Surface1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Surface1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Surface1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Surface1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Surface1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Surface1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Surface1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Surface1.Chart.Axes.Bottom.Title.Font.Color = AxesColor
        Surface1.Chart.Axes.Right.Title.Font.Color = AxesColor
        Surface1.Chart.Axes.Left.Title.Font.Color = AxesColor
        Surface1.Chart.Axes.Top.Title.Font.Color = AxesColor

        ' AutoSize lets each title fit the text and font size set above.
        Surface1.Chart.Axes.Bottom.Title.AutoSize = True
        Surface1.Chart.Axes.Right.Title.AutoSize = True
        Surface1.Chart.Axes.Left.Title.AutoSize = True
        Surface1.Chart.Axes.Top.Title.AutoSize = True

        Surface1.Chart.Axes.Bottom.AxisPen.Color = AxesColor
        Surface1.Chart.Axes.Left.AxisPen.Color = AxesColor
        Surface1.Chart.Axes.Right.AxisPen.Color = AxesColor
        Surface1.Chart.Axes.Top.AxisPen.Color = AxesColor

        ' Tick length 7 and width 1 are fixed and do not come from any stored setting.
        Surface1.Chart.Axes.Left.Ticks.Length = 7
        Surface1.Chart.Axes.Right.Ticks.Length = 7
        Surface1.Chart.Axes.Bottom.Ticks.Length = 7
        Surface1.Chart.Axes.Top.Ticks.Length = 7

        Surface1.Chart.Axes.Left.Ticks.Width = 1
        Surface1.Chart.Axes.Right.Ticks.Width = 1
        Surface1.Chart.Axes.Bottom.Ticks.Width = 1
        Surface1.Chart.Axes.Top.Ticks.Width = 1

        Surface1.Chart.Axes.Bottom.Ticks.Color = AxesColor
        Surface1.Chart.Axes.Left.Ticks.Color = AxesColor
        Surface1.Chart.Axes.Right.Ticks.Color = AxesColor
        Surface1.Chart.Axes.Top.Ticks.Color = AxesColor

        Surface1.Chart.Axes.Bottom.MinorTicks.Color = AxesColor
        Surface1.Chart.Axes.Left.MinorTicks.Color = AxesColor
        Surface1.Chart.Axes.Right.MinorTicks.Color = AxesColor
        Surface1.Chart.Axes.Top.MinorTicks.Color = AxesColor


        ' When tick marks are on, labels show on the left, bottom and right axes, while the top
        ' axis keeps its ticks but shows no labels. When tick marks are off, labels and ticks are
        ' hidden on every axis.
        Select Case TickMarksToolStripMenuItem.Checked
            Case True
                Surface1.Chart.Axes.Right.Labels.Visible = True
                Surface1.Chart.Axes.Bottom.Labels.Visible = True
                Surface1.Chart.Axes.Left.Labels.Visible = True
                Surface1.Chart.Axes.Top.Labels.Visible = False

                Surface1.Chart.Axes.Left.Ticks.Visible = True
                Surface1.Chart.Axes.Right.Ticks.Visible = True
                Surface1.Chart.Axes.Bottom.Ticks.Visible = True
                Surface1.Chart.Axes.Top.Ticks.Visible = True
            Case False
                Surface1.Chart.Axes.Right.Labels.Visible = False
                Surface1.Chart.Axes.Bottom.Labels.Visible = False
                Surface1.Chart.Axes.Left.Labels.Visible = False
                Surface1.Chart.Axes.Top.Labels.Visible = False

                Surface1.Chart.Axes.Left.Ticks.Visible = False
                Surface1.Chart.Axes.Right.Ticks.Visible = False
                Surface1.Chart.Axes.Bottom.Ticks.Visible = False
                Surface1.Chart.Axes.Top.Ticks.Visible = False
        End Select

        ' Axis line width follows the border size setting, while tick width stays at 1.
        Surface1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Surface1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Surface1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Surface1.Chart.Axes.Top.AxisPen.Width = BordSize1

        ' Value 1 shows the left and bottom axes, 2 adds the right axis, and 3 shows all four. Any
        ' other value leaves each axis visible or hidden exactly as an earlier call set it.
        Select Case BorderType
            Case 1 'L and B
                Surface1.Chart.Axes.Right.Visible = False
                Surface1.Chart.Axes.Bottom.Visible = True
                Surface1.Chart.Axes.Left.Visible = True
                Surface1.Chart.Axes.Top.Visible = False
            Case 2 '3D 
                Surface1.Chart.Axes.Right.Visible = True
                Surface1.Chart.Axes.Bottom.Visible = True
                Surface1.Chart.Axes.Left.Visible = True
                Surface1.Chart.Axes.Top.Visible = False
            Case 3 'Box
                Surface1.Chart.Axes.Right.Visible = True
                Surface1.Chart.Axes.Bottom.Visible = True
                Surface1.Chart.Axes.Left.Visible = True
                Surface1.Chart.Axes.Top.Visible = True
        End Select

        ' Only the bottom and left axes get titles here, so the top and right titles keep whatever
        ' text they already had.
        Surface1.Chart.Axes.Bottom.Title.Text = AxisTitles(1)
        Surface1.Chart.Axes.Left.Title.Text = AxisTitles(2)

        ' Increments are recomputed with the same formula after all styling is done, so any change
        ' to the step rule must be made in both places.
        Surface1.Chart.Axes.Top.Increment = (Surface1.Chart.Axes.Bottom.MaxXValue - Surface1.Chart.Axes.Bottom.MinXValue) / 10
        Surface1.Chart.Axes.Bottom.Increment = (Surface1.Chart.Axes.Bottom.MaxXValue - Surface1.Chart.Axes.Bottom.MinXValue) / 10

        Surface1.Chart.Axes.Left.Increment = (Surface1.Chart.Axes.Left.MaxYValue - Surface1.Chart.Axes.Left.MinYValue) / 10
        Surface1.Chart.Axes.Right.Increment = (Surface1.Chart.Axes.Left.MaxYValue - Surface1.Chart.Axes.Left.MinYValue) / 10
        ' Exit Sub keeps the normal path from falling into the error label, which simply ends the
        ' method.
        Exit Sub
ExitHere:
    End Sub
End Class
