''' <summary>
''' Strike symbol: direction in degrees (GlobStrikeVal), pattern number (GlobStrikePat) and size
''' (GlobStrikeSize). OK stores them and sets Cancel1 = 0; Cancel, Esc or the window's X leave
''' them unchanged and set Cancel1 = -1.
''' </summary>
Public Class StrikeSymb1
    ' The caller reuses the default instance, whose Load runs only once, so the current values
    ' are shown each time the dialog becomes visible.
    Private Sub StrikeSymb1_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' Closing without OK counts as Cancel; OK_Button_Click clears it.
        Cancel1 = -1
        ' A direction outside 0-360 (e.g. -90) is shown as the same direction within it.
        NumericUpDown1.Value = Clamp(((GlobStrikeVal Mod 360) + 360) Mod 360, NumericUpDown1)
        NumericUpDown2.Value = Clamp(GlobStrikePat, NumericUpDown2)
        NumericUpDown3.Value = Clamp(IIf(GlobStrikeSize > 0, GlobStrikeSize, 12.0!), NumericUpDown3)
    End Sub

    ' Rounds v to the box's decimal places and limits it to the box's range.
    Private Function Clamp(ByVal v As Single, ByVal box As NumericUpDown) As Decimal
        Dim d As Decimal = Math.Round(CDec(v), box.DecimalPlaces)
        Return Math.Max(box.Minimum, Math.Min(box.Maximum, d))
    End Function

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        GlobStrikeVal = CSng(NumericUpDown1.Value)
        GlobStrikePat = CSng(NumericUpDown2.Value)
        GlobStrikeSize = CSng(NumericUpDown3.Value)
        Cancel1 = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Cancel1 = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
