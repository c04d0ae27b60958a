' Stand-in for the rock classification wizard, an outside program that Contour3DMS's Help menu
' starts as AppPath/wrwizard.exe. It only opens a window saying what it is.

Module Wizard
    Sub Main()
        Dim f As New Form With {.Text = "Rock Classification Wizard", .ClientSize = New Size(420, 120)}
        f.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.TopLeft, .Padding = New Padding(10),
            .Text = "Stand-in for the rock classification wizard, an outside program that is not included." &
                    " Close this window to go back to Contour3DMS."})
        Application.Run(f)
    End Sub
End Module
