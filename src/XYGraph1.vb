''' <summary>
''' The graph window of the gridding: Timer2 polls the native gridding thread until it finishes.
''' </summary>
Public Class XYGraph1

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        Kriging.CheckThread()
    End Sub

    ''' <summary>
    ''' Saves the finished grid the same way as the Plot 3D Contour dialog.
    ''' </summary>
    Public Sub SaveKriging()
        ContOpt3d.SaveKriging()
    End Sub
End Class
