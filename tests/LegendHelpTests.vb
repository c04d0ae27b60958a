
''' <summary>
''' Symbol legends, grid statistics and the Help menu of a plotted map, tried through ContMap's
''' menu items.
''' </summary>
Public Class LegendHelpTests
    ''' <summary>
    ''' Finds the one open legend window, checks that both it and its text box are visible, and
    ''' returns the text line by line. Single throws when no legend window or more than one is open,
    ''' so each test closes the legend window it opened.
    ''' </summary>
    Private Shared Function Legend() As String()
        Dim f = Application.OpenForms.OfType(Of Contour3DMS.SymbLeg1)().Single()
        Assert.True(f.Visible And f.RichTextBoxPrintCtrl1.Visible)
        Return f.RichTextBoxPrintCtrl1.Lines
    End Function

    <Fact>
    Public Sub PatternsSymbolsShowsTheLegendHeadingOnItsOwnLine()
        Ui.Run(Sub()
                   ' A plot from a file carries no symbols, so every legend test expects the same
                   ' five lines: two blank lines, the heading, and two more blank lines.
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   map.PatternsSymbolsToolStripMenuItem.PerformClick()
                   ' A plot from a file has no symbols, so the legend is its heading only.
                   Assert.Equal({"", "", "Symbol/Pattern Legend", "", ""}, Legend())
                   ' The legend window is closed apart from the map so that the next test's
                   ' Legend() finds exactly one window.
                   Contour3DMS.My.Forms.SymbLeg1.Close()
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub SymbolDescriptionsShowsTheSymbolLegend()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   map.SymbolDescriprtionsToolStripMenuItem.PerformClick()
                   ' This item shows the same legend window as PatternsSymbols but with a
                   ' different heading.
                   Assert.Equal({"", "", "Symbol Legend", "", ""}, Legend())
                   Contour3DMS.My.Forms.SymbLeg1.Close()
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub SymbolLabelsAreCheckedOneAtATime()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The three label choices are expected to act as a radio group: Sample starts
                   ' checked, and clicking any item leaves only that item checked.
                   Dim items = {map.SampleToolStripMenuItem, map.RocknameToolStripMenuItem, map.StandardToolStripMenuItem}
                   Assert.Equal({True, False, False}, items.Select(Function(i) i.Checked))
                   ' The order 1, 2, 0 moves the check to each item in turn and ends back on the
                   ' first. For example, clicking index 2 expects {False, False, True}, which the
                   ' mask built from Range(0, 3) and `i = chosen` gives.
                   For Each chosen In {1, 2, 0}
                       items(chosen).PerformClick()
                       Assert.Equal(Enumerable.Range(0, 3).Select(Function(i) i = chosen), items.Select(Function(i) i.Checked))
                   Next
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub GridStatisticsShowsTheStatisticsOfTheMapsGrid()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' Only the first nk entries of GlardV are grid nodes, so the expected
                   ' statistics are taken from those entries alone.
                   Dim grid = Kriging.GlardV.Take(CInt(Kriging.nk)).ToArray()
                   Dim mean = grid.Average()
                   ' This is the sample standard deviation, dividing by n − 1.
                   ' GridStatsMedianAndStandardDeviationOfASmallGrid checks the same divisor.
                   Dim sd = Math.Sqrt(grid.Sum(Function(v) (v - mean) ^ 2) / (grid.Length - 1))
                   Dim sorted = grid.OrderBy(Function(v) v).ToArray()
                   map.ToolStripMenuItem17.PerformClick()
                   Dim shown = Application.OpenForms.OfType(Of Contour3DMS.Gridstats)().Single()
                   ' Looks up the row whose first column holds the given name and parses its
                   ' second column with the current culture. Single fails if a name is missing or
                   ' appears twice.
                   Dim value = Function(name As String) Double.Parse(shown.ListView1.Items.Cast(Of ListViewItem)().Single(Function(r) r.Text = name).SubItems(1).Text)
                   ' With 400 nodes, sorted indexes 0 and 399 are the extremes. Indexes 199 and
                   ' 200 are the two middle values, so their mean is the median of an even count.
                   Dim expected = {("Number of grid nodes", 400.0), ("Minimum", sorted(0)), ("Maximum", sorted(399)), ("Mean", mean),
                                   ("Median", (sorted(199) + sorted(200)) / 2), ("Standard deviation", sd)}
                   For Each row In expected
                       ' The tolerance covers the rounding of the values shown as text in the
                       ' list.
                       Assert.True(Math.Abs(row.Item2 - value(row.Item1)) < 0.0001, row.Item1 & " differs")
                   Next
                   ' With the window open, new statistics are shown at the next Show.
                   For i = 0 To 399
                       ' Doubling every node doubles the mean. This makes a refreshed window easy
                       ' to tell apart from a stale one.
                       Kriging.GlardV(i) = 2 * Kriging.GlardV(i)
                   Next
                   map.ToolStripMenuItem17.PerformClick()
                   ' The value is read again from the window already found, so this checks that
                   ' the open window itself is updated and not that a new one appears.
                   Assert.Equal(2 * mean, value("Mean"), 4)
                   shown.Close()
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub GridStatsMedianAndStandardDeviationOfASmallGrid()
        ' nk and Num are shared module state used by other tests, so they are saved here and
        ' restored in Finally even if an assert fails.
        Dim saved = (Kriging.nk, Module1.Num)
        Try
            ' Odd count: the middle value; the standard deviation is over the nk grid values, not
            ' over the Num data points.
            Kriging.nk = 5 : Module1.Num = 25
            ' Seven values are copied but nk is 5, so only 3, 1, 4, 1, 5 count. If the trailing 9s
            ' were counted, the results would change. Sorted, the values are 1, 1, 3, 4, 5, giving
            ' a median of 3 and a mean of 14/5 = 2.8. The squared deviations sum to 12.8, and
            ' 12.8/(5 − 1) = 3.2. Num = 25 would give a different divisor.
            Array.Copy(New Double() {3, 1, 4, 1, 5, 9, 9}, Kriging.GlardV, 7)
            Kriging.Gridstats1()
            Assert.Equal(3.0, Kriging.GridMedian)
            Assert.Equal(2.8, Kriging.GridMean, 9)
            Assert.Equal(Math.Sqrt(3.2), Kriging.GridStdDev, 9)
            ' Even count: the mean of the two middle values.
            Kriging.nk = 4 : Module1.Num = 2
            Array.Copy(New Double() {4, 1, 3, 2}, Kriging.GlardV, 4)
            Kriging.Gridstats1()
            Assert.Equal(2.5, Kriging.GridMedian)
            Assert.Equal(Math.Sqrt(5 / 3), Kriging.GridStdDev, 9)
        Finally
            Kriging.nk = saved.Item1 : Module1.Num = saved.Item2
        End Try
    End Sub

    <Fact>
    Public Sub RockClassificationWizardStartsTheWizard()
        ' Declared outside Ui.Run so the result can be asserted and the windows killed after the
        ' map work has finished.
        Dim found = ""
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   map.RockClassificationWizardToolStripMenuItem.PerformClick()
                   ' Polls xdotool for a window titled exactly "Rock Classification Wizard", with
                   ' the title anchored at both ends, until one is found or the limit of 30 is
                   ' reached.
                   Ui.PumpUntil(Function()
                                    found = Ui.Xdotool("search --name ""^Rock Classification Wizard$""")
                                    Return found <> ""
                                End Function, 30)
                   Maps.CloseAll()
               End Sub)
        Assert.NotEqual("", found)
        ' xdotool lists each matching window id on its own line, and every one of them is killed
        ' so no wizard window is left open.
        For Each window In found.Split(ControlChars.Lf)
            Ui.Xdotool("windowkill " & window)
        Next
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndVersion()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   map.AboutContourMSToolStripMenuItem.PerformClick()
                   Dim about = Application.OpenForms.OfType(Of Contour3DMS.AboutBox1)().Single()
                   Assert.Equal("Contour3DMS", about.LabelProductName.Text)
                   ' The version label is expected to read "Version " followed by the version of
                   ' the assembly that holds ContMap.
                   Assert.Equal("Version " & GetType(Contour3DMS.ContMap).Assembly.GetName().Version.ToString(), about.LabelVersion.Text)
                   about.Close()
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub ChartEditorOpensTheChartsEditor()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The check is given to Ui.Answer before the click. It runs on the editor
                   ' window, requires that window's single PropertyGrid to be editing the map's
                   ' own chart, and closes the window itself.
                   Ui.Answer(Sub(f)
                                 Assert.Same(map.TChart1.Chart, AllControls(f).OfType(Of PropertyGrid)().Single().SelectedObject)
                                 f.Close()
                             End Sub)
                   map.ChartEditorToolStripMenuItem.PerformClick()
                   Maps.CloseAll()
               End Sub)
    End Sub
End Class
