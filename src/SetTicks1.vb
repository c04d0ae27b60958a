''' <summary>
''' Number of scale ticks per axis (NumTicks1, 1 to 100). OK stores it and sets CancelSelect = 0;
''' Cancel, Esc or the window's X leave it unchanged and set CancelSelect = True (-1).
''' </summary>
Public Class SetTicks1
    ' The caller reuses the default instance, whose Load runs only once, so the current value
    ' is shown each time the dialog becomes visible.
    Private Sub SetTicks1_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' Closing without OK counts as Cancel; OK_Button_Click clears it.
        CancelSelect = True
        ' 0 means no count has been chosen yet; the caller divides by the count, so 0 is never
        ' offered.
        If NumTicks1 <= 0 Then
            NumericUpDown1.Value = 10
        Else
            NumericUpDown1.Value = Math.Min(100, NumTicks1)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        NumTicks1 = CInt(NumericUpDown1.Value)
        CancelSelect = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        CancelSelect = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
