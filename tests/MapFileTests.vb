Imports System.Drawing.Drawing2D
Imports Steema.TeeChart.Tools

''' <summary>
''' The map's files (File and Options menus): plans, templates, the background image, and the
''' diagram saved as a picture, copied, previewed for print and its page set up.
''' </summary>
Public Class MapFileTests
    Implements IDisposable
    ' The files of each test are kept in a folder of their own and deleted afterwards; pictures
    ' go in a folder below it, where the file dialogs never look (see Ui).
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "maps" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>
    ''' Deletes every file under the test's folder, including those in subfolders such as pictures/.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each file In Directory.GetFiles(Folder, "*", SearchOption.AllDirectories)
            IO.File.Delete(file)
        Next
    End Sub

    ''' <summary>
    ''' Creates the parent folder first, so names such as "pictures/back.png" work. A file is
    ''' written only when lines are given. A bare name therefore returns the path of a file that
    ''' does not yet exist, ready for a save to create; PlanFilesUnderAllFilesAreRefused relies on
    ''' this when it checks File.Exists.
    ''' </summary>
    Private Function TempFile(ByVal name As String, ByVal ParamArray lines() As String) As String
        Dim file = Path.Combine(Folder, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        If lines.Length > 0 Then IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>Draws a dashed line, a magenta filled box and a text typed as "Well" on the map.</summary>
    Private Shared Sub DrawLineBoxAndText(ByVal map As Contour3DMS.ContMap)
        ' The options set before each tool apply to what that tool draws next. The plan test later
        ' expects the line to have width 2 and a dashed pen.
        DrawingTests.Options(2, 1, "Cross")
        map.ToolStripButton5.PerformClick()
        DrawingTests.Drag(map, 10, 10, 90, 15)
        ' The colour is chosen between the line and the box, so only the box is expected in
        ' magenta.
        DrawingTests.DrawColor(map, Color.Magenta)
        DrawingTests.Options(1, 0, "Cross")
        map.ToolStripButton12.PerformClick()
        DrawingTests.Drag(map, 20, 20, 60, 60)
        map.ToolStripButton1.PerformClick()
        DrawingTests.ClickAt(map, 70, 80)
        ' The text is typed one character at a time as KeyPress events on the chart, where the
        ' text is expected to arrive. The plan test finds it afterwards as a RectangleTool with
        ' the text "Well".
        For Each c In "Well"
            Ui.Raise(map.TChart1, "OnKeyPress", New KeyPressEventArgs(c))
        Next
    End Sub

    <Fact>
    Public Sub SavedPlanOpensOnANewMapWithTheSameLineBoxAndText()
        Dim plan = TempFile("map.pln")
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   DrawLineBoxAndText(map)
                   ' The file answer is set up before the click that opens the dialog. Its second
                   ' argument picks the file type: 1 is accepted here, while
                   ' PlanFilesUnderAllFilesAreRefused shows that 2 is refused.
                   Ui.AnswerFile(plan, 1)
                   map.ToolStripMenuItem26.PerformClick()
                   Maps.CloseAll()
               End Sub)
        Dim saved = File.ReadAllLines(plan)
        ' The saved plan is expected to hold the "[Lines]" heading on its third line and the count
        ' 2 on its fourth, trimmed because the count may be padded. FilledBox and Well must each
        ' appear as a whole line.
        Assert.Equal("[Lines]", saved(2))
        Assert.Equal("2", saved(3).Trim())
        Assert.Contains("FilledBox", saved)
        Assert.Contains("Well", saved)
        ' A second, fresh map is used so that everything checked next can only have come from the
        ' file.
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   Ui.AnswerFile(plan, 1)
                   ' Opening a plan first asks whether to delete all drawings. Yes clears the map,
                   ' so exactly the two saved items are expected afterwards.
                   Ui.Answer("Yes", "Delete All?")
                   map.ToolStripMenuItem33.PerformClick()
                   Dim line = map.DrawLine1.Lines(0), box = map.DrawLine1.Lines(1)
                   Assert.Equal(2, map.DrawLine1.Lines.Count)
                   Assert.Equal(DrawLineStyle.Line, line.Style)
                   Assert.Equal(2, line.Pen.Width)
                   Assert.Equal(DashStyle.Dash, line.Pen.Style)
                   ' The drag ended at X = 90 in axis units, and ±1 allows for conversion through
                   ' pixels.
                   Assert.InRange(line.EndPos.X, 89, 91)
                   Assert.Equal(DrawLineStyle.Rectangle, box.Style)
                   Assert.Equal(Color.Magenta.ToArgb(), box.Pen.Color.ToArgb())
                   ' More than 1000 magenta pixels inside the box shows that its inside is filled,
                   ' not only its outline drawn.
                   Assert.True(DrawingTests.Count(map, Color.Magenta, 25, 25, 55, 55) > 1000, "box not hatched")
                   Dim text = map.TChart1.Tools.OfType(Of RectangleTool)().Single(Function(t) t.Active AndAlso t.Text = "Well")
                   ' The text's left edge must lie within 2 pixels of the point clicked at (70,
                   ' 80).
                   Assert.InRange(text.Left, DrawingTests.Pixel(map, 70, 80).X - 2, DrawingTests.Pixel(map, 70, 80).X + 2)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub PlanFilesUnderAllFilesAreRefused()
        Dim plan = TempFile("map.pln")
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The second file type is refused for both save and open, each with its own
                   ' error message, answered before the click.
                   Ui.AnswerFile(plan, 2)
                   Ui.Answer("OK", "Save File Error")
                   map.ToolStripMenuItem26.PerformClick()
                   ' The refused save must not create the file; TempFile left it uncreated.
                   Assert.False(File.Exists(plan))
                   Ui.AnswerFile(TempFile("other.pln", "x"), 2)
                   Ui.Answer("OK", "Open File Error")
                   map.ToolStripMenuItem33.PerformClick()
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenPlanAnsweredNoKeepsTheDrawingsAndCanBeOpenedAgain()
        Dim plan = TempFile("map.pln")
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   DrawingTests.Options(1, 0, "Cross")
                   map.ToolStripButton5.PerformClick()
                   DrawingTests.Drag(map, 10, 10, 90, 15)
                   Ui.AnswerFile(plan, 1)
                   map.ToolStripMenuItem26.PerformClick()
                   ' One line is saved in the plan, then a second line is drawn at Y ≈ 50 so that
                   ' the map and the file differ.
                   DrawingTests.Drag(map, 10, 50, 90, 55)
                   Ui.AnswerFile(plan, 1)
                   Ui.Answer("No", "Delete All?")
                   ' Answering No keeps both lines and loads nothing; loading would have given
                   ' three lines. The cursor must also be back to Default.
                   map.ToolStripMenuItem33.PerformClick()
                   Assert.Equal(2, map.DrawLine1.Lines.Count)
                   Assert.Equal(Cursors.Default, Cursor.Current)
                   Ui.AnswerFile(plan, 1)
                   Ui.Answer("Yes", "Delete All?")
                   map.ToolStripMenuItem33.PerformClick()
                   ' After Yes, only the plan's line remains, identified by its start at Y ≈ 10.
                   Assert.InRange(map.DrawLine1.Lines.Single().StartPos.Y, 9, 11)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub TemplateDrawsALineForEachRow()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The point (30, 40) is the midpoint of the first template line, (10, 20) to
                   ' (50, 60). It must be free of black pixels before the template is loaded.
                   Assert.Equal(0, DrawingTests.Count(map, Color.Black, 29, 39, 31, 41))
                   ' Each row holds X, true X, Y, true Y: a line from (X, Y) to (true X, true Y).
                   Ui.AnswerFile(TempFile("wells.dht", "10,50,20,60", "50,90,60,20"), 1)
                   map.OpenTemplateToolStripMenuItem.PerformClick()
                   Assert.Equal(2, map.DrawLine5.Lines.Count)
                   ' The second row, "50,90,60,20", gives a line from (50, 60) to (90, 20), so its
                   ' end is (90, 20).
                   Assert.Equal(90, map.DrawLine5.Lines(1).EndPos.X)
                   Assert.Equal(20, map.DrawLine5.Lines(1).EndPos.Y)
                   Assert.True(DrawingTests.Count(map, Color.Black, 29, 39, 31, 41) > 0, "template line not shown")
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub TemplateWithTooFewFieldsReportsItsError()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' A row with only two fields cannot give a line, so an error is shown and no
                   ' line is added.
                   Ui.AnswerFile(TempFile("short.dht", "10,20"), 1)
                   Ui.Answer("OK", "Open File Error")
                   map.OpenTemplateToolStripMenuItem.PerformClick()
                   Assert.Empty(map.DrawLine5.Lines)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub BackgroundImageShowsBehindTheMapAndGoesAway()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' "All Files" is refused with its message.
                   Ui.AnswerFile(TempFile("back.txt", "x"), 1)
                   Ui.Answer("OK", "Open File Error")
                   map.ChangeToolStripMenuItem.PerformClick()
                   Assert.False(map.ChartImage1.Active)
                   Dim png = TempFile("pictures/back.png")
                   ' An 8 × 8 bitmap cleared to magenta makes the image easy to find by its pixels
                   ' once it is stretched behind the map.
                   Using b As New Bitmap(8, 8)
                       Using g = Graphics.FromImage(b)
                           g.Clear(Color.Magenta)
                       End Using
                       b.Save(png, Imaging.ImageFormat.Png)
                   End Using
                   ' Type 8 is the one under which the PNG is accepted, unlike type 1 above.
                   Ui.AnswerFile(png, 8)
                   map.ChangeToolStripMenuItem.PerformClick()
                   Assert.True(DrawingTests.Count(map, Color.Magenta, 40, 40, 45, 45) > 100, "no image")
                   map.RemoveToolStripMenuItem.PerformClick()
                   Assert.Equal(0, DrawingTests.Count(map, Color.Magenta, 40, 40, 45, 45))
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveDiagramAsWritesThePictureFile()
        Dim png = TempFile("diagram.png")
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   map.SaveDiagramAsToolStripMenuItem.PerformClick()
                   ' The menu item opens TeeChart's export editor. Its Save... button opens the
                   ' file dialog that was answered just before.
                   Dim editor = Application.OpenForms.OfType(Of Steema.TeeChart.Editors.Export.ExportEditor)().Single()
                   Ui.AnswerFile(png, 1)
                   Ui.Click(editor, "Save...")
                   editor.Close()
                   ' Disposing the image releases the file that Image.FromFile holds open, so
                   ' Dispose can delete it.
                   Using picture = Image.FromFile(png)
                       Assert.Equal(map.TChart1.Width, picture.Width)
                   End Using
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub CopyDiagramPutsThePictureOnTheClipboard()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The clipboard is cleared first so that the image found afterwards can only
                   ' have come from the copy.
                   Clipboard.Clear()
                   Assert.False(Clipboard.ContainsImage())
                   map.CopyDiagramToolStripMenuItem.PerformClick()
                   Assert.True(Clipboard.ContainsImage())
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintDiagramShowsThePreview()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' Where no printer is installed, Mono puts up its own messages over the preview.
                   Dim previewed = False
                   ' Every window that appears is closed. The flag records whether one of them was
                   ' the print preview.
                   Ui.AnswerRest = Sub(f)
                                       If TypeOf f Is PrintPreviewDialog Then previewed = True
                                       f.Close()
                                   End Sub
                   map.PrintDiagramToolStripMenuItem.PerformClick()
                   Assert.True(previewed)
                   ' The handler is removed so that it cannot close windows in later tests.
                   Ui.AnswerRest = Nothing
                   Maps.CloseAll()
               End Sub)
    End Sub
End Class
