' Keeps the drawing state of the ContMap form in parallel arrays and flags, and holds the routines
' that arm the chart's draw tools, pick fonts and colours, copy per-sample data for plotting and
' tidy up drawn objects. The drawing routines call UnDoStatus before they set mode flags such as
' BoxDraw, NewContBox or TextGraph, which other handlers of the form read. Lines, text labels,
' Sym2 symbols and contour boxes each keep their entries at indexes 1 to a running total
' (UndoLine, TotText, Sym2Total, ContBoxTotal), with a live flag per entry. CompactObjects removes
' the dead entries and shrinks the arrays, while Delete1_Click empties the draw tools and resets
' the counters and flags to zero.
Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Xsymbol, ColorConv, SampAx, RockAx, ModSym2, Sym2Min1, XvalueAx and Min1Ax to Min3Ax are
    ''' per-sample arrays for indexes 0 to SampleNo - 1, filled by GetGraphCoords.
    ''' </summary>
    Dim Xsymbol() As Single
    Dim ColorAx() As Integer
    Dim ColorConv() As Color
    Dim SampleNo As Integer
    Dim ModSym2() As Single
    Dim SampAx() As String
    Dim PrevDraws As Integer
    Dim RockAx() As String
    Dim NewContBox As Boolean
    Dim ChangeFont As Boolean
    Dim SymbolTextMode As Boolean
    Dim NumPoly As Integer
    ''' <summary>
    ''' Count of live text labels; the text arrays and RectA use indexes 1 to TotText.
    ''' </summary>
    Dim TotText As Integer
    ''' <summary>
    ''' Count of live contour boxes; the Xcontour to MinAreaHCON arrays, LineBCon, FillColor,
    ''' Boundcolor and ContBox use indexes 1 to ContBoxTotal.
    ''' </summary>
    Dim ContBoxTotal As Integer
    Dim TextAx() As String
    Dim Xcontour() As Integer
    Dim Ycontour() As Integer
    Dim Hcontour() As Integer
    Dim Wcontour() As Integer
    Dim XtextGraph() As Single
    Dim YtextGraph() As Single
    Dim Thickness() As Single
    Dim MinDensHCON() As Double
    Dim MinVoldHCON() As Double
    Dim MinboundHCON() As Double
    Dim MinAreaHCON() As Double
    Dim LineBCon() As System.Drawing.Drawing2D.DashStyle
    Dim NameLineBCon() As String
    Dim Unfilled As Boolean
    Dim BackFilled As Boolean
    Dim FillButton As Boolean
    Dim FillColor() As System.Drawing.Drawing2D.HatchStyle
    Dim Boundcolor() As System.Drawing.Color
    Dim ActiveMouse As Boolean
    Dim GridOn As Boolean
    ''' <summary>
    ''' Live flag per Sym2 symbol; CompactObjects drops entries whose flag is False.
    ''' </summary>
    Dim TextDraw1() As Boolean
    ''' <summary>
    ''' Live flag per contour box, read by CompactObjects in the same way.
    ''' </summary>
    Dim ContBox() As Boolean
    ''' <summary>
    ''' Live flag per text label; a False entry is removed and its RectA tool is freed by
    ''' CompactObjects.
    ''' </summary>
    Dim TextDraw() As Boolean
    Dim InsertText As Boolean
    Dim BoxDraw As Boolean
    Dim TestSym As Boolean
    Dim TextGraph As Boolean
    Dim Sym2Min1() As Double
    Dim Min1Ax() As Double
    Dim Min2Ax() As Double
    Dim Min3Ax() As Double
    Dim Fnametext() As String
    Dim Sizetext() As Single
    Dim BoldText() As Boolean
    Dim ItalText() As Boolean
    Dim UnderText() As Boolean
    Dim Colortext() As System.Drawing.Color
    Dim Fnametext1() As String
    Dim Sizetext1() As Single
    Dim BoldText1() As Boolean
    Dim ItalText1() As Boolean
    Dim UnderText1() As Boolean
    Dim Colortext1() As System.Drawing.Color
    Dim TextGroup() As Single
    Dim TextFont As String = "Arial"
    Dim TextFontSize As Single = 10
    Dim TextFontBold As Boolean
    Dim TextFontItalic As Boolean
    Dim TextFontUnderline As Boolean
    Dim SymbStrike As Single
    Dim DrawColor As System.Drawing.Color
    Dim TextColor As System.Drawing.Color = System.Drawing.Color.Black
    Dim XvalueAx() As Single
    Dim GlobFirst As Integer
    Dim LineColor As System.Drawing.Color = System.Drawing.Color.Black
    Dim GlobSecond As Integer
    Dim GlobZero As Integer
    Dim ChangeSize As Boolean
    Dim ChangeColor As Boolean
    Dim ModSym2Touch As Boolean
    Dim TextAx1() As Single
    Dim SymbSelected As Single
    Dim SymRect() As Single
    Dim SymRect2() As Single
    Dim Sym2Total As Integer
    Dim ModifySymb2 As Boolean
    Dim ModifySymbol0 As Boolean
    Dim SelSym As Single
    Dim InsCircle As Boolean
    Dim InsRectangle As Boolean
    Dim RockSym As Integer
    Dim SymTotal As Integer
    Dim AXtext() As Single
    Dim AYtext() As Single
    Dim DeleteAllText As String
    ''' <summary>
    ''' Chart rectangle tools that show the text labels, one per index alongside TextAx.
    ''' </summary>
    Dim RectA() As Steema.TeeChart.Tools.RectangleTool
    Dim Sym2Xgraph() As Single
    Dim Sym2Ygraph() As Single

#Region "CompactObjects"
    ''' <summary>
    ''' Removes entries whose flag is False from four array groups (drawn lines, text labels,
    ''' Sym2 symbols, contour boxes) and shrinks each group to its live count. Entries use indexes 1
    ''' to the total, and slot 0 is never touched. Any runtime error jumps to Handler and exits
    ''' silently, so compaction can stop part-way.
    ''' </summary>
    Public Sub CompactObjects()
        On Error GoTo Handler
        Dim K As Integer
        Dim i As Integer
        Dim NumIdentTex As Integer

        ' Keeps the text count from before compaction, so the rectangle tools above the new count
        ' can be switched off and disposed afterwards.
        Dim TotTextTemp As Integer = TotText

        'Check for deleted lines, boxes and ellipses (TChart1_KeyDown clears CurrShapeExists)
        NumIdentTex = 0
        ' Walks from the top index down, so every entry shifted over a removed slot has already
        ' been checked. Example: UndoLine = 3 with entry 2 dead gives K = 3 kept, then K = 2
        ' copies entry 3 into slot 2, and UndoLine becomes 2.
        For K = UndoLine To 1 Step -1
            If CurrShapeExists(K) = False Then
                NumIdentTex = NumIdentTex + 1
                ' Each shift leaves a stale copy in the top slot, which lies above the reduced
                ' count and is ignored.
                For i = K To UndoLine - 1
                    ShapeName(i) = ShapeName(i + 1)
                    ShapeHatchStyle(i) = ShapeHatchStyle(i + 1)
                    ShapeLineColor(i) = ShapeLineColor(i + 1)
                    ShapeWidth(i) = ShapeWidth(i + 1)
                    LineStyles(i) = LineStyles(i + 1)
                    CurrShapeXValue(i) = CurrShapeXValue(i + 1)
                    CurrShapeYValue(i) = CurrShapeYValue(i + 1)
                    CurrShapeExists(i) = CurrShapeExists(i + 1)
                Next
            End If
        Next
        UndoLine = UndoLine - NumIdentTex

        'Check for invalid text objects
        NumIdentTex = 0
        For K = TotText To 1 Step -1
            ' Ends editing on every label tool before its text is read further down.
            RectA(K).EndEdit()
            If TextDraw(K) = False Then
                NumIdentTex = NumIdentTex + 1
                For i = K To TotText - 1
                    Colortext(i) = Colortext(i + 1)
                    Sizetext(i) = Sizetext(i + 1)
                    Fnametext(i) = Fnametext(i + 1)
                    BoldText(i) = BoldText(i + 1)
                    ItalText(i) = ItalText(i + 1)
                    UnderText(i) = UnderText(i + 1)
                    ' The text is taken from the tool on the chart rather than from TextAx, so
                    ' wording shown on the chart moves with the entry.
                    TextAx(i) = RectA(i + 1).Text.ToString
                    TextDraw(i) = TextDraw(i + 1)
                    XtextGraph(i) = XtextGraph(i + 1)
                    YtextGraph(i) = YtextGraph(i + 1)
                    AXtext(i) = AXtext(i + 1)
                    AYtext(i) = AYtext(i + 1)

                    ' The tools stay in place and only their contents move down, so tool i is
                    ' restyled to match the entry just shifted into slot i.
                    RectA(i).Shape.Font.Color = Colortext(i)
                    RectA(i).Shape.Font.Name = Fnametext(i)
                    ' CInt rounds to the nearest whole size, with halves going to the even number:
                    ' 10.5 becomes 10 and 11.5 becomes 12.
                    RectA(i).Shape.Font.Size = CInt(Sizetext(i))
                    RectA(i).Shape.Font.Bold = BoldText(i)
                    RectA(i).Shape.Font.Italic = ItalText(i)
                    RectA(i).Shape.Font.Underline = UnderText(i)
                    RectA(i).Shape.CustomPosition = True
                    RectA(i).Text = TextAx(i)
                    RectA(i).EndEdit()
                    ' Converts the stored axis values to pixel positions through Contour1, so the
                    ' label keeps its place in data coordinates.
                    RectA(i).Left = Contour1.CalcXPosValue(AXtext(i))
                    RectA(i).Top = Contour1.CalcYPosValue(AYtext(i))
                Next
            End If
        Next

        'Delete text objects
        TotText = TotText - NumIdentTex

        For K = 1 To TotText
            RectA(K).Active = True
        Next

        ' Example: 5 labels with 2 dead gives TotText = 3, so tools 4 and 5 are deactivated and
        ' disposed. The RectA array itself keeps its length.
        If TotTextTemp > TotText Then
            For K = TotText + 1 To TotTextTemp
                RectA(K).EndEdit()
                RectA(K).Active = False
                RectA(K).Dispose()
            Next K
        End If

        'Check for invalid Sym2 objects
        TotTextTemp = Sym2Total
        NumIdentTex = 0
        For K = Sym2Total To 1 Step -1
            If TextDraw1(K) = False Then
                NumIdentTex = NumIdentTex + 1
                For i = K To Sym2Total - 1
                    Colortext1(i) = Colortext1(i + 1)
                    Sizetext1(i) = Sizetext1(i + 1)
                    Fnametext1(i) = Fnametext1(i + 1)
                    BoldText1(i) = BoldText1(i + 1)
                    ItalText1(i) = ItalText1(i + 1)
                    UnderText1(i) = UnderText1(i + 1)
                    TextAx1(i) = TextAx1(i + 1)
                    SymRect(i) = SymRect(i + 1)
                    SymRect2(i) = SymRect2(i + 1)
                    Sym2Xgraph(i) = Sym2Xgraph(i + 1)
                    Sym2Ygraph(i) = Sym2Ygraph(i + 1)
                    TextGroup(i) = TextGroup(i + 1)
                    TextDraw1(i) = TextDraw1(i + 1)
                Next
            End If
        Next
        Sym2Total = Sym2Total - NumIdentTex
        ' Live symbols end with True flags and the freed slots above them with False. For example,
        ' 4 symbols with 1 dead give True at 1 to 3 and False at 4, before the arrays shrink.
        For K = 1 To Sym2Total
            TextDraw1(K) = True
        Next
        For K = Sym2Total + 1 To TotTextTemp
            TextDraw1(K) = False
        Next

        'Check for invalid Contour BOXES objects
        TotTextTemp = ContBoxTotal
        NumIdentTex = 0
        For K = ContBoxTotal To 1 Step -1
            If ContBox(K) = False Then
                NumIdentTex = NumIdentTex + 1
                For i = K To ContBoxTotal - 1
                    Boundcolor(i) = Boundcolor(i + 1)
                    NameLineBCon(i) = NameLineBCon(i + 1)
                    LineBCon(i) = LineBCon(i + 1)
                    Thickness(i) = Thickness(i + 1)
                    FillColor(i) = FillColor(i + 1)
                    Xcontour(i) = Xcontour(i + 1)
                    Ycontour(i) = Ycontour(i + 1)
                    Hcontour(i) = Hcontour(i + 1)
                    Wcontour(i) = Wcontour(i + 1)
                    MinDensHCON(i) = MinDensHCON(i + 1)
                    MinVoldHCON(i) = MinVoldHCON(i + 1)
                    MinboundHCON(i) = MinboundHCON(i + 1)
                    MinAreaHCON(i) = MinAreaHCON(i + 1)
                    ContBox(i) = ContBox(i + 1)
                Next
            End If
        Next
        ContBoxTotal = ContBoxTotal - NumIdentTex
        For K = 1 To ContBoxTotal
            ContBox(K) = True
        Next
        For K = ContBoxTotal + 1 To TotTextTemp
            ContBox(K) = False
        Next

        ' Each array is shrunk to an upper bound equal to its new total, which keeps slot 0 and
        ' slots 1 to the total.
        ReDim Preserve LineBCon(ContBoxTotal)
        ReDim Preserve NameLineBCon(ContBoxTotal)
        ReDim Preserve FillColor(ContBoxTotal)
        ReDim Preserve Boundcolor(ContBoxTotal)
        ReDim Preserve Thickness(ContBoxTotal)
        ReDim Preserve Xcontour(ContBoxTotal)
        ReDim Preserve Hcontour(ContBoxTotal)
        ReDim Preserve MinVoldHCON(ContBoxTotal)
        ReDim Preserve MinAreaHCON(ContBoxTotal)
        ReDim Preserve ContBox(ContBoxTotal)

        ReDim Preserve Colortext(TotText)
        ReDim Preserve Fnametext(TotText)
        ReDim Preserve Sizetext(TotText)
        ReDim Preserve BoldText(TotText)
        ReDim Preserve ItalText(TotText)
        ReDim Preserve UnderText(TotText)
        ReDim Preserve TextAx(TotText)
        ReDim Preserve XtextGraph(TotText)
        ReDim Preserve YtextGraph(TotText)
        ReDim Preserve AXtext(TotText)
        ReDim Preserve AYtext(TotText)
        ReDim Preserve TextDraw(TotText)

        ReDim Preserve SymRect(Sym2Total)
        ReDim Preserve SymRect2(Sym2Total)
        ReDim Preserve Sym2Xgraph(Sym2Total)
        ReDim Preserve Sym2Ygraph(Sym2Total)
        ReDim Preserve TextAx1(Sym2Total)
        ReDim Preserve Sizetext1(Sym2Total)
        ReDim Preserve Colortext1(Sym2Total)
        ReDim Preserve Fnametext1(Sym2Total)
        ReDim Preserve UnderText1(Sym2Total)
        ReDim Preserve ItalText1(Sym2Total)
        ReDim Preserve BoldText1(Sym2Total)
        ReDim Preserve TextDraw1(Sym2Total)
        ReDim Preserve TextGroup(Sym2Total)

        ' Redraws the chart so the removed objects disappear from view.
        TChart1.Refresh()
        Exit Sub

Handler:
    End Sub
#End Region

#Region "Sub Delete1_Click"
    ''' <summary>
    ''' Asks for confirmation, then disposes each text tool in CurrText, empties the DrawLine1,
    ''' DrawLine5 and DrawLine6 tools, and resets the drawing flags and counters. Answering No sets
    ''' Cancel1 to -1 and returns with nothing deleted.
    ''' </summary>
    Private Sub Delete1_Click()

        ' The button is disabled before the prompt, so it stays disabled whichever answer is
        ' given.
        ToolStripButton2.Enabled = False

        On Error GoTo Handler

        Dim t As Integer

        DeleteAllText = "This will delete all. Do you want to delete all drawings and text?"

        Dim caption As String = "Delete All?"
        Dim result As DialogResult

        ' Displays the MessageBox.
        result = MessageBox.Show(DeleteAllText, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Cancel1 is a shared flag: 0 means the delete went ahead and -1 means the user declined.
        If result = System.Windows.Forms.DialogResult.Yes Then
            Cancel1 = 0
        End If
        If result = System.Windows.Forms.DialogResult.No Then
            Cancel1 = -1
            Exit Sub
        End If

        'Delete text objects
        For t = 1 To UndoText
            ' CurrText is walked at indexes 1 to UndoText; each tool ends editing, is deactivated,
            ' then disposed.
            CurrText(t).EndEdit()
            CurrText(t).Active = False
            CurrText(t).Dispose()
            CurrText(t).Invalidate()
        Next

        'Delete Draw objects

        For t = DrawLine1.Lines.Count - 1 To 0 Step -1
            ' Works from the last line down, so removing a line does not shift lines still waiting
            ' to be visited.
            DrawLine1.Selected = DrawLine1.Lines.Item(t)
            DrawLine1.DeleteSelected()
        Next
        DrawLine1.Lines.Clear()

        ' This RemoveAt loop stops above item 0; the Clear that follows removes it with any others
        ' left.
        For t = DrawLine5.Lines.Count - 1 To 1 Step -1
            DrawLine5.Lines.RemoveAt(t)
        Next
        DrawLine5.Lines.Clear()

        For t = DrawLine6.Lines.Count - 1 To 1 Step -1
            DrawLine6.Lines.RemoveAt(t)
        Next
        DrawLine6.Lines.Clear()

        ' Returns every mode flag, counter and fill setting to its idle value, so the next tool
        ' the user picks starts from a clean state.
        NewContBox = False
        BoxDraw = False
        InsertText = False
        TestSym = False
        TextGraph = False
        ChangeColor = False
        ChangeFont = False
        SymbolTextMode = False
        ActiveMouse = False
        GridOn = False
        ChangeSize = False
        ModifySymbol0 = False
        ModifySymb2 = False
        RockSym = 0
        SymTotal = 0
        ScaleSymbol = 0
        NumPoly = 0
        UndoText = 0
        SelSym = 0
        UndoLine = 0
        GlobZero = 0
        GlobFirst = 0
        GlobSecond = 0
        Unfilled = False
        BackFilled = False
        FillButton = False

        ' DrawLine7 is switched off and drawing on DrawLine1 is disabled until Ellipse1 or
        ' BoxDraw1 enables it again.
        Me.DrawLine7.Active = False

        DrawLine1.EnableDraw = False

        LastLine = 0
        ' Repaints the chart after everything has been cleared.
        TChart1.Draw()

        Exit Sub

Handler:

    End Sub
#End Region

#Region "Sub Ellipse1"
    ''' <summary>
    ''' Arms DrawLine1 to draw ellipses in the current LineColor with pen width 1, and sets both
    ''' InsCircle and InsRectangle for the handlers that finish the shape.
    ''' </summary>
    Public Sub Ellipse1()
        UnDoStatus()
        InsCircle = True
        InsRectangle = True

        Me.DrawLine1.Active = True

        DrawLine1.Pen.Color = LineColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True

    End Sub
#End Region

#Region "Sub ChangeFonts"
    ''' <summary>
    ''' Shows the font dialog, with a colour choice, and copies the chosen font and colour into the
    ''' defaults used for new text.
    ''' </summary>
    Public Sub ChangeFonts()

        On Error GoTo Handler

        FontDialog1.ShowColor = True
        FontDialog1.ShowDialog()
        ' CancelSelect decides the early return, not the dialog result. It is reset to 0 so the
        ' next call starts clear.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        TextFont = FontDialog1.Font.Name
        TextFontSize = FontDialog1.Font.Size
        TextFontBold = FontDialog1.Font.Bold
        TextFontItalic = FontDialog1.Font.Italic
        TextFontUnderline = FontDialog1.Font.Underline
        TextColor = FontDialog1.Color

        Exit Sub

Handler:
    End Sub
#End Region

#Region "Sub SymbolText"
    ''' <summary>
    ''' Shows the Font2 dialog and takes the font and colour it leaves in NewSymbolFont and
    ''' NewSymbolColor as the defaults for symbol text, turning on both symbol-modify flags.
    ''' </summary>
    Public Sub SymbolText()

        On Error GoTo Handler

        Font2.ShowDialog()

        ' Cancel1 = -1 means the dialog was cancelled; the flag is reset to 0 and nothing else
        ' changes.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If

        UnDoStatus()

        ModifySymb2 = True
        ModifySymbol0 = True
        TextFont = NewSymbolFont.Name
        TextFontSize = NewSymbolFont.Size
        TextFontBold = NewSymbolFont.Bold
        TextFontItalic = NewSymbolFont.Italic
        TextFontUnderline = NewSymbolFont.Underline
        TextColor = NewSymbolColor

        ' With no symbol selected (SelSymbol of 0 or less), the font defaults are still updated
        ' but SymbSelected and SymbStrike keep their old values.
        If SelSymbol <= 0 Then Exit Sub

        SymbSelected = SelSymbol
        SymbStrike = GlobStrike

        Exit Sub

Handler:

    End Sub
#End Region

#Region "Sub PenDraw1"
    ''' <summary>
    ''' Only records the undo status; no draw tool is armed here.
    ''' </summary>
    Public Sub PenDraw1()
        UnDoStatus()
    End Sub
#End Region

#Region "Sub GetGraphCoords"
    ''' <summary>
    ''' Copies each sample's mineral values, X value, sample name, rock name and symbol into the
    ''' form's arrays for indexes 0 to SampleNo - 1, and converts its colour to a Color.
    ''' </summary>
    Public Sub GetGraphCoords()
        On Error GoTo Handler
        Dim X As Short
        Dim J As Integer

        ' XVal gets upper bound SampleNo, one more than the last index the loop reads.
        ReDim Preserve XVal(SampleNo)
        X = 0

        For J = 0 To SampleNo - 1
            ' Every array grows to upper bound J on each pass, so after the loop each holds
            ' SampleNo elements. With SampleNo of 0 the loop does not run and the arrays keep
            ' their old sizes.
            ReDim Preserve XvalueAx(J)
            ReDim Preserve Min1Ax(J)
            ReDim Preserve Min2Ax(J)
            ReDim Preserve Min3Ax(J)
            ReDim Preserve ColorConv(J)
            ReDim Preserve Xsymbol(J)
            ReDim Preserve SampAx(J)
            ReDim Preserve RockAx(J)
            ReDim Preserve ModSym2(J)
            ReDim Preserve Sym2Min1(J)

            Min1Ax(J) = Min1(J)
            Min2Ax(J) = Min2(J)
            Min3Ax(J) = Min3(J)
            ' Every sample starts with the same Sym2 size, SymbSize1.
            Sym2Min1(J) = SymbSize1
            XvalueAx(J) = XVal(J)
            ' ConvertColors(J) runs before ColorAx(J) is read at the end of this pass.
            ConvertColors(J)
            SampAx(J) = Sample(J)
            ' Symbol numbers outside 1 to 25 are replaced by 20 in Symbol itself, so a value of 0
            ' or 30 is plotted as symbol 20.
            If Symbol(J) < 1 Or Symbol(J) > 25 Then Symbol(J) = 20
            Xsymbol(J) = Symbol(J)
            ModSym2(J) = Symbol(J)
            RockAx(J) = Rockname(J)
            ' FromOle reads the integer as an OLE colour with red in the low byte, so 255 becomes
            ' pure red.
            ColorConv(J) = System.Drawing.ColorTranslator.FromOle(ColorAx(J))

        Next
        Exit Sub

Handler:

    End Sub
#End Region

#Region "Sub Color1"
    ''' <summary>
    ''' Sets both the line colour and the text colour from the colour dialog. CancelSelect = -1
    ''' returns early and is reset to 0.
    ''' </summary>
    Public Sub Color1()

        On Error GoTo Handler

        ColorDialog1.ShowDialog()

        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        LineColor = ColorDialog1.Color

        TextColor = LineColor

        Exit Sub

Handler:

    End Sub
#End Region

#Region "Sub DrawColorToolStripMenuItem_Click"
    ' The draw colour of the lines, boxes and ellipses; the colour button (Color1) sets the text
    ' colour as well.
    Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        ' The dialog result is checked, so a cancelled dialog leaves LineColor unchanged.
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then LineColor = ColorDialog1.Color
    End Sub
#End Region

#Region "Sub BoxDraw1"
    ''' <summary>
    ''' Arms DrawLine1 to draw rectangles in the current LineColor. NewContBox and BoxDraw mark the
    ''' next rectangle as a new contour box.
    ''' </summary>
    Public Sub BoxDraw1()
        UnDoStatus()

        NewContBox = True    'This is for the new box
        BoxDraw = True    'NewBox

        Me.DrawLine1.Active = True

        DrawLine1.Pen.Color = LineColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True

    End Sub
#End Region

#Region "Sub DisplayGrid"
    ''' <summary>
    ''' Has an empty body, so calling it changes nothing.
    ''' </summary>
    Public Sub DisplayGrid()

    End Sub
#End Region

#Region "Sub InsertText1"
    ''' <summary>
    ''' Records the undo status, then turns on text placement through TextGraph and SymbolTextMode.
    ''' </summary>
    Public Sub InsertText1()
        UnDoStatus()
        TextGraph = True
        SymbolTextMode = True
    End Sub
#End Region

#Region "Sub Form_MouseMove"
    ''' <summary>
    ''' Ends the pending edit modes. No Handles clause binds it, so moving the mouse does not run
    ''' it (the form's MouseMove is handled in ContMap.Load). NewContBox, InsCircle, InsRectangle
    ''' and the DrawLine1 settings are not reset here.
    ''' </summary>
    Private Sub ContMap_MouseMove(ByVal Sender As Object, ByVal e As System.EventArgs)

        ' Sets ModSym2Touch to True; nothing in this file sets it back to False.
        If ModSym2Touch = False Then
            ModSym2Touch = True
        End If

        ModifySymbol0 = False
        ModifySymb2 = False
        BoxDraw = False    'New Box
        InsertText = False
        TestSym = False
        TextGraph = False

        ChangeColor = False
        ChangeFont = False
        SymbolTextMode = False
        ChangeSize = False

    End Sub
#End Region

#Region "Sub UndoDrawToolStripMenuItem_Click"
    ''' <summary>
    ''' Forwards the Undo menu item to Undo1.
    ''' </summary>
    Private Sub UndoDrawToolStripMenuItem_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles UndoDrawToolStripMenuItem.Click
        Undo1()
    End Sub
#End Region

End Class
