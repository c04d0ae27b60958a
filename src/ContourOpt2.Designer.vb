<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContourOpt2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Grid columns:"
        Me.Controls.Add(Me.Label1)
        Me.NumericUpDown1.Location = New System.Drawing.Point(130, 12)
        Me.NumericUpDown1.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown1.Minimum = New Decimal(2)
        Me.NumericUpDown1.Maximum = New Decimal(1000)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Text = "Grid rows:"
        Me.Controls.Add(Me.Label2)
        Me.NumericUpDown2.Location = New System.Drawing.Point(130, 38)
        Me.NumericUpDown2.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown2.Minimum = New Decimal(2)
        Me.NumericUpDown2.Maximum = New Decimal(1000)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Text = "Method:"
        Me.Controls.Add(Me.Label3)
        Me.ComboBox1.Location = New System.Drawing.Point(130, 64)
        Me.ComboBox1.Size = New System.Drawing.Size(150, 20)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"Kriging, linear", "Kriging, spherical", "Kriging, exponential", "Kriging, gaussian", "Inverse distance"})
        Me.Controls.Add(Me.ComboBox1)
        Me.CheckBox1.Location = New System.Drawing.Point(12, 90)
        Me.CheckBox1.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox1.Text = "Block kriging"
        Me.Controls.Add(Me.CheckBox1)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Text = "Nugget (C0):"
        Me.Controls.Add(Me.Label5)
        Me.NumericUpDown3.Location = New System.Drawing.Point(130, 116)
        Me.NumericUpDown3.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown3.Minimum = New Decimal(0)
        Me.NumericUpDown3.Maximum = New Decimal(1000000000)
        Me.NumericUpDown3.DecimalPlaces = 3
        Me.Controls.Add(Me.NumericUpDown3)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Text = "Sill (C1):"
        Me.Controls.Add(Me.Label6)
        Me.NumericUpDown4.Location = New System.Drawing.Point(130, 142)
        Me.NumericUpDown4.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown4.Minimum = New Decimal(0)
        Me.NumericUpDown4.Maximum = New Decimal(1000000000)
        Me.NumericUpDown4.DecimalPlaces = 3
        Me.Controls.Add(Me.NumericUpDown4)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 171)
        Me.Label7.Text = "Contour levels:"
        Me.Controls.Add(Me.Label7)
        Me.NumericUpDown5.Location = New System.Drawing.Point(130, 168)
        Me.NumericUpDown5.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown5.Minimum = New Decimal(1)
        Me.NumericUpDown5.Maximum = New Decimal(50)
        Me.Controls.Add(Me.NumericUpDown5)
        Me.CheckBox2.Location = New System.Drawing.Point(12, 194)
        Me.CheckBox2.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox2.Text = "Automatic contour levels"
        Me.Controls.Add(Me.CheckBox2)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 223)
        Me.Label9.Text = "Minimum contour:"
        Me.Controls.Add(Me.Label9)
        Me.TextBox1.Location = New System.Drawing.Point(130, 220)
        Me.TextBox1.Size = New System.Drawing.Size(150, 20)
        Me.Controls.Add(Me.TextBox1)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 249)
        Me.Label10.Text = "Maximum contour:"
        Me.Controls.Add(Me.Label10)
        Me.TextBox2.Location = New System.Drawing.Point(130, 246)
        Me.TextBox2.Size = New System.Drawing.Size(150, 20)
        Me.Controls.Add(Me.TextBox2)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 275)
        Me.Label11.Text = "Decimal places:"
        Me.Controls.Add(Me.Label11)
        Me.NumericUpDown6.Location = New System.Drawing.Point(130, 272)
        Me.NumericUpDown6.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown6.Minimum = New Decimal(0)
        Me.NumericUpDown6.Maximum = New Decimal(6)
        Me.Controls.Add(Me.NumericUpDown6)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 301)
        Me.Label12.Text = "Label size:"
        Me.Controls.Add(Me.Label12)
        Me.NumericUpDown7.Location = New System.Drawing.Point(130, 298)
        Me.NumericUpDown7.Size = New System.Drawing.Size(150, 20)
        Me.NumericUpDown7.Minimum = New Decimal(4)
        Me.NumericUpDown7.Maximum = New Decimal(48)
        Me.Controls.Add(Me.NumericUpDown7)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 327)
        Me.Label13.Text = "Palette:"
        Me.Controls.Add(Me.Label13)
        Me.ComboBox2.Location = New System.Drawing.Point(130, 324)
        Me.ComboBox2.Size = New System.Drawing.Size(150, 20)
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Items.AddRange(New Object() {"Rainbow", "Pale", "Strong", "Gray scale"})
        Me.Controls.Add(Me.ComboBox2)
        Me.Button1.Location = New System.Drawing.Point(130, 358)
        Me.Button1.Size = New System.Drawing.Size(72, 24)
        Me.Button1.Text = "OK"
        Me.Controls.Add(Me.Button1)
        Me.Button2.Location = New System.Drawing.Point(210, 358)
        Me.Button2.Size = New System.Drawing.Size(72, 24)
        Me.Button2.Text = "Cancel"
        Me.Controls.Add(Me.Button2)
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 394)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ContourOpt2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contour Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
