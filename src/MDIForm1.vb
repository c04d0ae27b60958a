Imports System.Security.Cryptography
Imports System.Math

''' <summary>
''' The main window: an MDI container whose File menu opens the Plot 3D Contour dialog.
''' </summary>
Public Class MDIForm1

    Private Sub Plot3DContourToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Plot3DContourToolStripMenuItem.Click
        ContOpt3d.MdiParent = Me
        ContOpt3d.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
