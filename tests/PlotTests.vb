Public Class PlotTests
    <Fact>
    Public Sub KrigingACommaFileOpensTheMapOfItsGrid()
        Ui.Run(Sub()
                   Dim map = Maps.Plot(Maps.DataFile(".csv", ","), 3, 1)
                   Assert.True(map.Contour1.Active)
                   Assert.Equal(400, Kriging.nk)
                   Assert.InRange(Kriging.ZMax, 90, 100.001)
                   Assert.InRange(Kriging.ZMin, -0.001, 10)
                   Maps.CloseAll()
               End Sub)
    End Sub
End Class
