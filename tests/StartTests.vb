''' <summary>
''' Starts the program in two ways and checks what happens before its main window appears. The first
''' test runs the built executable under mono as a separate process. It polls xdotool every half
''' second, up to 60 times, for a window titled Licence, and checks that no window titled
''' Contour3DMS shows yet. It then presses Return and expects the process to end within 15 seconds
''' without a main window, killing it otherwise. The second test builds the main form through
''' OnCreateMainForm of a MyApplication subclass, answers the expiry message, and checks that the
''' menu opens the dialog as an MDI child and that Exit closes the form.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub LicenceIsRefusedAndTheProgramEnds()
        Dim exe = GetType(Contour3DMS.ContMap).Assembly.Location
        Dim program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
        Try
            Dim found = ""
            For i = 1 To 60
                found = Ui.Xdotool("search --name ^Licence$")
                If found <> "" Then Exit For
                Threading.Thread.Sleep(500)
            Next
            Assert.NotEqual("", found)
            Assert.Equal("", Ui.Xdotool("search --name ^Contour3DMS$"))
            Ui.Xdotool("key Return")
            Assert.True(program.WaitForExit(15000), "the program did not end")
            Assert.Equal("", Ui.Xdotool("search --name ^Contour3DMS$"))
        Finally
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

    Private Class App
        Inherits Contour3DMS.My.MyApplication
        Public Function CreateMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Public Sub BehindTheCheckTheExpiryMessageShowsThenTheMainWindowOpensThePlotDialog()
        Ui.Run(Sub()
                   Ui.Answer("OK")
                   Dim main = New App().CreateMainForm()
                   Assert.IsType(Of Contour3DMS.MDIForm1)(main)
                   main.Show()
                   CType(main, Contour3DMS.MDIForm1).Plot3DContourToolStripMenuItem.PerformClick()
                   Dim dialog = Application.OpenForms.OfType(Of Contour3DMS.ContOpt3d)().Single()
                   Assert.Same(main, dialog.MdiParent)
                   Assert.Equal("Plot 3D Contour", dialog.Text)
                   CType(main, Contour3DMS.MDIForm1).ExitToolStripMenuItem.PerformClick()
                   Assert.Empty(Application.OpenForms.OfType(Of Contour3DMS.MDIForm1)())
               End Sub)
    End Sub
End Class
