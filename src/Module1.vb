Imports System.Drawing.Drawing2D

Module Module1
    ' Licence
    Public LicenseCode1 As String

    ' Program folder, where the manual and the wizard are found
    Public AppPath As String = My.Application.Info.DirectoryPath

    ' Input file and plot state
    Public Filename1 As String
    Public Filter1 As Integer
    Public Delimiter1 As String = vbTab
    Public Skip1 As Integer
    Public Num As Integer
    Public GlobXMin As Double
    Public GlobXMax As Double
    Public GlobYMin As Double
    Public GlobYMax As Double
    Public Plotfromfile As Boolean
    Public ContLoaded As Boolean
    Public Quick3D1 As Boolean
    Public ColModel As Integer = 1
    ' Dialog results: -1 (True) means the dialog was cancelled
    Public Cancel1 As Integer
    Public CancelSelect As Integer

    ' Per-sample data of a plot that does not come from a file
    Public Min1() As Double
    Public Min2() As Double
    Public Min3() As Double
    Public Sample() As String
    Public Rockname() As String
    Public Symbol() As Single
    Public SampleColor() As Integer
    ' OLE colours of the colour codes 1 to 15
    Public ColSet1() As Integer = {0, &H0, &H800000, &H8000, &H808000, &H80, &H800080, &H8080, &HC0C0C0,
                                   &H808080, &HFF0000, &HFF00, &HFFFF00, &HFF, &HFF00FF, &HFFFF}

    ' Map settings
    Public Title11 As String = ""
    Public AxesTitle() As String = {"", "X", "Y", "Z", ""}
    Public AutoPlotScale As Boolean = True
    Public View As Boolean
    Public GraphType As String
    Public DTables As Integer
    Public ArrayCount3 As Integer
    Public DisplayLabels1 As Integer
    Public Fieldlines1 As Integer
    Public Tickmarks1 As Integer
    Public LinePlot As Boolean
    Public SymbolSolid As Boolean
    Public SymbSize1 As Single = 12
    Public DefaultColor As Integer
    Public FontColor1 As Integer
    Public BordSize1 As Integer
    Public ValueFormat1 As String = "0.0"
    Public MinXT1 As Single
    Public MaxXT1 As Single
    Public MinYT1 As Single
    Public MaxYT1 As Single
    Public NumTicks1 As Integer
    Public XplotSize As Single
    Public YplotSize As Single
    Public AutosizeMap1 As Boolean = True

    ' Axis label font
    Public AxesFont1 As String = "Arial"
    Public AxesFontSize1 As Single = 11
    Public AxesFontBold1 As Boolean
    Public AxesFontItalic1 As Boolean
    Public AxesFontUnderline1 As Boolean
    Public AxesFontStrikeOut1 As Boolean
    Public AxesFontColor1 As Integer
    ' Axis title font
    Public AxesTFont1 As String = "Arial"
    Public AxesTFontSize1 As Single = 12
    Public AxesTFontBold1 As Boolean = True
    Public AxesTFontItalic1 As Boolean
    Public AxesTFontUnderline1 As Boolean
    Public AxesTFontStrikeOut1 As Boolean
    Public AxesTFontColor1 As Integer
    ' Map title font
    Public TitleFont1 As String = "Arial"
    Public TitleFontSize1 As Single = 16
    Public TitleFontBold1 As Boolean = True
    Public TitleFontItalic1 As Boolean
    Public TitleFontUnderline1 As Boolean
    Public TitleFontStrikeOut1 As Boolean
    Public TitleFontColor1 As Integer

    ' Drawing dialogs
    Public LineWidth1 As Single = 1
    Public LineStyle1 As DashStyle = DashStyle.Solid
    Public FillPat1 As HatchStyle = HatchStyle.Cross
    Public NewSymbolFont As Font
    Public NewSymbolColor As Color
    Public SelSymbol As Integer
    Public GlobStrike As Single
    Public GlobStrikeVal As Single
    Public GlobStrikePat As Single
    Public GlobStrikeSize As Single = 12
    Public GlobPatFont As String
    Public GlobPatSize As Single
    Public GlobPatType As Integer

    ' Symbol/pattern legend
    Public NumSymbol2 As Integer
    Public SymbolLabel2() As Integer
    Public SymbolFont2() As String
    Public SymbolColor2() As Color

    ''' <summary>
    ''' Checks LicenseCode1. A refused code is reported and the program ends.
    ''' </summary>
    Public Sub GetLicenseInfo()
        Dim check As New LogicNP.LicenseCheck
        If Not check.Validate(LicenseCode1) Then
            MsgBox("The licence code is not valid. Contour3DMS will close.", MsgBoxStyle.Critical, "Licence")
            End
        End If
    End Sub

    ''' <summary>
    ''' Reads Filename1, split by Delimiter1 after Skip1 lines, as x y z points into Kriging.Min1A,
    ''' Min2A and Min3A. A line whose first three fields are not all numbers (a heading, a blank line)
    ''' is skipped, so Num counts only the points read; a file that cannot be read gives Num = 0.
    ''' </summary>
    Public Sub ReadFile1()
        Dim Lines() As String
        Dim Fields() As String
        Dim X, Y, Z As Double
        Dim i As Integer
        Num = 0
        On Error GoTo ReadError
        Lines = System.IO.File.ReadAllLines(Filename1)
        ReDim Kriging.Min1A(Lines.Length)
        ReDim Kriging.Min2A(Lines.Length)
        ReDim Kriging.Min3A(Lines.Length)
        For i = Skip1 To Lines.Length - 1
            Fields = Lines(i).Split(New String() {Delimiter1}, StringSplitOptions.RemoveEmptyEntries)
            If Fields.Length >= 3 AndAlso Double.TryParse(Fields(0), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, X) _
                AndAlso Double.TryParse(Fields(1), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Y) _
                AndAlso Double.TryParse(Fields(2), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Z) Then
                Kriging.Min1A(Num) = X
                Kriging.Min2A(Num) = Y
                Kriging.Min3A(Num) = Z
                If Num = 0 Or X < GlobXMin Then GlobXMin = X
                If Num = 0 Or X > GlobXMax Then GlobXMax = X
                If Num = 0 Or Y < GlobYMin Then GlobYMin = Y
                If Num = 0 Or Y > GlobYMax Then GlobYMax = Y
                If Num = 0 Or Z < Kriging.ZMin Then Kriging.ZMin = Z
                If Num = 0 Or Z > Kriging.ZMax Then Kriging.ZMax = Z
                Num = Num + 1
            End If
        Next
        Exit Sub
ReadError:
        Num = 0
    End Sub
End Module
