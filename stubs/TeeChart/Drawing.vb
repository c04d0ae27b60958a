' Stand-in for the Steema TeeChart chart library, written from Contour3DMS's callers (src/*.vb).
' Drawing helpers: points in axis values, pens, brushes, fonts and the Graphics3D wrapper that
' the AfterDraw event hands to the program.
Imports System.Drawing.Drawing2D

Namespace Steema.TeeChart.Drawing

Public Structure PointDouble
    Public X As Double
    Public Y As Double
    Public Sub New(x As Double, y As Double)
        Me.X = x
        Me.Y = y
    End Sub
End Structure

Public Enum ImageMode
    Stretch
End Enum

Public Class ChartPen
    Public Property Color As Color = Color.Black
    Public Property Width As Integer = 1
    Public Property Style As DashStyle = DashStyle.Solid
    Public Property Transparency As Integer
    Private fVisible As Boolean = True
    ' Run when Visible changes: a series' pen repaints the series.
    Friend Changed As Action

    Public Property Visible As Boolean
        Get
            Return fVisible
        End Get
        Set(v As Boolean)
            fVisible = v
            If Changed IsNot Nothing Then Changed()
        End Set
    End Property

    Friend Function Copy() As ChartPen
        Return CType(MemberwiseClone(), ChartPen)
    End Function

    Friend Function Make() As Pen
        Return Make(Color)
    End Function

    Friend Function Make(col As Color) As Pen
        If Transparency > 0 Then col = Color.FromArgb(CInt(255 * (100 - Math.Min(100, Transparency)) / 100), col)
        Dim p As New Pen(col, Math.Max(1, Width))
        p.DashStyle = If(Style = DashStyle.Custom, DashStyle.Solid, Style)
        Return p
    End Function
End Class

Public Class ChartBrush
    Public Property Color As Color = Color.White
    Public Property Visible As Boolean = True
End Class

Public Class ChartFont
    Public Property Name As String = "Arial"
    Public Property Size As Single = 8
    Public Property Bold As Boolean
    Public Property Italic As Boolean
    Public Property Underline As Boolean
    Public Property Strikeout As Boolean
    Public Property Color As Color = Color.Black
    Public Property Unit As GraphicsUnit = GraphicsUnit.Point
    Private cached As Font, key As String

    Public Property Style As FontStyle
        Get
            Return If(Bold, FontStyle.Bold, 0) Or If(Italic, FontStyle.Italic, 0) Or
                   If(Underline, FontStyle.Underline, 0) Or If(Strikeout, FontStyle.Strikeout, 0)
        End Get
        Set(v As FontStyle)
            Bold = (v And FontStyle.Bold) <> 0
            Italic = (v And FontStyle.Italic) <> 0
            Underline = (v And FontStyle.Underline) <> 0
            Strikeout = (v And FontStyle.Strikeout) <> 0
        End Set
    End Property

    ' The System.Drawing font these settings describe; made again only when a setting changed.
    Public ReadOnly Property DrawingFont As Font
        Get
            Dim k = Name & "|" & Size & "|" & CInt(Style) & "|" & CInt(Unit)
            If cached Is Nothing OrElse k <> key Then
                Try
                    cached = New Font(Name, Math.Max(1.0F, Size), Style, Unit)
                Catch
                    cached = New Font(FontFamily.GenericSansSerif, Math.Max(1.0F, Size), Style, Unit)
                End Try
                key = k
            End If
            Return cached
        End Get
    End Property
End Class

' What the AfterDraw event gets: the chart's Graphics during painting, with a current font.
Public Class Graphics3D
    Friend G As Graphics
    Private ReadOnly owner As Chart
    Public ReadOnly Property Font As New ChartFont

    Friend Sub New(c As Chart)
        owner = c
    End Sub

    Public ReadOnly Property Chart As Chart
        Get
            Return owner
        End Get
    End Property

    ' Outside painting the text calls measure and draw on a scratch bitmap.
    Private ReadOnly Property Gr As Graphics
        Get
            Return If(G, Measure)
        End Get
    End Property

    Public Sub TextOut(x As Integer, y As Integer, text As String)
        Using b As New SolidBrush(Font.Color)
            Gr.DrawString(text, Font.DrawingFont, b, x, y, StringFormat.GenericTypographic)
        End Using
    End Sub

    ' Draws text whose top-left corner is at (x, y), turned anticlockwise by angle degrees.
    Public Sub RotateLabel(x As Integer, y As Integer, text As String, angle As Double)
        Dim st = Gr.Save()
        Gr.TranslateTransform(x, y)
        Gr.RotateTransform(CSng(-angle))
        TextOut(0, 0, text)
        Gr.Restore(st)
    End Sub

    Public Function TextWidth(text As String) As Integer
        Return CInt(Math.Ceiling(Gr.MeasureString(text, Font.DrawingFont, PointF.Empty, StringFormat.GenericTypographic).Width))
    End Function

    Public Sub FillRegion(brush As Brush, region As Region)
        Gr.FillRegion(brush, region)
    End Sub

    Private Shared scratch As Graphics
    Friend Shared ReadOnly Property Measure As Graphics
        Get
            If scratch Is Nothing Then scratch = Graphics.FromImage(New Bitmap(1, 1))
            Return scratch
        End Get
    End Property
End Class

End Namespace
