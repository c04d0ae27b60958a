''' <summary>
''' Symbol font and colour: the font (NewSymbolFont), colour (NewSymbolColor), character code of
''' the symbol in that font (SelSymbol) and strike angle (GlobStrike). OK stores them and sets
''' Cancel1 = 0; Cancel, Esc or the window's X leave them unchanged and set Cancel1 = -1.
''' </summary>
Public Class Font2
    ' Choices made in this showing; copied to the globals only on OK.
    Private SymFont As Font
    Private SymColor As Color

    ' The caller reuses the default instance, whose Load runs only once, so the current values
    ' are shown each time the dialog becomes visible.
    Private Sub Font2_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' Closing without OK counts as Cancel; OK_Button_Click clears it.
        Cancel1 = -1
        If NewSymbolFont Is Nothing Then
            SymFont = New Font("Arial", 12.0!)
        Else
            SymFont = NewSymbolFont
        End If
        SymColor = IIf(NewSymbolColor.IsEmpty, Color.Black, NewSymbolColor)
        NumericUpDown1.Value = Math.Max(33, Math.Min(255, SelSymbol))
        NumericUpDown2.Value = CDec(Math.Round(((GlobStrike Mod 360) + 360) Mod 360))
        ShowChoices()
    End Sub

    Private Sub ShowChoices()
        LabelFont.Text = SymFont.Name & ", " & SymFont.SizeInPoints.ToString("0.#") & " pt"
        PanelColor.BackColor = SymColor
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        FontDialog1.Font = SymFont
        If FontDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            SymFont = FontDialog1.Font
            ShowChoices()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ColorDialog1.Color = SymColor
        If ColorDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            SymColor = ColorDialog1.Color
            ShowChoices()
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        NewSymbolFont = SymFont
        NewSymbolColor = SymColor
        SelSymbol = CInt(NumericUpDown1.Value)
        GlobStrike = CSng(NumericUpDown2.Value)
        Cancel1 = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Cancel1 = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
