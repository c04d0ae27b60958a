' Sets up the chart form's display: axis label formats, the plot size in centimetres and pixels,
' scroll and zoom of TChart1, axis tick spacing, minor ticks, and a background picture. Sizes move
' between centimetres (XplotSize, YplotSize) and pixels (ReviseViewX, ReviseViewY) through
' GetPapsize5. GetPapsize5 must run before any pixel to centimetre step, because it fills
' ScreenDpiX and ScreenDpiY. The dialogs report back through shared fields: Cancel1, AutosizeMap1,
' NumTicks1 and CancelSelect. Each handler reads these after ShowDialog returns and puts the
' cancel flags back to False.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports System.IO

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the format held in ValueFormat1 onto the left, right and bottom axis labels of the
    ''' Contour1, Surface1, IsoSurface1 and ColorGrid1 charts. Only the four formats listed are
    ''' recognised; any other value leaves every label format as it was. The top axis labels are
    ''' never set here.
    ''' </summary>
    Public Sub GetValueFormat()
        Select Case ValueFormat1
            Case "0"
                ' With "0" a value of 12.7 is shown as 13.
                Contour1.Chart.Axes.Left.Labels.ValueFormat = "0"  'change number format to whole number for contour map
                Contour1.Chart.Axes.Right.Labels.ValueFormat = "0"
                Contour1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
                Surface1.Chart.Axes.Left.Labels.ValueFormat = "0"  'change number format to whole number for contour map
                Surface1.Chart.Axes.Right.Labels.ValueFormat = "0"
                Surface1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
                IsoSurface1.Chart.Axes.Left.Labels.ValueFormat = "0"  'change number format to whole number for contour map
                IsoSurface1.Chart.Axes.Right.Labels.ValueFormat = "0"
                IsoSurface1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
                ColorGrid1.Chart.Axes.Left.Labels.ValueFormat = "0"  'change number format to whole number for contour map
                ColorGrid1.Chart.Axes.Right.Labels.ValueFormat = "0"
                ColorGrid1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
            Case "0.0"
                Contour1.Chart.Axes.Left.Labels.ValueFormat = "0.0"  'change number format to one decimal for contour map
                Contour1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Contour1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
                Surface1.Chart.Axes.Left.Labels.ValueFormat = "0.0"  'change number format to one decimal for contour map
                Surface1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Surface1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
                IsoSurface1.Chart.Axes.Left.Labels.ValueFormat = "0.0"  'change number format to one decimal for contour map
                IsoSurface1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                IsoSurface1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
                ColorGrid1.Chart.Axes.Left.Labels.ValueFormat = "0.0"  'change number format to one decimal for contour map
                ColorGrid1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                ColorGrid1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
            ' With "#,##0.00" a value of 1234.5 is shown as 1,234.50.
            Case "#,##0.00"
                Contour1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"  'change number format to two decimal for contour map
                Contour1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Contour1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
                Surface1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"  'change number format to two decimal for contour map
                Surface1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Surface1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
                IsoSurface1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"  'change number format to two decimal for contour map
                IsoSurface1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                IsoSurface1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
                ColorGrid1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"  'change number format to two decimal for contour map
                ColorGrid1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                ColorGrid1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
            ' With "#.0E+0" a value of 1234 is shown as 1.2E+3.
            Case "#.0E+0"
                Contour1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"  'change number format to scientific
                Contour1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Contour1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
                Surface1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"  'change number format to scientific
                Surface1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Surface1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
                IsoSurface1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"  'change number format to scientific
                IsoSurface1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                IsoSurface1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
                ColorGrid1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"  'change number format to scientific
                ColorGrid1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                ColorGrid1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        End Select
    End Sub

    Private Sub ResizePlotToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem36.Click
        ResizePlots1()
    End Sub

    Private Sub ResizePlotToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem25.Click

        ' Called first so ScreenDpiX and ScreenDpiY hold the DPI before they are divided by. The
        ' pixel to centimetre round trip then hands the dialog the same size it already had.
        GetPapsize5()

        ' Turns the current pixel size back into centimetres for the dialog. For example, 960
        ' pixels at 96 DPI is 10 inches, which is 25.4 cm.
        XplotSize = CSng((ReviseViewX / ScreenDpiX) * 2.54)
        YplotSize = CSng((ReviseViewY / ScreenDpiY) * 2.54)

        ' When the dialog closes, this handler reads Cancel1 and AutosizeMap1 from the shared
        ' fields.
        ResizePlot1.ShowDialog()

        If Cancel1 = True Then
            ' Cleared here so the next resize does not see a stale cancel.
            Cancel1 = False
            Exit Sub
        End If

        FitMapToWindow = AutosizeMap1

        ' Turns the centimetre size now held in XplotSize and YplotSize back into pixels in
        ' ReviseViewX and ReviseViewY.
        GetPapsize5()

        ' Fit to window replaces the computed pixel size. It uses the form's outer size, less the
        ' tool strip and menu strip heights.
        If FitMapToWindow = True Then
            ReviseViewX = Me.Width
            ReviseViewY = Me.Height - ToolStrip1.Height - MenuStrip1.Height
        End If

        ' Both scale ratios go back to 1 before the size change is applied, so the new view size
        ' is used unscaled.
        ScaleRatioX = 1
        ScaleRatioY = 1

        Size_Changed_BU()
        ' Lays the scroll bars out for the chart's new size.
        ContMap_SizeChanged_1(Me, EventArgs.Empty)

    End Sub


    ''' <summary>
    ''' Reads the screen DPI from a Graphics object made for this form and disposes it straight
    ''' away. It then turns the centimetre plot size into pixels. For example, XplotSize 25.4 at 96
    ''' DPI gives 960 pixels.
    ''' </summary>
    Sub GetPapsize5()
        Dim g As Graphics = CreateGraphics()
        ScreenDpiY = g.DpiY
        ScreenDpiX = g.DpiX
        g.Dispose()
        ReviseViewX = CSng((XplotSize / 2.54) * ScreenDpiX)
        ReviseViewY = CSng((YplotSize / 2.54) * ScreenDpiY)
    End Sub

    ''' <summary>
    ''' Treats the scroll value as a percent of the chart width. With a form 1000 wide and a chart
    ''' 2000 wide, value 25 gives Left = 500 - 500 = 0, and value 50 gives -500, which puts the
    ''' chart's centre at the form's centre.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        TChart1.Left = CInt((Me.Width / 2) - (TChart1.Width * (HScrollBar1.Value / 100)))
    End Sub

    ''' <summary>
    ''' Same percent rule as the horizontal bar, shifted down by the menu and tool strip heights
    ''' plus 1 pixel.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        TChart1.Top = CInt((Me.Height / 2) + (1 + ToolStrip1.Height + MenuStrip1.Height) _
                           - (TChart1.Height * (VScrollBar1.Value / 100)))
        ' Moving the chart can put it over the strips, so both are brought back to the front.
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()
    End Sub

    Private Sub ZoomIn125ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem29.Click
        ' Each zoom menu item passes its fixed percentage to the chart's ZoomPercent.
        TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(125)
    End Sub


    Private Sub ZoomIn75ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem30.Click
        TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(75)
    End Sub

    Private Sub ZoomIn50ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem31.Click
        TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(50)
    End Sub

    Private Sub ZoomIn25ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem32.Click
        TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(25)
    End Sub

    Private Sub ZoomPercToolStripTextBox1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripTextBox1.Click

    End Sub

    Private Sub ZoomPercToolStripTextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        ' Only the Enter key applies the zoom; other keys just type into the box.
        If e.KeyChar <> ControlChars.Cr Then Exit Sub
        ' Val reads the leading number and gives 0 for text that is not a number, so such input
        ' fails the range check. CInt rounds, so 1000.4 becomes 1000 and passes.
        Dim zoom1 As Integer = CInt(Val(ToolStripTextBox1.Text))
        If zoom1 < 1 Or zoom1 > 1000 Then
            MsgBox("Enter a value between 1 and 1000", MsgBoxStyle.Exclamation + vbOKOnly, "Incorrect Zoom Percent")
        Else
            ' The value passed is the unrounded Val result, for example 1000.4, and not zoom1.
            TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(Val(ToolStripTextBox1.Text))
        End If
    End Sub

    ''' <summary>
    ''' Sets every axis increment so the axis range splits into ScaleTickCount steps.
    ''' </summary>
    Private Sub ScaleTicksToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem28.Click
        ' Preloads the dialog with the last tick count; ScaleTickCount is 0 until a count has been
        ' chosen.
        NumTicks1 = ScaleTickCount
        SetTicks1.ShowDialog()
        ' CancelSelect is set when the dialog is cancelled; it is cleared so the next use starts
        ' clear, and the increments stay as they were.
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        Else
            ' Keeps the chosen count, so the next time the dialog opens it shows this value.
            ScaleTickCount = NumTicks1
                'CONTOUR
                Contour1.Chart.Axes.Left.Increment = (Contour1.Chart.Axes.Left.Maximum - Contour1.Chart.Axes.Left.Minimum) / ScaleTickCount
                ' The increment is range over count. For example, Maximum 100, Minimum 0 and 4
                ' ticks give an increment of 25.
                Contour1.Chart.Axes.Right.Increment = (Contour1.Chart.Axes.Right.Maximum - Contour1.Chart.Axes.Right.Minimum) / ScaleTickCount
                Contour1.Chart.Axes.Top.Increment = (Contour1.Chart.Axes.Top.Maximum - Contour1.Chart.Axes.Top.Minimum) / ScaleTickCount
                Contour1.Chart.Axes.Bottom.Increment = (Contour1.Chart.Axes.Bottom.Maximum - Contour1.Chart.Axes.Bottom.Minimum) / ScaleTickCount
                'SURFACE
                Surface1.Chart.Axes.Left.Increment = (Surface1.Chart.Axes.Left.Maximum - Contour1.Chart.Axes.Left.Minimum) / ScaleTickCount
                Surface1.Chart.Axes.Right.Increment = (Surface1.Chart.Axes.Right.Maximum - Contour1.Chart.Axes.Right.Minimum) / ScaleTickCount
                Surface1.Chart.Axes.Top.Increment = (Surface1.Chart.Axes.Top.Maximum - Contour1.Chart.Axes.Top.Minimum) / ScaleTickCount
                Surface1.Chart.Axes.Bottom.Increment = (Surface1.Chart.Axes.Bottom.Maximum - Contour1.Chart.Axes.Bottom.Minimum) / ScaleTickCount
                'ISO SURFACE
                IsoSurface1.Chart.Axes.Left.Increment = (IsoSurface1.Chart.Axes.Left.Maximum - Contour1.Chart.Axes.Left.Minimum) / ScaleTickCount
                IsoSurface1.Chart.Axes.Right.Increment = (IsoSurface1.Chart.Axes.Right.Maximum - Contour1.Chart.Axes.Right.Minimum) / ScaleTickCount
                IsoSurface1.Chart.Axes.Top.Increment = (IsoSurface1.Chart.Axes.Top.Maximum - Contour1.Chart.Axes.Top.Minimum) / ScaleTickCount
                IsoSurface1.Chart.Axes.Bottom.Increment = (IsoSurface1.Chart.Axes.Bottom.Maximum - Contour1.Chart.Axes.Bottom.Minimum) / ScaleTickCount
                'COLOR GRID
                ColorGrid1.Chart.Axes.Left.Increment = (ColorGrid1.Chart.Axes.Left.Maximum - Contour1.Chart.Axes.Left.Minimum) / ScaleTickCount
                ColorGrid1.Chart.Axes.Right.Increment = (ColorGrid1.Chart.Axes.Right.Maximum - Contour1.Chart.Axes.Right.Minimum) / ScaleTickCount
                ColorGrid1.Chart.Axes.Top.Increment = (ColorGrid1.Chart.Axes.Top.Maximum - Contour1.Chart.Axes.Top.Minimum) / ScaleTickCount
                ColorGrid1.Chart.Axes.Bottom.Increment = (ColorGrid1.Chart.Axes.Bottom.Maximum - Contour1.Chart.Axes.Bottom.Minimum) / ScaleTickCount

            ' Redraws so the new increments take effect.
            TChart1.Refresh()
        End If
    End Sub

    Private Sub EnableAxisScrollToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TrueToolStripMenuItem5.Click
        ' Turns on AxisScroll1, which lets the user drag the axes to scroll the chart.
        AxisScroll1.Active = True
    End Sub

    Private Sub DisableAxisScrollToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FalseToolStripMenuItem5.Click
        AxisScroll1.Active = False
    End Sub

    ''' <summary>
    ''' ShowContourMinorTicks1 (contour) and ShowMinorTicks1 (colour grid) keep the chosen minor tick
    ''' state for the formatting methods.
    ''' </summary>
    Private Sub EnableMinorTicksToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TrueToolStripMenuItem6.Click
        ShowContourMinorTicks1 = True
        ShowMinorTicks1 = True
        ' All four axes are set here, top included; the Surface1 and IsoSurface1 charts are not
        ' touched.
        Contour1.Chart.Axes.Left.MinorTicks.Visible = True
        Contour1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Contour1.Chart.Axes.Right.MinorTicks.Visible = True
        Contour1.Chart.Axes.Top.MinorTicks.Visible = True
        ColorGrid1.Chart.Axes.Left.MinorTicks.Visible = True
        ColorGrid1.Chart.Axes.Right.MinorTicks.Visible = True
        ColorGrid1.Chart.Axes.Bottom.MinorTicks.Visible = True
        ColorGrid1.Chart.Axes.Top.MinorTicks.Visible = True
        TChart1.Refresh()
    End Sub

    Private Sub DisableMinorTicksToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FalseToolStripMenuItem6.Click
        ShowContourMinorTicks1 = False
        ShowMinorTicks1 = False
        ' Reverses the enable handler on the same eight axes and clears both stored flags.
        Contour1.Chart.Axes.Left.MinorTicks.Visible = False
        Contour1.Chart.Axes.Bottom.MinorTicks.Visible = False
        Contour1.Chart.Axes.Right.MinorTicks.Visible = False
        Contour1.Chart.Axes.Top.MinorTicks.Visible = False
        ColorGrid1.Chart.Axes.Left.MinorTicks.Visible = False
        ColorGrid1.Chart.Axes.Right.MinorTicks.Visible = False
        ColorGrid1.Chart.Axes.Bottom.MinorTicks.Visible = False
        ColorGrid1.Chart.Axes.Top.MinorTicks.Visible = False
        TChart1.Refresh()
    End Sub

    Private Sub ChangeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ChangeToolStripMenuItem.Click

        ' Any failure below, such as a file that is not a readable image, jumps to Err1. That
        ' resets the cursor and reports the error.
        On Error GoTo Err1

        ' The first entry uses the *.* pattern. FilterIndex counts from 1, so that entry is index
        ' 1.
        OpenFileDialog1.Filter = _
            "Image file (All Files (*.*)|*.*|Bitmap Files|*.bmp|" & _
            "Enhanced Windows MetaFile|*.emf|Exchangeable Image File|*.exif|" & _
            "Gif Files|*.gif|Icons|*.ico|" & _
            "JPEG Files|*.jpg|PNG Files|*.png|" & _
            "TIFF Files|*.tif|Windows MetaFile|*.wmf"

        If OpenFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' The chosen filter entry is kept in the shared Filter1 field.
        Filter1 = OpenFileDialog1.FilterIndex

        ' Picking the all-files entry is refused even if the file is a valid image, so the user
        ' has to choose a named image type.
        If Filter1 = 1 Then
            Dim defaultTitle As String = "Unable to Open this File Format"
            MsgBox(defaultTitle, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Open File Error")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim file1 As String = OpenFileDialog1.FileName
        ' Image.FromFile holds the file open until the image is disposed, which is why the old
        ' image is disposed before it is replaced.
        Dim image1 As System.Drawing.Image = System.Drawing.Image.FromFile(OpenFileDialog1.FileName)

        'chartimage of TChart; the image it replaces is let go, with its file
        If ChartImage1.Image IsNot Nothing Then ChartImage1.Image.Dispose()
        ChartImage1.Image = image1
        ' Stretch scales the picture to fill the chart background, whatever its own proportions.
        ChartImage1.ImageMode = Steema.TeeChart.Drawing.ImageMode.Stretch
        ChartImage1.Active = True
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

' Reached only through On Error.
Err1:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Open File Error")
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        ' Hides the background image and lets it go, with its file; the next load sets a new one.
        ChartImage1.Active = False
        If ChartImage1.Image IsNot Nothing Then ChartImage1.Image.Dispose()
        ' Setting Nothing stops a later load or remove from disposing the same image a second
        ' time.
        ChartImage1.Image = Nothing
    End Sub


End Class
