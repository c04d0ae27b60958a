<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContourChart3D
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
        Me.TChart1 = New Steema.TeeChart.TChart()
        Me.Surface1 = New Steema.TeeChart.Styles.Surface()
        Me.Rotate1 = New Steema.TeeChart.Tools.Rotate()
        Me.SuspendLayout()
        '
        'TChart1
        '
        Me.TChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TChart1.Name = "TChart1"
        Me.TChart1.Series.Add(Me.Surface1)
        Me.TChart1.Tools.Add(Me.Rotate1)
        '
        'ContourChart3D
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.TChart1)
        Me.Name = "ContourChart3D"
        Me.Text = "3D Chart"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TChart1 As Steema.TeeChart.TChart
    Friend WithEvents Surface1 As Steema.TeeChart.Styles.Surface
    Friend WithEvents Rotate1 As Steema.TeeChart.Tools.Rotate
End Class
