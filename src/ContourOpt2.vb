''' <summary>
''' Contour options: grid size, gridding method, variogram, contour levels, labels and palette.
''' OK keeps the choices in Kriging and Module1; Cancel, or closing the window, sets Cancel1.
''' </summary>
Public Class ContourOpt2

    Private Sub ContourOpt2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Cancel1 starts True, so every way of closing except Button1 leaves it True; only Button1
        ' clears it, just before it closes the form.
        Cancel1 = True
        ' Nothing has been chosen before the first plot, so the dialog starts from plain defaults.
        If Kriging.ContLevels = 0 Then
            Kriging.GlnColumnCount = 50
            Kriging.GlnRowCount = 50
            Kriging.GlobdC1 = 1
            Kriging.ContLevels = 10
            Kriging.ContDecPoints = 1
            Kriging.ContLabelSize = 8
            Kriging.UseAutoCont = True
        End If
        ' Assigning a NumericUpDown value outside that control's Minimum to Maximum range throws,
        ' so the stored Kriging values must lie within the ranges set on these controls.
        NumericUpDown1.Value = Kriging.GlnColumnCount
        NumericUpDown2.Value = Kriging.GlnRowCount
        ComboBox1.SelectedIndex = Kriging.KrigModel
        CheckBox1.Checked = (Kriging.KrigType <> 0)
        NumericUpDown3.Value = Kriging.GlobdC0
        NumericUpDown4.Value = Kriging.GlobdC1
        NumericUpDown5.Value = Kriging.ContLevels
        CheckBox2.Checked = Kriging.UseAutoCont
        TextBox1.Text = CStr(Kriging.ContMin)
        TextBox2.Text = CStr(Kriging.ContMax)
        NumericUpDown6.Value = Kriging.ContDecPoints
        NumericUpDown7.Value = Kriging.ContLabelSize
        ' ColModel counts from 1 while the list index counts from 0, so ColModel 1 selects the
        ' first entry; Button1 adds the 1 back.
        ComboBox2.SelectedIndex = ColModel - 1
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox2.CheckedChanged
        TextBox1.Enabled = Not CheckBox2.Checked
        TextBox2.Enabled = Not CheckBox2.Checked
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The minimum and maximum are checked only when automatic contours are off; text such as
        ' "abc" in either box shows the message, stores nothing and leaves the dialog open with
        ' Cancel1 still True.
        If Not CheckBox2.Checked And (Not IsNumeric(TextBox1.Text) Or Not IsNumeric(TextBox2.Text)) Then
            MsgBox("Enter numbers for the minimum and maximum contour", MsgBoxStyle.Exclamation, "Contour Options")
            Exit Sub
        End If
        Kriging.GlnColumnCount = NumericUpDown1.Value
        Kriging.GlnRowCount = NumericUpDown2.Value
        Kriging.KrigModel = ComboBox1.SelectedIndex
        Kriging.KrigType = IIf(CheckBox1.Checked, 1, 0)
        Kriging.GlobdC0 = NumericUpDown3.Value
        Kriging.GlobdC1 = NumericUpDown4.Value
        Kriging.ContLevels = NumericUpDown5.Value
        Kriging.UseAutoCont = CheckBox2.Checked
        ' With automatic contours on, ContMin and ContMax keep their earlier values.
        If Not CheckBox2.Checked Then
            Kriging.ContMin = CSng(TextBox1.Text)
            Kriging.ContMax = CSng(TextBox2.Text)
        End If
        Kriging.ContDecPoints = NumericUpDown6.Value
        Kriging.ContLabelSize = NumericUpDown7.Value
        ColModel = ComboBox2.SelectedIndex + 1
        Cancel1 = False
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' This path leaves Cancel1 True, as Load set it.
        Me.Close()
    End Sub
End Class
