<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XYGraph1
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
        Me.components = New System.ComponentModel.Container()
        Me.TChart1 = New Steema.TeeChart.TChart()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'TChart1
        '
        Me.TChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TChart1.Name = "TChart1"
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'XYGraph1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.TChart1)
        Me.Name = "XYGraph1"
        Me.Text = "XY Graph"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TChart1 As Steema.TeeChart.TChart
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
End Class
