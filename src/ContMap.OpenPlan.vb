Option Strict Off
Option Explicit On
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports System.Windows.Forms
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart.Tools

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ' Variable declarations
    Dim NumPoints As Integer
    ' No of point markers
    Dim NumAxisText As Integer
    ' No of annotations
    Dim NumObjects As Integer
    ' No of lines
    Dim AxisText() As String
    ' array of annotation text
    Dim ObjStartXPix() As Integer
    ' line start x screen positions
    Dim ObjEndXPix() As Integer
    ' line end x screen positions
    Dim ObjStartYPix() As Integer
    ' line start y screen positions
    Dim ObjEndYPix() As Integer
    ' line end y screen positions
    Dim AxTextX() As Single
    ' left position of annotation
    Dim AxTextY() As Single
    ' vertical centre of annotation
    Dim ObjLineWidth() As Single
    ' Array of line widths
    Dim ObjStartX() As Double
    ' Array of line start x positions
    Dim ObjEndX() As Double
    ' Array of line end x positions
    Dim ObjStartY() As Double
    ' Array of line start y positions
    Dim ObjEndY() As Double
    ' Array of line end y positions
    Dim ObjLineStyle() As System.Drawing.Drawing2D.DashStyle
    ' Array of line type styles
    Dim ObjLineText() As String
    ' Array of line text values
    Dim ObjLineHatchStyle() As System.Drawing.Drawing2D.HatchStyle
    ' Array of line hatch styles
    Dim ObjLineColor() As Color
    ' Array of line colours
    Dim TitleText As String
    ' Title text
    Dim AxTextFont() As String
    ' annotation font names
    Dim AxTextSize() As Single
    ' annotation text size
    Dim AxTextBold() As Boolean
    ' annotation text style Bold?
    Dim AxTextItalic() As Boolean
    ' annotation text style italic?
    Dim AxTextColor() As Color
    ' array of annotation drawing colour
    Dim CompFont() As String
    ' point marker font names
    Dim CompTextSize() As Single
    ' point marker text size
    Dim CompBold() As Boolean
    ' point marker bold?
    Dim CompItalic() As Boolean
    ' point marker italic?
    Dim CompObjectColor() As Color
    ' point marker colour array
    Dim CompAngle() As Single
    ' point marker rotation angle (degrees)
    ' Axes colour
    Dim TitleColor As Color
    ' Title colour
    Dim PlanLimit1 As Single
    Dim PlanLimit2 As Single
    Dim PlanLimit3 As Single
    Dim PlanLimit4 As Single
    ' plot limits
    Dim CompPointObject() As Single
    ' point marker value array
    Dim NumCompPoints As Integer
    ' No of point markers in plan
    'CODE VARIABLES
    Dim PointCount As Integer
    'No of tools
    Dim LocalX() As Single
    ' Array of annotation x values
    Dim LocalY() As Single
    ' Array of annotation y values
    Dim VarRec() As RectangleTool
    'Rectangle variables
    Dim ContPoint(-1) As RectangleTool
    'Countour point variables
    Dim CompX() As Single
    'CO-ORDINATES
    Dim CompY() As Single
    'CO-ORDINATES

    Private Sub ToolStripMenuItem33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem33.Click
        ' Any parse or read error jumps to L0. That closes channel 1, restores the cursor and
        ' reports the error, but RedrawPlan is not called, so whatever was read before the error
        ' stays in the arrays.
        On Error GoTo L0
        OpenFileDialog1.Filter = "Plan file (*.pln)|*.pln|All Files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Module1.Filter1 = OpenFileDialog1.FilterIndex
        Dim FileName As String
        Dim LineNo As Integer
        Dim TextLine As String, Msg As String
        Dim gr As Integer
        Dim wp As Integer
        Dim xd As Integer
        ' Filter index 2 is All Files. Anything chosen under that filter is refused, whatever its
        ' extension.
        If Module1.Filter1 = 2 Then
            Msg = "Unable to Open this File Format"
            MsgBox(Msg, MsgBoxStyle.Exclamation, "Open File Error")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        FileName = OpenFileDialog1.FileName
        LineNo = 0
        FileOpen(1, FileName, OpenMode.Input)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim ColorConv As New ColorConverter()
        UnDoStatus()
        Delete1_Click()
        ' Delete1_Click (Delete All) reports a cancel as -1. The flag is reset so it does not block
        ' the next load, the plan file is closed unread and the cursor restored.
        If Module1.Cancel1 = -1 Then
            Module1.Cancel1 = 0
            FileClose(1)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' Each pass reads one complete plan. Every section begins with skipped label lines
        ' followed by a count line.
        Do While Not EOF(1)
            TextLine = LineInput(1)
            TextLine = LineInput(1)
            TextLine = LineInput(1)
            TextLine = LineInput(1)
            ' Val gives 0 for blank or non-numeric text, which skips the line loop.
            UndoLine = CInt(Val(TextLine))
            For gr = 1 To UndoLine
                ' Arrays are 1-based and grow by one per record; element 0 is never filled here.
                ReDim Preserve CurrShapeXValue(gr)
                ReDim Preserve CurrShapeYValue(gr)
                ReDim Preserve ObjEndX(gr)
                ReDim Preserve ObjEndY(gr)
                ReDim Preserve ShapeWidth(gr)
                ReDim Preserve ShapeLineColor(gr)
                ReDim Preserve LineStyles(gr)
                ReDim Preserve ShapeName(gr)
                ReDim Preserve ShapeHatchStyle(gr)
                TextLine = LineInput(1)
                CurrShapeXValue(gr) = Val(TextLine)
                TextLine = LineInput(1)
                CurrShapeYValue(gr) = Val(TextLine)
                TextLine = LineInput(1)
                ObjEndX(gr) = Val(TextLine)
                TextLine = LineInput(1)
                ObjEndY(gr) = Val(TextLine)
                TextLine = LineInput(1)
                ShapeWidth(gr) = CSng(Val(TextLine))
                TextLine = LineInput(1)
                ' ConvertFromString accepts colour names or #RRGGBB text and raises an error on
                ' anything else.
                ShapeLineColor(gr) = ColorConv.ConvertFromString(TextLine)
                TextLine = LineInput(1)
                LineStyles(gr) = CInt(Val(TextLine))
                TextLine = LineInput(1)
                ShapeName(gr) = TextLine
                TextLine = LineInput(1)
                ' CInt is applied to the raw text here, not to Val, so a non-numeric hatch style
                ' raises an error and abandons the load through L0. The Val-based fields just
                ' become 0.
                ShapeHatchStyle(gr) = CInt(TextLine)
            Next
            TextLine = LineInput(1)
            TextLine = LineInput(1)
            UndoText = CInt(Val(TextLine))
            For wp = 1 To UndoText
                ReDim Preserve ShapeXValue(wp)
                ReDim Preserve ShapeYValue(wp)
                ReDim Preserve AxisText(wp)
                ReDim Preserve AxTextFont(wp)
                ReDim Preserve ShapeColor(wp)
                ReDim Preserve ShapeFontBold(wp)
                ReDim Preserve ShapeFontSize(wp)
                ReDim Preserve ShapeFontItalic(wp)
                TextLine = LineInput(1)
                ' ShapeXValue and ShapeYValue are chart coordinates, not pixels.
                ShapeXValue(wp) = CSng(TextLine)
                TextLine = LineInput(1)
                ShapeYValue(wp) = CSng(TextLine)
                TextLine = LineInput(1)
                AxisText(wp) = TextLine
                TextLine = LineInput(1)
                ShapeColor(wp) = ColorConv.ConvertFromString(TextLine)
                TextLine = LineInput(1)
                AxTextFont(wp) = TextLine
                TextLine = LineInput(1)
                ' CBool accepts True/False or a number, where 0 is False.
                ShapeFontBold(wp) = CBool(TextLine)
                TextLine = LineInput(1)
                ShapeFontSize(wp) = CSng(Val(TextLine))
                TextLine = LineInput(1)
                ShapeFontItalic(wp) = CBool(TextLine)
            Next
            TextLine = LineInput(1)
            TextLine = LineInput(1)
            ScaleSymbol = CInt(Val(TextLine))
            For xd = 1 To ScaleSymbol
                ReDim Preserve ContTextX(xd)
                ReDim Preserve ContTextY(xd)
                ReDim Preserve SymbCharCode(xd)
                ReDim Preserve CompFont(xd)
                ReDim Preserve CompObjectColor(xd)
                ReDim Preserve CompBold(xd)
                ReDim Preserve CompTextSize(xd)
                ReDim Preserve CompItalic(xd)
                ReDim Preserve CompAngle(xd)
                ReDim Preserve ContTextFontUnderline(xd)
                TextLine = LineInput(1)
                ContTextX(xd) = CSng(Val(TextLine))
                TextLine = LineInput(1)
                ContTextY(xd) = CSng(Val(TextLine))
                TextLine = LineInput(1)
                SymbCharCode(xd) = CSng(Val(TextLine))
                TextLine = LineInput(1)
                CompObjectColor(xd) = ColorConv.ConvertFromString(TextLine)
                TextLine = LineInput(1)
                CompFont(xd) = TextLine
                TextLine = LineInput(1)
                CompBold(xd) = CBool(TextLine)
                TextLine = LineInput(1)
                CompTextSize(xd) = CSng(Val(TextLine))
                TextLine = LineInput(1)
                CompItalic(xd) = CBool(TextLine)
                TextLine = LineInput(1)
                CompAngle(xd) = CSng(Val(TextLine))
            Next
            TextLine = LineInput(1)
            TextLine = LineInput(1)
            Module1.AxesTFont1 = TextLine
            TextLine = LineInput(1)
            Module1.AxesTFontSize1 = CSng(Val(TextLine))
            TextLine = LineInput(1)
            Module1.AxesTFontBold1 = CBool(TextLine)
            TextLine = LineInput(1)
            Module1.AxesTFontItalic1 = CBool(TextLine)
            TextLine = LineInput(1)
            Me.AxesColor = ColorConv.ConvertFromString(TextLine)
            TextLine = LineInput(1)
            TextLine = LineInput(1)
            TitleTitle3 = TextLine
            TextLine = LineInput(1)
            Module1.TitleFont1 = TextLine
            TextLine = LineInput(1)
            Module1.TitleFontSize1 = CSng(Val(TextLine))
            TextLine = LineInput(1)
            Module1.TitleFontBold1 = CBool(TextLine)
            TextLine = LineInput(1)
            Module1.TitleFontItalic1 = CBool(TextLine)
            TextLine = LineInput(1)
            Me.TitleColor = ColorConv.ConvertFromString(TextLine)
            TextLine = LineInput(1)
            TextLine = LineInput(1)
            PlanLimit1 = CSng(Val(TextLine))
            TextLine = LineInput(1)
            PlanLimit2 = CSng(Val(TextLine))
            TextLine = LineInput(1)
            PlanLimit3 = CSng(Val(TextLine))
            TextLine = LineInput(1)
            PlanLimit4 = CSng(Val(TextLine))
            ' If more lines follow, the loop reads another full plan over the one just loaded.
            TextLine = LineInput(1)
        Loop
        FileClose(1)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        RedrawPlan()
        Exit Sub
L0:
        FileClose(1)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Open File Error")
    End Sub

    ''' <summary>
    ''' Converts the on-screen annotation rectangles and drawn lines back into chart values. The
    ''' drawing record (ShapeXValue, CurrShapeXValue ...) holds UndoText and UndoLine entries from
    ''' drawing or loading; the position arrays are grown here.
    ''' </summary>
    Public Sub GetPositions()
        Dim d As Integer
        For d = 1 To UndoText
            ReDim Preserve AxTextX(d)
            ReDim Preserve AxTextY(d)
            AxTextX(d) = CurrText(d).Left
            ' Annotations are anchored by their left edge and vertical centre, e.g. Top 100 and
            ' Height 20 give a Y of 110.
            AxTextY(d) = CurrText(d).Top + CurrText(d).Height / 2
            ShapeXValue(d) = Contour1.XScreenToValue(CInt(AxTextX(d)))
            ShapeYValue(d) = Contour1.YScreenToValue(CInt(AxTextY(d)))
        Next
        ' The count comes from the DrawLine tool, so lines added or removed since loading are
        ' picked up.
        UndoLine = DrawLine1.Lines.Count
        For d = 1 To UndoLine
            ' DrawLine1.Lines is zero-based while the Obj arrays start at 1, hence d - 1.
            ReDim Preserve ObjStartXPix(d)
            ReDim Preserve ObjStartYPix(d)
            ReDim Preserve ObjEndX(d)
            ReDim Preserve ObjEndY(d)
            ReDim Preserve ObjEndXPix(d)
            ReDim Preserve ObjEndYPix(d)
            CurrShapeXValue(d) = DrawLine1.Lines(d - 1).StartPos.X
            CurrShapeYValue(d) = DrawLine1.Lines(d - 1).StartPos.Y
            ' Chart values are turned back into whole pixels, so a round trip can shift a point by
            ' up to one pixel.
            ObjStartXPix(d) = Contour1.CalcXPosValue(CurrShapeXValue(d))
            ObjStartYPix(d) = Contour1.CalcYPosValue(CurrShapeYValue(d))
            ObjEndX(d) = DrawLine1.Lines(d - 1).EndPos.X
            ObjEndY(d) = DrawLine1.Lines(d - 1).EndPos.Y
            ObjEndXPix(d) = Contour1.CalcXPosValue(ObjEndX(d))
            ObjEndYPix(d) = Contour1.CalcYPosValue(ObjEndY(d))
        Next
    End Sub

    ''' <summary>
    ''' Replaces every point rectangle with a fresh inactive tool, then redraws the plan.
    ''' </summary>
    Public Sub RedrawPlan()
        On Error GoTo L0
        Dim i As Integer
        ' ContPoint starts empty, so the first redraw has no old rectangles to remove.
        For i = 0 To UBound(ContPoint, 1)
            ContPoint(i).EndEdit()
            ContPoint(i).Active = False
            ContPoint(i).Dispose()
            ContPoint(i).Invalidate()
        Next
        ' ReDim without Preserve drops the old references and gives NumPoints + 1 slots, 0 to
        ' NumPoints.
        ReDim ContPoint(NumPoints)
        For j As Integer = 0 To NumPoints
            ContPoint(j) = New RectangleTool(TChart1.Chart)
            ContPoint(j).Active = False
        Next
        SetVisible1()
        GetPlotType()
        RedrawPlan2()
        PointCount = 0
        Exit Sub
' Errors here are reported, and the plan is left as far as it was redrawn.
L0:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Redraw Error")
    End Sub

End Class
