<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ContMap
    Inherits System.Windows.Forms.Form

    Private dk As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDiagramAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyDiagramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDiagramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoDrawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.BoxDraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineDrawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SymbolPenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AxesFontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AxesLabelFontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.DiagramColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BorderSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TickMarksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrueToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.E0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrueToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SampleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RocknameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SymbolDescriprtionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PatternsSymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChartLegendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DSurfaceMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom100ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom80ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom60ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom40ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrueToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrueToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrueToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrueToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.RockClassificationWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutContourMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.XToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.XToolStripTextBox1 = New System.Windows.Forms.ToolStripLabel()
        Me.YToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.YToolStripTextBox1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.PointsToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.TChart1 = New Steema.TeeChart.TChart()
        Me.IsoSurface1 = New Steema.TeeChart.Styles.IsoSurface()
        Me.Surface1 = New Steema.TeeChart.Styles.Surface()
        Me.ColorGrid1 = New Steema.TeeChart.Styles.ColorGrid()
        Me.Contour1 = New Steema.TeeChart.Styles.Contour()
        Me.Line1 = New Steema.TeeChart.Styles.Line()
        Me.Smoothing1 = New Steema.TeeChart.Functions.Smoothing()
        Me.DrawLine1 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine2 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine3 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine4 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine5 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine6 = New Steema.TeeChart.Tools.DrawLine()
        Me.DrawLine7 = New Steema.TeeChart.Tools.DrawLine()
        Me.Annotation1 = New Steema.TeeChart.Tools.Annotation()
        Me.RectangleTool1 = New Steema.TeeChart.Tools.RectangleTool()
        Me.Rotate1 = New Steema.TeeChart.Tools.Rotate()
        Me.LegendScrollBar1 = New Steema.TeeChart.Tools.LegendScrollBar()
        Me.AxisScroll1 = New Steema.TeeChart.Tools.AxisScroll()
        Me.ChartImage1 = New Steema.TeeChart.Tools.ChartImage()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        'MenuStrip1
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(900, 24)
        'FileToolStripMenuItem
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenTemplateToolStripMenuItem, Me.ToolStripMenuItem33, Me.ToolStripMenuItem26, Me.SaveDiagramAsToolStripMenuItem, Me.ToolStripSeparator7, Me.CopyDiagramToolStripMenuItem, Me.ToolStripSeparator11, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.PrintDiagramToolStripMenuItem, Me.ToolStripSeparator8, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "&File"
        Me.OpenTemplateToolStripMenuItem.Name = "OpenTemplateToolStripMenuItem"
        Me.OpenTemplateToolStripMenuItem.Text = "Open Template"
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Text = "Open Plan"
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Text = "Save Plan"
        Me.SaveDiagramAsToolStripMenuItem.Name = "SaveDiagramAsToolStripMenuItem"
        Me.SaveDiagramAsToolStripMenuItem.Text = "Save Diagram As"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.CopyDiagramToolStripMenuItem.Name = "CopyDiagramToolStripMenuItem"
        Me.CopyDiagramToolStripMenuItem.Text = "Copy Diagram"
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Page Setup"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Print Setup"
        Me.PrintDiagramToolStripMenuItem.Name = "PrintDiagramToolStripMenuItem"
        Me.PrintDiagramToolStripMenuItem.Text = "Print Diagram"
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Text = "Close"
        'EditToolStripMenuItem
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoDrawToolStripMenuItem, Me.ToolStripMenuItem11, Me.DeleteAllToolStripMenuItem, Me.ToolStripSeparator10, Me.BoxDraToolStripMenuItem, Me.LineDrawToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripMenuItem23, Me.ToolStripMenuItem24, Me.ToolStripMenuItem22, Me.ToolStripSeparator14, Me.InsertTextToolStripMenuItem, Me.SymbolToolStripMenuItem, Me.SymbolPenToolStripMenuItem, Me.FontsToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Text = "&Edit"
        Me.UndoDrawToolStripMenuItem.Name = "UndoDrawToolStripMenuItem"
        Me.UndoDrawToolStripMenuItem.Text = "Undo Draw"
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Text = "Redo"
        Me.DeleteAllToolStripMenuItem.Name = "DeleteAllToolStripMenuItem"
        Me.DeleteAllToolStripMenuItem.Text = "Delete All"
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.BoxDraToolStripMenuItem.Name = "BoxDraToolStripMenuItem"
        Me.BoxDraToolStripMenuItem.Text = "Box Draw"
        Me.LineDrawToolStripMenuItem.Name = "LineDrawToolStripMenuItem"
        Me.LineDrawToolStripMenuItem.Text = "Line Draw"
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "Ellipse"
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Text = "Filled Box"
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Text = "Filled Ellipse"
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Text = "Strike Symbol"
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.InsertTextToolStripMenuItem.Name = "InsertTextToolStripMenuItem"
        Me.InsertTextToolStripMenuItem.Text = "Insert Text"
        Me.SymbolToolStripMenuItem.Name = "SymbolToolStripMenuItem"
        Me.SymbolToolStripMenuItem.Text = "Symbol"
        Me.SymbolPenToolStripMenuItem.Name = "SymbolPenToolStripMenuItem"
        Me.SymbolPenToolStripMenuItem.Text = "Symbol Pen"
        Me.FontsToolStripMenuItem.Name = "FontsToolStripMenuItem"
        Me.FontsToolStripMenuItem.Text = "Fonts"
        'OptionsToolStripMenuItem
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AxesFontToolStripMenuItem, Me.AxesLabelFontToolStripMenuItem, Me.ToolStripSeparator12, Me.DiagramColorToolStripMenuItem, Me.DrawColorToolStripMenuItem, Me.ToolStripSeparator13, Me.SetTitleToolStripMenuItem, Me.BordersToolStripMenuItem, Me.BorderSizeToolStripMenuItem, Me.ToolStripSeparator16, Me.ShowGridToolStripMenuItem, Me.TickMarksToolStripMenuItem, Me.ToolStripMenuItem41, Me.ToolStripSeparator17, Me.ToolStripMenuItem35, Me.ToolStripMenuItem28, Me.ToolStripMenuItem40, Me.ToolStripSeparator19, Me.ToolStripMenuItem4, Me.SymbolDescriprtionsToolStripMenuItem, Me.PatternsSymbolsToolStripMenuItem, Me.ToolStripSeparator21, Me.ChartLegendToolStripMenuItem, Me.ChartEditorToolStripMenuItem, Me.ToolStripMenuItem42, Me.ToolStripSeparator24, Me.ToolStripMenuItem12, Me.ToolStripMenuItem14, Me.ToolStripMenuItem15, Me.ToolStripMenuItem16, Me.ColorGridToolStripMenuItem, Me.DSurfaceMapToolStripMenuItem, Me.DChartToolStripMenuItem, Me.ToolStripSeparator6, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.ToolStripSeparator9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem13, Me.ToolStripMenuItem27, Me.ToolStripMenuItem34, Me.ToolStripSeparator15, Me.ToolStripMenuItem19, Me.ToolStripMenuItem21, Me.ToolStripMenuItem20, Me.ToolStripSeparator18, Me.ToolStripMenuItem36, Me.ToolStripSeparator20, Me.ToolStripMenuItem25})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Text = "&Options"
        Me.AxesFontToolStripMenuItem.Name = "AxesFontToolStripMenuItem"
        Me.AxesFontToolStripMenuItem.Text = "Axes Font"
        Me.AxesLabelFontToolStripMenuItem.Name = "AxesLabelFontToolStripMenuItem"
        Me.AxesLabelFontToolStripMenuItem.Text = "Axes Label Font"
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.DiagramColorToolStripMenuItem.Name = "DiagramColorToolStripMenuItem"
        Me.DiagramColorToolStripMenuItem.Text = "Diagram Color"
        Me.DrawColorToolStripMenuItem.Name = "DrawColorToolStripMenuItem"
        Me.DrawColorToolStripMenuItem.Text = "Draw Color"
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.SetTitleToolStripMenuItem.Name = "SetTitleToolStripMenuItem"
        Me.SetTitleToolStripMenuItem.Text = "Set Title"
        Me.BordersToolStripMenuItem.Name = "BordersToolStripMenuItem"
        Me.BordersToolStripMenuItem.Text = "Borders"
        Me.BorderSizeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9})
        Me.BorderSizeToolStripMenuItem.Name = "BorderSizeToolStripMenuItem"
        Me.BorderSizeToolStripMenuItem.Text = "Border Size"
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Text = "1"
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "2"
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "3"
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Text = "4"
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Text = "5"
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ShowGridToolStripMenuItem.Name = "ShowGridToolStripMenuItem"
        Me.ShowGridToolStripMenuItem.Text = "Show Grid"
        Me.TickMarksToolStripMenuItem.Name = "TickMarksToolStripMenuItem"
        Me.TickMarksToolStripMenuItem.Text = "Tick Marks"
        Me.ToolStripMenuItem41.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem6, Me.FalseToolStripMenuItem6})
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Text = "Minor Ticks"
        Me.TrueToolStripMenuItem6.Name = "TrueToolStripMenuItem6"
        Me.TrueToolStripMenuItem6.Text = "True"
        Me.FalseToolStripMenuItem6.Name = "FalseToolStripMenuItem6"
        Me.FalseToolStripMenuItem6.Text = "False"
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripMenuItem35.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem37, Me.ToolStripMenuItem38, Me.ToolStripMenuItem39, Me.E0ToolStripMenuItem})
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Text = "Number Format"
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Text = "0"
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Text = "0.0"
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Text = "#,##0.00"
        Me.E0ToolStripMenuItem.Name = "E0ToolStripMenuItem"
        Me.E0ToolStripMenuItem.Text = "#.0E+0"
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Text = "Scale Ticks"
        Me.ToolStripMenuItem40.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem5, Me.FalseToolStripMenuItem5})
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Text = "Axis Scroll"
        Me.TrueToolStripMenuItem5.Name = "TrueToolStripMenuItem5"
        Me.TrueToolStripMenuItem5.Text = "True"
        Me.FalseToolStripMenuItem5.Name = "FalseToolStripMenuItem5"
        Me.FalseToolStripMenuItem5.Text = "False"
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SampleToolStripMenuItem, Me.RocknameToolStripMenuItem, Me.StandardToolStripMenuItem})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = "Symbol Labels"
        Me.SampleToolStripMenuItem.Checked = True
        Me.SampleToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SampleToolStripMenuItem.Name = "SampleToolStripMenuItem"
        Me.SampleToolStripMenuItem.Text = "Sample"
        Me.RocknameToolStripMenuItem.Name = "RocknameToolStripMenuItem"
        Me.RocknameToolStripMenuItem.Text = "Rock Name"
        Me.StandardToolStripMenuItem.Name = "StandardToolStripMenuItem"
        Me.StandardToolStripMenuItem.Text = "Standard"
        Me.SymbolDescriprtionsToolStripMenuItem.Name = "SymbolDescriprtionsToolStripMenuItem"
        Me.SymbolDescriprtionsToolStripMenuItem.Text = "Symbol Descriptions"
        Me.PatternsSymbolsToolStripMenuItem.Name = "PatternsSymbolsToolStripMenuItem"
        Me.PatternsSymbolsToolStripMenuItem.Text = "Patterns/Symbols"
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ChartLegendToolStripMenuItem.Checked = True
        Me.ChartLegendToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChartLegendToolStripMenuItem.Name = "ChartLegendToolStripMenuItem"
        Me.ChartLegendToolStripMenuItem.Text = "Chart Legend"
        Me.ChartEditorToolStripMenuItem.Name = "ChartEditorToolStripMenuItem"
        Me.ChartEditorToolStripMenuItem.Text = "Chart Editor"
        Me.ToolStripMenuItem42.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeToolStripMenuItem, Me.RemoveToolStripMenuItem})
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Text = "Background Image"
        Me.ChangeToolStripMenuItem.Name = "ChangeToolStripMenuItem"
        Me.ChangeToolStripMenuItem.Text = "Change"
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Text = "Remove"
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Text = "Contour"
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Text = "Contour Lines"
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Text = "Filled Contour"
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Text = "Filled Colour Each"
        Me.ColorGridToolStripMenuItem.Name = "ColorGridToolStripMenuItem"
        Me.ColorGridToolStripMenuItem.Text = "Color Grid"
        Me.DSurfaceMapToolStripMenuItem.Name = "DSurfaceMapToolStripMenuItem"
        Me.DSurfaceMapToolStripMenuItem.Text = "3D Surface Map"
        Me.DChartToolStripMenuItem.Name = "DChartToolStripMenuItem"
        Me.DChartToolStripMenuItem.Text = "3D Chart"
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Text = "Grid Statistics"
        Me.ToolStripMenuItem18.Checked = True
        Me.ToolStripMenuItem18.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Text = "Walls and Axes"
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripMenuItem10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem, Me.FalseToolStripMenuItem})
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Text = "Rotate"
        Me.TrueToolStripMenuItem.Name = "TrueToolStripMenuItem"
        Me.TrueToolStripMenuItem.Text = "True"
        Me.FalseToolStripMenuItem.Name = "FalseToolStripMenuItem"
        Me.FalseToolStripMenuItem.Text = "False"
        Me.ToolStripMenuItem13.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Zoom100ToolStripMenuItem, Me.Zoom80ToolStripMenuItem, Me.Zoom60ToolStripMenuItem, Me.Zoom40ToolStripMenuItem})
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Text = "Zoom"
        Me.Zoom100ToolStripMenuItem.Name = "Zoom100ToolStripMenuItem"
        Me.Zoom100ToolStripMenuItem.Text = "100%"
        Me.Zoom80ToolStripMenuItem.Name = "Zoom80ToolStripMenuItem"
        Me.Zoom80ToolStripMenuItem.Text = "80%"
        Me.Zoom60ToolStripMenuItem.Name = "Zoom60ToolStripMenuItem"
        Me.Zoom60ToolStripMenuItem.Text = "60%"
        Me.Zoom40ToolStripMenuItem.Name = "Zoom40ToolStripMenuItem"
        Me.Zoom40ToolStripMenuItem.Text = "40%"
        Me.ToolStripMenuItem27.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem29, Me.ToolStripMenuItem30, Me.ToolStripMenuItem31, Me.ToolStripMenuItem32, Me.ToolStripLabel5, Me.ToolStripTextBox1})
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Text = "Zoom In"
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Text = "125%"
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Text = "75%"
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Text = "50%"
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Text = "25%"
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Text = "Zoom %:"
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(50, 23)
        Me.ToolStripMenuItem34.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem4, Me.FalseToolStripMenuItem4})
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Text = "Mouse Zoom"
        Me.TrueToolStripMenuItem4.Name = "TrueToolStripMenuItem4"
        Me.TrueToolStripMenuItem4.Text = "True"
        Me.FalseToolStripMenuItem4.Name = "FalseToolStripMenuItem4"
        Me.FalseToolStripMenuItem4.Text = "False"
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripMenuItem19.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem2, Me.FalseToolStripMenuItem2})
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Text = "Sides"
        Me.TrueToolStripMenuItem2.Name = "TrueToolStripMenuItem2"
        Me.TrueToolStripMenuItem2.Text = "True"
        Me.FalseToolStripMenuItem2.Name = "FalseToolStripMenuItem2"
        Me.FalseToolStripMenuItem2.Text = "False"
        Me.ToolStripMenuItem21.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem3, Me.FalseToolStripMenuItem3})
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Text = "Contour Pens"
        Me.TrueToolStripMenuItem3.Name = "TrueToolStripMenuItem3"
        Me.TrueToolStripMenuItem3.Text = "True"
        Me.FalseToolStripMenuItem3.Name = "FalseToolStripMenuItem3"
        Me.FalseToolStripMenuItem3.Text = "False"
        Me.ToolStripMenuItem20.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem1, Me.FalseToolStripMenuItem1})
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Text = "Custom Lines"
        Me.TrueToolStripMenuItem1.Name = "TrueToolStripMenuItem1"
        Me.TrueToolStripMenuItem1.Text = "True"
        Me.FalseToolStripMenuItem1.Name = "FalseToolStripMenuItem1"
        Me.FalseToolStripMenuItem1.Text = "False"
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Text = "Resize Plot"
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Text = "Paper Size"
        'HelpToolStripMenuItem
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ToolStripSeparator22, Me.RockClassificationWizardToolStripMenuItem, Me.ToolStripSeparator23, Me.AboutContourMSToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "&Help"
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Text = "Contents"
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.RockClassificationWizardToolStripMenuItem.Name = "RockClassificationWizardToolStripMenuItem"
        Me.RockClassificationWizardToolStripMenuItem.Text = "Rock Classification Wizard"
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.AboutContourMSToolStripMenuItem.Name = "AboutContourMSToolStripMenuItem"
        Me.AboutContourMSToolStripMenuItem.Text = "About Contour3DMS"
        'ToolStrip1
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton9, Me.ToolStripSeparator1, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton11, Me.ToolStripButton12, Me.ToolStripButton13, Me.ToolStripButton14, Me.ToolStripButton6, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton10, Me.ToolStripSeparator3, Me.XToolStripLabel1, Me.XToolStripTextBox1, Me.YToolStripLabel1, Me.YToolStripTextBox1, Me.ToolStripSeparator4, Me.ToolStripLabel2, Me.PointsToolStripLabel3, Me.ToolStripSeparator5, Me.ToolStripLabel3, Me.ToolStripTextBox2})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(900, 25)
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Undo"
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Text = "Select"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "Pen"
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Box"
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "Line"
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Text = "Ellipse"
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Text = "Filled Box"
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Text = "Filled Ellipse"
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Text = "Strike"
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Symbol"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Text"
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Text = "Insert Text"
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Text = "Fonts"
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Text = "Color"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.XToolStripLabel1.Name = "XToolStripLabel1"
        Me.XToolStripLabel1.Text = "X:"
        Me.XToolStripTextBox1.AutoSize = False
        Me.XToolStripTextBox1.Name = "XToolStripTextBox1"
        Me.XToolStripTextBox1.Size = New System.Drawing.Size(60, 18)
        Me.XToolStripTextBox1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.XToolStripTextBox1.Text = "0"
        Me.YToolStripLabel1.Name = "YToolStripLabel1"
        Me.YToolStripLabel1.Text = "Y:"
        Me.YToolStripTextBox1.AutoSize = False
        Me.YToolStripTextBox1.Name = "YToolStripTextBox1"
        Me.YToolStripTextBox1.Size = New System.Drawing.Size(60, 18)
        Me.YToolStripTextBox1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.YToolStripTextBox1.Text = "0"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Text = "Points:"
        Me.PointsToolStripLabel3.Name = "PointsToolStripLabel3"
        Me.PointsToolStripLabel3.Text = "0"
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Text = "Point #:"
        Me.ToolStripTextBox2.AutoSize = False
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(50, 25)
        'TChart1
        Me.TChart1.Location = New System.Drawing.Point(0, 49)
        Me.TChart1.Name = "TChart1"
        Me.TChart1.Series.Add(Me.IsoSurface1)
        Me.TChart1.Series.Add(Me.Surface1)
        Me.TChart1.Series.Add(Me.ColorGrid1)
        Me.TChart1.Series.Add(Me.Contour1)
        Me.TChart1.Series.Add(Me.Line1)
        Me.TChart1.Size = New System.Drawing.Size(900, 651)
        Me.TChart1.Tools.Add(Me.DrawLine1)
        Me.TChart1.Tools.Add(Me.DrawLine2)
        Me.TChart1.Tools.Add(Me.DrawLine3)
        Me.TChart1.Tools.Add(Me.DrawLine4)
        Me.TChart1.Tools.Add(Me.DrawLine5)
        Me.TChart1.Tools.Add(Me.DrawLine6)
        Me.TChart1.Tools.Add(Me.DrawLine7)
        Me.TChart1.Tools.Add(Me.Annotation1)
        Me.TChart1.Tools.Add(Me.RectangleTool1)
        Me.TChart1.Tools.Add(Me.Rotate1)
        Me.TChart1.Tools.Add(Me.LegendScrollBar1)
        Me.TChart1.Tools.Add(Me.AxisScroll1)
        Me.TChart1.Tools.Add(Me.ChartImage1)
        'Line1
        Me.Line1.Function = Me.Smoothing1
        'PageSetupDialog1
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        'PrintPreviewDialog1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        'VScrollBar1
        Me.VScrollBar1.Location = New System.Drawing.Point(880, 49)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(20, 631)
        Me.VScrollBar1.Visible = False
        'HScrollBar1
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 680)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(900, 20)
        Me.HScrollBar1.Visible = False
        'ContMap
        Me.ClientSize = New System.Drawing.Size(1040, 700)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.TChart1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "ContMap"
        Me.Text = "Contour 3D"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents dl As System.Windows.Forms.ToolStrip
    Friend WithEvents dm As System.Windows.Forms.MenuStrip
    Friend WithEvents dn As System.Windows.Forms.ToolStripButton
    Friend WithEvents dp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dt As System.Windows.Forms.ToolStripButton
    Friend WithEvents du As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dv As System.Windows.Forms.ToolStripButton
    Friend WithEvents dw As System.Windows.Forms.ToolStripButton
    Friend WithEvents dx As System.Windows.Forms.ToolStripButton
    Friend WithEvents dy As System.Windows.Forms.ToolStripButton
    Friend WithEvents dz As System.Windows.Forms.ToolStripButton
    Friend WithEvents ea As System.Windows.Forms.ToolStripButton
    Friend WithEvents eb As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᠵ As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ec As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ed As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ee As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ef As System.Windows.Forms.ToolStripLabel
    Friend WithEvents eg As System.Windows.Forms.ToolStripLabel
    Friend WithEvents eh As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ei As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ej As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ek As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents el As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents em As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents en As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠾ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eq As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents er As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents es As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents et As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eu As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ew As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠳ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ez As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fc As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠠ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠡ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠢ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠣ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠤ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠥ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠦ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠧ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᠨ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᠩ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠪ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠫ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᠬ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠭ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠮ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᠯ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠰ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᠱ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᠲ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡵ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡂ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡃ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡄ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡅ As System.Windows.Forms.FontDialog
    Friend WithEvents ᡆ As System.Windows.Forms.ColorDialog
    Friend WithEvents ᡇ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡈ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡉ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡊ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡋ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ᡘ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ᡍ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡎ As System.Windows.Forms.PrintDialog
    Friend WithEvents ᡏ As System.Drawing.Printing.PrintDocument
    Friend WithEvents fe As System.Drawing.Printing.PrintDocument
    Friend WithEvents ᡑ As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ᡒ As System.Windows.Forms.PageSetupDialog
    Friend WithEvents ᡓ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ᡔ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᡕ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡖ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡗ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡀ As Steema.TeeChart.TChart
    Friend WithEvents ᡳ As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ᡚ As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ᡛ As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ᡙ As Steema.TeeChart.Tools.Annotation
    Friend WithEvents ᡝ As Steema.TeeChart.Tools.RectangleTool
    Friend WithEvents ᡞ As Steema.TeeChart.Tools.Rotate
    Friend WithEvents ᡟ As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ᡠ As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ᡡ As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ᡢ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡣ As Steema.TeeChart.Tools.LegendScrollBar
    Friend WithEvents ᡤ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᡥ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᡦ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡧ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡨ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡩ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡪ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡫ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡬ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡭ As Steema.TeeChart.Styles.IsoSurface
    Friend WithEvents ᡮ As Steema.TeeChart.Styles.Surface
    Friend WithEvents ᡯ As Steema.TeeChart.Styles.ColorGrid
    Friend WithEvents ᡰ As Steema.TeeChart.Styles.Contour
    Friend WithEvents ᡱ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᡲ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᢵ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢂ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᢃ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢄ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢇ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢈ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢉ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢊ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢋ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢘ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢍ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢎ As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ᢏ As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ᢾ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢑ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢒ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢓ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢔ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢕ As Steema.TeeChart.Styles.Line
    Friend WithEvents ᢖ As Steema.TeeChart.Functions.Smoothing
    Friend WithEvents ᢗ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ᢀ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ᢳ As System.Windows.Forms.ToolStripButton
    Friend WithEvents ᢚ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢛ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢙ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢝ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢞ As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ᢟ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᢠ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢡ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢢ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢣ As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ᢤ As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ᢥ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢦ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢧ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢨ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᢪ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fk As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fm As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᢰ As System.Windows.Forms.VScrollBar
    Friend WithEvents ᢱ As System.Windows.Forms.HScrollBar
    Friend WithEvents ᢲ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣵ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣂ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣃ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣄ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣅ As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ᣆ As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ᣇ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣈ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣉ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣊ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣋ As Steema.TeeChart.Tools.AxisScroll
    Friend WithEvents ᣘ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣍ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣎ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣏ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣑ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ᣒ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ᣓ As Steema.TeeChart.Tools.ChartImage

    Private ᣔ As Integer
    Private ᣕ As Integer
    Private ᣖ As Boolean
    Private ᣗ As Integer
    Private ᣀ As Single()
    Private ᣳ As Single()
    Private ᣚ As Single()
    Private ᣛ As Single()
    Private ᣙ As Integer()
    Private ᣝ As Integer()
    Private ᣞ As Integer
    Private ᣟ As Integer()
    Private ᣠ As Integer()
    Private ᣡ As Integer()
    Private ᣢ As Integer()
    Private ᣣ As Integer()
    Private ᣤ As Color()
    Private ᣥ As Single
    Private ᣦ As Single
    Private ᣧ As Integer
    Private ᣨ As String
    Private ᣩ As Integer
    Private ᣪ As Single
    Private ᣫ As Boolean
    Private ᣬ As String
    Private ᣭ As String()
    Private ᣮ As String()
    Private ᣯ As Single()
    Private ᣰ As Single()
    Private ᣱ As Single()
    Private ᣲ As String()
    Private fo As Integer
    Private ᤂ As String()
    Private ᤃ As Boolean
    Private ᤄ As Boolean
    Private ᤅ As Boolean
    Private ᤆ As Integer
    Private ᤇ As Integer
    Private ᤈ As Integer
    Private ᤉ As String()
    Private ᤊ As Single
    Private ᤋ As Single
    Private ᤘ As Single
    Private ᤍ As Single
    Private ᤎ As Single()
    Private ᤏ As Single()
    Private fp As Single()
    Private ᤑ As Single()
    Private ᤒ As Color()
    Private ᤓ As Integer
    Private ᤔ As Integer
    Private ᤕ As Single
    Private ᤖ As Single
    Private ᤗ As Integer()
    Private ᤀ As Integer()
    Private fq As Integer()
    Private ᤚ As Integer()
    Private ᤛ As Color()
    Private ᤙ As Single()
    Private ᤝ As Single()
    Private ᤞ As Single
    Private fr As Single()
    Private fs As Double()
    Private ft As Double()
    Private fu As Double()
    Private fv As Double()
    Private fw As System.Drawing.Drawing2D.DashStyle
    Private fx As System.Drawing.Drawing2D.DashStyle()
    Private fy As String()
    Private fz As Boolean
    Private ga As Boolean
    Private gb As Boolean
    Private gc As Single()
    Private gd As Single()
    Private ge As Boolean
    Private gf As Single
    Private gg As Single
    Private gh As Single
    Private gi As System.Drawing.Drawing2D.HatchStyle()
    Private gj As Color()
    Private gk As Boolean
    Private gl As Boolean
    Private gm As System.Drawing.Drawing2D.HatchStyle
    Private gn As Boolean()
    Private go As Boolean()
    Private gp As Boolean()
    Private gq As Boolean
    Private gs As Boolean
    Private gt As Boolean
    Private gu As Boolean
    Private gv As Single()
    Private gw As Integer
    Private ᥘ As Color()
    Private gx As String
    Private gy As String
    Private gz As Boolean
    Private ha As Single()
    Private ᥑ As Single()
    Private ᥒ As Double()
    Private ᥓ As String
    Private ᥔ As Double()
    Private ᥕ As Double()
    Private ᥖ As Double()
    Private ᥗ As Double()
    Private hb As String()
    Private ᥳ As Single()
    Private ᥚ As Boolean()
    Private ᥛ As Boolean()
    Private ᥙ As Boolean()
    Private ᥝ As Color()
    Private ᥞ As Single()
    Private ᥟ As Single()
    Private ᥠ As String()
    Private ᥡ As Single()
    Private ᥢ As Boolean()
    Private ᥣ As Boolean()
    Private ᥤ As Boolean()
    Private ᥥ As Color()
    Private ᥦ As Single()
    Private ᥧ As Single()
    Private ᥨ As Single
    Private ᥩ As Single()
    Private ᥪ As String
    Private ᥫ As Single
    Private ᥬ As Boolean
    Private ᥭ As Boolean
    Private hc As Boolean
    Private hd As Single
    Private ᥰ As Font
    Private ᥱ As Font
    Private ᥲ As Color
    Private ᙵᙂ As Color
    Private ᙂᙂ As String
    Private ᙃᙂ As Boolean
    Private ᙄᙂ As Single
    Private ᙅᙂ As Boolean
    Private ᙆᙂ As Color
    Private ᙇᙂ As Boolean
    Private ᙈᙂ As Boolean
    Private ᙉᙂ As Single
    Private ᙊᙂ As Single
    Private ᙋᙂ As String()
    Private ᙘᙂ As Color
    Private ᙍᙂ As Color
    Private ᙎᙂ As Boolean
    Private ᙏᙂ As String
    Private ᙾᙂ As Boolean
    Private ᙑᙂ As Boolean
    Private ᙒᙂ As Single()
    Private ᙓᙂ As Single()
    Private ᙔᙂ As Single()
    Private ᙕᙂ As Single()
    Private ᙖᙂ As Single()
    Private ᙗᙂ As Single()
    Private ᙀᙂ As Single()
    Private ᙳᙂ As Integer
    Private ᙚᙂ As Color
    Private ᙛᙂ As Integer
    Private ᙙᙂ As Boolean
    Private ᙝᙂ As Boolean
    Private ᙞᙂ As Integer
    Private ᙟᙂ As Boolean
    Private ᙠᙂ As Single
    Private ᙡᙂ As Single
    Private ᙢᙂ As Single
    Private ᙣᙂ As Single
    Private ᙤᙂ As Single
    Private ᙥᙂ As Boolean
    Private ᙦᙂ As Boolean
    Private ᙧᙂ As Single
    Private ᙨᙂ As Single
    Private ᙩᙂ As Single
    Private ᙪᙂ As Single
    Private ᙫᙂ As Single
    Private ᙬᙂ As Single
    Private he As Single()
    Private hf As Single()
    Private ᙯᙂ As Single()
    Private ᙰᙂ As Single()
    Private ᙱᙂ As Integer
    Private ᙲᙂ As Single()
    Private hg As Single()
    Private ᝂᙂ As Integer
    Private ᝃᙂ As Boolean
    Private ᝄᙂ As Boolean
    Private ᝅᙂ As Single
    Private ᝆᙂ As Single
    Private ᝇᙂ As Single
    Private ᝈᙂ As Single
    Private ᝉᙂ As Single
    Private ᝊᙂ As Single
    Private ᝋᙂ As Single
    Private hh As Single
    Private ᝍᙂ As Single
    Private ᝎᙂ As String
    Private ᝏᙂ As Boolean
    Private hi As Boolean
    Private ᝑᙂ As Single
    Private hj As Single
    Private hk As Single
    Private hl As Single
    Private hm As Boolean
    Private hn As Single
    Private ho As Single()
    Private ᝀᙂ As Single
    Private hp As Single()
    Private hq As Single()
    Private hr As Integer
    Private hs As Boolean
    Private ht As Boolean
    Private hu As Font
    Private hv As Single
    Private ᝠᙂ As Single
    Private ᝡᙂ As Single
    Private ᝢᙂ As Single
    Private ᝣᙂ As Single
    Private ᝤᙂ As Single
    Private ᝥᙂ As Single
    Private ᝦᙂ As Single
    Private ᝧᙂ As Single
    Private ᝨᙂ As Single
    Private ᝩᙂ As Single
    Private ᝪᙂ As Single
    Private ᝫᙂ As Single
    Private ᝬᙂ As Single
    Private hw As Integer
    Private ᝮᙂ As Integer
    Private ᝯᙂ As Integer
    Private ᝰᙂ As Integer
    Private hx As Single
    Private hy As Single
    Private hz As Single
    Private គᙂ As Single
    Private ឃᙂ As Single
    Private ងᙂ As Single
    Private ចᙂ As Single
    Private ឆᙂ As Single
    Private ជᙂ As Single
    Private ឈᙂ As Single
    Private ញᙂ As Single
    Private ដᙂ As Single
    Private ឋᙂ As Single
    Private មᙂ As Boolean
    Private ឍᙂ As Integer
    Private ណᙂ As Boolean
    Private តᙂ As Single
    Private ia As Single
    Private ទᙂ As Font
    Private ធᙂ As Single()
    Private នᙂ As Single()
    Private បᙂ As Single()
    Private ផᙂ As String()
    Private ពᙂ As Font()
    Private ភᙂ As Single
    Private កᙂ As Color()
    Private ឳᙂ As Boolean
    Private រᙂ As Boolean
    Private លᙂ As Boolean()
    Private យᙂ As Integer
    Private ឝᙂ As Single()
    Private ឞᙂ As Single()
    Private សᙂ As Single()
    Private ហᙂ As Single()
    Private ឡᙂ As Color()
    Private អᙂ As Single()
    Private ឣᙂ As Single()
    Private ឤᙂ As Single()
    Private ឥᙂ As Single()
    Private ឦᙂ As Boolean
    Private ឧᙂ As Boolean
    Private ឨᙂ As Integer()
    Private ឩᙂ As Color()
    Private ឪᙂ As Integer
    Private ឫᙂ As Single()
    Private ឬᙂ As Single()
    Private ឭᙂ As Single()
    Private ឮᙂ As Single()
    Private ឯᙂ As Single(,)
    Private ឰᙂ As Single(,)
    Private ឱᙂ As Single(,)
    Private ឲᙂ As Single(,)
    Private ib As Single()
    Private ic As Font
    Private id As Boolean
    Private ie As Integer
    Private ig As Single()
    Private ih As Single()
    Private ii As Integer
    Private ij As Single()
    Private ik As Single()
    Private il As Boolean
    Private im As Boolean
    Private io As String()
    Private ip As Integer
    Private iq As String
    Private ir As Single()
    Private it As Single()
    Private iu As Short
    Private iv As Boolean
    Private iw As Single
    Private ix As Single
    Private iy As Boolean
    Private ScaleTickCount As Integer
    Private ៗᙂ As Boolean
    Private ja As String
    Private jb As Boolean
    Private jc As Single
    Private jd As Single
    Private je As Single
    Private jf As Short
    Private jg As Boolean
    Private jh As Integer
    Private ScreenDpiX As Single
    Private ScreenDpiY As Single
    Private jk As Integer
    Private jl As Boolean
    Private jm As Boolean
    Private jn As Boolean
    Private jo As Boolean
    Private jp As Steema.TeeChart.Tools.RectangleTool()
    Private jq As Steema.TeeChart.Tools.RectangleTool()
    Private jr As Steema.TeeChart.Tools.RectangleTool()
    Private js As Steema.TeeChart.Tools.Annotation
    Private jt As Steema.TeeChart.Tools.AnnotationCallout
    Private ju As Steema.TeeChart.Tools.LegendScrollBar
    Private jv As Double()
    Private jw As Double()
    Private jx As Double(,)
    Private jy As Single
    Private jz As Double
    Private ka As Double
    Private ᠵᙂ As Single()
    Private kb As Single()
    Private kc As Single()
    Private kd As Single()
    Private ke As Single()
    Private kf As Single()
    Private kg As String()
    Private kh As Integer
    Private ki As String()
    Private kj As String()
    Private kk As Boolean
    Private kl As Single
    Private km As Integer
    Private kn As Single()
    Private ko As Single()
End Class
