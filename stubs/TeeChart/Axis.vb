' Stand-in for the Steema TeeChart chart library, written from Contour3DMS's callers (src/*.vb).
' The chart axes: ranges (automatic ones follow the active series' data), the value <-> pixel
' mapping over the plot rectangle, and plain drawing of lines, ticks, labels, titles and grids.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart.Drawing

Namespace Steema.TeeChart

Public Enum AxisLabelStyle
    Auto
    None
End Enum

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Axes
    Public ReadOnly Property Bottom As Axis
    Public ReadOnly Property Left As Axis
    Public ReadOnly Property Right As Axis
    Public ReadOnly Property Top As Axis
    Public ReadOnly Property Depth As Axis
    Public ReadOnly Property DepthTop As Axis
    Friend ReadOnly All As Axis()
    Private ReadOnly c As Chart
    Private fVisible As Boolean = True

    Public Property Visible As Boolean
        Get
            Return fVisible
        End Get
        Set(v As Boolean)
            fVisible = v
            c.Invalidate()
        End Set
    End Property

    Friend Sub New(c As Chart)
        Me.c = c
        Bottom = New Axis(c, 0)
        Left = New Axis(c, 1)
        Right = New Axis(c, 2) With {.Visible = False}
        Top = New Axis(c, 3) With {.Visible = False}
        ' Depth and DepthTop get a fixed 0 to 100 range in Place and are never drawn or given room
        ' in this stub, whereas TeeChart draws a visible depth axis in a 3D view.
        Depth = New Axis(c, 4)
        DepthTop = New Axis(c, 5)
        All = {Bottom, Left, Right, Top}
    End Sub

    Friend Sub Place(r As Rectangle)
        For Each a In {Bottom, Left, Right, Top, Depth, DepthTop}
            a.Place(r)
        Next
    End Sub
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AxisLabels
    Public ReadOnly Property Font As New ChartFont
    Public Property Style As AxisLabelStyle = AxisLabelStyle.Auto
    Public Property ValueFormat As String = "#,##0.###"
    Public Property RoundFirstLabel As Boolean = True
    Public Property OnAxis As Boolean = True
    Public Property Visible As Boolean = True
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AxisTitle
    Public Property Text As String = ""
    Public ReadOnly Property Font As New ChartFont With {.Size = 9}
    Public Property AutoSize As Boolean = True
    Public Property Visible As Boolean = True
End Class

Public Class AxisTicks
    Inherits ChartPen
    Public Property Length As Integer
End Class

' Kind: 0 Bottom, 1 Left, 2 Right, 3 Top (these four are drawn), 4 Depth, 5 DepthTop.
' Bottom/Top show X, Left/Right the vertical data (Z of the grid series), the depth axes Y.
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Axis
    Private ReadOnly c As Chart
    Friend ReadOnly Kind As Integer
    Private fMin, fMax As Double, labelExtent As Integer
    Friend IStart, IEnd As Double

    Friend Sub New(c As Chart, kind As Integer)
        Me.c = c
        Me.Kind = kind
    End Sub

    Public Property AutomaticMinimum As Boolean = True
    Public Property AutomaticMaximum As Boolean = True
    Public Property Increment As Double
    Public Property MinimumOffset As Integer
    Public Property MaximumOffset As Integer
    Public Property Logarithmic As Boolean
    Public Property Visible As Boolean = True
    Public Property MinorTickCount As Integer = 3
    Public ReadOnly Property Labels As New AxisLabels
    Public ReadOnly Property Title As New AxisTitle
    Public ReadOnly Property Ticks As New AxisTicks With {.Length = 4}
    Public ReadOnly Property MinorTicks As New AxisTicks With {.Length = 2}
    Public ReadOnly Property TicksInner As New AxisTicks With {.Length = 4, .Visible = False}
    Public ReadOnly Property Grid As New ChartPen With {.Color = Color.Silver, .Style = DashStyle.Dot}
    Public ReadOnly Property MinorGrid As New ChartPen With {.Color = Color.Gainsboro, .Style = DashStyle.Dot, .Visible = False}
    Public ReadOnly Property AxisPen As New ChartPen With {.Width = 2}

    Public Property Minimum As Double
        Get
            Return If(AutomaticMinimum, Data(True), fMin)
        End Get
        Set(v As Double)
            fMin = v
            c.Invalidate()
        End Set
    End Property

    Public Property Maximum As Double
        Get
            Return If(AutomaticMaximum, Data(False), fMax)
        End Get
        Set(v As Double)
            fMax = v
            c.Invalidate()
        End Set
    End Property

    Public ReadOnly Property MinXValue As Double
        Get
            Return Range(0, True)
        End Get
    End Property
    Public ReadOnly Property MaxXValue As Double
        Get
            Return Range(0, False)
        End Get
    End Property
    Public ReadOnly Property MinYValue As Double
        Get
            Return Range(1, True)
        End Get
    End Property
    Public ReadOnly Property MaxYValue As Double
        Get
            Return Range(1, False)
        End Get
    End Property

    Private Function Range(dimension As Integer, low As Boolean) As Double
        Dim a, b As Double
        c.DataRange(dimension, a, b)
        Return If(low, a, b)
    End Function

    Private ReadOnly Property Horizontal As Boolean
        Get
            Return Kind = 0 OrElse Kind = 3
        End Get
    End Property

    Private Function Data(low As Boolean) As Double
        Return Range(If(Horizontal, 0, If(Kind <= 2, 1, 2)), low)
    End Function

    Friend Sub SetMinMax(mn As Double, mx As Double)
        AutomaticMinimum = False
        AutomaticMaximum = False
        fMin = Math.Min(mn, mx)
        fMax = Math.Max(mn, mx)
        c.Invalidate()
    End Sub

    Friend Function Snapshot() As Object()
        Return {AutomaticMinimum, AutomaticMaximum, fMin, fMax}
    End Function

    Friend Sub Restore(a As Object())
        AutomaticMinimum = CBool(a(0)) : AutomaticMaximum = CBool(a(1)) : fMin = CDbl(a(2)) : fMax = CDbl(a(3))
    End Sub

    Friend Sub Place(r As Rectangle)
        If Horizontal Then
            IStart = r.Left + MinimumOffset : IEnd = r.Right - MaximumOffset
        ElseIf Kind <= 2 Then
            IStart = r.Bottom - MinimumOffset : IEnd = r.Top + MaximumOffset
        Else
            IStart = 0 : IEnd = 100
        End If
        If IEnd = IStart Then IEnd = IStart + 1
    End Sub

    ' The range used for mapping: never empty, in log10 units on a usable logarithmic axis.
    Private Function Span(ByRef mn As Double, ByRef mx As Double) As Boolean
        mn = Minimum : mx = Maximum
        If Double.IsNaN(mn) OrElse Double.IsInfinity(mn) Then mn = 0
        If Double.IsNaN(mx) OrElse Double.IsInfinity(mx) Then mx = mn + 1
        Dim lg = Logarithmic AndAlso mn > 0 AndAlso mx > 0
        If lg Then mn = Math.Log10(mn) : mx = Math.Log10(mx)
        If mx = mn Then mn -= 1 : mx += 1
        Return lg
    End Function

    Friend Function CalcPos(v As Double) As Double
        c.EnsureLayout()
        Dim mn, mx As Double
        If Span(mn, mx) Then v = If(v > 0, Math.Log10(v), mn - (mx - mn))
        Return IStart + (v - mn) * (IEnd - IStart) / (mx - mn)
    End Function

    Friend Function CalcValue(p As Double) As Double
        c.EnsureLayout()
        Dim mn, mx As Double
        Dim lg = Span(mn, mx)
        Dim v = mn + (p - IStart) * (mx - mn) / (IEnd - IStart)
        Return If(lg, Math.Pow(10, v), v)
    End Function

    Friend Function FormatLabel(v As Double) As String
        Try
            Return v.ToString(Labels.ValueFormat)
        Catch
            Return v.ToString()
        End Try
    End Function

    ' Label values: multiples of Increment (made coarser while labels would overlap), or an
    ' automatic 1-2-5 step; decades on a logarithmic axis.
    Friend Function LabelValues(ByRef inc As Double) As List(Of Double)
        Dim res As New List(Of Double)
        Dim mn, mx As Double
        inc = 0
        If Span(mn, mx) Then
            For k = Math.Ceiling(Math.Min(mn, mx) - 0.000000001) To Math.Min(Math.Floor(Math.Max(mn, mx) + 0.000000001), 300)
                res.Add(Math.Pow(10, k))
            Next
            Return res
        End If
        If mn > mx Then
            Dim t = mn : mn = mx : mx = t
        End If
        Dim f = Labels.Font.DrawingFont, g = Graphics3D.Measure
        Dim room = If(Horizontal, Math.Max(g.MeasureString(FormatLabel(mn), f).Width, g.MeasureString(FormatLabel(mx), f).Width) + 12, f.GetHeight(g) + 6)
        Dim minStep = (mx - mn) * room / Math.Max(1, Math.Abs(IEnd - IStart))
        inc = Math.Abs(Increment)
        If inc > 0 AndAlso inc < minStep Then inc *= Math.Ceiling(minStep / inc)
        If inc <= 0 OrElse Double.IsNaN(inc) Then
            Dim p = Math.Pow(10, Math.Floor(Math.Log10(minStep)))
            Dim m = minStep / p
            inc = If(m <= 1, 1, If(m <= 2, 2, If(m <= 5, 5, 10))) * p
        End If
        Dim v0 = If(Labels.RoundFirstLabel, Math.Ceiling(mn / inc - 0.000000001) * inc, mn)
        For k = 0 To 2000
            Dim v = v0 + k * inc
            If v > mx + inc * 0.000000001 Then Exit For
            res.Add(If(Math.Abs(v) < inc * 0.000000001, 0, v))
        Next
        Return res
    End Function

    ' Room the axis needs outside the plot rectangle: ticks, labels and title.
    Friend Function Space(g As Graphics) As Integer
        labelExtent = 0
        If Not Visible OrElse Kind > 3 Then Return 0
        Dim s = If(Ticks.Visible, Ticks.Length, 0) + 3
        If Labels.Visible AndAlso Labels.Style <> AxisLabelStyle.None Then
            Dim f = Labels.Font.DrawingFont
            If Horizontal Then
                labelExtent = CInt(Math.Ceiling(f.GetHeight(g)))
            Else
                For Each v In LabelValues(0)
                    labelExtent = Math.Max(labelExtent, CInt(Math.Ceiling(g.MeasureString(FormatLabel(v), f).Width)))
                Next
            End If
            s += labelExtent + 2
        End If
        If Title.Visible AndAlso Title.Text <> "" Then s += CInt(Title.Font.DrawingFont.GetHeight(g)) + 4
        Return s
    End Function

    Private Function Pt(along As Double, across As Double) As PointF
        Return If(Horizontal, New PointF(CSng(along), CSng(across)), New PointF(CSng(across), CSng(along)))
    End Function

    Private Function Within(p As Double) As Boolean
        Return p >= Math.Min(IStart, IEnd) - 0.5 AndAlso p <= Math.Max(IStart, IEnd) + 0.5
    End Function

    Friend Sub DrawGrid(g As Graphics)
        If Not Visible OrElse Not (Grid.Visible OrElse MinorGrid.Visible) Then Return
        Dim r = c.PlotRect, inc As Double, vals = LabelValues(inc)
        Dim a0 = If(Horizontal, r.Top, r.Left), a1 = If(Horizontal, r.Bottom, r.Right)
        Using gp = Grid.Make(), mp = MinorGrid.Make()
            For Each v In vals
                Dim p = CalcPos(v)
                If Grid.Visible AndAlso Within(p) Then g.DrawLine(gp, Pt(p, a0), Pt(p, a1))
                If MinorGrid.Visible AndAlso inc > 0 Then
                    For m = 1 To MinorTickCount
                        Dim q = CalcPos(v + inc * m / (MinorTickCount + 1))
                        If Within(q) Then g.DrawLine(mp, Pt(q, a0), Pt(q, a1))
                    Next
                End If
            Next
        End Using
    End Sub

    Friend Sub Draw(g As Graphics)
        If Not Visible Then Return
        Dim r = c.PlotRect
        Dim pos As Integer = If(Kind = 0, r.Bottom, If(Kind = 1, r.Left, If(Kind = 2, r.Right, r.Top)))
        Dim out = If(Kind = 0 OrElse Kind = 2, 1, -1)
        If AxisPen.Visible Then
            Using p = AxisPen.Make()
                g.DrawLine(p, Pt(IStart, pos), Pt(IEnd, pos))
            End Using
        End If
        Dim inc As Double, vals = LabelValues(inc)
        Dim tl = If(Ticks.Visible, Ticks.Length, 0), f = Labels.Font.DrawingFont
        Dim showLabels = Labels.Visible AndAlso Labels.Style <> AxisLabelStyle.None
        Using tp = Ticks.Make(), mp = MinorTicks.Make(), ip = TicksInner.Make(), tb As New SolidBrush(Labels.Font.Color)
            If MinorTicks.Visible AndAlso inc > 0 AndAlso vals.Count > 0 Then
                For Each v In vals.Concat({vals(0) - inc})
                    For m = 1 To MinorTickCount
                        Dim q = CalcPos(v + inc * m / (MinorTickCount + 1))
                        If Within(q) Then g.DrawLine(mp, Pt(q, pos), Pt(q, pos + out * MinorTicks.Length))
                    Next
                Next
            End If
            For Each v In vals
                Dim p = CalcPos(v)
                If Not Within(p) Then Continue For
                If Ticks.Visible Then g.DrawLine(tp, Pt(p, pos), Pt(p, pos + out * tl))
                If TicksInner.Visible Then g.DrawLine(ip, Pt(p, pos), Pt(p, pos - out * TicksInner.Length))
                If showLabels Then
                    Dim t = FormatLabel(v), sz = g.MeasureString(t, f)
                    If Horizontal Then
                        g.DrawString(t, f, tb, CSng(p - sz.Width / 2), If(out > 0, pos + tl + 2, pos - tl - 2 - sz.Height))
                    Else
                        g.DrawString(t, f, tb, If(out > 0, pos + tl + 2, pos - tl - 2 - sz.Width), CSng(p - sz.Height / 2))
                    End If
                End If
            Next
        End Using
        If Title.Visible AndAlso Title.Text <> "" Then
            Dim tf = Title.Font.DrawingFont, ts = g.MeasureString(Title.Text, tf)
            Dim off = tl + 2 + If(showLabels, labelExtent + 4, 2), mid = CSng((IStart + IEnd) / 2)
            Dim st = g.Save()
            Select Case Kind
                Case 0 : g.TranslateTransform(mid - ts.Width / 2, pos + off)
                Case 3 : g.TranslateTransform(mid - ts.Width / 2, pos - off - ts.Height)
                Case 1 : g.TranslateTransform(pos - off - ts.Height, mid + ts.Width / 2) : g.RotateTransform(-90)
                Case 2 : g.TranslateTransform(pos + off + ts.Height, mid - ts.Width / 2) : g.RotateTransform(90)
            End Select
            Using b As New SolidBrush(Title.Font.Color)
                g.DrawString(Title.Text, tf, b, 0, 0)
            End Using
            g.Restore(st)
        End If
    End Sub
End Class

End Namespace
