' Handles the chart form's pointer, menu and layout events. Mouse movement shows the axis values
' under the cursor, and mouse release either records the click's pixel and axis position in
' per-item arrays or, on a release at LastDrawX/LastDrawY, trims the last item. A template menu
' reads a comma-delimited file once into 1-based point arrays and plots it, while other handlers
' toggle the legend, switch to a flat contour view and sort the level arrays in step. ResizePlots1
' sizes and centres TChart1 below the tool and menu strips, then places annotations from stored
' coordinates, and TChart1_SizeChanged shows the scroll bars when the chart no longer fits.
' Several handlers use On Error GoTo an empty label, so a failure silently ends them with whatever
' state was changed so far.
Imports System.IO

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lab, LabColor, ResultSort, LabString, Labs and LabValues are parallel 0-based arrays over
    ''' Levels contour levels; PSort1 reorders all six together, so index j describes the same level
    ''' in each.
    ''' </summary>
    Dim Lab() As Single
    Dim LabColor() As Color
    Dim Levels As Integer
    Dim ResultSort() As Single
    Dim LabString() As String
    Dim Labs() As String
    ''' <summary>
    ''' ClickNext1, ClickNext, ClickPoly1, ClickArea and ClickMark are drawing modes; when any is
    ''' set, TChart1_MouseUp records or removes click points.
    ''' </summary>
    Dim ClickNext1 As Boolean
    Dim ClickNext As Boolean
    Dim PlaneLabels1 As Integer
    ''' <summary>
    ''' Index of the current drawing item; MouseUp writes the click point at this index and lowers
    ''' it by one when the release did not move.
    ''' </summary>
    Dim ContourItems As Integer
    ''' <summary>
    ''' LastDrawX/LastDrawY hold a pixel position that MouseUp compares with the release point;
    ''' equality means the mouse did not move.
    ''' </summary>
    Dim LastDrawX As Integer
    Dim LastDrawY As Integer
    Dim ResPolyx() As Integer
    ''' <summary>
    ''' ResPolyPixx/ResPolyPixy keep each recorded click in pixels and ResPolyPixValx/ResPolyPixValy
    ''' the same point in axis values, all indexed by ContourItems.
    ''' </summary>
    Dim ResPolyPixx() As Integer
    Dim ResPolyy() As Integer
    Dim ResPolyPixy() As Integer
    Dim Values() As Single
    Dim ResPolyValx() As Double
    Dim ResPolyPixValx() As Double
    Dim ResPolyValy() As Double
    Dim ResPolyPixValy() As Double
    Dim AreaPatStyle() As System.Drawing.Drawing2D.DashStyle
    Dim PatternArea() As String
    Dim FlipLine1 As Boolean
    Dim PatStyle() As System.Drawing.Drawing2D.HatchStyle
    Dim PatFGColor() As System.Drawing.Color
    Dim ClickMark As Boolean
    Dim ClickPoly1 As Boolean
    Dim PatArea() As Boolean
    Dim LabValues() As Double
    ''' <summary>
    ''' Template points filled by OpenTemplate, 1-based up to TotalTX; index 0 is never written.
    ''' </summary>
    Dim TemplateX() As Single
    Dim TemplateY() As Single
    Dim TrueResPolyx() As Single
    Dim TrueResPolyy() As Single
    Dim TotalTX As Integer
    ''' <summary>
    ''' -1 once a template has loaded; OpenTemplate then refuses to load another.
    ''' </summary>
    Dim TemplateEnable As Integer
    Dim ClickArea As Boolean
    ''' <summary>
    ''' Pixel positions for text annotations, used as they are by ResizePlots1 in a normal window.
    ''' </summary>
    Dim MouseX3() As Single
    Dim MouseY3() As Single
    Dim TextItems As Integer
    ''' <summary>
    ''' MouseX1/MouseY2 are text positions that ResizePlots1 passes through ConvXtoPix2/ConvYtoPix2
    ''' in a maximized window.
    ''' </summary>
    Dim MouseX1() As Single
    Dim MouseY2() As Single
    ''' <summary>
    ''' Gates all annotation repositioning in ResizePlots1; PlaneLabels1 and TextItems give how many
    ''' 1-based DrawAnn1 and DrawAnn2 entries it moves.
    ''' </summary>
    Dim PlaneLabels0 As Boolean
    Dim ContourLabels() As String
    Dim ContourItems1 As Integer
    ''' <summary>
    ''' Stored plane label positions, passed through ConvXtoPix2/ConvYtoPix2 to place DrawAnn1.
    ''' </summary>
    Dim PlaneLabelX1() As Single
    Dim PlaneLabelY1() As Single
    Dim TChartWidth1 As Single
    Dim TChartHeight1 As Single
    Dim FullScreen As Boolean
    Dim ErrorString As String
    Dim DrawAnn1() As Steema.TeeChart.Tools.RectangleTool
    Dim DrawAnn2() As Steema.TeeChart.Tools.RectangleTool
    Dim DrawAnn3() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Shows the axis values under the cursor in the X and Y tool strip boxes.
    ''' </summary>
    Private Sub TChart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseMove
        Dim XValue As Single
        Dim YValue As Single
        On Error GoTo ther
        If Contour1.Active = True Then
            ' Format rounds the value to ValueFormat1 and the string is turned back into a Single,
            ' so the box shows the displayed precision rather than the raw conversion.
            XValue = Format(Contour1.XScreenToValue(e.X), ValueFormat1)
            YValue = Format(Contour1.YScreenToValue(e.Y), ValueFormat1)
        ElseIf ColorGrid1.Active = True Then
            XValue = Format(ColorGrid1.XScreenToValue(e.X), ValueFormat1)
            YValue = Format(ColorGrid1.YScreenToValue(e.Y), ValueFormat1)
        ElseIf Surface1.Active = True Then
            ' Surface and IsoSurface skip the conversion, so the boxes show 0, the default of the
            ' locals; the same happens when no series is active.
            GoTo there
        ElseIf IsoSurface1.Active = True Then
            GoTo there
        End If
there:
        XToolStripTextBox1.Text = XValue
        YToolStripTextBox1.Text = YValue
        Exit Sub
ther:
    End Sub

    ''' <summary>
    ''' Records the release point of a drawing click, or removes the last item when the mouse was
    ''' released on the pixel held in LastDrawX/LastDrawY.
    ''' </summary>
    Private Sub TChart1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseUp
        On Error GoTo there
        ' With a drawing mode set, an unmoved release lowers ContourItems and cuts the item arrays
        ' to that upper bound, e.g. 5 becomes 4 and indexes 0 to 4 remain, then redraws; the
        ' ResPolyPix arrays are not resized. Without a mode the chart only redraws.
        If LastDrawX = e.X And LastDrawY = e.Y Then
            If ClickNext = True Or ClickNext1 = True Or ClickPoly1 = True Or ClickArea = True Or ClickMark = True Then
                ContourItems = ContourItems - 1
                ' ContourLabels is sized by ContourItems1, a separate counter from the one just
                ' lowered.
                ReDim Preserve ContourLabels(ContourItems1)
                ReDim Preserve PatternArea(ContourItems)
                ReDim Preserve PatStyle(ContourItems)
                ReDim Preserve PatFGColor(ContourItems)
                ReDim Preserve Values(ContourItems)
                ReDim Preserve AreaPatStyle(ContourItems)
                ReDim Preserve ResPolyx(ContourItems)
                ReDim Preserve ResPolyy(ContourItems)
                ReDim Preserve ResPolyValx(ContourItems)
                ReDim Preserve ResPolyValy(ContourItems)
                ReDim Preserve PatArea(ContourItems)
                Call TChart1.Draw()
                Exit Sub
            Else
                Call TChart1.Draw()
            End If
        End If
        ' Series are tested in the order Contour1, ColorGrid1, IsoSurface1, Surface1, and the
        ' first active one converts the pixel; each branch resizes the four arrays to ContourItems
        ' and fills that slot, replacing any earlier value there.
        If ClickNext = True Or ClickNext1 = True Or ClickPoly1 = True Or ClickArea = True Or ClickMark = True Then
            If Contour1.Active = True Then
                ReDim Preserve ResPolyPixx(ContourItems)
                ResPolyPixx(ContourItems) = e.X
                ReDim Preserve ResPolyPixy(ContourItems)
                ResPolyPixy(ContourItems) = e.Y
                ReDim Preserve ResPolyPixValx(ContourItems)
                ResPolyPixValx(ContourItems) = Contour1.XScreenToValue(ResPolyPixx(ContourItems))
                ReDim Preserve ResPolyPixValy(ContourItems)
                ResPolyPixValy(ContourItems) = Contour1.YScreenToValue(ResPolyPixy(ContourItems))
            ElseIf ColorGrid1.Active = True Then
                ReDim Preserve ResPolyPixx(ContourItems)
                ResPolyPixx(ContourItems) = e.X
                ReDim Preserve ResPolyPixy(ContourItems)
                ResPolyPixy(ContourItems) = e.Y
                ReDim Preserve ResPolyPixValx(ContourItems)
                ResPolyPixValx(ContourItems) = ColorGrid1.XScreenToValue(ResPolyPixx(ContourItems))
                ReDim Preserve ResPolyPixValy(ContourItems)
                ResPolyPixValy(ContourItems) = ColorGrid1.YScreenToValue(ResPolyPixy(ContourItems))
            ElseIf IsoSurface1.Active = True Then
                ReDim Preserve ResPolyPixx(ContourItems)
                ResPolyPixx(ContourItems) = e.X
                ReDim Preserve ResPolyPixy(ContourItems)
                ResPolyPixy(ContourItems) = e.Y
                ReDim Preserve ResPolyPixValx(ContourItems)
                ResPolyPixValx(ContourItems) = IsoSurface1.XScreenToValue(ResPolyPixx(ContourItems))
                ReDim Preserve ResPolyPixValy(ContourItems)
                ResPolyPixValy(ContourItems) = IsoSurface1.YScreenToValue(ResPolyPixy(ContourItems))
            ElseIf Surface1.Active = True Then
                ReDim Preserve ResPolyPixx(ContourItems)
                ResPolyPixx(ContourItems) = e.X
                ReDim Preserve ResPolyPixy(ContourItems)
                ResPolyPixy(ContourItems) = e.Y
                ReDim Preserve ResPolyPixValx(ContourItems)
                ResPolyPixValx(ContourItems) = Surface1.XScreenToValue(ResPolyPixx(ContourItems))
                ReDim Preserve ResPolyPixValy(ContourItems)
                ResPolyPixValy(ContourItems) = Surface1.YScreenToValue(ResPolyPixy(ContourItems))
            End If
        End If
        Exit Sub
there:
    End Sub

    Private Sub DrawLine2_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select
        Dim Choice As Integer
        Choice = 1
    End Sub

    Private Sub OpenTemplateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        On Error GoTo there
        ' -1 marks a loaded template; the check stops a second file from being read into the same
        ' arrays.
        If TemplateEnable = -1 Then
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
            Exit Sub
        End If
        Dim DataFileName As String
        Dim oFileDialog As New OpenFileDialog
        oFileDialog.Filter = _
        "Template Files (*.dht)|*.dht|" & _
        "All Files (*.*)|*.*"
        If oFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            DataFileName = oFileDialog.FileName
            ' Filter1 is fixed at 2, so the comma branch is taken; Filter1, Delimiter1 and Skip1
            ' keep these values after the handler returns.
            Filter1 = 2
            Select Case Filter1
                Case 1
                    Delimiter1 = vbTab
                    Skip1 = 0
                Case 2
                    Delimiter1 = ","
                    Skip1 = 0
                Case 3
            End Select
        Else
            Exit Sub
        End If
        Dim MyStream As FileStream
        Dim DataFile As StreamReader
        Dim FileString As String
        Dim CSV As Object
        Dim NPoints As Integer
        NPoints = 0
        'open filestream
        MyStream = New FileStream(DataFileName, FileMode.Open)
        DataFile = New StreamReader(MyStream)
        Do While Not DataFile.EndOfStream
            ' NPoints is raised before use, so the first line lands at index 1.
            NPoints = NPoints + 1
            ReDim Preserve TemplateX(NPoints)
            ReDim Preserve TemplateY(NPoints)
            ReDim Preserve TrueResPolyx(NPoints)
            ReDim Preserve TrueResPolyy(NPoints)

            FileString = DataFile.ReadLine
            ' Each line must hold at least four numeric fields, in the order X, true X, Y, true Y.
            ' Fewer fields or a non-numeric field raises an error, closes the file and jumps to the
            ' message box.
            CSV = Split(FileString, Delimiter1)
            TemplateX(NPoints) = CSV(0)
            TrueResPolyx(NPoints) = CSV(1)
            TemplateY(NPoints) = CSV(2)
            TrueResPolyy(NPoints) = CSV(3)
        Loop
        'end of data file
        TotalTX = NPoints
        'Close filestream
        DataFile.Close()
        MyStream.Close()
        PlotTemplate()
        ' Set after PlotTemplate, so if an error comes back from plotting the flag stays clear and
        ' the template can be opened again.
        TemplateEnable = -1
        Exit Sub
there:
        ErrorString = Err.Description
        ' MyStream is Nothing when the error came before the FileStream opened, for example on a
        ' missing file.
        If MyStream IsNot Nothing Then MyStream.Close()
        MsgBox(ErrorString, MsgBoxStyle.Exclamation, "Open File Error")
    End Sub

    Private Sub SetAxesTitles1_Close(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub BubbleLabels2_Change(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Bubble sort of the first Levels entries by LabValues ascending; each swap moves the same
    ''' index in Lab, LabString, LabColor, ResultSort and Labs.
    ''' </summary>
    Private Sub PSort1()
        Dim I As Integer
        Dim j As Integer
        Dim iTemp As Double
        Dim sTemp As String
        Dim cTemp As System.Drawing.Color
        Dim Changes As Boolean
        For I = 1 To Levels - 1
            ' Each pass walks from the end down to I, carrying the smallest remaining value to
            ' index I-1. With LabValues {3,1,2}, pass 1 swaps indexes 0 and 1 to give {1,3,2}, and
            ' pass 2 swaps 1 and 2 to give {1,2,3}.
            For j = Levels - 1 To I Step -1
                If LabValues(j - 1) > LabValues(j) Then
                    ' iTemp is Double, so the Double level values keep their precision.
                    iTemp = LabValues(j - 1)
                    LabValues(j - 1) = LabValues(j)
                    LabValues(j) = iTemp
                    iTemp = Lab(j - 1)
                    Lab(j - 1) = Lab(j)
                    Lab(j) = iTemp
                    sTemp = LabString(j - 1)
                    LabString(j - 1) = LabString(j)
                    LabString(j) = sTemp
                    cTemp = LabColor(j - 1)
                    LabColor(j - 1) = LabColor(j)
                    LabColor(j) = cTemp
                    iTemp = ResultSort(j - 1)
                    ResultSort(j - 1) = ResultSort(j)
                    ResultSort(j) = iTemp
                    sTemp = Labs(j - 1)
                    Labs(j - 1) = Labs(j)
                    Labs(j) = sTemp
                    Changes = True
                End If
            Next j
            If Changes = 0 Then
                I = Levels
            Else
                Changes = False
            End If
        Next I
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub DrawLine1_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine1.Select
        ' The line picked with the select button, for the Delete key (TChart1_KeyDown).
        ContLineSelected = True
        ' IndexOf gives a 0-based position, so SelectedObjIndex is 1-based; a selection not found
        ' in Lines gives 0.
        SelectedObjIndex = DrawLine1.Lines.IndexOf(DrawLine1.Selected) + 1
        If Surface1.Active = True Or IsoSurface1.Active = True Then
            ' This handler only sets FlipLine1; it does not clear it for the other series.
            FlipLine1 = True
        End If
    End Sub

    Private Sub ChartLegendToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChartLegendToolStripMenuItem.Click
        On Error GoTo there
        ' When turning the legend on, the first active series in the order IsoSurface1, Surface1,
        ' ColorGrid1, Contour1 supplies the entries; with none active the legend keeps its
        ' previous series.
        If ChartLegendToolStripMenuItem.Checked = False Then
            If IsoSurface1.Active = True Then
                Me.TChart1.Legend.Series = IsoSurface1
            ElseIf Surface1.Active = True Then
                Me.TChart1.Legend.Series = Surface1
            ElseIf ColorGrid1.Active = True Then
                Me.TChart1.Legend.Series = ColorGrid1
            ElseIf Contour1.Active = True Then
                Me.TChart1.Legend.Series = Contour1
            End If
            Me.TChart1.Legend.TextStyle = Steema.TeeChart.LegendTextStyles.LeftValue
            Me.TChart1.Legend.Visible = True
            ChartLegendToolStripMenuItem.Checked = True
        ElseIf ChartLegendToolStripMenuItem.Checked = True Then
            Me.TChart1.Legend.Visible = False
            ChartLegendToolStripMenuItem.Checked = False
        End If
        ' Both branches end here: AutoSize is set and DrawLine7 turned off whether the legend was
        ' shown or hidden.
        Me.TChart1.Legend.AutoSize = True
        Me.DrawLine7.Active = False
        Exit Sub
there:
    End Sub

    Private Sub ResizeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        On Error GoTo there
        ResizePlot1.ShowDialog()
        ' Cancel1 = -1 is the dialog's cancel signal; it is reset to 0 so the next opening starts
        ' uncancelled, and no resize happens.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        Else
            ResizePlots1()
        End If
        Exit Sub
there:
    End Sub

    ''' <summary>
    ''' Sizes TChart1, centres it below the strips and repositions annotations; a minimized window
    ''' matches neither state test and nothing changes.
    ''' </summary>
    Public Sub ResizePlots1()
        Dim PlotLeft As Integer
        Dim PlotTop As Integer
        Dim PT As Point
        Dim PT2 As Point
        Dim i As Integer

        Dim LabelX As Single
        Dim LabelY As Single
        On Error GoTo there
        If WindowState = FormWindowState.Normal Then
            Me.TChart1.Dock = System.Windows.Forms.DockStyle.None
            ' FitMapToWindow (autosize) fills the client area under the strips. Otherwise the paper
            ' size ReviseViewX/ReviseViewY is used.
            If FitMapToWindow = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ReviseViewY
                TChart1.Width = ReviseViewX
            End If
            ' The Double result is stored in the Integer X with banker's rounding: a 1001-pixel
            ' form and an 800-pixel chart give 500.5-400 = 100.5, stored as 100. A chart wider
            ' than the form gets a negative X.
            PT.X = (Me.Width / 2) - (TChart1.Width / 2)
            PT.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = PT
            ' Annotations move only when PlaneLabels0 is set; text items are handled inside the
            ' same test.
            If PlaneLabels0 = True Then
                DrawAnn3(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                ' The chart is drawn before each conversion so the axis scales match the new size
                ' when ConvXtoPix2 and ConvYtoPix2 are given the stored label coordinates and
                ' PlotLeft/PlotTop become the annotation's pixel position.
                For i = 1 To PlaneLabels1
                    Call TChart1.Draw()
                    DrawAnn1(i).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    LabelY = PlaneLabelY1(i)
                    LabelX = PlaneLabelX1(i)
                    ConvXtoPix2(LabelX, LabelY, PlotLeft)
                    DrawAnn1(i).Left = PlotLeft
                    ConvYtoPix2(LabelX, LabelY, PlotTop)
                    DrawAnn1(i).Top = PlotTop
                Next
                ' In a normal window text annotations return to stored pixel positions, shifted
                ' left by a quarter of DrawAnn2(1)'s width, with no conversion from axis values.
                For i = 1 To TextItems
                    DrawAnn2(i).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    DrawAnn2(i).Left = MouseX3(i) - (DrawAnn2(1).Bounds.Width / 4)
                    DrawAnn2(i).Top = MouseY3(i)
                Next
            End If
        End If
        If WindowState = FormWindowState.Maximized Then
            Me.TChart1.Dock = System.Windows.Forms.DockStyle.None
            If FitMapToWindow = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ReviseViewY
                TChart1.Width = ReviseViewX
            End If
            PT2.X = (Me.Width / 2) - (TChart1.Width / 2)
            PT2.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = PT2
            If PlaneLabels0 = True Then
                DrawAnn3(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                For i = 1 To PlaneLabels1
                    Call TChart1.Draw()
                    DrawAnn1(i).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    LabelY = PlaneLabelY1(i)
                    LabelX = PlaneLabelX1(i)
                    ConvXtoPix2(LabelX, LabelY, PlotLeft)
                    DrawAnn1(i).Left = PlotLeft
                    ConvYtoPix2(LabelX, LabelY, PlotTop)
                    DrawAnn1(i).Top = PlotTop
                Next
                ' In a maximized window text positions go through ConvXtoPix2/ConvYtoPix2 and are
                ' offset by a quarter of each box's width to the left and a quarter of its height
                ' downward.
                For i = 1 To TextItems
                    Call TChart1.Draw()
                    DrawAnn2(i).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    LabelX = MouseX1(i)
                    ConvXtoPix2(LabelX, LabelY, PlotLeft)
                    DrawAnn2(i).Left = PlotLeft - (DrawAnn2(i).Bounds.Width / 4)
                    LabelY = MouseY2(i)
                    ConvYtoPix2(LabelX, LabelY, PlotTop)
                    DrawAnn2(i).Top = PlotTop + (DrawAnn2(i).Height / 4)
                Next
            End If
        End If
        Exit Sub
there:
    End Sub

    Private Sub RectangleTool1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles RectangleTool1.KeyDown

    End Sub

    Private Sub Annotation1_Click(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Annotation1.Click

    End Sub

    Private Sub Annotation1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Annotation1.KeyDown

    End Sub

    Private Sub RectangleTool3_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub RectangleTool5_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub TChart1_Move(ByVal sender As Object, ByVal e As EventArgs) Handles TChart1.Move

    End Sub

    Private Sub TChart1_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles TChart1.Resize

    End Sub

    Private Sub TChart1_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TChart1.SizeChanged
        ' The chart overflows when wider than the form or taller than the client height left below
        ' the strips. With client height 600 and strips of 25 and 24, 551 remains; a 700-pixel
        ' chart shows both bars, the vertical one 530 high (600-25-24-20-1) with its top at 50.
        ' Only layout and visibility are set here, not scroll ranges.
        If Me.TChart1.Width > Me.Width Or Me.TChart1.Height > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
            ' The horizontal bar's height is set first because the vertical bar's height subtracts
            ' it.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - (20)
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - (20)
            VScrollBar1.Top = 1 + Me.ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            ' When the chart fits, both bars are still laid out but hidden and disabled.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - (20) - ToolStrip1.Height - Me.MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - (20)
            VScrollBar1.Top = 0 + Me.ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Switches the chart to a flat contour view, first asking to delete all drawing items if
    ''' series 0 or 1 is active; Cancel leaves everything unchanged.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem12.Click
        Dim response As Windows.Forms.DialogResult
        Dim s1 As String
        Dim s2 As String
        On Error GoTo there
        If TChart1.Series(0).Active = True Or TChart1.Series(1).Active = True Then
            s2 = "DeleteAll?"
            s1 = "All Drawing Items will be Deleted"
            response = MessageBox.Show(s1, s2, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If response = DialogResult.Cancel Then
                Exit Sub
            Else
                DeleteAll2()
            End If
        End If
        ' Only series 3 stays active, the 3D view and rotation are turned off, and the X/Y boxes
        ' filled by TChart1_MouseMove are shown.
        TChart1.Series(0).Active = False
        TChart1.Series(1).Active = False
        TChart1.Series(2).Active = False
        TChart1.Series(3).Active = True
        TChart1.Aspect.View3D = False
        Me.TChart1.Legend.Visible = False
        ChartLegendToolStripMenuItem.Checked = False
        XToolStripTextBox1.Visible = True
        YToolStripTextBox1.Visible = True
        XToolStripLabel1.Visible = True
        YToolStripLabel1.Visible = True
        Me.Rotate1.Active = False
        TChart1.Axes.Bottom.Title.Text = AxesTitle(1)
        TChart1.Axes.Left.Title.Text = AxesTitle(2)
        ' Contour1 is reset to unfilled levels without marks, coloured from the rainbow palette.
        Contour1.FillLevels = False
        Contour1.ContourMarks.Visible = False
        With Contour1
            .PaletteStyle = Steema.TeeChart.Styles.PaletteStyles.Rainbow
            .UsePalette = True
        End With
        EnableToolbar()
        Exit Sub
there:
    End Sub
End Class
