<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ContMap
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private dk As System.ComponentModel.IContainer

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
    Private iz As Integer
    Private ៗᙂ As Boolean
    Private ja As String
    Private jb As Boolean
    Private jc As Single
    Private jd As Single
    Private je As Single
    Private jf As Short
    Private jg As Boolean
    Private jh As Integer
    Private ji As Single
    Private jj As Single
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
