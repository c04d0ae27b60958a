' Declares the menu items, separators, scroll bars, toolbar label and text box, and two TeeChart
' tools that the ContMap form works with. They are WithEvents fields so that handlers elsewhere in
' the partial class can attach to them through Handles clauses. The only logic here reruns
' UpdateZOrder each time the form is activated.
Partial Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring these fields WithEvents lets any method in the class subscribe with a Handles
    ''' clause instead of AddHandler.
    ''' </summary>
    Friend WithEvents E0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These scroll bars are form controls, separate from the chart's own scrolling tool below.
    ''' </summary>
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These are TeeChart tool objects, not Windows Forms controls.
    ''' </summary>
    Friend WithEvents AxisScroll1 As Steema.TeeChart.Tools.AxisScroll
    Friend WithEvents ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChartImage1 As Steema.TeeChart.Tools.ChartImage

    ''' <summary>
    ''' Activated fires on every activation, including the first show and each return from another
    ''' window, so UpdateZOrder runs many times, not once.
    ''' </summary>
    Private Sub ContMap_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.UpdateZOrder()
    End Sub
End Class
