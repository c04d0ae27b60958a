''' <summary>
''' About window: title, version, copyright and description from the assembly information.
''' </summary>
Public Class AboutBox1
    Private Sub AboutBox1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim title As String = My.Application.Info.Title
        ' An empty Title falls back to ProductName, then to AssemblyName, and the chosen name
        ' fills both the caption and the product label.
        If title = "" Then title = My.Application.Info.ProductName
        If title = "" Then title = My.Application.Info.AssemblyName
        Me.Text = "About " & title
        LabelProductName.Text = title
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
        LabelCopyright.Text = My.Application.Info.Copyright
        LabelDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
