''' <summary>
''' Plots small data files through the Plot 3D Contour dialog, as a user does, for the tests of
''' the map window.
''' </summary>
Public Module Maps
    ''' <summary>Writes x y z points of a smooth hill on a 5 by 5 lattice, split by the delimiter.</summary>
    Public Function DataFile(ByVal extension As String, ByVal delimiter As String, Optional ByVal points As Integer = 25) As String
        Dim file = Path.Combine(Path.GetTempPath(), "contour" & Guid.NewGuid().ToString("N") & extension)
        Dim lines As New List(Of String)
        For i = 0 To points - 1
            Dim x = (i Mod 5) * 25, y = (i \ 5) * 25
            lines.Add(String.Join(delimiter, x, y, 100 - ((x - 50) ^ 2 + (y - 50) ^ 2) / 50))
        Next
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>Browses to the file and plots it with the given method (0-3 kriging, 4 inverse
    ''' distance); returns the map window once the grid is shown. Runs on the UI thread.</summary>
    Public Function Plot(ByVal file As String, ByVal filterIndex As Integer, Optional ByVal method As Integer = 1, Optional ByVal nodes As Integer = 20) As Contour3DMS.ContMap
        ' A map left open by a failed test would refuse this plot.
        CloseAll()
        Dim dialog = Contour3DMS.My.Forms.ContOpt3d
        dialog.Show()
        Ui.AnswerFile(file, filterIndex)
        dialog.Button1.PerformClick()
        Ui.Answer(Sub(f)
                      Dim options = CType(f, Contour3DMS.ContourOpt2)
                      options.NumericUpDown1.Value = nodes
                      options.NumericUpDown2.Value = nodes
                      options.ComboBox1.SelectedIndex = method
                      Click(options, "OK")
                  End Sub)
        dialog.Button3.PerformClick()
        Assert.True(PumpUntil(Function() Application.OpenForms.OfType(Of Contour3DMS.ContMap)().Any()), "no map window")
        Return Application.OpenForms.OfType(Of Contour3DMS.ContMap)().Single()
    End Function

    ''' <summary>Closes the map, answering its question, and the dialog.</summary>
    Public Sub CloseAll()
        For Each map In Application.OpenForms.OfType(Of Contour3DMS.ContMap)().ToList()
            Ui.Answer("Yes", "Close Map?")
            map.Close()
        Next
        Contour3DMS.My.Forms.ContOpt3d.Close()
    End Sub
End Module
