''' <summary>
''' Drives the contour program through its Plot 3D Contour dialog on the UI thread with Ui.Run,
''' plots the data files that Maps writes, and checks the results in the Kriging module's shared
''' fields and in the map window. Each test queues the answers for the modal windows it expects
''' before the click that opens them, in the order they open. Each test ends with Maps.CloseAll,
''' because a map left open makes the next plot ask to close it. Kriging's fields outlive a plot, so
''' the contour-level test resets the choices it changed once its plot is done.
''' </summary>
Public Class PlotTests
    ' The data lie on a 5 by 5 lattice, so a 5 by 5 grid puts a node on every point and both
    ' methods must give back the data values there.
    Private Shared Sub AssertGridHoldsTheData(ByVal file As String)
        ' Splitting on comma or tab reads files of both delimiters, and field 2 is z: the corner
        ' (0,0) gives 100 - (2500+2500)/50 = 0 and the centre (50,50) gives 100.
        Dim data = IO.File.ReadAllLines(file).Select(Function(l) Math.Round(CDbl(l.Split(","c, vbTab)(2)), 6)).OrderBy(Function(z) z)
        ' Both sides are sorted because only the values must match, not the order of the nodes,
        ' and the symmetric hill repeats values, which sorting keeps paired.
        Dim grid = Kriging.ZCoord3D.Select(Function(z) Math.Round(z, 6)).OrderBy(Function(z) z)
        Assert.Equal(data, grid)
    End Sub

    <Fact>
    Public Sub KrigingACommaFileOpensTheMapOfItsGrid()
        Ui.Run(Sub()
                   Dim file = Maps.DataFile(".csv", ",")
                   ' Filter 3 is the one that accepts the .csv file, method 1 is kriging, and 5
                   ' nodes a side match the lattice.
                   Dim map = Maps.Plot(file, 3, 1, 5)
                   Assert.True(map.Contour1.Active)
                   Assert.Equal(25, Kriging.nk)
                   AssertGridHoldsTheData(file)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub InverseDistanceOnATabFileOpensTheMapOfItsGrid()
        Ui.Run(Sub()
                   Dim file = Maps.DataFile(".txt", vbTab)
                   ' Filter 2 is the one that accepts the tab-split .txt file, and method 4 is
                   ' inverse distance.
                   Dim map = Maps.Plot(file, 2, 4, 5)
                   Assert.True(map.Contour1.Active)
                   AssertGridHoldsTheData(file)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub EachPlotOfARunGetsTheGridOfItsOwnMethod()
        Ui.Run(Sub()
                   Dim file = Maps.DataFile(".csv", ",")
                   Maps.Plot(file, 3, 1)
                   ' ToArray copies the values, so the next plot's writes to ZCoord3D leave this
                   ' snapshot unchanged.
                   Dim kriged = Kriging.ZCoord3D.ToArray()
                   Maps.Plot(file, 3, 4)
                   Dim inverse = Kriging.ZCoord3D.ToArray()
                   ' Kriging again must give the first grid back exactly, so nothing from the
                   ' inverse-distance plot can carry over into it.
                   Maps.Plot(file, 3, 1)
                   Assert.NotEqual(kriged, inverse)
                   Assert.Equal(kriged, Kriging.ZCoord3D)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub AllFilesIsRefusedAndTooFewPointsAreNotPlotted()
        Ui.Run(Sub()
                   Dim dialog = Contour3DMS.My.Forms.ContOpt3d
                   dialog.Show()
                   ' Two points are too few to plot; the file still passes the picker.
                   Dim twoPoints = Maps.DataFile(".csv", ",", 2)
                   Ui.AnswerFile(twoPoints, 3)
                   dialog.Button1.PerformClick()
                   ' A refused pick leaves the accepted file, which is the one plotted.
                   Ui.AnswerFile(Maps.DataFile(".csv", ","), 4)
                   ' Filter 4 is refused with a "Cannot Open" message, which is queued after the
                   ' file dialog's answer because it opens second.
                   Ui.Answer("OK", "Cannot Open")
                   dialog.Button1.PerformClick()
                   Assert.Equal(twoPoints, dialog.TextBox1.Text)
                   Assert.Equal(twoPoints, Module1.Filename1)

                   ' The first OK answers the window that opens first, whatever its title; "No
                   ' Data to Plot" follows, and neither a map nor the wait form remains.
                   Ui.Answer("OK")
                   Ui.Answer("OK", "No Data to Plot")
                   dialog.Button3.PerformClick()
                   Assert.False(Application.OpenForms.OfType(Of Contour3DMS.ContMap)().Any())
                   Assert.False(Application.OpenForms.OfType(Of Contour3DMS.WaitForm1)().Any())
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub CancelInTheOptionsStopsAndAnOpenMapMustBeClosedFirst()
        Ui.Run(Sub()
                   Dim dialog = Contour3DMS.My.Forms.ContOpt3d
                   dialog.Show()
                   Ui.AnswerFile(Maps.DataFile(".csv", ","), 3)
                   dialog.Button1.PerformClick()
                   ' Cancel in the options window must end the plot before the wait form appears.
                   Ui.Answer("Cancel", "Contour Options")
                   dialog.Button3.PerformClick()
                   Assert.False(Application.OpenForms.OfType(Of Contour3DMS.WaitForm1)().Any())

                   Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' With a map already open, Plot shows "Close Window" and adds no second map;
                   ' once CloseAll has run, the same plot succeeds.
                   Ui.Answer("OK", "Close Window")
                   Contour3DMS.My.Forms.ContOpt3d.Button3.PerformClick()
                   Assert.Single(Application.OpenForms.OfType(Of Contour3DMS.ContMap)())
                   Maps.CloseAll()
                   Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   Maps.CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub AutomaticContourLevelsSpanTheGridAndChosenOnesAreDrawn()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The automatic levels number ContLevels + 1 and run from the grid's minimum to
                   ' its maximum, compared to one decimal place.
                   Assert.Equal(Kriging.ContLevels + 1, map.Contour1.Levels.Count)
                   Assert.Equal(Kriging.ZCoord3D.Min(), map.Contour1.Levels.First().UpToValue, 1)
                   Assert.Equal(Kriging.ZCoord3D.Max(), map.Contour1.Levels.Last().UpToValue, 1)
                   ' The options dialog starts from the choices kept in Kriging.
                   Kriging.UseAutoCont = False
                   Kriging.ContMin = 40
                   Kriging.ContMax = 90
                   Kriging.ContLevels = 5
                   map = Maps.Plot(Maps.DataFile(".csv", ","), 3)
                   ' The choices are reset before the assertion, so a failing check cannot leave
                   ' manual levels for later tests.
                   Kriging.UseAutoCont = True
                   Kriging.ContLevels = 10
                   ' 40 to 90 in 5 levels gives steps of 10, so there are 6 bounds.
                   Assert.Equal({40.0, 50, 60, 70, 80, 90}, map.Contour1.Levels.Select(Function(l) l.UpToValue))
                   Maps.CloseAll()
               End Sub)
    End Sub

    Private Shared Function PointsFile(ParamArray lines() As String) As String
        Dim file = Path.GetTempFileName()
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    <Fact>
    Public Sub TheKrigingModuleReadsPointsAndSpansItsGridOverThem()
        Ui.Run(Sub()
                   Kriging.InitGridding()
                   ' Space, comma and colon each separate the fields of a line.
                   Kriging.OpenFile(PointsFile("0 0 1", "30,40,2", "10:10:3"))
                   Dim d As Double
                   Kriging.CalculateMaxDistance(d)
                   ' 50 is the distance from (0,0) to (30,40): √(900+1600).
                   Assert.Equal(50, d, 9)
                   Kriging.GlnColumnCount = 5
                   Kriging.GlnRowCount = 3
                   Kriging.CreateGrid()
                   ' 5 columns over x from 0 to 30 are 30/4 = 7.5 apart, and 3 rows over y from 0
                   ' to 40 are 20 apart.
                   Assert.Equal({0, 7.5, 15, 22.5, 30}, Kriging.GldColumnCoord.Take(5))
                   Assert.Equal({0, 20, 40}, Kriging.GldRowCoord.Take(3))

                   ' A line that does not convert stops the read with its message: the slots read
                   ' before it are overwritten, but the point count stays 3.
                   Ui.Answer("OK")
                   Kriging.OpenFile(PointsFile("60 80 1", "1 x 3"))
                   Kriging.CalculateMaxDistance(d)
                   Assert.Equal(Math.Sqrt(59 ^ 2 + 70 ^ 2), d, 9)

                   ' More points than the library takes stop the read too, and the count stays 3.
                   Dim many = Path.GetTempFileName()
                   ' 4 + 999997 lines make 1,000,001 points.
                   IO.File.WriteAllText(many, "0 0 0" & vbLf & "3 4 0" & vbLf & "1 2 3" & vbLf & "900 900 1" & vbLf & String.Concat(Enumerable.Repeat("1 2 3" & vbLf, 999997)))
                   Ui.Answer("OK")
                   Kriging.OpenFile(many)
                   Kriging.CalculateMaxDistance(d)
                   ' 5 is the distance from (0,0) to (3,4); had (900,900) been counted, the
                   ' maximum would be far larger.
                   Assert.Equal(5, d, 9)
               End Sub)
    End Sub
End Class
