' Stand-in for the Steema TeeChart chart library, written from Contour3DMS's callers (src/*.vb).
' Chart tools: drawn lines/boxes/ellipses (DrawLine), text boxes (Annotation, RectangleTool),
' the legend scroll bar, axis scrolling, a background image, and the 3D rotate switch.
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles

Namespace Steema.TeeChart.Tools

''' <summary>
''' Chart tools that each draw in one or both of two passes (before the series, or after the axes)
''' and respond to mouse presses, moves and releases, with MouseDown returning whether the tool took
''' the press. DrawLine stores each item's ends as bottom and left axis values and converts them to
''' pixels on every paint and hit test, so the shapes follow changes to the axes. The chart's
''' Editing field marks an annotation that is being typed into; EndEdit clears it, and so do Enter
''' and Esc in EditKey, and Dispose. The legend scroll bar moves the legend's FirstValue by one line
''' per press or timer tick, and keeps it between zero and Count minus Shown.
''' </summary>
Public Enum DrawLineStyle
    Line
    Rectangle
    Ellipse
End Enum

Public Enum ScrollBarDrawStyle
    Always
    WhenNeeded
End Enum

' A tool joins a chart through chart.Tools.Add(tool) or the constructor taking the chart.
Public MustInherit Class Tool
    Friend ch As Chart
    Private fActive As Boolean = True

    Protected Sub New()
    End Sub
    Protected Sub New(c As Chart)
        c.Tools.Add(Me)
    End Sub

    Public Property Active As Boolean
        Get
            Return fActive
        End Get
        Set(v As Boolean)
            fActive = v
            Invalidate()
        End Set
    End Property

    ' Takes the tool off its chart.
    Public Sub Dispose()
        If ch Is Nothing Then Return
        If ch.Editing Is Me Then ch.Editing = Nothing
        If ch.Focused Is Me Then ch.Focused = Nothing
        ch.Tools.Remove(Me)
    End Sub

    Public Sub Invalidate()
        If ch IsNot Nothing Then ch.Invalidate()
    End Sub

    ' back: the pass before the series are drawn; otherwise the pass after the axes.
    Friend Overridable Sub Draw(g As Graphics, back As Boolean)
    End Sub
    Friend Overridable Function MouseDown(e As MouseEventArgs) As Boolean
        Return False
    End Function
    Friend Overridable Sub MouseMove(e As MouseEventArgs)
    End Sub
    Friend Overridable Sub MouseUp(e As MouseEventArgs)
    End Sub
End Class

' Lines, boxes and ellipses whose ends are kept in axis values (Bottom, Left).
Public Class DrawLine
    Inherits Tool

    Public ReadOnly Property Lines As New List(Of DrawLineItem)
    Public ReadOnly Property Pen As New ChartPen
    Public Property Style As DrawLineStyle
    Public Property EnableDraw As Boolean
    Public Property EnableSelect As Boolean = True
    Public Event [Select](sender As DrawLine)
    Private fSelected, drawing As DrawLineItem

    Public Property Selected As DrawLineItem
        Get
            Return fSelected
        End Get
        Set(v As DrawLineItem)
            fSelected = v
            Invalidate()
        End Set
    End Property

    Public Sub DeleteSelected()
        If fSelected Is Nothing Then Return
        Lines.Remove(fSelected)
        Selected = Nothing
    End Sub

    Friend Function ValueAt(p As Point) As PointDouble
        Return New PointDouble(ch.Axes.Bottom.CalcValue(p.X), ch.Axes.Left.CalcValue(p.Y))
    End Function

    Friend Function PixelOf(v As PointDouble) As Point
        Return New Point(Series.Pixel(ch.Axes.Bottom.CalcPos(v.X)), Series.Pixel(ch.Axes.Left.CalcPos(v.Y)))
    End Function

    Friend Overrides Sub Draw(g As Graphics, back As Boolean)
        If back Then Return
        g.SetClip(ch.PlotRect)
        For Each l In Lines
            l.Paint(g)
        Next
        g.ResetClip()
        If fSelected IsNot Nothing AndAlso Lines.Contains(fSelected) Then fSelected.PaintHandles(g)
    End Sub

    ' A press on a line selects it (EnableSelect); otherwise anywhere on the chart it starts a
    ' new one in the tool's Style (EnableDraw), finished where the mouse is released.
    Friend Overrides Function MouseDown(e As MouseEventArgs) As Boolean
        If e.Button <> MouseButtons.Left Then Return False
        If EnableSelect Then
            For i = Lines.Count - 1 To 0 Step -1
                If Lines(i).Hit(e.Location) Then
                    Selected = Lines(i)
                    RaiseEvent [Select](Me)
                    Return True
                End If
            Next
            If fSelected IsNot Nothing Then Selected = Nothing
        End If
        If EnableDraw Then
            drawing = New DrawLineItem(Me) With {.StartPos = ValueAt(e.Location), .EndPos = ValueAt(e.Location)}
            Return True
        End If
        Return False
    End Function

    Friend Overrides Sub MouseMove(e As MouseEventArgs)
        If drawing Is Nothing Then Return
        drawing.EndPos = ValueAt(e.Location)
        Invalidate()
    End Sub

    Friend Overrides Sub MouseUp(e As MouseEventArgs)
        If drawing Is Nothing Then Return
        drawing.EndPos = ValueAt(e.Location)
        drawing = Nothing
        Invalidate()
    End Sub
End Class

Public Class DrawLineItem
    Private ReadOnly tool As DrawLine

    ' The item takes the tool's current pen and style and adds itself to the tool's Lines.
    Public Sub New(tool As DrawLine)
        Me.tool = tool
        Pen = tool.Pen.Copy()
        Style = tool.Style
        tool.Lines.Add(Me)
        tool.Invalidate()
    End Sub

    Public Property StartPos As PointDouble
    Public Property EndPos As PointDouble
    Public Property Style As DrawLineStyle
    Public ReadOnly Property Pen As ChartPen

    ' 8 x 8 pixel squares centred on the two ends.
    Public ReadOnly Property StartHandle As Rectangle
        Get
            Return Handle(StartPos)
        End Get
    End Property
    Public ReadOnly Property EndHandle As Rectangle
        Get
            Return Handle(EndPos)
        End Get
    End Property

    Private Function Handle(v As PointDouble) As Rectangle
        Dim p = tool.PixelOf(v)
        Return New Rectangle(p.X - 4, p.Y - 4, 8, 8)
    End Function

    Public Sub DrawHandles()
        If tool.ch Is Nothing Then Return
        If tool.ch.Graphics3D.G IsNot Nothing Then
            PaintHandles(tool.ch.Graphics3D.G)
        ElseIf tool.ch.Parent.IsHandleCreated Then
            Using g = tool.ch.Parent.CreateGraphics()
                PaintHandles(g)
            End Using
        End If
    End Sub

    Friend Sub PaintHandles(g As Graphics)
        g.FillRectangle(Brushes.Black, StartHandle)
        g.FillRectangle(Brushes.Black, EndHandle)
    End Sub

    Private Function Box() As Rectangle
        Dim a = tool.PixelOf(StartPos), b = tool.PixelOf(EndPos)
        Return Rectangle.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y))
    End Function

    Friend Sub Paint(g As Graphics)
        If Not Pen.Visible Then Return
        Using p = Pen.Make()
            Select Case Style
                Case DrawLineStyle.Rectangle : g.DrawRectangle(p, Box())
                Case DrawLineStyle.Ellipse : g.DrawEllipse(p, Box())
                Case Else : g.DrawLine(p, tool.PixelOf(StartPos), tool.PixelOf(EndPos))
            End Select
        End Using
    End Sub

    ' Whether a pixel lies within 4 pixels of the drawn outline.
    Friend Function Hit(pt As Point) As Boolean
        If Not Pen.Visible Then Return False
        Dim r = Box()
        Select Case Style
            Case DrawLineStyle.Rectangle
                Dim outer = Rectangle.Inflate(r, 4, 4), inner = Rectangle.Inflate(r, -4, -4)
                Return outer.Contains(pt) AndAlso Not (inner.Width > 0 AndAlso inner.Height > 0 AndAlso inner.Contains(pt))
            Case DrawLineStyle.Ellipse
                Dim rx = Math.Max(1, r.Width / 2), ry = Math.Max(1, r.Height / 2)
                Dim d = Math.Sqrt(((pt.X - r.Left - rx) / rx) ^ 2 + ((pt.Y - r.Top - ry) / ry) ^ 2)
                Return Math.Abs(d - 1) * Math.Min(rx, ry) <= 4
            Case Else
                Dim a = tool.PixelOf(StartPos), b = tool.PixelOf(EndPos)
                Dim dx = b.X - a.X, dy = b.Y - a.Y, l2 = CDbl(dx) * dx + CDbl(dy) * dy
                Dim t = If(l2 = 0, 0, Math.Max(0, Math.Min(1, ((pt.X - a.X) * dx + (pt.Y - a.Y) * dy) / l2)))
                Return Math.Sqrt((pt.X - a.X - t * dx) ^ 2 + (pt.Y - a.Y - t * dy) ^ 2) <= 4
        End Select
    End Function
End Class

Public Class AnnotationShape
    Public ReadOnly Property Font As New ChartFont
    Public ReadOnly Property Pen As New ChartPen
    Public Property Color As Color = Color.White
    ' Transparent: neither fill nor frame, only the text.
    Public Property Transparent As Boolean
    Public Property CustomPosition As Boolean
    Public Property Visible As Boolean = True
    Public Property AutoSize As Boolean = True
End Class

Public Class AnnotationCallout
    Public ReadOnly Property Arrow As New ChartPen
    ''' <summary>
    ''' Nothing in this stub reads the callout, so setting Visible draws no arrow. In TeeChart, a
    ''' visible callout draws a pointer from the annotation to its callout position.
    ''' </summary>
    Public Property Visible As Boolean
End Class

' A text box at Left/Top (pixels, or percent of the chart's size). AllowDrag lets the mouse
' move it; AllowEdit lets a click start typing into it (Enter or Esc, or EndEdit, ends it).
Public Class Annotation
    Inherits Tool
    Public Sub New()
    End Sub
    Public Sub New(c As Chart)
        MyBase.New(c)
    End Sub

    Public Property Text As String = ""
    Public Property Left As Integer = 10
    Public Property Top As Integer = 10
    Public Property PositionUnits As PositionUnits
    Public ReadOnly Property Shape As New AnnotationShape
    Public ReadOnly Property Callout As New AnnotationCallout
    Public Property AllowEdit As Boolean
    Public Property AllowDrag As Boolean
    Public Property AllowResize As Boolean
    Public Event Click(sender As Object, e As MouseEventArgs)
    Public Event KeyDown(sender As Object, e As KeyEventArgs)
    Protected fW As Integer = 60, fH As Integer = 24
    Private dragFrom As Point?, dragLT As Point, fresh As Boolean

    Public Property AutoSize As Boolean
        Get
            Return Shape.AutoSize
        End Get
        Set(v As Boolean)
            Shape.AutoSize = v
        End Set
    End Property

    ' With AutoSize the size follows the text in Shape.Font.
    Public Property Width As Integer
        Get
            Return Bounds.Width
        End Get
        Set(v As Integer)
            fW = v
            Invalidate()
        End Set
    End Property

    Public Property Height As Integer
        Get
            Return Bounds.Height
        End Get
        Set(v As Integer)
            fH = v
            Invalidate()
        End Set
    End Property

    Public ReadOnly Property Bounds As Rectangle
        Get
            Dim x = Left, y = Top
            If PositionUnits = PositionUnits.Percent AndAlso ch IsNot Nothing Then
                x = CInt(Left * ch.Parent.Width / 100)
                y = CInt(Top * ch.Parent.Height / 100)
            End If
            If Not AutoSize Then Return New Rectangle(x, y, fW, fH)
            Dim sz = Graphics3D.Measure.MeasureString(If(Text = "", " ", Text), Shape.Font.DrawingFont)
            Return New Rectangle(x, y, CInt(Math.Ceiling(sz.Width)) + 8, CInt(Math.Ceiling(sz.Height)) + 6)
        End Get
    End Property

    Friend Overrides Sub Draw(g As Graphics, back As Boolean)
        Dim editing = ch.Editing Is Me
        If back OrElse Not Shape.Visible OrElse (AutoSize AndAlso Text = "" AndAlso Not editing) Then Return
        Dim r = Bounds
        If Not Shape.Transparent Then
            Using b As New SolidBrush(Shape.Color)
                g.FillRectangle(b, r)
            End Using
            If Shape.Pen.Visible Then
                Using p = Shape.Pen.Make()
                    g.DrawRectangle(p, r)
                End Using
            End If
        End If
        If Text <> "" OrElse editing Then
            Using b As New SolidBrush(Shape.Font.Color)
                g.DrawString(Text & If(editing, "|", ""), Shape.Font.DrawingFont, b, r.Left + 4, r.Top + 3)
            End Using
        End If
    End Sub

    Friend Overrides Function MouseDown(e As MouseEventArgs) As Boolean
        If Not Shape.Visible OrElse Not Bounds.Contains(e.Location) Then Return False
        If AllowDrag Then
            dragFrom = e.Location
            dragLT = New Point(Left, Top)
        End If
        If AllowEdit AndAlso ch.Editing IsNot Me Then
            ch.Editing = Me
            fresh = True
            Invalidate()
        End If
        Return True
    End Function

    Friend Overrides Sub MouseMove(e As MouseEventArgs)
        If Not dragFrom.HasValue Then Return
        Dim dx = e.X - dragFrom.Value.X, dy = e.Y - dragFrom.Value.Y
        If PositionUnits = PositionUnits.Percent Then
            dx = dx * 100 \ Math.Max(1, ch.Parent.Width)
            dy = dy * 100 \ Math.Max(1, ch.Parent.Height)
        End If
        Left = dragLT.X + dx
        Top = dragLT.Y + dy
        Invalidate()
    End Sub

    Friend Overrides Sub MouseUp(e As MouseEventArgs)
        dragFrom = Nothing
    End Sub

    Friend Sub RaiseClick(e As MouseEventArgs)
        RaiseEvent Click(Me, e)
    End Sub

    Friend Sub RaiseKeyDown(e As KeyEventArgs)
        RaiseEvent KeyDown(Me, e)
    End Sub

    ' Typing while editing: the first key replaces the text, Backspace deletes.
    Friend Sub EditKey(k As Char)
        Select Case k
            Case ControlChars.Cr, ChrW(27)
                EndEdit()
                Return
            Case ControlChars.Back
                Text = If(fresh OrElse Text.Length = 0, "", Text.Substring(0, Text.Length - 1))
            Case Else
                If Char.IsControl(k) Then Return
                Text = If(fresh, "", Text) & k
        End Select
        fresh = False
        Invalidate()
    End Sub

    Public Sub EndEdit()
        If ch IsNot Nothing AndAlso ch.Editing Is Me Then
            ch.Editing = Nothing
            Invalidate()
        End If
    End Sub
End Class

' An annotation that is a plain box of its own Width and Height unless AutoSize is set.
Public Class RectangleTool
    Inherits Annotation
    Public Sub New()
        AutoSize = False
        fW = 50 : fH = 50
    End Sub
    Public Sub New(c As Chart)
        MyBase.New(c)
        AutoSize = False
        fW = 50 : fH = 50
    End Sub
End Class

' Mouse rotation of 3D views; this plain renderer draws grid series from above only.
Public Class Rotate
    Inherits Tool
    ''' <summary>
    ''' Speed is only stored, and the class adds no mouse handling, so dragging does not turn the
    ''' chart as TeeChart's Rotate tool does.
    ''' </summary>
    Public Property Speed As Integer
End Class

' A bar at the legend's right edge: a press on its upper or lower half scrolls the legend
' one line (repeating while held, with AutoRepeat) and raises Scrolled.
Public Class LegendScrollBar
    Inherits Tool
    Friend Const BarWidth As Integer = 14
    Public Property AutoRepeat As Boolean
    Public Property DrawStyle As ScrollBarDrawStyle = ScrollBarDrawStyle.WhenNeeded
    Public Event Scrolled(sender As Object, e As EventArgs)
    Private WithEvents repeat As New Timer With {.Interval = 150}
    Private stepBy As Integer

    Friend Function Showing() As Boolean
        Return DrawStyle = ScrollBarDrawStyle.Always OrElse (DrawStyle = ScrollBarDrawStyle.WhenNeeded AndAlso ch.Legend.NeedsScroll)
    End Function

    Private Function Bar() As Rectangle
        Dim r = ch.Legend.Rect
        Return New Rectangle(r.Right - BarWidth, r.Top, BarWidth, r.Height)
    End Function

    Friend Overrides Sub Draw(g As Graphics, back As Boolean)
        If back OrElse ch.Legend.Rect.IsEmpty OrElse Not Showing() Then Return
        Dim b = Bar(), L = ch.Legend, n = Math.Max(1, L.Count)
        g.FillRectangle(Brushes.Gainsboro, b)
        g.DrawRectangle(Pens.Gray, b)
        Dim th = Math.Max(6, b.Height * L.Shown \ n)
        Dim ty = b.Top + (b.Height - th) * L.FirstValue \ Math.Max(1, n - L.Shown)
        g.FillRectangle(Brushes.DarkGray, b.Left + 2, ty, b.Width - 4, th)
    End Sub

    Friend Overrides Function MouseDown(e As MouseEventArgs) As Boolean
        If ch.Legend.Rect.IsEmpty OrElse Not Showing() OrElse Not Bar().Contains(e.Location) Then Return False
        stepBy = If(e.Y < Bar().Top + Bar().Height \ 2, -1, 1)
        ScrollLegend()
        If AutoRepeat Then repeat.Start()
        Return True
    End Function

    Friend Overrides Sub MouseUp(e As MouseEventArgs)
        repeat.Stop()
    End Sub

    Private Sub ScrollLegend() Handles repeat.Tick
        Dim L = ch?.Legend
        If L Is Nothing Then repeat.Stop() : Return
        Dim v = Math.Max(0, Math.Min(L.Count - L.Shown, L.FirstValue + stepBy))
        If v = L.FirstValue Then Return
        L.FirstValue = v
        Invalidate()
        RaiseEvent Scrolled(Me, EventArgs.Empty)
    End Sub
End Class

' Dragging next to an axis (in its labels' area) scrolls that axis' range.
Public Class AxisScroll
    Inherits Tool
    Private held As Axis, last As Point

    Friend Overrides Function MouseDown(e As MouseEventArgs) As Boolean
        Dim r = ch.PlotRect
        held = Nothing
        For Each a In ch.Axes.All
            If Not a.Visible Then Continue For
            If Zone(a.Kind, r).Contains(e.Location) Then held = a : Exit For
        Next
        last = e.Location
        Return held IsNot Nothing
    End Function

    Private Shared Function Zone(kind As Integer, r As Rectangle) As Rectangle
        Select Case kind
            Case 0 : Return New Rectangle(r.Left, r.Bottom, r.Width, 30)
            Case 1 : Return New Rectangle(r.Left - 40, r.Top, 40, r.Height)
            Case 2 : Return New Rectangle(r.Right, r.Top, 40, r.Height)
            Case Else : Return New Rectangle(r.Left, r.Top - 30, r.Width, 30)
        End Select
    End Function

    Friend Overrides Sub MouseMove(e As MouseEventArgs)
        If held Is Nothing Then Return
        Dim d = If(held.Kind = 0 OrElse held.Kind = 3, held.CalcValue(last.X) - held.CalcValue(e.X), held.CalcValue(last.Y) - held.CalcValue(e.Y))
        held.SetMinMax(held.Minimum + d, held.Maximum + d)
        last = e.Location
    End Sub

    Friend Overrides Sub MouseUp(e As MouseEventArgs)
        held = Nothing
    End Sub
End Class

' An image drawn behind the series in the plot rectangle.
Public Class ChartImage
    Inherits Tool
    Public Property Image As Image
    ''' <summary>
    ''' Draw never reads ImageMode, so the image is always stretched over the plot rectangle. In
    ''' TeeChart, the mode chooses between stretching, tiling and other placements.
    ''' </summary>
    Public Property ImageMode As ImageMode = ImageMode.Stretch

    Friend Overrides Sub Draw(g As Graphics, back As Boolean)
        If Not back OrElse Image Is Nothing Then Return
        g.DrawImage(Image, ch.PlotRect)
    End Sub
End Class

End Namespace
