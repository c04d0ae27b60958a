''' <summary>
''' Paper size of the plot in centimetres (XplotSize, YplotSize) and whether the map is sized to
''' the window instead (AutosizeMap1). OK stores them and sets Cancel1 = 0; Cancel, Esc or the
''' window's X leave them unchanged and set Cancel1 = True (-1).
''' </summary>
Public Class ResizePlot1
    ' The callers reuse the default instance, whose Load runs only once, so the current values
    ' are shown each time the dialog becomes visible.
    Private Sub ResizePlot1_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' Closing without OK counts as Cancel; OK_Button_Click clears it.
        Cancel1 = True
        ' A size that has not been set (0) shows as A4 landscape.
        NumericUpDown1.Value = Clamp(IIf(XplotSize > 0, XplotSize, 29.7!), NumericUpDown1)
        NumericUpDown2.Value = Clamp(IIf(YplotSize > 0, YplotSize, 21.0!), NumericUpDown2)
        CheckBox1.Checked = AutosizeMap1
        CheckBox1_CheckedChanged(Nothing, EventArgs.Empty)
    End Sub

    ' Rounds v to the box's decimal places and limits it to the box's range.
    Private Function Clamp(ByVal v As Single, ByVal box As NumericUpDown) As Decimal
        Dim d As Decimal = Math.Round(CDec(v), box.DecimalPlaces)
        Return Math.Max(box.Minimum, Math.Min(box.Maximum, d))
    End Function

    ' With autosize on, the window decides the size, so the size boxes are not used.
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.CheckedChanged
        NumericUpDown1.Enabled = Not CheckBox1.Checked
        NumericUpDown2.Enabled = Not CheckBox1.Checked
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        XplotSize = CSng(NumericUpDown1.Value)
        YplotSize = CSng(NumericUpDown2.Value)
        AutosizeMap1 = CheckBox1.Checked
        Cancel1 = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Cancel1 = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
