' Stand-in for the Steema TeeChart chart library, written from Contour3DMS's callers (src/*.vb).
' The export window (save the chart as a picture file) and the classic theme.
Imports System.Drawing.Imaging

Namespace Steema.TeeChart.Editors.Export
' A small window; its Save button writes the chart's picture to a PNG, BMP, JPEG or GIF file.
Public Class ExportEditor
    Inherits Form
    Private ReadOnly c As Chart

    Public Sub New(chart As Chart)
        c = chart
        Text = "Export chart"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(300, 90)
        StartPosition = FormStartPosition.CenterParent
        Dim info As New Label With {.Text = "Save the chart as a picture file.", .Location = New Point(12, 14), .AutoSize = True}
        Dim save As New Button With {.Text = "Save...", .Location = New Point(120, 52), .Width = 80}
        Dim close As New Button With {.Text = "Close", .Location = New Point(208, 52), .Width = 80, .DialogResult = DialogResult.Cancel}
        AddHandler save.Click, AddressOf SaveFile
        AddHandler close.Click, Sub() Me.Close()
        Controls.AddRange({info, save, close})
        CancelButton = close
    End Sub

    Private Sub SaveFile(sender As Object, e As EventArgs)
        Using d As New SaveFileDialog With {.Filter = "PNG image|*.png|Bitmap|*.bmp|JPEG image|*.jpg|GIF image|*.gif", .FileName = "chart.png"}
            If d.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim formats = {ImageFormat.Png, ImageFormat.Bmp, ImageFormat.Jpeg, ImageFormat.Gif}
            Using b = c.Parent.Snapshot()
                b.Save(d.FileName, formats(Math.Max(0, Math.Min(formats.Length - 1, d.FilterIndex - 1))))
            End Using
        End Using
    End Sub
End Class
End Namespace

Namespace Steema.TeeChart.Themes
' Plain look: white background, black axes and texts, grey dotted grid, no header colour.
Public Class ClassicTheme
    Private ReadOnly c As Chart
    Public Sub New(chart As Chart)
        c = chart
    End Sub

    Public Sub Apply()
        c.Parent.BackColor = Color.White
        c.Header.Font.Color = Color.Black
        c.Legend.Font.Color = Color.Black
        For Each a In c.Axes.All
            a.AxisPen.Color = Color.Black
            a.Ticks.Color = Color.Black
            a.MinorTicks.Color = Color.Black
            a.Labels.Font.Color = Color.Black
            a.Title.Font.Color = Color.Black
            a.Grid.Color = Color.Silver
            a.Grid.Style = Drawing2D.DashStyle.Dot
        Next
        c.Invalidate()
    End Sub
End Class
End Namespace
