' Hit-tests a mouse position in pixels against three kinds of items on the map chart, highlights
' the item found, removes the last-hit box from testing, confirms closing of the form and writes
' the symbol legend into a rich text window. CheckObject1 tests boxes first, then popups, then
' annotations. It converts each item's data coordinates to pixels through Contour1 when that
' series is active, and otherwise through ColorGrid1. The first hit stores its index in BoxIndex
' and returns, and Delete1 acts on that stored index, so it must follow a CheckObject1 call that
' hit a box. The per-item arrays are read from index 1 up to their counts.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Steema.TeeChart

Imports Steema.TeeChart.Tools
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart.Styles
Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts of annotations and popups; CheckObject1 loops from 1 to each count, so the matching
    ''' arrays must reach at least that index.
    ''' </summary>
    Dim AnnotateNum, SymNum As Integer
    ''' <summary>
    ''' Popup corners in data units, indexed from 1; either corner may be the larger, since
    ''' CheckObject1 accepts every ordering.
    ''' </summary>
    Dim X1(), X2(), Y1(), Y2() As Double
    ''' <summary>
    ''' Set by Delete1 and never cleared here.
    ''' </summary>
    Dim SymbolDeleted As Boolean
    ''' <summary>
    ''' True only when the latest CheckObject1 call hit a popup; it is cleared after each popup that
    ''' misses.
    ''' </summary>
    Dim InsidePopup As Boolean
    Dim InsideAnnotate As Boolean
    ''' <summary>
    ''' Per-box flag; only boxes marked True are hit-tested, and Delete1 clears the flag of the box
    ''' it removes.
    ''' </summary>
    Dim PointInBoxPaint() As Boolean
    Dim PointInPopup() As Boolean
    Dim InsideAnnot() As Boolean
    ''' <summary>
    ''' Index of the item last hit by CheckObject1, shared by boxes, popups and annotations, so its
    ''' meaning depends on which loop set it.
    ''' </summary>
    Dim BoxIndex As Integer
    ''' <summary>
    ''' Half-size in pixels of each box's hit square, used for both width and height.
    ''' </summary>
    Dim CntrX() As Single
    Dim Sclr As System.Drawing.Color
    ''' <summary>
    ''' Per-box screen positions, used only as the point where a pixel half-size is converted into
    ''' data units.
    ''' </summary>
    Dim CBoxX(), CBoxY() As Single
    Dim CBNum As Integer
    Dim CBoxNumstr As String
    ''' <summary>
    ''' Top-left anchors of annotations in data units; the hit area extends the rectangle's Width
    ''' and Height in pixels right and down from here.
    ''' </summary>
    Dim CntrtX(), CntrtY() As Single
    Dim AnnoRectangles1() As RectangleTool
    ''' <summary>
    ''' Box centres in data units.
    ''' </summary>
    Dim CBOriginX(), CBOriginY() As Single

    ''' <summary>
    ''' Runs three passes and stops at the first hit, so a box wins over a popup and a popup over an
    ''' annotation. Any runtime error, such as an index past an array's end, jumps to ErrHand and
    ''' ends the call silently, keeping whatever state was already set.
    ''' </summary>
    Public Sub CheckObject1(XPix, YPix)
        Dim Dlines() As DrawLineItem
        Dim Width1, Height1 As Single
        Dim CBNum1 As Integer
        Dim X2Offset, Y2Offset As Single
        Dim XT3, YT3 As Single
        On Error GoTo ErrHand

        SetVisible1()

        CBNum1 = CBNum
        For i = 1 To CBNum1
            If PointInBoxPaint(i) = True Then
                Width1 = CntrX(i)
                Height1 = CntrX(i)


                If Contour1.Active = True Then

                    ' The hit area is a square reaching CntrX(i) pixels to each side of the box
                    ' centre; with the centre at pixel 200 and CntrX 6, X from 194 to 206 is a
                    ' hit.
                    If XPix >= Contour1.CalcXPosValue(CBOriginX(i)) - Width1 _
                            And XPix <= Contour1.CalcXPosValue(CBOriginX(i)) + Width1 _
                            And YPix >= Contour1.CalcYPosValue(CBOriginY(i)) - Height1 _
                            And YPix <= Contour1.CalcYPosValue(CBOriginY(i)) + Height1 Then

                        ' The highlight tool is driven only from code: mouse drawing and selection
                        ' are off, and Clear leaves just the one rectangle for this box.
                        DrawLine7.EnableDraw = False
                        DrawLine7.Pen.Color = Sclr
                        DrawLine7.Pen.Width = 1
                        DrawLine7.EnableSelect = False
                        DrawLine7.Active = True
                        DrawLine7.Lines.Clear()
                        DrawLine7.Pen.Style = DashStyle.Solid
                        ' Two slots are allocated but only index 0 is used.
                        ReDim Preserve Dlines(1)


                        X2Offset = CBoxX(i) + Width1
                        ' Converts the pixel half-size to data units at CBoxX(i) and subtracts it
                        ' from the centre; if 5 pixels span 0.5 units, the start X is the centre
                        ' minus 0.5.
                        X2Offset = CBOriginX(i) - (Contour1.XScreenToValue(X2Offset) - Contour1.XScreenToValue(CBoxX(i)))

                        Y2Offset = CBoxY(i) + Height1
                        ' On a normal Y axis pixels grow downward, so this difference is negative
                        ' and the start corner lies above the centre; the rectangle still spans
                        ' the centre plus and minus the half-size.
                        Y2Offset = CBOriginY(i) - (Contour1.YScreenToValue(Y2Offset) - Contour1.YScreenToValue(CBoxY(i)))

                        XT3 = CBoxX(i) + Width1
                        XT3 = CBOriginX(i) + (Contour1.XScreenToValue(XT3) - Contour1.XScreenToValue(CBoxX(i)))

                        YT3 = CBoxY(i) + Height1
                        YT3 = CBOriginY(i) + (Contour1.YScreenToValue(YT3) - Contour1.YScreenToValue(CBoxY(i)))


                        ' The item is created with DrawLine7 as its owner; the local array only
                        ' keeps a reference to it.
                        Dlines(0) = New DrawLineItem(Me.DrawLine7)
                        Dlines(0).Style = DrawLineStyle.Rectangle

                        Dlines(0).StartPos = New Steema.TeeChart.Drawing.PointDouble(X2Offset, Y2Offset)
                        Dlines(0).EndPos = New Steema.TeeChart.Drawing.PointDouble(XT3, YT3)

                        ' Records the hit box for Delete1 and returns before popups and
                        ' annotations are tested.
                        BoxIndex = i
                        Exit Sub


                    End If
                ElseIf ColorGrid1.Active = True Then
                    ' Same test and highlight as the contour branch, using ColorGrid1's
                    ' conversions; neither branch runs when both series are inactive.
                    If XPix >= ColorGrid1.CalcXPosValue(CBOriginX(i)) - Width1 _
                            And XPix <= ColorGrid1.CalcXPosValue(CBOriginX(i)) + Width1 _
                            And YPix >= ColorGrid1.CalcYPosValue(CBOriginY(i)) - Height1 _
                            And YPix <= ColorGrid1.CalcYPosValue(CBOriginY(i)) + Height1 Then

                        DrawLine7.EnableDraw = False
                        DrawLine7.Pen.Color = Sclr
                        DrawLine7.Pen.Width = 1
                        DrawLine7.EnableSelect = False
                        DrawLine7.Active = True
                        DrawLine7.Lines.Clear()
                        DrawLine7.Pen.Style = DashStyle.Solid
                        ReDim Preserve Dlines(1)


                        X2Offset = CBoxX(i) + Width1
                        X2Offset = CBOriginX(i) - (ColorGrid1.XScreenToValue(X2Offset) - ColorGrid1.XScreenToValue(CBoxX(i)))

                        Y2Offset = CBoxY(i) + Height1
                        Y2Offset = CBOriginY(i) - (ColorGrid1.YScreenToValue(Y2Offset) - ColorGrid1.YScreenToValue(CBoxY(i)))

                        XT3 = CBoxX(i) + Width1
                        XT3 = CBOriginX(i) + (ColorGrid1.XScreenToValue(XT3) - ColorGrid1.XScreenToValue(CBoxX(i)))

                        YT3 = CBoxY(i) + Height1
                        YT3 = CBOriginY(i) + (ColorGrid1.YScreenToValue(YT3) - ColorGrid1.YScreenToValue(CBoxY(i)))


                        Dlines(0) = New DrawLineItem(Me.DrawLine7)
                        Dlines(0).Style = DrawLineStyle.Rectangle

                        Dlines(0).StartPos = New Steema.TeeChart.Drawing.PointDouble(X2Offset, Y2Offset)
                        Dlines(0).EndPos = New Steema.TeeChart.Drawing.PointDouble(XT3, YT3)

                        BoxIndex = i
                        Exit Sub


                    End If

                End If

            End If
            ' Hides the highlight after each box that did not return, so when no box is hit, the
            ' rectangle from an earlier call disappears.
            Me.DrawLine7.Active = False
        Next i

        Dim SYMBNumI As Integer
        SYMBNumI = SymNum
        For i = 1 To SYMBNumI
            If Contour1.Active = True Then
                If PointInPopup(i) = True Then
                    ' Pixel X grows rightward and Y downward, so the stored corners may map in
                    ' either order; the four tests here cover every ordering of X1/X2 and Y1/Y2 in
                    ' pixels.
                    If XPix >= Contour1.CalcXPosValue(X1(i)) _
                            And XPix <= Contour1.CalcXPosValue(X2(i)) _
                            And YPix >= Contour1.CalcYPosValue(Y1(i)) _
                            And YPix <= Contour1.CalcYPosValue(Y2(i)) Then
                        InsidePopup = True
                        BoxIndex = i
                        Exit Sub
                    Else

                        If XPix <= Contour1.CalcXPosValue(X1(i)) _
                                And XPix >= Contour1.CalcXPosValue(X2(i)) _
                                And YPix >= Contour1.CalcYPosValue(Y1(i)) _
                                And YPix <= Contour1.CalcYPosValue(Y2(i)) Then
                            InsidePopup = True
                            BoxIndex = i
                            Exit Sub
                        End If


                        If XPix <= Contour1.CalcXPosValue(X1(i)) _
                                And XPix >= Contour1.CalcXPosValue(X2(i)) _
                                And YPix <= Contour1.CalcYPosValue(Y1(i)) _
                                And YPix >= Contour1.CalcYPosValue(Y2(i)) Then
                            BoxIndex = i
                            InsidePopup = True
                            Exit Sub
                        End If


                        If XPix >= Contour1.CalcXPosValue(X1(i)) _
                                And XPix <= Contour1.CalcXPosValue(X2(i)) _
                                And YPix <= Contour1.CalcYPosValue(Y1(i)) _
                                And YPix >= Contour1.CalcYPosValue(Y2(i)) Then
                            BoxIndex = i
                            InsidePopup = True
                            Exit Sub

                        End If
                    End If

                End If
                ' Cleared for each popup that was not hit, as in the grid branch below.
                InsidePopup = False
            ElseIf ColorGrid1.Active Then
                ' Mirrors the contour branch using ColorGrid1's conversions.
                If PointInPopup(i) = True Then

                    If XPix >= ColorGrid1.CalcXPosValue(X1(i)) _
                            And XPix <= ColorGrid1.CalcXPosValue(X2(i)) _
                            And YPix >= ColorGrid1.CalcYPosValue(Y1(i)) _
                            And YPix <= ColorGrid1.CalcYPosValue(Y2(i)) Then
                        InsidePopup = True
                        BoxIndex = i
                        Exit Sub
                    Else

                        If XPix <= ColorGrid1.CalcXPosValue(X1(i)) _
                                And XPix >= ColorGrid1.CalcXPosValue(X2(i)) _
                                And YPix >= ColorGrid1.CalcYPosValue(Y1(i)) _
                                And YPix <= ColorGrid1.CalcYPosValue(Y2(i)) Then
                            InsidePopup = True
                            BoxIndex = i
                            Exit Sub
                        End If


                        If XPix <= ColorGrid1.CalcXPosValue(X1(i)) _
                                And XPix >= ColorGrid1.CalcXPosValue(X2(i)) _
                                And YPix <= ColorGrid1.CalcYPosValue(Y1(i)) _
                                And YPix >= ColorGrid1.CalcYPosValue(Y2(i)) Then
                            BoxIndex = i
                            InsidePopup = True
                            Exit Sub
                        End If


                        If XPix >= ColorGrid1.CalcXPosValue(X1(i)) _
                                And XPix <= ColorGrid1.CalcXPosValue(X2(i)) _
                                And YPix <= ColorGrid1.CalcYPosValue(Y1(i)) _
                                And YPix >= ColorGrid1.CalcYPosValue(Y2(i)) Then
                            BoxIndex = i
                            InsidePopup = True
                            Exit Sub

                        End If
                    End If

                End If
                InsidePopup = False
            End If


        Next i

        ' Resets every annotation to a hidden black outline with a transparent fill, so only the
        ' one hit below is shown framed. This runs only when no box or popup was hit.
        For i = 1 To AnnotateNum
            AnnoRectangles1(i).Shape.Pen.Visible = True
            AnnoRectangles1(i).Shape.Pen.Color = Color.Black
            AnnoRectangles1(i).Shape.Pen.Visible = False
            AnnoRectangles1(i).Shape.Transparent = True


            InsideAnnotate = False
        Next i
        For i = 1 To AnnotateNum
            Width1 = AnnoRectangles1(i).Width
            Height1 = AnnoRectangles1(i).Height

            If InsideAnnot(i) = True Then
                If Contour1.Active = True Then
                    ' The hit area starts at the anchor pixel and extends Width1 right and Height1
                    ' down; an anchor at (300, 120) with a 40 by 20 rectangle accepts X 300 to 340
                    ' and Y 120 to 140.
                    If XPix >= Contour1.CalcXPosValue(CntrtX(i)) _
                            And XPix <= Contour1.CalcXPosValue(CntrtX(i)) + Width1 _
                            And YPix >= Contour1.CalcYPosValue(CntrtY(i)) _
                            And YPix <= Contour1.CalcYPosValue(CntrtY(i)) + Height1 Then

                        ' Shows the outline and opaque fill for the hit annotation, then returns
                        ' without calling TChart1.Draw.
                        BoxIndex = i
                        InsideAnnotate = True
                        AnnoRectangles1(i).Shape.Pen.Visible = True
                        AnnoRectangles1(i).Shape.Pen.Color = Color.Black
                        AnnoRectangles1(i).Shape.Transparent = False

                        Exit Sub
                    End If
                ElseIf ColorGrid1.Active = True Then
                    If XPix >= ColorGrid1.CalcXPosValue(CntrtX(i)) _
                            And XPix <= ColorGrid1.CalcXPosValue(CntrtX(i)) + Width1 _
                            And YPix >= ColorGrid1.CalcYPosValue(CntrtY(i)) _
                            And YPix <= ColorGrid1.CalcYPosValue(CntrtY(i)) + Height1 Then

                        BoxIndex = i
                        InsideAnnotate = True
                        AnnoRectangles1(i).Shape.Pen.Visible = True
                        AnnoRectangles1(i).Shape.Pen.Color = Color.Black
                        AnnoRectangles1(i).Shape.Transparent = False

                        Exit Sub
                    End If
                End If

            End If

            InsideAnnotate = False
        Next i

        ' Reached only when nothing was hit, since every hit leaves the method early.
        TChart1.Draw()

ErrHand:

    End Sub

    ''' <summary>
    ''' Removes the box recorded in BoxIndex from hit-testing and stores its name. The Select
    ''' expression is the constant Symbol, so that case is the one that runs; with BoxIndex 3,
    ''' CBoxNumstr becomes Symbol-3.
    ''' </summary>
    Public Sub Delete1()
        On Error GoTo ErrHand
        'remove symbol by type of label
        Select Case "Symbol"
            Case "Symbol"
                PointInBoxPaint(BoxIndex) = False
                CBoxNumstr = "Symbol-" & BoxIndex

        End Select
        ' Skipped if an error occurs above, because the jump to ErrHand passes it.
        SymbolDeleted = True

ErrHand:

    End Sub
    Private Sub ContMap_Click(sender As Object, e As EventArgs) Handles Me.Click

    End Sub

    ''' <summary>
    ''' No cancels and returns. The dialog offers only Yes and No, so the disposal below runs only
    ''' after Yes, which also clears the Plotfromfile and ContLoaded flags.
    ''' </summary>
    Private Sub ContMap_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        Dim msg1 As String = "Exiting will delete all. Do you want to close the map and delete all?"
        Dim title1 As String = "Close Map?"
        Dim Ansr As DialogResult = MessageBox.Show(msg1, title1, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Ansr = DialogResult.Yes Then
            e.Cancel = False
            Plotfromfile = False
            ContLoaded = False
        End If
        If Ansr = DialogResult.No Then
            e.Cancel = True

            Exit Sub
        End If

        TChart1.Dispose()

        Me.Dispose()

    End Sub
    ''' <summary>
    ''' Rebuilds the legend from scratch: the box is cleared, hidden while text is appended at the
    ''' caret, and shown again at the end. An error before that last step jumps past it and leaves
    ''' the box hidden.
    ''' </summary>
    Public Sub DisplayPatterns()
        '**********************************************************************************
        'Routine for printing legend information to a RichTextBox window
        '**********************************************************************************

        On Error GoTo ErrHand
        SymbLeg1.Show()

        Dim Row1, Col1 As Integer
        Row1 = 0
        Col1 = 0

        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False

        ' Each SelectedText assignment inserts at the caret and moves it forward, and the
        ' selection colour, font, indent and alignment set just before apply to the next inserted
        ' text.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol/Pattern Legend"


        Dim Symb10 As Integer
        Symb10 = 0

        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr


        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left


        ' Writes one line per symbol from 1 to NumSymbol2: SymbolLabel2(k) is a character code
        ' drawn in font SymbolFont2(k) at 20 pixels and colour SymbolColor2(k), so code 65 writes
        ' the letter A.
        For k = 1 To NumSymbol2
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = _
            New Font(SymbolFont2(k), 20, FontStyle.Bold, GraphicsUnit.Pixel)

            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = SymbolColor2(k)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(SymbolLabel2(k))

            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr

        Next k

        ' Moves the caret to character 1 once all text is written.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1

        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True

ErrHand:

    End Sub
End Class
