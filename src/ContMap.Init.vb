' Prepares the contour map form for drawing. InitVariables runs first: it creates sets of inactive
' rectangle tools on TChart1, turns off the drawing and scrolling tools, and copies the saved plot
' settings into the form's private fields. Those settings cover labels, ticks, symbols, scale and
' fonts, plus the per-view axis colour and title fields. InitCont1c then relies on RectTool1
' having been created there. It clears the drawn lines and loads the kriging grid into Contour1 as
' a flat contour with fixed levels. Both report runtime errors in a message box instead of
' throwing them.
#If Not DEMOMODE Then
Imports LogicNP
#End If
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Axis
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Themes
Imports Steema
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    Private OneTime As Integer
    Private DrawLine As Boolean
    Private CountMin As Integer
    Private CountMinMax As Integer
    Private RedoPlot As Boolean
    Private LinePlotOn As Boolean
    Private TitleTitle3 As String
    Private TinyFontName2 As String
    Private TinyFontSize2 As Single
    Private TinyFontBold2 As Boolean
    Private TinyFontItalic2 As Boolean
    Private AxesTitleFont As Font
    Private AxesFont As Font
    Private AxesForeColor As Color
    Private AxesTitleColor As Color
    Private TitleFontName As String
    Private TitleFontSize As Single
    Private AxesTitle3() As String
    Private LegAxLabColor As Color
    Private FontColor3 As Color
    Private LabelsOn As Boolean
    Private ChkTick As Boolean
    Private ChkLine As Boolean
    Private LegAxTitForeColor As Color
    Private NewSave As Boolean
    Private ArrayCount1 As Integer
    Private MinXT As Single
    Private MaxXT As Single
    Private MinYT As Single
    Private MaxYT As Single
    Private UseAutoScale As Boolean
    Private SymbolFont As Font
    Private SymbSize As Single
    Private TitleFont As Font
    Private TinyFont As Font
    Private ChkSolid As Boolean
    Private SymbolStyle As Short
    Private LineOn As Boolean
    Private GraphWidth As Single
    Private GraphHeight As Single
    Private HScrollFlag As Boolean
    Private SymbolNumVal As Integer
    Private DrawTitle As Boolean
    Private LjPrint As Boolean
    Private LineWidthVal As Short
    ''' <summary>
    ''' Holds text rectangles at indices 0 to 20 once InitVariables has run; until then the array is
    ''' Nothing and any indexing into it fails.
    ''' </summary>
    Private RectTool1() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' InitVariables sizes this to two entries, but only index 1 gets a tool; index 0 stays
    ''' Nothing.
    ''' </summary>
    Private RectZ() As Steema.TeeChart.Tools.RectangleTool

    Public Sub InitVariables()
        ' Any runtime error jumps to the Err label, which reports it. Every step after the failing
        ' line is skipped.
        On Error GoTo Err

        ReDim CurrText(0)
        ' CurrText ends with a single inactive tool at index 0, replacing whatever the array held
        ' before.
        CurrText(0) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        CurrText(0).Active = False
        Annotation1.Active = False
        ReDim RectZ(1)
        RectZ(1) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        RectZ(1).Active = False
        ReDim RectTool1(20), LegRect(20), rcLine1(20), HoldingAnnos(20), RectangleZone(20)

        ' Each array holds 21 tools, indices 0 to 20, but the later reset loops (InitCont1c, and
        ' InitCont1, InitColorGrid, InitSurface, InitIsoline for their own arrays) only cover 1 to
        ' 20, so entry 0 stays as created here.
        For I = 0 To 20
            RectTool1(I) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            RectTool1(I).Active = False
            LegRect(I) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            LegRect(I).Active = False
            rcLine1(I) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            rcLine1(I).Active = False
            HoldingAnnos(I) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            HoldingAnnos(I).Active = False
            RectangleZone(I) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            RectangleZone(I).Active = False
        Next I
        LjPrint = False

        InitAnnotCallout()
        GetValueFormat()
        Me.DrawLine1.EnableDraw = False

        Me.ChartImage1.Active = False
        ' Repeats the deactivation already done in the creation loop; InitCont1c runs the same
        ' loop and line clearing.
        For I = 1 To 20
            RectTool1(I).Active = False
        Next I
        Me.DrawLine2.Lines.Clear()
        Me.DrawLine4.Lines.Clear()
        Me.TChart1.Chart.Header.Text = ""

        Me.AxisScroll1.Active = False
        Me.DrawLine2.Active = False
        Me.DrawLine3.Active = False
        Me.DrawLine4.Active = False
        Me.DrawLine5.Active = False
        Me.DrawLine6.Active = False
        Me.DrawLine7.Active = False


        SymbolNumVal = 10


        ArrayCount1 = ArrayCount3

        ' Nonzero means on, so any value other than 0, such as -1 or 1, sets LabelsOn; Fieldlines1
        ' below follows the same rule for ChkLine.
        If DisplayLabels1 = 0 Then
            LabelsOn = False
        Else
            LabelsOn = True
        End If
        LineOn = False

        If Not Fieldlines1 = 0 Then
            ChkLine = True
        Else
            ChkLine = False
        End If

        LegAxLabColor = ColorTranslator.FromOle(DefaultColor)
        ' Tickmarks1 is set to -1 before it is tested, so ChkTick always comes out True and the
        ' Tick Marks menu item below is always checked.
        Tickmarks1 = -1
        If Not Tickmarks1 = 0 Then
            ChkTick = True
        Else
            ChkTick = False
        End If

        DrawTitle = True
        FontColor3 = ColorTranslator.FromOle(FontColor1)
        LegAxTitForeColor = Color.Black
        RedoPlot = False
        SymbSize = SymbSize1


        ChkSolid = SymbolSolid

        LinePlotOn = LinePlot
        LineWidthVal = 1

        UseAutoScale = AutoPlotScale


        ' The map opens filling the window; the Paper Size dialog can give it a fixed size instead.
        FitMapToWindow = AutosizeMap1
        ' Me.Width and Me.Height are the form's outer size, borders and title bar included, not
        ' the chart area.
        GraphWidth = Me.Width
        GraphHeight = Me.Height
        HScrollBar1.Value = 50
        VScrollBar1.Value = 50

        HScrollFlag = True
        MinXT = MinXT1
        MaxXT = MaxXT1
        MinYT = MinYT1
        MaxYT = MaxYT1

        SymbolFont = New Font("MinPlotting2", 12, FontStyle.Regular, GraphicsUnit.Pixel)


        SymbolStyle = 2
        NewSave = False


        ' Each style flag is OR-ed in, so saved Bold and Italic both true give FontStyle.Bold Or
        ' FontStyle.Italic; the same pattern builds the axis-label and title styles below. Sizes
        ' are in pixels because of GraphicsUnit.Pixel.
        Dim TheStyle As FontStyle
        TheStyle = FontStyle.Regular

        If AxesTFontBold1 = True Then
            TheStyle = TheStyle Or FontStyle.Bold
        End If

        If AxesTFontItalic1 = True Then
            TheStyle = TheStyle Or FontStyle.Italic
        End If

        If AxesTFontUnderline1 = True Then
            TheStyle = TheStyle Or FontStyle.Underline
        End If

        If AxesTFontStrikeOut1 = True Then
            TheStyle = TheStyle Or FontStyle.Strikeout
        End If

        AxesTitleFont = New Font(AxesTFont1, AxesTFontSize1, TheStyle, GraphicsUnit.Pixel)

        ' FromOle reads the saved integer as an OLE colour value, so 0 gives black, as with
        ' NewSymbolColor below.
        AxesTitleColor = ColorTranslator.FromOle(AxesTFontColor1)
        Dim TheStyle1 As FontStyle
        TheStyle1 = FontStyle.Regular

        If AxesFontBold1 = True Then
            TheStyle1 = TheStyle1 Or FontStyle.Bold
        End If

        If AxesFontItalic1 = True Then
            TheStyle1 = TheStyle1 Or FontStyle.Italic
        End If

        If AxesFontUnderline1 = True Then
            TheStyle1 = TheStyle1 Or FontStyle.Underline
        End If

        If AxesFontStrikeOut1 = True Then
            TheStyle1 = TheStyle1 Or FontStyle.Strikeout
        End If

        AxesFont = New Font(AxesFont1, AxesFontSize1, TheStyle1, GraphicsUnit.Pixel)


        AxesForeColor = ColorTranslator.FromOle(AxesFontColor1)
        ' The four views' formatting methods each draw the axes in one colour of their own.
        ContourAxesColor = AxesForeColor
        ColorGridAxesColor = AxesForeColor
        TickColor = AxesForeColor
        AxesColor = AxesForeColor
        TitleFontName = TitleFont1
        TitleFontSize = TitleFontSize1
        Dim TheStyle2 As FontStyle
        TheStyle2 = FontStyle.Regular

        If TitleFontBold1 Then
            TheStyle2 = TheStyle2 Or FontStyle.Bold
        End If

        If TitleFontItalic1 = True Then
            TheStyle2 = TheStyle2 Or FontStyle.Italic
        End If

        If TitleFontUnderline1 = True Then
            TheStyle2 = TheStyle2 Or FontStyle.Underline
        End If

        If TitleFontStrikeOut1 = True Then
            TheStyle2 = TheStyle2 Or FontStyle.Strikeout
        End If

        TitleColor = ColorTranslator.FromOle(TitleFontColor1)

        ' The face and size are fixed here, and only the style comes from the saved title
        ' settings; the saved name and size are kept in TitleFontName and TitleFontSize.
        TitleFont = New Font("Symbol", 8, TheStyle2, GraphicsUnit.Pixel)

        Dim TheStyle6 As FontStyle

        TheStyle6 = FontStyle.Regular

        NewSymbolFont = New Font("Arial", 12, TheStyle6, GraphicsUnit.Pixel)

        NewSymbolColor = ColorTranslator.FromOle(0)

        Dim TheStyle5 As FontStyle

        TheStyle5 = FontStyle.Regular

        TinyFont = New Font("Small Fonts", 6, TheStyle6, GraphicsUnit.Pixel)
        TinyFontName2 = "Arial"
        TinyFontSize2 = 10
        TinyFontBold2 = False
        TinyFontItalic2 = False

        ' Index 0 is left empty and the titles sit at 1 to 4. All four view fields below get the
        ' same array object, so changing one element shows in every view.
        ReDim AxesTitle3(4)
        AxesTitle3(1) = AxesTitle(1)
        AxesTitle3(2) = AxesTitle(2)
        AxesTitle3(3) = AxesTitle(3)
        AxesTitle3(4) = AxesTitle(4)
        ' The four views' formatting methods read the bottom (1) and left (2) axis titles from
        ' these arrays.
        ContourAxisTitles = AxesTitle3
        ColorGridAxisTitles = AxesTitle3
        AxisTitles = AxesTitle3
        IsolineAxisTitles = AxesTitle3

        TitleTitle3 = Title11
        UndoDrawToolStripMenuItem.Enabled = False

        GlobPatSize = 12
        GlobPatType = 108
        GlobPatFont = "WingDings"

        SelSymbol = "33"


        ' View is True only when Num is 0; CountMinMax below also starts at Num.
        If Num = 0 Then
            View = True
        Else
            View = False
        End If
        CountMin = 0
        DrawLine = False
        OneTime = 1
        CountMinMax = Num
        SymbSize1 = SymbSize

        If ChkTick = False Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            ChkTick = True
        End If


        ' Out-of-range border sizes fall back to 3. For example, a saved 0 or 7 becomes 3, which
        ' checks ToolStripMenuItem7. Items 5 to 9 stand for sizes 1 to 5 and are all cleared
        ' first, so exactly one ends up checked.
        If BordSize1 < 1 Or BordSize1 > 5 Then
            BordSize1 = 3
        End If

        ToolStripMenuItem5.Checked = False

        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False

        ToolStripMenuItem8.Checked = False

        ToolStripMenuItem9.Checked = False

        If BordSize1 = 1 Then
            ToolStripMenuItem5.Checked = True
        End If

        If BordSize1 = 2 Then
            ToolStripMenuItem6.Checked = True
        End If

        If BordSize1 = 3 Then
            ToolStripMenuItem7.Checked = True
        End If

        If BordSize1 = 4 Then
            ToolStripMenuItem8.Checked = True
        End If

        If BordSize1 = 5 Then
            ToolStripMenuItem9.Checked = True
        End If


        ' With Plotfromfile, ToolStripMenuItem20 is hidden and disabled. Otherwise it and the
        ' symbol descriptions item are shown and enabled; when Plotfromfile is True the symbol
        ' descriptions item is left as it was.
        If Plotfromfile = True Then
            ToolStripMenuItem20.Visible = False
            ToolStripMenuItem20.Enabled = False

        Else
            ToolStripMenuItem20.Visible = True
            SymbolDescriprtionsToolStripMenuItem.Visible = True
            ToolStripMenuItem20.Enabled = True
            SymbolDescriprtionsToolStripMenuItem.Enabled = True

        End If
        ' Leaves before the handler so the message box shows only after an error.
        Exit Sub
Err:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Contour Map Error")
    End Sub
    ''' <summary>
    ''' Resets the toolbar coordinate labels to their bare captions and then redraws the title
    ''' through PlotTitle. Its error label falls straight to End Sub, so a failure here is dropped
    ''' without a message, unlike the other handlers in this class.
    ''' </summary>
    Public Sub GetPlotType()
        On Error GoTo Err
        XToolStripLabel1.Text = "X:"
        YToolStripLabel1.Text = "Y:"

        PlotTitle()
        Exit Sub
Err:

    End Sub
    ''' <summary>
    ''' Adds half the magnitude of TopVal to RightVal. For example, RightVal 100 with TopVal -30
    ''' gives 100 + 15 = 115, the same as with TopVal 30. Xcoord is ByRef, so the caller's variable
    ''' receives the result.
    ''' </summary>
    Public Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)
        Xcoord = RightVal + Math.Abs(TopVal / 2)
    End Sub
    Private Sub DoNothing(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Public Sub ConvPix(ByVal XCoord As Single, ByVal XPix As Single)
    End Sub
    Public Sub Contour1_GetPointerStyle(ByVal series As Object, ByVal e As Steema.TeeChart.Styles.GetPointerStyleEventArgs)
    End Sub
    ''' <summary>
    ''' Sets up Contour1 from the kriging results. InitVariables must have run first, since the loop
    ''' below indexes RectTool1 at 1 to 20.
    ''' </summary>
    Public Sub InitCont1c()
        On Error GoTo Err
        Me.DrawLine1.EnableDraw = False

        For I = 1 To 20
            RectTool1(I).Active = False
        Next I
        Me.DrawLine2.Lines.Clear()
        Me.DrawLine4.Lines.Clear()
        ' Sets a flat, non-orthogonal view at 80 percent zoom with the legend hidden; Rotate1 is
        ' still switched on below.
        With Me.TChart1
            .Aspect.View3D = False
            .Aspect.Orthogonal = False
            .Legend.Visible = False
            .Aspect.Chart3DPercent = 100
            .Aspect.Zoom = 80
            Me.Rotate1.Speed = 100
        End With
        Me.TChart1.Header.Text = ""
        Me.Rotate1.Active = True
        ' IrregularGrid lets the series accept points that are not on an evenly spaced grid. The Z
        ' array goes in as the second (value) argument and the Y array as the third, so contour
        ' heights come from Kriging.ZCoord3D.
        Me.Contour1.IrregularGrid = True
        Me.Contour1.Add(Kriging.XCoord3D, Kriging.ZCoord3D, Kriging.YCoord3D)

        Me.Contour1.PaletteStyle = PaletteStyles.Rainbow
        Me.Contour1.UsePalette = True
        ' CInt rounds the label size to the nearest whole number, with halves going to the even
        ' number.
        Me.Contour1.Marks.Font.Size = CInt(Kriging.ContLabelSize)

        Me.Contour1.ContourMarks.AntiOverlap = True 'prevent labels from being overlapped
        Me.Contour1.Active = True
        Me.Contour1.Visible = True
        Me.Contour1.ContourMarks.Visible = True
        ' CreateAutoLevels builds NumLevels levels, and the loop then overwrites each boundary
        ' with Kriging.ContLevelsVal. That array must hold at least ContLevels values, or the
        ' index fails and the error handler fires. With ContLevels 0 the loop does not run.
        Contour1.NumLevels = Kriging.ContLevels
        Contour1.CreateAutoLevels()
        With Me.Contour1.Levels
            .Capacity = Kriging.ContLevels
            For I As Integer = 0 To Kriging.ContLevels - 1
                .Item(I).UpToValue = Kriging.ContLevelsVal(I)
            Next
        End With
        ' Switching automatic levels off keeps the overwritten boundaries from being recalculated
        ' on the next redraw.
        Contour1.AutomaticLevels = False
        With Contour1.Chart
            ' RoundFirstLabel starts each axis's labels at a multiple of the label increment
            ' rather than at the raw minimum.
            .Axes.Bottom.Labels.RoundFirstLabel = True
            .Axes.Right.Labels.RoundFirstLabel = True
            .Axes.Left.Labels.RoundFirstLabel = True
            .Axes.Top.Labels.RoundFirstLabel = True


        End With

        Exit Sub
Err:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Contour Map Error")
    End Sub
End Class
