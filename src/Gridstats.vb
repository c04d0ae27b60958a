''' <summary>
''' Read-only list of the grid statistics computed by Kriging.Gridstats1. The values are read in
''' Load and at each Show, so a window that is already open shows the statistics current then.
''' </summary>
Public Class Gridstats
    Public Shadows Sub Show()
        Gridstats_Load(Me, EventArgs.Empty)
        MyBase.Show()
    End Sub

    Private Sub Gridstats_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ListView1.Items.Clear()
        AddRow("Number of grid nodes", Kriging.GridNum.ToString("#,##0"))
        AddRow("Minimum", Fmt(Kriging.GridMin))
        AddRow("Maximum", Fmt(Kriging.GridMax))
        AddRow("Mean", Fmt(Kriging.GridMean))
        AddRow("Median", Fmt(Kriging.GridMedian))
        AddRow("Standard deviation", Fmt(Kriging.GridStdDev))
        AddRow("Sum", Fmt(Kriging.GridSumma))
        AddRow("Grid area", Fmt(Kriging.GridArea))
        AddRow("Area of positive cells", Fmt(Kriging.GridArea2))
        AddRow("Volume", Fmt(Kriging.GridVolume))
    End Sub

    Private Sub AddRow(ByVal name As String, ByVal value As String)
        ListView1.Items.Add(New ListViewItem(New String() {name, value}))
    End Sub

    ' Up to 4 decimals; very large or very small values in scientific notation.
    Private Function Fmt(ByVal v As Double) As String
        If Double.IsNaN(v) Or Double.IsInfinity(v) Then Return "n/a"
        Dim a As Double = Math.Abs(v)
        If a >= 1.0E+12 Or (a > 0 And a < 0.0001) Then Return v.ToString("0.####E+0")
        Return v.ToString("#,##0.####")
    End Function

    Private Sub Close_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Close_Button.Click
        Me.Close()
    End Sub
End Class
