' Handles the menu and toolbar commands of the contour map form, and keeps the chart, its title
' and its box annotations laid out as the window changes size. The symbol legend is built in two
' steps. GetNumSymbols2 copies each symbol's code, colour and description into 1-based legend
' arrays, and DisplaySymbols reads those arrays to write one formatted line per entry into the
' legend window's rich text box. Drawing commands show the line options dialog first and run the
' drawing routine only when the dialog was not cancelled. On a size change the chart is resized
' and centred below the tool and menu strips, each box annotation goes back to the pixel position
' of its stored data point, and PlotTitle places the title over the plot.
Option Strict Off
Option Explicit On

Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

#Region "Variable declaration"
    ''' <summary>
    ''' Per-symbol source data, together with SymbColor, SymbDescription1 and RockSymbDesc.
    ''' GetNumSymbols2 reads it at indexes 0 to SymbolNumber - 1, so each array needs at least
    ''' SymbolNumber entries.
    ''' </summary>
    Dim SymbolList() As Single
    ''' <summary>
    ''' Number of legend rows built by GetNumSymbols2. SymbLegendCode, SymbType, SymbDesc and
    ''' SymbLColor hold these rows at indexes 1 to SymbCount; index 0 is unused.
    ''' </summary>
    Dim SymbCount As Integer
    Dim SymbColor() As Color
    Dim SymbolNumber As Integer
    Dim SymbDesc() As String
    Dim SymbLegendCode() As Single
    Dim SymbType() As Single
    Dim SymbDescription1() As String
    Dim RockSymbDesc() As String
    ''' <summary>
    ''' Number of box annotations. BoxAnn, Xval and Yval are read at indexes 1 to BoxCount when the
    ''' form is resized.
    ''' </summary>
    Dim BoxCount As Integer
    Dim LineW1 As Single
    Dim LineS1 As System.Drawing.Drawing2D.DashStyle
    Dim SelectMode As Boolean
    Dim SymbLColor() As Color
    ''' <summary>
    ''' Passed to ConvXtoPix2 and ConvYtoPix2, then used to place the title annotation: the title is
    ''' centred on xoff1 and sits just above yoff1.
    ''' </summary>
    Dim xoff1 As Single
    Dim yoff1 As Single
    ''' <summary>
    ''' Font colour that InitClassLabel gives to each class label.
    ''' </summary>
    Dim FontColors1 As Color
    ''' <summary>
    ''' Size_Changed_BU resets both ratios to 1 when ScaleRatioY is at most 0.1 or ScaleRatioX is at
    ''' least 2.
    ''' </summary>
    Dim ScaleRatioX As Single
    Dim ScaleRatioY As Single
    ''' <summary>
    ''' Set to True once PlotTitle has created the title annotation. Until then, the resize code
    ''' does not move annotations or the title.
    ''' </summary>
    Dim RedrawChart As Boolean
    Dim Xval() As Single
    Dim Yval() As Single
    ''' <summary>
    ''' Fixed chart width and height in pixels, used when FitMapToWindow is False. They also decide
    ''' whether the scroll bars are shown.
    ''' </summary>
    Dim ReviseViewX As Single
    Dim ReviseViewY As Single
    Dim FitMapToWindow As Boolean
    Private BoxAnn() As RectangleTool
    ''' <summary>
    ''' Class label annotations set up by InitClassLabel. The entry at the given index must already
    ''' exist before that call.
    ''' </summary>
    Private LabelAnn() As RectangleTool
    ''' <summary>
    ''' Only index 1 is used. PlotTitle creates it on first use, and the maximised resize path moves
    ''' it.
    ''' </summary>
    Private AnnLine3() As RectangleTool
#End Region
    ''' <summary>
    ''' Builds the legend arrays with one row per symbol in source order, so symbol i becomes row i
    ''' + 1. The description copied depends on the checked Symbol Labels item: Sample uses
    ''' SymbDescription1 and Rockname uses RockSymbDesc. With Standard checked neither branch runs,
    ''' and SymbCount stays 0.
    ''' </summary>
    Sub GetNumSymbols2()

        ' Any error ends the method without a message, keeping the rows built so far.
        On Error GoTo GetSymbError
        SymbCount = 0


        Dim Xposition(SymbolNumber) As Single


        Dim RecordFound As Boolean




        Dim increment As Short

        If SampleToolStripMenuItem.Checked = True Then
            SymbCount = 0

            For increment = 0 To SymbolNumber - 1
                RecordFound = False
                If RecordFound = False Then
                    SymbCount = SymbCount + 1


                    ' ReDim Preserve grows each array by one and keeps earlier rows. With
                    ' SymbolNumber 3, every array ends at index 3 after the loop.
                    ReDim Preserve SymbLegendCode(SymbCount), SymbType(SymbCount), SymbDesc(SymbCount), SymbLColor(SymbCount)

                    ' ConvertSymbol is called for this symbol before its SymbolList value is
                    ' copied, so the legend takes the value as it stands after that call.
                    ConvertSymbol(increment)
                    SymbType(SymbCount) = SymbolList(increment)
                    ' SymbLegendCode gets the same value as SymbType. DisplaySymbols
                    ' turns this value into the character it draws in the symbol font.
                    SymbLegendCode(SymbCount) = SymbolList(increment)
                    SymbDesc(SymbCount) = SymbDescription1(increment)
                    SymbLColor(SymbCount) = SymbColor(increment)

                End If

            Next
        ElseIf RocknameToolStripMenuItem.Checked = True Then

            RecordFound = False


            SymbCount = 0

            For increment = 0 To SymbolNumber - 1
                RecordFound = False
                If RecordFound = False Then
                    SymbCount = SymbCount + 1


                    ReDim Preserve SymbLegendCode(SymbCount), SymbType(SymbCount), SymbDesc(SymbCount), SymbLColor(SymbCount)

                    ConvertSymbol(increment)
                    SymbType(SymbCount) = SymbolList(increment)
                    SymbLegendCode(SymbCount) = SymbolList(increment)
                    ' Only the description source differs from the sample branch; codes and
                    ' colours come from the same arrays.
                    SymbDesc(SymbCount) = RockSymbDesc(increment)
                    SymbLColor(SymbCount) = SymbColor(increment)

                End If

            Next

        End If

        Exit Sub
GetSymbError:
        Exit Sub

    End Sub

    Private Sub SymbolToolStripMenuItem2_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Shows the legend window and rebuilds its rich text from the legend arrays, so GetNumSymbols2
    ''' must run first for the content to be current. Text is added by setting the selection font,
    ''' colour and indent and then assigning SelectedText, which inserts at the caret with that
    ''' formatting. Each insert leaves the caret after it, so the calls build the text in order.
    ''' </summary>
    Sub DisplaySymbols()


        On Error GoTo SymbError
        SymbLeg1.Show()

        Dim indexchange As Integer
        Dim TabIndex As Integer
        indexchange = 0
        Dim Col1 As Integer
        Dim Col2 As Integer

        TabIndex = 0

        ' Clearing the rich text first makes each call start from an empty legend instead of
        ' appending to the last one.
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""


        ' The box is hidden while the legend is built. If an error jumps to SymbError, it is shown
        ' there with what was built and the error is reported.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False

        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50

        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
        Dim SymbTab As Integer
        SymbTab = 0
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        Dim Counter1 As Integer

        ' Rows run from 1 to SymbCount to match the 1-based arrays. With SymbCount 0, only the
        ' heading is written.
        For Counter1 = 1 To SymbCount

            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50

            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = SymbLColor(Counter1)

            ' Each row holds, in order: the row number and a period in the symbol's colour, the
            ' symbol character, then two spaces and the description in black.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = CStr(Counter1) + ". "
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("DrillSymbol", 12, FontStyle.Bold, GraphicsUnit.Pixel)

            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = SymbLColor(Counter1)


            ' CInt rounds the stored Single to a character code, so a value of 72.0 inserts
            ' Chr(72), drawn in the DrillSymbol font.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(CInt(SymbLegendCode(Counter1)))
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)

            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black

            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " + SymbDesc(Counter1)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr

        Next

        ' Moves the caret back near the start once the legend is built.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1

        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True

        Exit Sub
SymbError:
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Symbol Legend Error")
        Exit Sub

    End Sub

    ''' <summary>
    ''' GetNumSymbols2 must run before DisplaySymbols because it fills the arrays the legend is
    ''' drawn from.
    ''' </summary>
    Private Sub SymbolDescriprtionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click
        GetNumSymbols2()
        DisplaySymbols()
    End Sub

    ' Symbol Labels: Sample, Rockname or Standard, one checked at a time, chooses the description
    ' that GetNumSymbols2 uses.
    Private Sub SampleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SampleToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = True
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = False
    End Sub

    Private Sub RocknameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RocknameToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = True
        StandardToolStripMenuItem.Checked = False
    End Sub

    Private Sub StandardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = True
    End Sub


    Private Sub CloseCurrentToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click

    End Sub


    ''' <summary>
    ''' The legend scroll bar is off only while the bitmap is copied. Clipboard.Clear first removes
    ''' whatever the clipboard held.
    ''' </summary>
    Private Sub CopyDiagramToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyDiagramToolStripMenuItem.Click

        LegendScrollBar1.Active = False
        My.Computer.Clipboard.Clear()

        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
        LegendScrollBar1.Active = True

    End Sub

    ''' <summary>
    ''' Delete All runs the same routine as Delete1_Click.
    ''' </summary>
    Private Sub DeleteAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteAllToolStripMenuItem.Click
        Delete1_Click()
    End Sub


    ''' <summary>
    ''' With UseShellExecute, the manual opens in the program the system associates with PDF files.
    ''' The file name has no folder, so it is looked up relative to the current working directory.
    ''' Any failure, such as a missing file, ends the method without a message.
    ''' </summary>
    Private Sub ContentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo ManualError
        Dim Process1 As New System.Diagnostics.Process

        Process1.StartInfo.UseShellExecute = True
        Process1.StartInfo.FileName = "ContourMSManual.pdf"
        Process1.Start()

        Exit Sub
ManualError:
        Exit Sub

    End Sub


    ''' <summary>
    ''' Shell starts the wizard and returns at once, without waiting for it to close.
    ''' </summary>
    Private Sub RockClassificationWizardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RockClassificationWizardToolStripMenuItem.Click
        ' Starts the wizard; the path is joined with a forward slash.
        Shell(AppPath + "/wrwizard.exe", AppWinStyle.NormalFocus)
    End Sub


    Private Sub AboutContourMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutContourMSToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub


    ''' <summary>
    ''' LineWidth1 holds the current width when the modal dialog opens. After OK, the dialog's
    ''' LineWidth1 and LineStyle1 become the current values before the box is drawn.
    ''' </summary>
    Private Sub BoxDraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BoxDraToolStripMenuItem.Click
        LineWidth1 = LineWidth
        BoxOptions1.ShowDialog()
        ' Cancel1 = -1 marks a cancelled dialog. It is reset to 0 so the next dialog starts clear,
        ' and LineWidth and LineStyle keep their old values.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        Else
            LineWidth = LineWidth1
            LineStyle = LineStyle1
            BoxDraw1()
        End If



    End Sub

    ''' <summary>
    ''' Same dialog flow as box drawing, ending in LineDraw1.
    ''' </summary>
    Private Sub LineDrawToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LineDrawToolStripMenuItem.Click
        LineWidth1 = LineWidth
        BoxOptions1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        Else
            LineWidth = LineWidth1
            LineStyle = LineStyle1
            LineDraw1()
        End If

    End Sub

    Private Sub SymbolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SymbolToolStripMenuItem.Click
        SymbolText()
    End Sub

    Private Sub SymbolPenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SymbolPenToolStripMenuItem.Click
        PenDraw1()
    End Sub

    ''' <summary>
    ''' ChangeFonts runs before InsertText1, so the font step comes before the text is inserted.
    ''' </summary>
    Private Sub InsertTextToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertTextToolStripMenuItem.Click
        ChangeFonts()
        InsertText1()
    End Sub


    Private Sub FontsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FontsToolStripMenuItem.Click
        ChangeFonts()
    End Sub


    ''' <summary>
    ''' ToolStripButton11 and ToolStripMenuItem3 follow the same dialog flow, and both end in
    ''' Ellipse1.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        LineWidth1 = LineWidth
        BoxOptions1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        Else
            LineWidth = LineWidth1
            LineStyle = LineStyle1
            Ellipse1()
        End If
    End Sub


    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Color1()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        LineWidth1 = LineWidth
        BoxOptions1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        Else
            LineWidth = LineWidth1
            LineStyle = LineStyle1

            Ellipse1()
        End If
    End Sub


    Private Sub PrintDiagramToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintDiagramToolStripMenuItem.Click

        On Error GoTo PrintFail

        ' An error in the preview jumps to PrintFail, which turns the legend scroll bar back on
        ' and reports it.
        LegendScrollBar1.Active = False
        TChart1.Printer.Preview()
        LegendScrollBar1.Active = True
        Exit Sub
PrintFail:
        LegendScrollBar1.Active = True
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Print Error")
        Exit Sub
    End Sub


    ' Page Setup: the page settings of PrintDocument1, the document PageSetupDialog1 is set on.
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Errors from the dialog end the method without a message.
        On Error GoTo PageSetupFail
        PageSetupDialog1.ShowDialog()
        Exit Sub
PageSetupFail:
        Exit Sub
    End Sub


    Private Sub PrintDocument1_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

    End Sub


    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub


    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

    End Sub

    Private Sub BoxOptionSub1(ByVal LoadA As Integer, ByVal LTop As Integer, ByVal LHeight As Integer)

    End Sub
    ''' <summary>
    ''' Makes LabelAnn(LabelIndex) a fixed, transparent, auto-sized label in a small font, placed in
    ''' pixels near LabelX and LabelY. The entry must already hold a RectangleTool.
    ''' </summary>
    Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer, ByVal LabelY As Integer, ByVal LabelT As String)

        LabelAnn(LabelIndex).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        LabelAnn(LabelIndex).Shape.AutoSize = True
        LabelAnn(LabelIndex).AllowResize = False
        LabelAnn(LabelIndex).AllowEdit = False
        LabelAnn(LabelIndex).AllowDrag = False
        LabelAnn(LabelIndex).AutoSize = True
        LabelAnn(LabelIndex).Shape.Transparent = True
        LabelAnn(LabelIndex).Shape.Font.Color = FontColors1

        LabelAnn(LabelIndex).Shape.Font.Name = "MS Sans Serif"
        LabelAnn(LabelIndex).Shape.Font.Size = 6
        LabelAnn(LabelIndex).Shape.Font.Bold = False
        LabelAnn(LabelIndex).Shape.Font.Italic = False
        LabelAnn(LabelIndex).Shape.Font.Underline = False

        LabelAnn(LabelIndex).Shape.CustomPosition = True


        LabelAnn(LabelIndex).Text = LabelT


        LabelAnn(LabelIndex).Active = True

        ' The text is set and the tool made active before Bounds.Width is read. With LabelX 200
        ' and a width of 40, Left is 190, so the label starts a quarter of its width to the left
        ' of the point.
        LabelAnn(LabelIndex).Left = LabelX - (LabelAnn(LabelIndex).Bounds.Width / 4)

        LabelAnn(LabelIndex).Top = LabelY
        LabelAnn(LabelIndex).Shape.Visible = True


    End Sub
    ''' <summary>
    ''' Flips a Y value against TopY in place. Because it is ByRef, the caller's variable changes:
    ''' TopY 500 and Yval1 120 leave Yval1 at 380, and a second call gives back 120. In the resize
    ''' methods and PlotTitle, the name ConvY2 is a local Single that hides this method.
    ''' </summary>
    Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        Yval1 = TopY - Yval1

    End Sub

    ''' <summary>
    ''' Runs UnDoStatus, then lets the lines of DrawLine1 be selected.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        UnDoStatus()
        DrawLine1.EnableSelect = True
        ' SelectMode is set only after UnDoStatus has run.
        SelectMode = True
    End Sub

    Private Sub SaveDiagramAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click

        ' Show opens the editor without waiting, so this method returns while the editor is still
        ' open. The legend scroll bar is turned back on when the editor closes.
        On Error GoTo DialogFail
        ' The editor exports TChart1's chart.
        Dim export_editor As New Steema.TeeChart.Editors.Export.ExportEditor(TChart1.Chart)
        LegendScrollBar1.Active = False
        ' The handler is attached before Show, so closing the editor reaches
        ' ExportEditor_FormClosed. Each Save As creates a new editor with its own handler.
        AddHandler export_editor.FormClosed, AddressOf ExportEditor_FormClosed
        export_editor.Text = "Export Diagram"


        ' Show the dialog.

        export_editor.Show()

        Exit Sub
DialogFail:
        ' If creating or showing the editor fails, FormClosed will not come, so the scroll bar is
        ' turned back on here.
        LegendScrollBar1.Active = True

        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs when an editor opened by Save Diagram As closes. It is attached with AddHandler, not
    ''' Handles.
    ''' </summary>
    Private Sub ExportEditor_FormClosed(sender As Object, e As FormClosedEventArgs)
        LegendScrollBar1.Active = True
    End Sub

    Private Sub ContMap_SizeChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ContMap_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    Private Sub ContMap_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin

    End Sub

    Private Sub ContMap_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

    End Sub

    ''' <summary>
    ''' On each size change, sets the scroll bars, sizes and centres the chart, puts each box
    ''' annotation back at its data point and places the title. Only the normal and maximised states
    ''' lay out the chart. When minimised, the chart is left as it is, though the scroll bars are
    ''' still set.
    ''' </summary>
    Private Sub ContMap_SizeChanged_1(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Dim DummyPX As Integer, DummyPY As Integer
        Dim DummyLeft As Point, DummyLeft1 As Point

        On Error GoTo ChartSizeError
        ' Scroll bars appear when the chart, at the paper size it is given below, is wider than the
        ' form or taller than the client area below the tool and menu strips. A chart sized to the
        ' window (FitMapToWindow) always fits.
        If FitMapToWindow = False And (ReviseViewX > Me.Width Or ReviseViewY > ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height) Then

            ' Example: with ReviseViewX 1200 and a form 1000 wide, the bars show. The horizontal
            ' bar spans the client width along the bottom 20 pixels, and the vertical bar runs
            ' down the right edge from below the strips to just above it.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20

            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height

            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True

        Else

            ' The hidden bars are still sized and placed, but left disabled and invisible.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False

            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False

        End If

        Dim increment As Integer
        Dim Yval1 As Single
        Dim Xval1 As Single

        If Me.WindowState = FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            ' With FitMapToWindow the chart fills the area below the strips. Otherwise it keeps the
            ' fixed ReviseViewX by ReviseViewY size.
            If FitMapToWindow = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ReviseViewY
                TChart1.Width = ReviseViewX
            End If
            ' Centres the chart across the form. A form 1000 wide and a chart 800 wide give X 100;
            ' a chart 1200 wide gives X -100, so it overhangs both sides.
            DummyLeft.X = Me.Width / 2 - (TChart1.Width / 2)
            DummyLeft.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = DummyLeft


            ' Boxes 1 to BoxCount are placed from their stored Xval and Yval. TChart1.Draw runs
            ' first in each pass, so the pixel conversion uses the chart at its new size.
            If RedrawChart = True Then
                For increment = 1 To BoxCount


                    TChart1.Draw()
                    BoxAnn(increment).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    BoxAnn(increment).EndEdit()

                    Yval1 = Yval(increment)
                    Xval1 = Xval(increment)

                    ' ConvXtoPix2 and ConvYtoPix2 receive the box's data X and Y along with
                    ' DummyPX or DummyPY, which then become the box's Left and Top.
                    ConvXtoPix2(Xval1, Yval1, DummyPX)


                    BoxAnn(increment).Left = DummyPX

                    ConvYtoPix2(Xval1, Yval1, DummyPY)

                    BoxAnn(increment).Top = DummyPY

                Next
            End If
        End If


        If Me.WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None
            If FitMapToWindow = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ReviseViewY
                TChart1.Width = ReviseViewX

            End If
            DummyLeft1.X = Me.Width / 2 - (TChart1.Width / 2)
            DummyLeft1.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = DummyLeft1



            If RedrawChart = True Then


                ' The maximised path also places the title before the boxes, at the top axis
                ' midpoint and the left axis maximum. PlotTitle places it again at the end.
                AnnLine3(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                Dim ConvY2 As Single
                Dim ConvX2 As Single


                ConvX2 = (Me.Contour1.Chart.Axes.Top.MaxXValue - Me.Contour1.Chart.Axes.Top.MinXValue) / 2 + Me.Contour1.Chart.Axes.Top.MinXValue
                ConvY2 = Me.Contour1.Chart.Axes.Left.Maximum
                ConvXtoPix2(ConvX2, ConvY2, xoff1)
                ConvYtoPix2(ConvX2, ConvY2, yoff1)
                AnnLine3(1).Left = xoff1 - (AnnLine3(1).Bounds.Width / 2)
                AnnLine3(1).Top = yoff1 - AnnLine3(1).Bounds.Height

                Dim TempVar1 As Integer
                For TempVar1 = 1 To BoxCount


                    TChart1.Draw()
                    BoxAnn(TempVar1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    BoxAnn(TempVar1).EndEdit()

                    ConvY2 = Yval(TempVar1)
                    ConvX2 = Xval(TempVar1)

                    ConvXtoPix2(ConvX2, ConvY2, DummyPX)


                    BoxAnn(TempVar1).Left = DummyPX

                    ConvYtoPix2(ConvX2, ConvY2, DummyPY)

                    BoxAnn(TempVar1).Top = DummyPY

                Next
            End If

        End If

        ' Runs in both window states once the title exists, so the title follows the new size.
        If RedrawChart = True Then
            PlotTitle()
        End If
        Exit Sub
' Any error stops the layout where it is, with no message.
ChartSizeError:
        Exit Sub

    End Sub

    Private Sub ChartEditorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChartEditorToolStripMenuItem.Click
        TChart1.ShowEditor()
    End Sub
    ''' <summary>
    ''' Lays out the chart and annotations like the size change handler but leaves the scroll bars
    ''' alone. It first brings the scale ratios back into range.
    ''' </summary>
    Sub Size_Changed_BU()

        Dim DummyPX As Integer, DummyPY As Integer
        Dim DummyLeft As Point, DummyLeft1 As Point
        On Error GoTo ChartSizeError


        ' With ScaleRatioY 0.05, or ScaleRatioX 2.5, both ratios are set back to 1.
        If ScaleRatioY <= 0.1 Or ScaleRatioX >= 2 Then
            ScaleRatioY = 1
            ScaleRatioX = 1
        End If

        Dim increment As Integer
        Dim Yval1 As Single
        Dim Xval1 As Single

        If Me.WindowState = FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            If FitMapToWindow = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ReviseViewY
                TChart1.Width = ReviseViewX
            End If
            DummyLeft.X = Me.Width / 2 - (TChart1.Width / 2)
            DummyLeft.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = DummyLeft


            If RedrawChart = True Then
                For increment = 1 To BoxCount


                    TChart1.Draw()
                    BoxAnn(increment).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    BoxAnn(increment).EndEdit()

                    Yval1 = Yval(increment)
                    Xval1 = Xval(increment)

                    ConvXtoPix2(Xval1, Yval1, DummyPX)


                    BoxAnn(increment).Left = DummyPX

                    ConvYtoPix2(Xval1, Yval1, DummyPY)

                    BoxAnn(increment).Top = DummyPY

                Next
            End If
        End If


        If Me.WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None
            If FitMapToWindow = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ReviseViewY
                TChart1.Width = ReviseViewX

            End If
            DummyLeft1.X = Me.Width / 2 - (TChart1.Width / 2)
            DummyLeft1.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = DummyLeft1



            If RedrawChart = True Then


                AnnLine3(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                Dim ConvY2 As Single
                Dim ConvX2 As Single


                ConvX2 = (Me.Contour1.Chart.Axes.Top.MaxXValue - Me.Contour1.Chart.Axes.Top.MinXValue) / 2 + Me.Contour1.Chart.Axes.Top.MinXValue
                ConvY2 = Me.Contour1.Chart.Axes.Left.Maximum
                ConvXtoPix2(ConvX2, ConvY2, xoff1)
                ConvYtoPix2(ConvX2, ConvY2, yoff1)
                AnnLine3(1).Left = xoff1 - (AnnLine3(1).Bounds.Width / 2)
                AnnLine3(1).Top = yoff1 - AnnLine3(1).Bounds.Height

                Dim TempVar1 As Integer
                For TempVar1 = 1 To BoxCount


                    TChart1.Draw()
                    BoxAnn(TempVar1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    BoxAnn(TempVar1).EndEdit()

                    ConvY2 = Yval(TempVar1)
                    ConvX2 = Xval(TempVar1)

                    ConvXtoPix2(ConvX2, ConvY2, DummyPX)


                    BoxAnn(TempVar1).Left = DummyPX

                    ConvYtoPix2(ConvX2, ConvY2, DummyPY)

                    BoxAnn(TempVar1).Top = DummyPY

                Next
            End If

        End If

        If RedrawChart = True Then
            PlotTitle()
        End If
        Exit Sub
' An error jumps here, and the method ends without a message.
ChartSizeError:

    End Sub

    ''' <summary>
    ''' Shows the map title TitleTitle3 as the annotation AnnLine3(1), centred over the top axis
    ''' with its bottom edge on the left axis maximum, in the title font and colour.
    ''' </summary>
    Sub PlotTitle()
        Dim ConvX2, ConvY2 As Single
        On Error GoTo TitleError
        ' The annotation is created on the first call only. Later calls restyle and move the same
        ' tool.
        If AnnLine3 Is Nothing Then
            ReDim AnnLine3(1)
            AnnLine3(1) = New RectangleTool(TChart1.Chart)
            ' From now on a change of size places the title again.
            RedrawChart = True
        End If
        AnnLine3(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        AnnLine3(1).AllowDrag = False
        AnnLine3(1).AllowEdit = False
        AnnLine3(1).AllowResize = False
        AnnLine3(1).AutoSize = True
        AnnLine3(1).Shape.Transparent = True
        AnnLine3(1).Shape.CustomPosition = True
        AnnLine3(1).Shape.Font.Name = TitleFont1
        AnnLine3(1).Shape.Font.Size = TitleFontSize1
        AnnLine3(1).Shape.Font.Bold = TitleFontBold1
        AnnLine3(1).Shape.Font.Italic = TitleFontItalic1
        AnnLine3(1).Shape.Font.Underline = TitleFontUnderline1
        AnnLine3(1).Shape.Font.Color = TitleColor
        AnnLine3(1).Text = TitleTitle3
        ' EndEdit is called after the text is set and before Bounds is read for placing.
        AnnLine3(1).EndEdit()
        ' An empty title hides the annotation, but it is still styled and placed.
        AnnLine3(1).Active = (TitleTitle3 <> "")
        ' A blank header line in the title font keeps room above the plot for the title.
        TChart1.Header.Font.Name = TitleFont1
        TChart1.Header.Font.Size = TitleFontSize1
        TChart1.Header.Font.Bold = TitleFontBold1
        TChart1.Header.Text = IIf(TitleTitle3 = "", "", " ")
        ' X is the middle of the top axis range: a minimum of 0 and a maximum of 1000 give 500. Y
        ' is the left axis maximum.
        ConvX2 = (Me.Contour1.Chart.Axes.Top.MaxXValue - Me.Contour1.Chart.Axes.Top.MinXValue) / 2 + Me.Contour1.Chart.Axes.Top.MinXValue
        ConvY2 = Me.Contour1.Chart.Axes.Left.Maximum
        ConvXtoPix2(ConvX2, ConvY2, xoff1)
        ConvYtoPix2(ConvX2, ConvY2, yoff1)
        ' With xoff1 300, a width of 120, yoff1 80 and a height of 20, Left is 240 and Top is 60.
        AnnLine3(1).Left = xoff1 - (AnnLine3(1).Bounds.Width / 2)
        AnnLine3(1).Top = yoff1 - AnnLine3(1).Bounds.Height
        ' Refresh repaints the chart with the title in its new position.
        TChart1.Refresh()
' The normal path also falls through this label, so both paths end here. An error skips the
' remaining steps.
TitleError:
    End Sub
End Class
