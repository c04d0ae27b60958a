' Stand-in for the Steema TeeChart chart library, written from Contour3DMS's callers (src/*.vb).
' The TChart control, the Chart object behind it and the chart-wide option objects (aspect,
' header, walls, zoom, printer, export, legend). It paints plainly with GDI+.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Namespace Steema.TeeChart

Public Enum PositionUnits
    Pixels
    Percent
End Enum

Public Enum ZoomDirections
    Horizontal
    Vertical
    Both
    None
End Enum

Public Enum LegendStyles
    Values
End Enum

Public Enum LegendTextStyles
    LeftValue
End Enum

Public Class GetLegendTextEventArgs
    Inherits EventArgs
    Public Property Index As Integer
    Public Property Text As String
End Class

Public Class GetLegendRectEventArgs
    Inherits EventArgs
    Public Property Rectangle As Rectangle
End Class

Public Class TChart
    Inherits Control

    Public ReadOnly Property Chart As Chart
    Public Event AfterDraw(sender As Object, g As Graphics3D)
    Public Event GetLegendText(sender As Object, e As GetLegendTextEventArgs)
    Public Event GetLegendRect(sender As Object, e As GetLegendRectEventArgs)
    Public Event ClickSeries(sender As Object, s As Series, valueIndex As Integer, e As MouseEventArgs)

    Private holder As Tool, downTool As Annotation, downArgs As MouseEventArgs
    Private zoomFrom As Point?, zoomTo As Point

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        BackColor = Color.White
        Chart = New Chart(Me)
    End Sub

    Public ReadOnly Property Series As SeriesCollection
        Get
            Return Chart.Series
        End Get
    End Property
    Public ReadOnly Property Tools As ToolsCollection
        Get
            Return Chart.Tools
        End Get
    End Property
    Public ReadOnly Property Axes As Axes
        Get
            Return Chart.Axes
        End Get
    End Property
    Public ReadOnly Property Aspect As Aspect
        Get
            Return Chart.Aspect
        End Get
    End Property
    Public ReadOnly Property Legend As Legend
        Get
            Return Chart.Legend
        End Get
    End Property
    Public ReadOnly Property Header As ChartTitle
        Get
            Return Chart.Header
        End Get
    End Property
    Public ReadOnly Property Walls As Walls
        Get
            Return Chart.Walls
        End Get
    End Property
    Public ReadOnly Property Zoom As ChartZoom
        Get
            Return Chart.Zoom
        End Get
    End Property
    Public ReadOnly Property Printer As ChartPrinter
        Get
            Return Chart.Printer
        End Get
    End Property

    ' Lays the chart out at once (so value/pixel conversions use the current scale) and paints.
    Public Sub Draw()
        Chart.Layout(Nothing, ClientRectangle)
        Refresh()
    End Sub

    ' Throws away the last picture and paints the chart afresh; series and tools stay.
    Public Sub Clear()
        Chart.Invalidate()
    End Sub

    ''' <summary>
    ''' In this stub, ShowEditor opens a plain PropertyGrid on the Chart object, and each change
    ''' repaints the control at once. TeeChart's ShowEditor opens its own chart editor dialog
    ''' instead.
    ''' </summary>
    Public Sub ShowEditor()
        Using f As New Form, pg As New PropertyGrid
            f.Text = "Chart settings"
            f.Size = New Size(420, 540)
            f.StartPosition = FormStartPosition.CenterParent
            pg.Dock = DockStyle.Fill
            pg.SelectedObject = Chart
            AddHandler pg.PropertyValueChanged, Sub() Invalidate()
            f.Controls.Add(pg)
            f.ShowDialog(FindForm())
        End Using
        Invalidate()
    End Sub

    ' The chart as a picture, painted off screen at the control's size.
    Friend Function Snapshot() As Bitmap
        Dim b As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
        Using g = Graphics.FromImage(b)
            Chart.Paint(g, New Rectangle(0, 0, b.Width, b.Height))
        End Using
        Return b
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Chart.Paint(e.Graphics, ClientRectangle)
        If zoomFrom.HasValue Then
            Using p As New Pen(Color.Black) With {.DashStyle = Drawing2D.DashStyle.Dash}
                Dim a = zoomFrom.Value
                e.Graphics.DrawRectangle(p, Math.Min(a.X, zoomTo.X), Math.Min(a.Y, zoomTo.Y), Math.Abs(zoomTo.X - a.X), Math.Abs(zoomTo.Y - a.Y))
            End Using
        End If
        MyBase.OnPaint(e)
    End Sub

    Friend Sub RaiseAfterDraw(g As Graphics3D)
        RaiseEvent AfterDraw(Me, g)
    End Sub
    Friend Sub RaiseLegendText(e As GetLegendTextEventArgs)
        RaiseEvent GetLegendText(Me, e)
    End Sub
    Friend Sub RaiseLegendRect(e As GetLegendRectEventArgs)
        RaiseEvent GetLegendRect(Me, e)
    End Sub

    ' The MouseDown event comes first (so its handler can set up the tools for this press),
    ' then the tools, the last added first; the one that takes the press keeps the following
    ' moves and the release. A press no tool takes may hit a series or start a zoom.
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If CanFocus Then Focus()
        MyBase.OnMouseDown(e)
        holder = Nothing
        For i = Chart.Tools.Count - 1 To 0 Step -1
            Dim t = Chart.Tools(i)
            If t.Active AndAlso t.MouseDown(e) Then
                holder = t
                Exit For
            End If
        Next
        downTool = TryCast(holder, Annotation)
        downArgs = e
        If Chart.Editing IsNot Nothing AndAlso Chart.Editing IsNot holder Then Chart.Editing.EndEdit()
        Chart.Focused = downTool
        If holder Is Nothing Then
            Dim index As Integer
            Dim s = Chart.SeriesAt(e.X, e.Y, index)
            If s IsNot Nothing Then RaiseEvent ClickSeries(Me, s, index, e)
            If e.Button = MouseButtons.Left AndAlso Chart.Zoom.Direction <> ZoomDirections.None AndAlso Chart.PlotRect.Contains(e.Location) Then
                zoomFrom = e.Location
                zoomTo = e.Location
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        If holder IsNot Nothing Then
            holder.MouseMove(e)
        ElseIf zoomFrom.HasValue Then
            zoomTo = e.Location
            Invalidate()
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        If holder IsNot Nothing Then
            holder.MouseUp(e)
            holder = Nothing
        ElseIf zoomFrom.HasValue Then
            Dim a = zoomFrom.Value
            zoomFrom = Nothing
            Chart.Zoom.FromMouse(a, e.Location)
        End If
        MyBase.OnMouseUp(e)
    End Sub

    ' A click on an annotation reaches the annotation before the chart's own Click.
    Protected Overrides Sub OnClick(e As EventArgs)
        If downTool IsNot Nothing Then
            Dim a = downTool
            downTool = Nothing
            a.RaiseClick(downArgs)
        End If
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If Chart.Focused IsNot Nothing Then Chart.Focused.RaiseKeyDown(e)
        MyBase.OnKeyDown(e)
    End Sub

    ' While an annotation is edited, typed characters, Enter, Esc and Backspace are the chart's
    ' own; otherwise the form keeps its keys (menu mnemonics, Enter).
    Protected Overrides Function IsInputChar(charCode As Char) As Boolean
        Return Chart.Editing IsNot Nothing OrElse MyBase.IsInputChar(charCode)
    End Function

    Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
        If Chart.Editing IsNot Nothing AndAlso (keyData = Keys.Enter OrElse keyData = Keys.Escape OrElse keyData = Keys.Back) Then Return True
        Return MyBase.IsInputKey(keyData)
    End Function

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        If Chart.Editing IsNot Nothing Then
            Chart.Editing.EditKey(e.KeyChar)
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Chart
    Friend ReadOnly Parent As TChart
    <Browsable(False)> Public ReadOnly Property Series As SeriesCollection
    <Browsable(False)> Public ReadOnly Property Tools As ToolsCollection
    Public ReadOnly Property Axes As Axes
    Public ReadOnly Property Legend As Legend
    Public ReadOnly Property Zoom As ChartZoom
    <Browsable(False)> Public ReadOnly Property Printer As ChartPrinter
    <Browsable(False)> Public ReadOnly Property Export As ChartExport
    <Browsable(False)> Public ReadOnly Property Graphics3D As Graphics3D
    Public ReadOnly Property Aspect As New Aspect
    Public ReadOnly Property Header As New ChartTitle
    Public ReadOnly Property Walls As New Walls

    Friend PlotRect As Rectangle, Bounds As Rectangle, laidOut As Boolean
    Friend Editing As Annotation, Focused As Annotation

    Friend Sub New(p As TChart)
        Parent = p
        Series = New SeriesCollection(Me)
        Tools = New ToolsCollection(Me)
        Axes = New Axes(Me)
        Legend = New Legend(Me)
        Zoom = New ChartZoom(Me)
        Printer = New ChartPrinter(Me)
        Export = New ChartExport(Me)
        Graphics3D = New Graphics3D(Me)
        Aspect.c = Me
    End Sub

    Friend Sub Invalidate()
        laidOut = False
        Parent.Invalidate()
    End Sub

    Friend Sub EnsureLayout()
        If Not laidOut OrElse Bounds <> Parent.ClientRectangle Then Layout(Nothing, Parent.ClientRectangle)
    End Sub

    ' Data range of the active series along one dimension: 0 = X, 1 = the vertical axis
    ' (Z for grid series, whose map plane is X/Z), 2 = Y (the grid value).
    Friend Function DataRange(dimension As Integer, ByRef mn As Double, ByRef mx As Double) As Boolean
        Dim found = False
        For Each s In Series
            Dim a, b As Double
            If s.Active AndAlso s.Range(dimension, a, b) Then
                If Not found OrElse a < mn Then mn = a
                If Not found OrElse b > mx Then mx = b
                found = True
            End If
        Next
        If Not found Then mn = 0 : mx = 0
        Return found
    End Function

    Friend Function SeriesAt(x As Integer, y As Integer, ByRef index As Integer) As Series
        For i = Series.Count - 1 To 0 Step -1
            If Series(i).Active Then
                index = Series(i).Clicked(x, y)
                If index >= 0 Then Return Series(i)
            End If
        Next
        Return Nothing
    End Function

    ' Places header, legend and axes in r and leaves the rest as the plot rectangle.
    Friend Sub Layout(g As Graphics, r As Rectangle)
        If g Is Nothing Then g = Graphics3D.Measure
        Bounds = r
        laidOut = True
        Dim l = r.Left + 8, t = r.Top + 8, rt = r.Right - 10, b = r.Bottom - 8
        If Header.Visible AndAlso Header.Text <> "" Then t += CInt(g.MeasureString(Header.Text, Header.Font.DrawingFont).Height) + 4
        Legend.Prepare(g, rt, t, b)
        If Axes.Visible Then
            ' The axis ends are fixed first so that automatic label steps can use the length.
            PlotRect = Rectangle.FromLTRB(l + 40, t + 10, rt - 10, b - 30)
            Axes.Place(PlotRect)
            l += Axes.Left.Space(g)
            b -= Axes.Bottom.Space(g)
            rt -= Axes.Right.Space(g)
            t += Axes.Top.Space(g)
        End If
        PlotRect = New Rectangle(l, t, Math.Max(10, rt - l), Math.Max(10, b - t))
        If Aspect.Zoom > 0 AndAlso Aspect.Zoom <> 100 Then
            Dim w = PlotRect.Width * Aspect.Zoom \ 100, h = PlotRect.Height * Aspect.Zoom \ 100
            PlotRect = New Rectangle(PlotRect.Left + (PlotRect.Width - w) \ 2, PlotRect.Top + (PlotRect.Height - h) \ 2, w, h)
        End If
        Axes.Place(PlotRect)
    End Sub

    Friend Sub Paint(g As Graphics, r As Rectangle)
        g.SmoothingMode = Aspect.SmoothingMode
        Using bg As New SolidBrush(Parent.BackColor)
            g.FillRectangle(bg, r)
        End Using
        Layout(g, r)
        For Each t In Tools
            If t.Active Then t.Draw(g, True)
        Next
        If Axes.Visible Then
            For Each a In Axes.All
                a.DrawGrid(g)
            Next
        End If
        g.SetClip(PlotRect)
        For Each s In Series
            If s.Active Then s.Draw(g)
        Next
        g.ResetClip()
        ' Only the back wall is drawn, as a gray outline of the plot rectangle, and the Bottom,
        ' Left and Right walls are ignored here. TeeChart draws those walls as panels in a 3D
        ' view.
        If Walls.Back.Visible Then g.DrawRectangle(Pens.Gray, PlotRect)
        If Axes.Visible Then
            For Each a In Axes.All
                a.Draw(g)
            Next
        End If
        Legend.Draw(g)
        For Each t In Tools
            If t.Active Then t.Draw(g, False)
        Next
        If Header.Visible AndAlso Header.Text <> "" Then
            Dim f = Header.Font.DrawingFont
            Dim w = g.MeasureString(Header.Text, f).Width
            Using br As New SolidBrush(Header.Font.Color)
                g.DrawString(Header.Text, f, br, r.Left + (r.Width - w) / 2, r.Top + 6)
            End Using
        End If
        Graphics3D.G = g
        Try
            Parent.RaiseAfterDraw(Graphics3D)
        Finally
            Graphics3D.G = Nothing
        End Try
    End Sub
End Class

Public Class SeriesCollection
    Inherits ObjectModel.Collection(Of Series)
    Private ReadOnly c As Chart
    Friend Sub New(c As Chart)
        Me.c = c
    End Sub
    Protected Overrides Sub InsertItem(index As Integer, item As Series)
        MyBase.InsertItem(index, item)
        item.ch = c
        c.Invalidate()
    End Sub
    Protected Overrides Sub RemoveItem(index As Integer)
        MyBase.RemoveItem(index)
        c.Invalidate()
    End Sub
End Class

Public Class ToolsCollection
    Inherits ObjectModel.Collection(Of Tool)
    Private ReadOnly c As Chart
    Friend Sub New(c As Chart)
        Me.c = c
    End Sub
    Protected Overrides Sub InsertItem(index As Integer, item As Tool)
        If item.ch IsNot Nothing AndAlso item.ch IsNot c Then item.ch.Tools.Remove(item)
        If Contains(item) Then Return
        MyBase.InsertItem(index, item)
        item.ch = c
        c.Invalidate()
    End Sub
    Protected Overrides Sub RemoveItem(index As Integer)
        Me(index).ch = Nothing
        MyBase.RemoveItem(index)
        c.Invalidate()
    End Sub
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Aspect
    Friend c As Chart
    Private fZoom As Integer = 100
    ''' <summary>
    ''' View3D, Orthogonal and Chart3DPercent are only stored, and this stub always paints a flat 2D
    ''' chart. TeeChart draws a 3D view while View3D is True, which is also its default.
    ''' </summary>
    Public Property View3D As Boolean = True
    Public Property Orthogonal As Boolean = True
    Public Property Chart3DPercent As Integer = 15
    ' Percent of the plot's size, about its middle (the axes go with it), in every view.
    Public Property Zoom As Integer
        Get
            Return fZoom
        End Get
        Set(v As Integer)
            fZoom = v
            If c IsNot Nothing Then c.Invalidate()
        End Set
    End Property
    Public Property SmoothingMode As Drawing2D.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class ChartTitle
    Public Property Text As String = ""
    Public Property Visible As Boolean = True
    Public ReadOnly Property Font As New ChartFont With {.Size = 12, .Color = Color.Blue}
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Wall
    Public Property Visible As Boolean = True
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Walls
    Public ReadOnly Property Back As New Wall
    Public ReadOnly Property Bottom As New Wall
    Public ReadOnly Property Left As New Wall
    Public ReadOnly Property Right As New Wall
    Public Property Visible As Boolean
        Get
            Return Back.Visible
        End Get
        Set(v As Boolean)
            Back.Visible = v : Bottom.Visible = v : Left.Visible = v : Right.Visible = v
        End Set
    End Property
End Class

<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class ChartZoom
    Private ReadOnly c As Chart
    Private saved As Object()()
    Public Property Direction As ZoomDirections = ZoomDirections.Both
    Public Property FullRepaint As Boolean

    Friend Sub New(c As Chart)
        Me.c = c
    End Sub

    ' Percent above 100 zooms in, below 100 out, about the middle of each axis range.
    Public Sub ZoomPercent(percent As Double)
        If percent <= 0 Then Return
        Keep()
        For Each a In c.Axes.All
            Dim mn = a.Minimum, mx = a.Maximum, mid = (mn + mx) / 2, half = (mx - mn) / 2 * 100 / percent
            a.SetMinMax(mid - half, mid + half)
        Next
        c.Invalidate()
    End Sub

    ' A drag towards the lower right zooms into the dragged box; towards the upper left it
    ' puts back the ranges from before the first zoom.
    Friend Sub FromMouse(a As Point, b As Point)
        If Math.Abs(b.X - a.X) < 4 AndAlso Math.Abs(b.Y - a.Y) < 4 Then c.Invalidate() : Return
        If b.X < a.X OrElse b.Y < a.Y Then
            If saved IsNot Nothing Then
                For i = 0 To saved.Length - 1
                    c.Axes.All(i).Restore(saved(i))
                Next
                saved = Nothing
            End If
        Else
            Keep()
            Dim ax = c.Axes
            If Direction <> ZoomDirections.Vertical Then
                Dim x0 = ax.Bottom.CalcValue(a.X), x1 = ax.Bottom.CalcValue(b.X)
                ax.Bottom.SetMinMax(x0, x1) : ax.Top.SetMinMax(x0, x1)
            End If
            If Direction <> ZoomDirections.Horizontal Then
                Dim y0 = ax.Left.CalcValue(b.Y), y1 = ax.Left.CalcValue(a.Y)
                ax.Left.SetMinMax(y0, y1) : ax.Right.SetMinMax(y0, y1)
            End If
        End If
        c.Invalidate()
    End Sub

    Private Sub Keep()
        If saved Is Nothing Then saved = Array.ConvertAll(c.Axes.All, Function(x) x.Snapshot())
    End Sub
End Class

Public Class ChartPrinter
    Private ReadOnly c As Chart
    Friend Sub New(c As Chart)
        Me.c = c
    End Sub

    ' Shows the chart, scaled into the page margins, in a print preview window.
    Public Sub Preview()
        Dim bmp = c.Parent.Snapshot()
        Using doc As New PrintDocument, dlg As New PrintPreviewDialog
            AddHandler doc.PrintPage,
                Sub(s, e)
                    Dim m = e.MarginBounds, k = Math.Min(m.Width / bmp.Width, m.Height / bmp.Height)
                    e.Graphics.DrawImage(bmp, CSng(m.Left), CSng(m.Top), CSng(bmp.Width * k), CSng(bmp.Height * k))
                End Sub
            dlg.Document = doc
            Try
                dlg.ShowDialog(c.Parent.FindForm())
            Catch ex As InvalidPrinterException
                MessageBox.Show(ex.Message, "Print preview")
            End Try
        End Using
        bmp.Dispose()
    End Sub
End Class

Public Class ChartExport
    Public ReadOnly Property Image As ImageExport
    Friend Sub New(c As Chart)
        Image = New ImageExport(c)
    End Sub
End Class

Public Class ImageExport
    Public ReadOnly Property Bitmap As BitmapExport
    Friend Sub New(c As Chart)
        Bitmap = New BitmapExport(c)
    End Sub
End Class

Public Class BitmapExport
    Private ReadOnly c As Chart
    Friend Sub New(c As Chart)
        Me.c = c
    End Sub
    Public Sub CopyToClipboard()
        Clipboard.SetImage(c.Parent.Snapshot())
    End Sub
End Class

' The legend lists the values of one series (by default the first active one), one line each.
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Legend
    Private ReadOnly c As Chart
    Private fVisible As Boolean = True
    Public Property Series As Series
    ''' <summary>
    ''' LegendStyle is only stored here. The legend always lists the values of one series, as
    ''' TeeChart does with LegendStyles.Values, while TeeChart's default Auto style lists series
    ''' titles when several series are shown.
    ''' </summary>
    Public Property LegendStyle As LegendStyles
    Public Property TextStyle As LegendTextStyles = LegendTextStyles.LeftValue
    Public Property AutoSize As Boolean = True
    Public Property TopLeftPos As Integer
    Public ReadOnly Property Font As New ChartFont
    Friend FirstValue As Integer, Shown As Integer, NeedsScroll As Boolean, Rect As Rectangle
    Private ReadOnly texts As New List(Of String), colors As New List(Of Color)
    Private lineH As Integer

    Friend Sub New(c As Chart)
        Me.c = c
    End Sub

    Public Property Visible As Boolean
        Get
            Return fVisible
        End Get
        Set(v As Boolean)
            fVisible = v
            c.Invalidate()
        End Set
    End Property

    Friend ReadOnly Property Count As Integer
        Get
            Return texts.Count
        End Get
    End Property

    Private Function Source() As Series
        If Series IsNot Nothing AndAlso Series.Active AndAlso c.Series.Contains(Series) Then Return Series
        For Each s In c.Series
            If s.Active Then Return s
        Next
        Return Nothing
    End Function

    ' Collects the texts (through GetLegendText) and places the box at the right of the chart.
    Friend Sub Prepare(g As Graphics, ByRef right As Integer, top As Integer, bottom As Integer)
        texts.Clear() : colors.Clear() : Rect = Rectangle.Empty : NeedsScroll = False
        Dim s = Source()
        If Not Visible OrElse s Is Nothing OrElse Not s.Legend.Visible Then Return
        Dim values As New List(Of Double)
        s.LegendItems(values, colors)
        For i = 0 To values.Count - 1
            Dim e As New GetLegendTextEventArgs With {.Index = i, .Text = values(i).ToString("0.###")}
            c.Parent.RaiseLegendText(e)
            texts.Add(e.Text)
        Next
        If texts.Count = 0 Then Return
        Dim f = Font.DrawingFont, w = 0
        lineH = CInt(f.GetHeight(g)) + 3
        For Each t In texts
            w = Math.Max(w, CInt(g.MeasureString(t, f).Width))
        Next
        w += 34
        Dim avail = bottom - top - TopLeftPos
        Shown = texts.Count
        If Shown * lineH + 6 > avail Then
            Shown = Math.Max(1, (avail - 6) \ lineH)
            NeedsScroll = True
        End If
        FirstValue = Math.Max(0, Math.Min(FirstValue, texts.Count - Shown))
        For Each t In c.Tools
            Dim sb = TryCast(t, LegendScrollBar)
            If sb IsNot Nothing AndAlso sb.Active AndAlso sb.Showing() Then w += LegendScrollBar.BarWidth : Exit For
        Next
        Dim e2 As New GetLegendRectEventArgs With {.Rectangle = New Rectangle(right - w, top + TopLeftPos, w, Shown * lineH + 6)}
        c.Parent.RaiseLegendRect(e2)
        Rect = e2.Rectangle
        right = Math.Min(right, Rect.Left - 8)
    End Sub

    Friend Sub Draw(g As Graphics)
        If Rect.IsEmpty Then Return
        g.FillRectangle(Brushes.White, Rect)
        g.DrawRectangle(Pens.Black, Rect)
        Dim f = Font.DrawingFont
        Using tb As New SolidBrush(Font.Color)
            For k = 0 To Shown - 1
                Dim i = FirstValue + k
                If i >= texts.Count Then Exit For
                Dim y = Rect.Top + 3 + k * lineH
                Using cb As New SolidBrush(colors(i))
                    g.FillRectangle(cb, Rect.Left + 4, y + 2, 18, lineH - 5)
                End Using
                g.DrawRectangle(Pens.Black, Rect.Left + 4, y + 2, 18, lineH - 5)
                g.DrawString(texts(i), f, tb, Rect.Left + 26, y)
            Next
        End Using
    End Sub
End Class

End Namespace
