' Stand-in for the Steema TeeChart chart library, written from Contour3DMS's callers (src/*.vb).
' Series: the 3D grid family (Surface, IsoSurface, ColorGrid, Contour) and a Line series. A grid
' series is given x = column coordinate, y = value (height, colour), z = row coordinate; it is
' drawn as a plain map seen from above: X along the Bottom axis, Z along the Left axis.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Steema.TeeChart.Drawing

Namespace Steema.TeeChart.Styles

Public Enum PaletteStyles
    Pale
    Strong
    GrayScale
    Rainbow
End Enum

''' <summary>
''' This class carries no data in this stub, unlike TeeChart's version, which gives the handler the
''' point's index and lets it set the pointer's style and colour.
''' </summary>
Public Class GetPointerStyleEventArgs
    Inherits EventArgs
End Class

Public Class SeriesMarks
    Public ReadOnly Property Font As New ChartFont
End Class

Public Class SeriesLegend
    Public Property Visible As Boolean = True
End Class

' What series(i) gives: one point, whose colour can be read and set.
Public Class SeriesPoint
    Private ReadOnly s As Series, i As Integer
    Friend Sub New(s As Series, i As Integer)
        Me.s = s
        Me.i = i
    End Sub
    Public Property Color As Color
        Get
            Return s.Colors(i)
        End Get
        Set(v As Color)
            s.Colors(i) = v
            s.Repaint()
        End Set
    End Property
End Class

Public MustInherit Class Series
    Friend ch As Chart
    Friend ReadOnly XValues As New List(Of Double), YValues As New List(Of Double), ZValues As New List(Of Double)
    Friend ReadOnly Colors As New List(Of Color)
    Private fActive As Boolean = True
    Private ReadOnly rng(5) As Double, rngOk(2) As Boolean
    Private rngDirty As Boolean = True

    Protected Sub New()
        Pen.Changed = AddressOf Repaint
    End Sub

    Public ReadOnly Property Chart As Chart
        Get
            Return ch
        End Get
    End Property

    Public Property Active As Boolean
        Get
            Return fActive
        End Get
        Set(v As Boolean)
            fActive = v
            Repaint()
        End Set
    End Property

    ' Shown or not: the same switch as Active.
    Public Property Visible As Boolean
        Get
            Return Active
        End Get
        Set(v As Boolean)
            Active = v
        End Set
    End Property

    Public Property Color As Color = Color.Red
    Public Property ColorEach As Boolean
    Public ReadOnly Property Pen As New ChartPen
    Public ReadOnly Property Marks As New SeriesMarks
    Public ReadOnly Property Legend As New SeriesLegend

    Default Public ReadOnly Property Item(index As Integer) As SeriesPoint
        Get
            If index < 0 OrElse index >= Colors.Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
            Return New SeriesPoint(Me, index)
        End Get
    End Property

    ' Value -> pixel through the series' axes (Bottom, Left); the ScreenToValue functions are
    ' the exact inverses, so CalcXPosValue(XScreenToValue(p)) = p.
    Public Function CalcXPosValue(value As Double) As Integer
        Return Pixel(ch.Axes.Bottom.CalcPos(value))
    End Function
    Public Function CalcYPosValue(value As Double) As Integer
        Return Pixel(ch.Axes.Left.CalcPos(value))
    End Function
    Public Function CalcXPos(index As Integer) As Integer
        Return CalcXPosValue(Values(0)(index))
    End Function
    Public Function CalcYPos(index As Integer) As Integer
        Return CalcYPosValue(Values(1)(index))
    End Function
    Public Function XScreenToValue(screenPos As Double) As Double
        Return ch.Axes.Bottom.CalcValue(screenPos)
    End Function
    Public Function YScreenToValue(screenPos As Double) As Double
        Return ch.Axes.Left.CalcValue(screenPos)
    End Function

    Public Sub Repaint()
        If ch IsNot Nothing Then ch.Invalidate()
    End Sub

    Friend Shared Function Pixel(d As Double) As Integer
        If Double.IsNaN(d) Then Return 0
        Return CInt(Math.Round(Math.Max(-1000000.0, Math.Min(1000000.0, d))))
    End Function

    ' Values along 0 = horizontal axis, 1 = vertical axis, 2 = depth (none for a plain series).
    Friend Overridable Function Values(dimension As Integer) As List(Of Double)
        Return If(dimension = 0, XValues, If(dimension = 1, YValues, Nothing))
    End Function

    Friend Function Range(dimension As Integer, ByRef mn As Double, ByRef mx As Double) As Boolean
        If rngDirty Then
            For d = 0 To 2
                rngOk(d) = False
                Dim l = Values(d)
                If l Is Nothing Then Continue For
                For Each v In l
                    If Double.IsNaN(v) Then Continue For
                    If Not rngOk(d) OrElse v < rng(2 * d) Then rng(2 * d) = v
                    If Not rngOk(d) OrElse v > rng(2 * d + 1) Then rng(2 * d + 1) = v
                    rngOk(d) = True
                Next
            Next
            rngDirty = False
        End If
        mn = rng(2 * dimension)
        mx = rng(2 * dimension + 1)
        Return rngOk(dimension)
    End Function

    Protected Sub Changed()
        rngDirty = True
        Repaint()
    End Sub

    Friend MustOverride Sub Draw(g As Graphics)
    Friend MustOverride Sub LegendItems(values As List(Of Double), colors As List(Of Color))
    Friend MustOverride Function Clicked(x As Integer, y As Integer) As Integer
End Class

Public MustInherit Class Custom3DGrid
    Inherits Series

    Public Class GetYValueEventArgs
        Inherits EventArgs
        Public Property X As Double
        Public Property Z As Double
        Public Property Value As Double
    End Class

    Public Delegate Sub GetYValueEventHandler(sender As Series, e As GetYValueEventArgs)
    ' Raised for each grid point when the grid is (re)built from the added data; the handler
    ' may change e.Value, which is then the value drawn.
    Public Event GetYValue As GetYValueEventHandler

    ''' <summary>
    ''' IrregularGrid is never read here: cells always sit at their actual X and Z values, whereas
    ''' TeeChart assumes evenly spaced columns and rows unless this is set.
    ''' </summary>
    Public Property IrregularGrid As Boolean
    Public Property PaletteStyle As PaletteStyles = PaletteStyles.Rainbow
    Public Property UsePalette As Boolean = True
    Public Property SmoothPalette As Boolean

    Friend xs(), zs(), xp(), zp() As Double, grid(,) As Double, index(,) As Integer
    Private gridDirty As Boolean = True

    Public Sub Add(x() As Double, y() As Double, z() As Double)
        For i = 0 To Math.Min(x.Length, Math.Min(y.Length, z.Length)) - 1
            XValues.Add(x(i)) : YValues.Add(y(i)) : ZValues.Add(z(i)) : Colors.Add(Color.Empty)
        Next
        gridDirty = True
        Changed()
    End Sub

    Friend Overrides Function Values(dimension As Integer) As List(Of Double)
        Return If(dimension = 0, XValues, If(dimension = 1, ZValues, YValues))
    End Function

    ' Sorted distinct X (columns) and Z (rows), and the value at each crossing (NaN if none).
    Private Sub BuildGrid()
        If Not gridDirty Then Return
        gridDirty = False
        xs = XValues.Where(Function(v) Not Double.IsNaN(v)).Distinct().OrderBy(Function(v) v).ToArray()
        zs = ZValues.Where(Function(v) Not Double.IsNaN(v)).Distinct().OrderBy(Function(v) v).ToArray()
        ReDim grid(Math.Max(0, xs.Length - 1), Math.Max(0, zs.Length - 1))
        ReDim index(grid.GetUpperBound(0), grid.GetUpperBound(1))
        For i = 0 To grid.GetUpperBound(0)
            For j = 0 To grid.GetUpperBound(1)
                grid(i, j) = Double.NaN : index(i, j) = -1
            Next
        Next
        For k = 0 To XValues.Count - 1
            Dim a = Array.BinarySearch(xs, XValues(k)), b = Array.BinarySearch(zs, ZValues(k))
            If a < 0 OrElse b < 0 Then Continue For
            Dim v = YValues(k)
            If GetYValueEvent IsNot Nothing Then
                Dim e As New GetYValueEventArgs With {.X = XValues(k), .Z = ZValues(k), .Value = v}
                RaiseEvent GetYValue(Me, e)
                v = e.Value
            End If
            grid(a, b) = v : index(a, b) = k
        Next
    End Sub

    Friend Function PaletteColor(v As Double) As Color
        Dim mn, mx As Double
        Range(2, mn, mx)
        Dim t = If(mx > mn, Math.Max(0, Math.Min(1, (v - mn) / (mx - mn))), 0.5)
        If Not SmoothPalette AndAlso Not TypeOf Me Is Contour Then t = Math.Min(9, Math.Floor(t * 10)) / 9
        If Not UsePalette Then Return Blend(System.Drawing.Color.White, Color, 0.25 + 0.75 * t)
        Select Case PaletteStyle
            Case PaletteStyles.GrayScale
                Dim k = CInt(40 + 215 * t)
                Return System.Drawing.Color.FromArgb(k, k, k)
            Case PaletteStyles.Pale : Return Blend(Hue(240 * (1 - t), 1), System.Drawing.Color.White, 0.45)
            Case PaletteStyles.Strong : Return Hue(300 * (1 - t), 0.8)
            Case Else : Return Hue(240 * (1 - t), 1)
        End Select
    End Function

    Private Shared Function Hue(h As Double, bright As Double) As Color
        h = (((h Mod 360) + 360) Mod 360) / 60
        Dim f = h - Math.Floor(h), q = 1 - f, r, g, b As Double
        Select Case CInt(Math.Floor(h)) Mod 6
            Case 0 : r = 1 : g = f
            Case 1 : r = q : g = 1
            Case 2 : g = 1 : b = f
            Case 3 : g = q : b = 1
            Case 4 : r = f : b = 1
            Case Else : r = 1 : b = q
        End Select
        Return System.Drawing.Color.FromArgb(CInt(255 * r * bright), CInt(255 * g * bright), CInt(255 * b * bright))
    End Function

    Private Shared Function Blend(a As Color, b As Color, t As Double) As Color
        Return System.Drawing.Color.FromArgb(CInt(a.R + (CInt(b.R) - a.R) * t), CInt(a.G + (CInt(b.G) - a.G) * t), CInt(a.B + (CInt(b.B) - a.B) * t))
    End Function

    ' 0 = not filled, 1 = each cell in its nearest point's colour, 2 = interpolated.
    Friend Overridable ReadOnly Property FillMode As Integer
        Get
            Return 2
        End Get
    End Property

    Friend Overridable Function CellColor(v As Double) As Color
        Return PaletteColor(v)
    End Function

    Friend Overrides Sub Draw(g As Graphics)
        BuildGrid()
        If xs.Length < 2 OrElse zs.Length < 2 Then Return
        Dim r = ch.PlotRect, w = r.Width, h = r.Height
        Dim bx = ch.Axes.Bottom, ly = ch.Axes.Left
        xp = Array.ConvertAll(xs, Function(v) bx.CalcPos(v))
        zp = Array.ConvertAll(zs, Function(v) ly.CalcPos(v))
        If FillMode > 0 AndAlso w > 0 AndAlso h > 0 Then
            Dim ci(w - 1), ri(h - 1) As Integer, cf(w - 1), rf(h - 1) As Double
            For p = 0 To w - 1
                Locate(xs, bx.CalcValue(r.Left + p + 0.5), ci(p), cf(p))
            Next
            For p = 0 To h - 1
                Locate(zs, ly.CalcValue(r.Top + p + 0.5), ri(p), rf(p))
            Next
            Dim mn, mx As Double
            Range(2, mn, mx)
            Dim lut(511) As Integer
            For k = 0 To 511
                lut(k) = CellColor(mn + (mx - mn) * k / 511).ToArgb()
            Next
            Dim sc = If(mx > mn, 511 / (mx - mn), 0)
            Dim buf(w * h - 1) As Integer
            For py = 0 To h - 1
                If ri(py) < 0 Then Continue For
                For px = 0 To w - 1
                    If ci(px) < 0 Then Continue For
                    Dim v = Sample(ci(px), cf(px), ri(py), rf(py), FillMode = 1)
                    If Not Double.IsNaN(v) Then buf(py * w + px) = lut(Math.Max(0, Math.Min(511, CInt((v - mn) * sc))))
                Next
            Next
            Using bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
                Dim bd = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
                For py = 0 To h - 1
                    Marshal.Copy(buf, py * w, IntPtr.Add(bd.Scan0, py * bd.Stride), w)
                Next
                bmp.UnlockBits(bd)
                g.DrawImageUnscaled(bmp, r.Left, r.Top)
            End Using
        End If
        DrawExtras(g)
    End Sub

    Friend Overridable Sub DrawExtras(g As Graphics)
    End Sub

    Private Shared Sub Locate(a() As Double, v As Double, ByRef i As Integer, ByRef f As Double)
        i = -1
        If Double.IsNaN(v) OrElse v < a(0) OrElse v > a(a.Length - 1) Then Return
        Dim k = Array.BinarySearch(a, v)
        If k < 0 Then k = (Not k) - 1
        i = Math.Min(k, a.Length - 2)
        f = (v - a(i)) / (a(i + 1) - a(i))
    End Sub

    Private Function Sample(i As Integer, fx As Double, j As Integer, fz As Double, nearest As Boolean) As Double
        If Not nearest Then
            Dim a = grid(i, j), b = grid(i + 1, j), c = grid(i, j + 1), d = grid(i + 1, j + 1)
            If Not Double.IsNaN(a + b + c + d) Then Return (a * (1 - fx) + b * fx) * (1 - fz) + (c * (1 - fx) + d * fx) * fz
        End If
        Return grid(If(fx < 0.5, i, i + 1), If(fz < 0.5, j, j + 1))
    End Function

    ' Marching squares: where the grid crosses the value L, as pairs of pixel points.
    Friend Function IsoLine(L As Double) As List(Of PointF)
        Dim s As New List(Of PointF)
        For i = 0 To xs.Length - 2
            For j = 0 To zs.Length - 2
                Dim v0 = grid(i, j), v1 = grid(i + 1, j), v2 = grid(i + 1, j + 1), v3 = grid(i, j + 1)
                If Double.IsNaN(v0 + v1 + v2 + v3) Then Continue For
                Dim n = s.Count
                Cross(s, L, v0, v1, xp(i), zp(j), xp(i + 1), zp(j))
                Cross(s, L, v1, v2, xp(i + 1), zp(j), xp(i + 1), zp(j + 1))
                Cross(s, L, v2, v3, xp(i + 1), zp(j + 1), xp(i), zp(j + 1))
                Cross(s, L, v3, v0, xp(i), zp(j + 1), xp(i), zp(j))
                If (s.Count - n) Mod 2 = 1 Then s.RemoveAt(s.Count - 1)
            Next
        Next
        Return s
    End Function

    Private Shared Sub Cross(s As List(Of PointF), L As Double, a As Double, b As Double, x0 As Double, y0 As Double, x1 As Double, y1 As Double)
        If (a >= L) = (b >= L) Then Return
        Dim t = (L - a) / (b - a)
        s.Add(New PointF(CSng(x0 + (x1 - x0) * t), CSng(y0 + (y1 - y0) * t)))
    End Sub

    Friend Shared Sub DrawSegments(g As Graphics, p As Pen, s As List(Of PointF))
        For k = 0 To s.Count - 2 Step 2
            g.DrawLine(p, s(k), s(k + 1))
        Next
    End Sub

    Friend Overrides Sub LegendItems(values As List(Of Double), colors As List(Of Color))
        Dim mn, mx As Double
        If Not Range(2, mn, mx) Then Return
        For k = 0 To 9
            Dim v = mx - (mx - mn) * k / 9
            values.Add(v)
            colors.Add(CellColor(v))
        Next
    End Sub

    ' The index of the data point nearest to the pixel, if the pixel is on the grid.
    Friend Overrides Function Clicked(x As Integer, y As Integer) As Integer
        BuildGrid()
        If xs.Length < 2 OrElse zs.Length < 2 Then Return -1
        Dim i, j As Integer, fx, fz As Double
        Locate(xs, XScreenToValue(x), i, fx)
        Locate(zs, YScreenToValue(y), j, fz)
        If i < 0 OrElse j < 0 Then Return -1
        Return index(If(fx < 0.5, i, i + 1), If(fz < 0.5, j, j + 1))
    End Function
End Class

Public Class Surface
    Inherits Custom3DGrid
    ''' <summary>
    ''' SideBrush and SideLines are never read in this stub, which draws only a flat map; TeeChart's
    ''' Surface uses them for the sides of the 3D surface.
    ''' </summary>
    Public ReadOnly Property SideBrush As New ChartBrush
    Public ReadOnly Property SideLines As New ChartPen
End Class

' Drawn in ten colour bands, with the band borders in BandPen.
Public Class IsoSurface
    Inherits Surface
    Public ReadOnly Property BandPen As New ChartPen

    Public Sub New()
        BandPen.Changed = AddressOf Repaint
    End Sub

    Friend Overrides Function CellColor(v As Double) As Color
        Dim mn, mx As Double
        Range(2, mn, mx)
        If mx <= mn Then Return PaletteColor(v)
        Return PaletteColor(mn + (mx - mn) * (Math.Min(9, Math.Floor((v - mn) / (mx - mn) * 10)) + 0.5) / 10)
    End Function

    Friend Overrides Sub DrawExtras(g As Graphics)
        If Not BandPen.Visible Then Return
        Dim mn, mx As Double
        Range(2, mn, mx)
        Using p = BandPen.Make()
            For k = 1 To 9
                DrawSegments(g, p, IsoLine(mn + (mx - mn) * k / 10))
            Next
        End Using
    End Sub
End Class

Public Class ColorGrid
    Inherits Custom3DGrid
    Friend Overrides ReadOnly Property FillMode As Integer
        Get
            Return 1
        End Get
    End Property
End Class

Public Class ContourLevel
    Public Property UpToValue As Double
End Class

Public Class ContourMarks
    Public Property Visible As Boolean = True
    Public Property AntiOverlap As Boolean
End Class

' Level lines over the grid (drawn while Pen.Visible), or with FillLevels the bands between
' levels filled; the band of a value is the first level whose UpToValue it does not exceed.
Public Class Contour
    Inherits Custom3DGrid
    Public Property NumLevels As Integer = 10
    Public Property AutomaticLevels As Boolean = True
    Public Property FillLevels As Boolean
    Public ReadOnly Property Levels As New List(Of ContourLevel)
    Public ReadOnly Property ContourMarks As New ContourMarks

    ' NumLevels levels evenly over the data's value range, the first at the minimum and the
    ' last at the maximum.
    Public Sub CreateAutoLevels()
        Dim mn, mx As Double
        Range(2, mn, mx)
        Levels.Clear()
        For k = 0 To NumLevels - 1
            Levels.Add(New ContourLevel With {.UpToValue = mn + (mx - mn) * k / Math.Max(1, NumLevels - 1)})
        Next
        Repaint()
    End Sub

    Private Function LevelColor(k As Integer) As Color
        Return If(UsePalette OrElse ColorEach, PaletteColor(Levels(k).UpToValue), Color)
    End Function

    Friend Overrides ReadOnly Property FillMode As Integer
        Get
            Return If(FillLevels, 2, 0)
        End Get
    End Property

    Friend Overrides Function CellColor(v As Double) As Color
        If Levels.Count = 0 Then Return PaletteColor(v)
        For k = 0 To Levels.Count - 1
            If v <= Levels(k).UpToValue Then Return LevelColor(k)
        Next
        Return LevelColor(Levels.Count - 1)
    End Function

    Friend Overrides Sub Draw(g As Graphics)
        ' Levels are made only while the list is empty, so data added later or a new NumLevels
        ' keeps the old levels; in TeeChart, AutomaticLevels makes the series work out its levels
        ' again when it is drawn.
        If Levels.Count = 0 AndAlso AutomaticLevels Then CreateAutoLevels()
        MyBase.Draw(g)
    End Sub

    Friend Overrides Sub DrawExtras(g As Graphics)
        Dim mn, mx As Double
        Range(2, mn, mx)
        Dim f = Marks.Font.DrawingFont, taken As New List(Of RectangleF)
        For k = 0 To Levels.Count - 1
            Dim L = Levels(k).UpToValue
            If L <= mn OrElse L >= mx Then Continue For
            Dim s = IsoLine(L)
            If s.Count = 0 Then Continue For
            If Pen.Visible Then
                Using p = Pen.Make(If(FillLevels, Pen.Color, LevelColor(k)))
                    DrawSegments(g, p, s)
                End Using
            End If
            If ContourMarks.Visible Then
                Dim t = L.ToString("0.##"), sz = g.MeasureString(t, f)
                Dim m = (s.Count \ 4) * 2
                Dim box As New RectangleF((s(m).X + s(m + 1).X - sz.Width) / 2, (s(m).Y + s(m + 1).Y - sz.Height) / 2, sz.Width, sz.Height)
                If ContourMarks.AntiOverlap AndAlso taken.Exists(Function(o) o.IntersectsWith(box)) Then Continue For
                taken.Add(box)
                g.FillRectangle(Brushes.White, box)
                Using b As New SolidBrush(Marks.Font.Color)
                    g.DrawString(t, f, b, box.Location)
                End Using
            End If
        Next
    End Sub

    Friend Overrides Sub LegendItems(values As List(Of Double), colors As List(Of Color))
        If Levels.Count = 0 AndAlso AutomaticLevels Then CreateAutoLevels()
        For k = Levels.Count - 1 To 0 Step -1
            values.Add(Levels(k).UpToValue)
            colors.Add(LevelColor(k))
        Next
    End Sub
End Class

' Points joined in order; with a Smoothing function as a smooth curve.
Public Class Line
    Inherits Series
    ''' <summary>
    ''' Only whether this is Nothing matters here: any Smoothing makes Draw pass the same points to
    ''' GDI+ DrawCurve, while a TeeChart function computes new points from its source series.
    ''' </summary>
    Public Property [Function] As Functions.Smoothing

    Private Function Points() As PointF()
        Dim bx = ch.Axes.Bottom, ly = ch.Axes.Left
        Return Enumerable.Range(0, XValues.Count).Select(Function(i) New PointF(CSng(bx.CalcPos(XValues(i))), CSng(ly.CalcPos(YValues(i))))).ToArray()
    End Function

    Friend Overrides Sub Draw(g As Graphics)
        If XValues.Count < 2 OrElse Not Pen.Visible Then Return
        Using p = Pen.Make(Color)
            If [Function] IsNot Nothing Then g.DrawCurve(p, Points()) Else g.DrawLines(p, Points())
        End Using
    End Sub

    Friend Overrides Sub LegendItems(values As List(Of Double), colors As List(Of Color))
        For i = 0 To YValues.Count - 1
            values.Add(YValues(i))
            colors.Add(If(Colors(i).IsEmpty, Color, Colors(i)))
        Next
    End Sub

    Friend Overrides Function Clicked(x As Integer, y As Integer) As Integer
        Dim pts = Points()
        For i = 0 To pts.Length - 1
            If Math.Abs(pts(i).X - x) <= 4 AndAlso Math.Abs(pts(i).Y - y) <= 4 Then Return i
        Next
        Return -1
    End Function
End Class

End Namespace

Namespace Steema.TeeChart.Functions
' A smoothing function: a Line series that has one draws its points as a smooth curve.
Public Class Smoothing
End Class
End Namespace
