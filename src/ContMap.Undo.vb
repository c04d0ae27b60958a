' Undo support and toolbar handling for a chart form that holds drawn lines, text annotations and
' symbols. Each kind of object keeps its data in parallel arrays sized by its own counter
' (UndoLine, UndoText, ScaleSymbol). UndoAction records the kind of each step in order, and
' LastLine points at the newest step. Undo1 walks back past steps whose object is already gone,
' then removes or hides the newest object of the kind it finds and shrinks that kind's arrays to
' the new count. The box and line buttons share LineWidth1, LineStyle1 and Cancel1 with the
' options dialog to carry the user's choice back.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Character code per point, filled by ConvertSymbol from the matching SymbolSym entry.
    ''' </summary>
    Dim SymbolL() As Single
    Dim ColorsInt() As Integer
    Dim SymbolSym() As Single
    Dim Line_Draw As Boolean
    Dim Line9 As Integer
    Dim Line11 As Integer
    Dim Undotext_symbol() As String
    Dim Line_AL1() As Integer
    Dim Line_AL2() As Integer
    Dim Undotext31() As Single
    Dim Undotext41() As Single
    Dim BoxLineWidth As Single
    ''' <summary>
    ''' Starts at 1 and is handed to the options dialog through LineWidth1 each time a box or line
    ''' button is pressed.
    ''' </summary>
    Dim LineWidth As Single = 1
    Dim D1() As Double
    Dim D2() As Double
    Dim BoxLineStyle As System.Drawing.Drawing2D.DashStyle
    Dim LineStyle As System.Drawing.Drawing2D.DashStyle
    Dim STR2() As String
    Dim LineHatch() As System.Drawing.Drawing2D.HatchStyle
    Dim Color_Lines() As System.Drawing.Color
    ''' <summary>
    ''' Created with one element so that index 0 exists before any symbol is recorded.
    ''' </summary>
    Dim UndoSym1(0) As Boolean
    Dim DrawLine1_Active() As Boolean
    Dim UndoText_Visible() As Boolean
    Dim UndoLine_Color As Boolean
    Dim Text_line() As String
    Dim Text_Angle3() As Single
    Dim Undotxt() As Boolean
    Dim Undotext6() As Boolean
    Dim undotext7() As Boolean
    Dim TextColor_ArrowSize() As System.Drawing.Color
    Dim undosymbol4() As String
    Dim undosymbol2() As Single
    Dim UndoSym_Visible() As Boolean
    Dim undosymbol6() As Boolean
    Dim undosymbol5() As Boolean
    Dim undosymbol3() As System.Drawing.Color
    Dim UndoSymbol32() As Single
    Dim Global_Color As System.Drawing.Color
    Dim Undo2CSym() As Single
    Dim UndoSymbolY() As Single
    Dim UndoSymbolX() As Single
    Dim ScaleSymbol As Integer
    ''' <summary>
    ''' Kind of each recorded step ("UndoLine", "UndoText" or "UndoSymbol"), indexed by LastLine;
    ''' LastLine = 0 means nothing is left to undo.
    ''' </summary>
    Dim UndoAction() As String
    Dim LastLine As Integer
    ''' <summary>
    ''' Kind of the step removed most recently, set by Undo1 and UndoDelete.
    ''' </summary>
    Dim LastUndoneKind As String
    Dim Undotext51() As Single
    Dim Undotext52() As Single
    Dim RectTool() As Steema.TeeChart.Tools.RectangleTool
    Dim Undo2XA() As Single
    Dim Undo2XB() As Single

#Region " Variable Declarations "

    'Subroutine for assigning an font symbol to the input mass spectra file according to the variable 'Symbol'
    Public Sub ConvertSymbol(ByRef i As Integer)
        ' Out-of-range codes are overwritten with 20 in SymbolSym itself, so they map to 52. Codes
        ' 1 to 25 map to code + 32; for example, 10 gives 42. A fractional value such as 2.5
        ' matches no branch and leaves SymbolL(i) unchanged.
        If SymbolSym(i) < 1 Or SymbolSym(i) > 25 Then SymbolSym(i) = 20
        If SymbolSym(i) = 1 Then SymbolL(i) = 33 '"!"
        If SymbolSym(i) = 2 Then SymbolL(i) = 34 '"""
        If SymbolSym(i) = 3 Then SymbolL(i) = 35 '"#"
        If SymbolSym(i) = 4 Then SymbolL(i) = 36 '"$"
        If SymbolSym(i) = 5 Then SymbolL(i) = 37 '"%"
        If SymbolSym(i) = 6 Then SymbolL(i) = 38 '"&"
        If SymbolSym(i) = 7 Then SymbolL(i) = 39 '"'"
        If SymbolSym(i) = 8 Then SymbolL(i) = 40 '"("
        If SymbolSym(i) = 9 Then SymbolL(i) = 41 '")"
        If SymbolSym(i) = 10 Then SymbolL(i) = 42 '"*"
        If SymbolSym(i) = 11 Then SymbolL(i) = 43 '"+"
        If SymbolSym(i) = 12 Then SymbolL(i) = 44 '","
        If SymbolSym(i) = 13 Then SymbolL(i) = 45 '"-"
        If SymbolSym(i) = 14 Then SymbolL(i) = 46 '"."
        If SymbolSym(i) = 15 Then SymbolL(i) = 47 '"/"
        If SymbolSym(i) = 16 Then SymbolL(i) = 48 '"0"
        If SymbolSym(i) = 17 Then SymbolL(i) = 49 '"1"
        If SymbolSym(i) = 18 Then SymbolL(i) = 50 '"2"
        If SymbolSym(i) = 19 Then SymbolL(i) = 51 '"3"
        If SymbolSym(i) = 20 Then SymbolL(i) = 52 '"4"
        If SymbolSym(i) = 21 Then SymbolL(i) = 53 '"5"
        If SymbolSym(i) = 22 Then SymbolL(i) = 54 '"6"
        If SymbolSym(i) = 23 Then SymbolL(i) = 55 '"7"
        If SymbolSym(i) = 24 Then SymbolL(i) = 56 '"8"
        If SymbolSym(i) = 25 Then SymbolL(i) = 57 '"9"

    End Sub

    Public Sub ConvertColors(ByRef I As Integer)
        On Error GoTo Erase1
        ' Arrays are reference types, so Color is SampleColor itself, and the reset to 5 below is
        ' written back into SampleColor.
        Dim Color() As Integer = SampleColor
        ReDim Preserve ColorsInt(I)
        If Color(I) < 1 Or Color(I) > 15 Then Color(I) = 5
        If Color(I) = 1 Then ColorsInt(I) = ColSet1(1) 'Color of the points read from the input file
        If Color(I) = 2 Then ColorsInt(I) = ColSet1(2)
        If Color(I) = 3 Then ColorsInt(I) = ColSet1(3)
        If Color(I) = 4 Then ColorsInt(I) = ColSet1(4)
        If Color(I) = 5 Then ColorsInt(I) = ColSet1(5)
        If Color(I) = 6 Then ColorsInt(I) = ColSet1(6)
        If Color(I) = 7 Then ColorsInt(I) = ColSet1(7)
        If Color(I) = 8 Then ColorsInt(I) = ColSet1(8)
        If Color(I) = 9 Then ColorsInt(I) = ColSet1(9)
        If Color(I) = 10 Then ColorsInt(I) = ColSet1(10)
        If Color(I) = 11 Then ColorsInt(I) = ColSet1(11)
        If Color(I) = 12 Then ColorsInt(I) = ColSet1(12)
        If Color(I) = 13 Then ColorsInt(I) = ColSet1(13)
        If Color(I) = 14 Then ColorsInt(I) = ColSet1(14)
        If Color(I) = 15 Then ColorsInt(I) = ColSet1(15)
        Exit Sub
Erase1:
    End Sub


    ''' <summary>
    ''' Calls UnDoStatus before switching DrawLine1 into plain line mode with LineColor; the pen
    ''' width is set to 1 here whatever LineWidth holds.
    ''' </summary>
    Public Sub LineDraw1()
        UnDoStatus()
        UndoLine_Color = True
        Line_Draw = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = LineColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Line
        DrawLine1.EnableDraw = True
    End Sub
    Private Sub XToolStripTextBox1_Click(sender As Object, e As EventArgs) Handles XToolStripTextBox1.Click
    End Sub
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        InsertText1()
    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Undo1()
    End Sub
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        PenDraw1()
    End Sub
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' The dialog reads the current width from LineWidth1 and writes the chosen width and style
        ' back to LineWidth1 and LineStyle1. It signals Cancel by setting Cancel1 to -1, which is
        ' reset to 0 so the next use starts clear.
        LineWidth1 = LineWidth
        boxoptions1.ShowDialog()


        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        LineWidth = LineWidth1
        LineStyle = LineStyle1

        'Note: LineStyle1 is used because custom dash style assigned to it through boxoptions1
        BoxDraw1()

    End Sub
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ' Same dialog sequence as the box button, but it ends by starting line drawing.
        LineWidth1 = LineWidth
        boxoptions1.ShowDialog()


        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        LineWidth = LineWidth1
        LineStyle = LineStyle1

        'Note: LineStyle1 is used because custom dash style assigned to it through boxoptions1
        LineDraw1()
    End Sub
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        ChangeFonts()
        InsertText1()
    End Sub
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        ChangeFonts()
    End Sub
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        SymbolText()

    End Sub
#End Region

    ''' <summary>
    ''' Undoes one step: finds the newest recorded step whose object still exists, then removes or
    ''' hides that object and lowers its kind's counter and LastLine by one.
    ''' </summary>
    Public Sub Undo1()
        On Error GoTo ErrorPart


        CompactObjects()
        ' With no recorded steps left, the Undo menu item is disabled.
        If LastLine <= 0 Then
            Me.UndoDrawToolStripMenuItem.Enabled = False
            LastLine = 0
            Exit Sub
        End If

        ' These loops test the object at the kind's current counter, not at the step index, so a
        ' step is skipped while the newest object of its kind is already gone. The loops run in
        ' the order text, line, symbol, and a later loop never returns to an earlier one. If a
        ' loop reaches 0, LastLine is left at 0 and UndoAction(0) is the entry tested below.
        Do While (UndoAction(LastLine) = "UndoText" And CurrText(UndoText).Active = False)
            LastLine = LastLine - 1
            If LastLine <= 0 Then
                Me.UndoDrawToolStripMenuItem.Enabled = False
                LastLine = 0
                Exit Do
            End If
        Loop
        Do While (UndoAction(LastLine) = "UndoLine" And CurrShapeExists(UndoLine) = False)
            LastLine = LastLine - 1
            If LastLine <= 0 Then
                Me.UndoDrawToolStripMenuItem.Enabled = False
                LastLine = 0
                Exit Do
            End If
        Loop
        Do While (UndoAction(LastLine) = "UndoSymbol" And UndoSym1(ScaleSymbol) = False)
            LastLine = LastLine - 1
            If LastLine <= 0 Then
                Me.UndoDrawToolStripMenuItem.Enabled = False
                LastLine = 0
                Exit Do
            End If
        Loop

        ' Lines are physically deleted from DrawLine1, and the deleted line is kept for a later
        ' redo.
        If UndoAction(LastLine) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            ' Resync UndoLine with the tool's real line count, so UndoLine - 1 always addresses the
            ' last line in DrawLine1.Lines.
            If UndoLine <> DrawLine1.Lines.Count Then UndoLine = DrawLine1.Lines.Count
            DrawLine1.Selected = DrawLine1.Lines(UndoLine - 1)
            ' The removed line is kept so that Redo can put it back.
            RedoLine = DrawLine1.Selected
            DrawLine1.DeleteSelected()
            UndoLine = UndoLine - 1
            LastLine = LastLine - 1
            LastUndoneKind = "UndoLine"
            ToolStripMenuItem11.Enabled = True
            ' Shrink the per-line arrays to the new count and keep the earlier entries. For
            ' example, with 3 lines, UndoLine becomes 2 and each array's upper bound becomes 2.
            ' The drawing record (ShapeName, ShapeWidth, LineStyles ...) keeps its entries for Redo.
            ReDim Preserve STR2(UndoLine)
            ReDim Preserve Color_Lines(UndoLine)
            ReDim Preserve Line_AL1(UndoLine)
            ReDim Preserve Line_AL2(UndoLine)
            ReDim Preserve D1(UndoLine)
            ReDim Preserve D2(UndoLine)
            ReDim Preserve CurrShapeExists(UndoLine)
            If LastLine <= 0 Then
                Me.UndoDrawToolStripMenuItem.Enabled = False
                LastLine = 0
            End If
            TChart1.Refresh()
            Exit Sub
        End If
        ' Text boxes are numbered from 1 by UndoText, so CurrText(0) is never removed here.
        If UndoAction(LastLine) = "UndoText" And UndoText > 0 Then 'UndoText is the text no.
            ' Repeats the kind test and also requires CurrText to hold at least one element.
            If UndoAction(LastLine) = "UndoText" And CurrText.Length > 0 Then
                ' UndoText is lowered first, so UndoText + 1 below is the text box being removed.
                UndoText = UndoText - 1
                LastLine = LastLine - 1
                ' End the edit before the annotation is deactivated; it stays on the chart for Redo.
                CType(CurrText(UndoText + 1), Annotation).EndEdit()
                CurrText(UndoText + 1).Active = False
                LastUndoneKind = "UndoText"
                ' Enables ToolStripMenuItem11 after a text undo, as the line branch does.
                ToolStripMenuItem11.Enabled = True
                ReDim Preserve TextColor_ArrowSize(UndoText)
                ReDim Preserve Text_line(UndoText)
                ReDim Preserve Text_Angle3(UndoText)
                ReDim Preserve Undotxt(UndoText)
                ReDim Preserve Undotext6(UndoText)
                ReDim Preserve undotext7(UndoText)
                ReDim Preserve Undotext_symbol(UndoText)
                ReDim Preserve Undotext31(UndoText)
                ReDim Preserve Undotext41(UndoText)
                ReDim Preserve Undotext51(UndoText)
                ReDim Preserve Undotext52(UndoText)
                ReDim Preserve UndoText_Visible(UndoText)
                If LastLine <= 0 Then
                    Me.UndoDrawToolStripMenuItem.Enabled = False
                    LastLine = 0
                End If
                TChart1.Refresh()
                Exit Sub
            End If
        End If

        ' Symbols are not removed from the chart here. Their flag is cleared, and then every
        ' symbol array, UndoSym1 included, shrinks to the new count. For example, ScaleSymbol = 3
        ' clears UndoSym1(3), becomes 2, and each array ends at index 2.
        If UndoAction(LastLine) = "UndoSymbol" And ScaleSymbol > 0 Then
            LastUndoneKind = "UndoSymbol"
            UndoSym1(ScaleSymbol) = False
            ScaleSymbol = ScaleSymbol - 1
            LastLine = LastLine - 1
            ReDim Preserve UndoSymbolY(ScaleSymbol)
            ReDim Preserve UndoSymbolX(ScaleSymbol)
            ReDim Preserve Undo2XA(ScaleSymbol)
            ReDim Preserve Undo2XB(ScaleSymbol)
            ReDim Preserve Undo2CSym(ScaleSymbol)

            ReDim Preserve undosymbol2(ScaleSymbol)
            ReDim Preserve undosymbol3(ScaleSymbol)
            ReDim Preserve undosymbol4(ScaleSymbol)
            ReDim Preserve undosymbol5(ScaleSymbol)
            ReDim Preserve undosymbol6(ScaleSymbol)
            ReDim Preserve UndoSym_Visible(ScaleSymbol)
            ReDim Preserve UndoSym1(ScaleSymbol)
            ReDim Preserve UndoSymbol32(ScaleSymbol)
            If LastLine <= 0 Then
                Me.UndoDrawToolStripMenuItem.Enabled = False
                LastLine = 0
            End If
            TChart1.Refresh()
            Exit Sub
        End If
        Exit Sub
ErrorPart:
        ' Errors such as an index past an array's bound show the message, and any counters or
        ' arrays already changed stay as they are.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Undo Error")
    End Sub

    ''' <summary>
    ''' Removes only the newest step, using the Line11 and Line9 counters instead of UndoLine and
    ''' UndoText. Afterwards LastLine is set to 0 and both undo controls are disabled, so one
    ''' removal is allowed until new steps are recorded.
    ''' </summary>
    Private Sub UndoDelete()
        On Error GoTo ErrorPart
        If UndoAction(LastLine) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            ' Caps Line11 at the line count so that Line11 - 1 is a valid index; for example, with
            ' 2 lines and Line11 = 5, the line at index 1 is removed.
            If Line11 > DrawLine1.Lines.Count Then Line11 = DrawLine1.Lines.Count
            DrawLine1.Lines.Remove(DrawLine1.Lines(Line11 - 1))
            Line11 = Line11 - 1
            LastUndoneKind = "UndoLine"

            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            LastLine = 0
            TChart1.Refresh()
            Exit Sub
        End If

        If UndoAction(LastLine) = "UndoText" And Line9 > 0 Then
            ' Unlike Undo1, the annotation is disposed as well as hidden, so it cannot be shown
            ' again.
            CType(RectTool(Line9), Annotation).EndEdit()
            RectTool(Line9).Active = False
            RectTool(Line9).Dispose()
            Line9 = Line9 - 1
            LastUndoneKind = "UndoText"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            LastLine = 0
            TChart1.Refresh()
            Exit Sub
        End If
        If UndoAction(LastLine) = "UndoSymbol" And ScaleSymbol > 0 Then
            ' Only the flag is cleared; ScaleSymbol and the symbol arrays keep their size.
            UndoSym1(ScaleSymbol) = False
            LastUndoneKind = "UndoSymbol"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            LastLine = 0
            TChart1.Refresh()
            Exit Sub
        End If
        ' Reached when no branch matched; the undo controls are disabled only when all three
        ' counters are zero.
        If Line9 = 0 And Line11 = 0 And ScaleSymbol = 0 Then
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
        End If
        Exit Sub
ErrorPart:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Undo Error")
    End Sub


End Class
