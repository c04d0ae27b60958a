''' <summary>
''' The quick 3D chart of the gridded values: a surface of Kriging.XCoord3D, ZCoord3D and YCoord3D.
''' </summary>
Public Class ContourChart3D

    Private Sub ContourChart3D_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Surface1.IrregularGrid = True
        Surface1.Add(Kriging.XCoord3D, Kriging.ZCoord3D, Kriging.YCoord3D)
        Surface1.UsePalette = True
        Surface1.PaletteStyle = Steema.TeeChart.Styles.PaletteStyles.Rainbow
        TChart1.Aspect.View3D = True
        TChart1.Header.Text = Kriging.ChartCaption
    End Sub
End Class
