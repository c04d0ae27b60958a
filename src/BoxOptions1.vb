Imports System.Drawing.Drawing2D

''' <summary>
''' Line and box options: line width (LineWidth1), line style (LineStyle1) and fill pattern
''' (FillPat1). OK stores them and sets Cancel1 = 0; Cancel, Esc or the window's X leave them
''' unchanged and set Cancel1 = -1.
''' </summary>
Public Class BoxOptions1
    ' The dash styles in the order of ComboBox1's items.
    Private ReadOnly Styles() As DashStyle = {DashStyle.Solid, DashStyle.Dash, DashStyle.Dot, DashStyle.DashDot, DashStyle.DashDotDot}

    ' The callers reuse the default instance, whose Load runs only once, so the current values
    ' are shown each time the dialog becomes visible.
    Private Sub BoxOptions1_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' Closing without OK counts as Cancel; OK_Button_Click clears it.
        Cancel1 = -1
        If ComboBox2.Items.Count = 0 Then
            For Each n As String In [Enum].GetNames(GetType(HatchStyle))
                ' Min, Max and LargeGrid are other names for Horizontal and Cross.
                If n <> "Min" And n <> "Max" And n <> "LargeGrid" Then ComboBox2.Items.Add(n)
            Next
        End If
        NumericUpDown1.Value = CDec(Math.Max(1, Math.Min(10, Math.Round(LineWidth1))))
        ' A style not in the list (e.g. Custom) shows as Solid.
        ComboBox1.SelectedIndex = Math.Max(0, Array.IndexOf(Styles, LineStyle1))
        ComboBox2.SelectedIndex = 0
        For i As Integer = 0 To ComboBox2.Items.Count - 1
            If HatchAt(i) = FillPat1 Then
                ComboBox2.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Function HatchAt(ByVal index As Integer) As HatchStyle
        Return CType([Enum].Parse(GetType(HatchStyle), CStr(ComboBox2.Items(index))), HatchStyle)
    End Function

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        LineWidth1 = CSng(NumericUpDown1.Value)
        LineStyle1 = Styles(Math.Max(0, ComboBox1.SelectedIndex))
        If ComboBox2.SelectedIndex >= 0 Then FillPat1 = HatchAt(ComboBox2.SelectedIndex)
        Cancel1 = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Cancel1 = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
