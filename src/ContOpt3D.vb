''' <summary>
''' A window that sets up a contour plot: it picks a data file, runs gridding, and then turns the
''' gridded values into contour levels and 3D point lists. Button1 chooses the file and sets the
''' delimiter. Button3 reads the file, checks that it has enough points and starts a distance or
''' kriging run, recording the data bounds in XMin1 through YMax1 as it goes. SaveKriging needs
''' those bounds set before it runs, because it copies them into Kriging's 3D extent. It then fills
''' Kriging's level, colour-free coordinate and extent fields and opens either the 3D chart or the
''' contour map, depending on Quick3D1.
''' </summary>
Public Class ContOpt3d
    Dim MapXmin() As Single
    Dim MapYmin() As Single
    Dim MapZmin() As Single
    Dim MapXmax() As Single
    Dim MapYmax() As Single
    Dim MapZmax() As Single
    Dim dateval() As String
    Dim Param As Integer
    Dim strArray() As String
    Dim strArray2() As String
    Dim ContLoaded1 As Boolean
    Dim MapZ1 As Single
    Dim Col As Integer
    Dim Barr() As Single 'ContColors
    Dim B1arr() As Single 'ContLevelVal
    ''' <summary>
    ''' XArr and YArr hold the grid's axis positions and ZArr holds the grid values indexed (column,
    ''' row). All three are rebuilt on every SaveKriging call.
    ''' </summary>
    Dim XArr() As Double
    Dim YArr() As Double
    Dim ZArr(,) As Double
    Dim cinterval As Single
    ''' <summary>
    ''' ccol and crow are reused as running column and row counters while the grid is unpacked and
    ''' the axes are built.
    ''' </summary>
    Dim ccol As Double
    Dim crow As Double
    ''' <summary>
    ''' These data bounds are captured in Button3 after ReadFile1 and later become Kriging's 3D X
    ''' and Y extent.
    ''' </summary>
    Dim XMin1 As Single
    Dim XMax1 As Single
    Dim YMin1 As Single
    Dim YMax1 As Single

    Private Sub ContOpt3d_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error GoTo Button3_Click_err
        If ContLoaded = True Then
            MsgBox("Close existing contour map first", MsgBoxStyle.Exclamation, "Close Window")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' When both contour limits are zero, they are taken to be unset and default to the data's
        ' Z range.
        If Kriging.ContMin = 0 And Kriging.ContMax = 0 Then
            Kriging.ContMin = Kriging.ZMin
            Kriging.ContMax = Kriging.ZMax
        End If
        ContourOpt2.ShowDialog()
        ' The options dialog can set Cancel1. It is reset here so that the next run does not abort
        ' straight away.
        If Cancel1 = True Then
            Cancel1 = False
            Exit Sub
        End If
        WaitForm1.Text = "Gridding and Contouring..."
        WaitForm1.Show()
        Cursor.Current = Cursors.WaitCursor
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        ReadFile1()
        XMax1 = GlobXMax
        XMin1 = GlobXMin
        YMax1 = GlobYMax
        YMin1 = GlobYMin
        Plotfromfile = True
        Kriging.GlobNum2 = Num
        ' Num - 1 < 2 stops the run when Num is below 3.
        If Num - 1 < 2 Then
            MessageBox.Show("No Data to Plot", "No Data to Plot", MessageBoxButtons.OK, MessageBoxIcon.Question)
            WaitForm1.Close()
            Me.Cursor = Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' With Quick3D1 False, SaveKriging later opens ContMap rather than ContourChart3D.
        Quick3D1 = False


        ' Model 4 grids by distance; every other model number uses kriging. Both paths call
        ' InitGridding first.
        Select Case Kriging.KrigModel
            Case 4
                Kriging.InitGridding()
                Kriging.DistanceInThread()
            Case Else
                Kriging.InitGridding()
                Kriging.KrigingInThread()
        End Select

        Exit Sub
Button3_Click_err:
        WaitForm1.Close()
        Cursor.Current = Cursors.Default
        Me.Cursor = Windows.Forms.Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Plot Error")
    End Sub

    Public Sub SaveKriging()
        'Saves kriging results to Contour3D subforms
        Dim i1 As Integer
        Dim j1 As Single
        Dim k1 As Integer
        Dim Y1 As Single
        Dim y2 As Single
        Dim Xin As Integer
        Dim Yin As Integer
        Dim Cont1 As Single
        On Error GoTo SaveKriging_err
        ' Every output array is cleared first, so a failure part-way never leaves a mix of old and
        ' new grids.
        XArr = Nothing
        YArr = Nothing
        ZArr = Nothing
        Kriging.ContLevelsVal = Nothing
        Kriging.ContColors = Nothing
        Kriging.nk = Kriging.GlnRowCount * Kriging.GlnColumnCount
        ccol = 0
        crow = 0
        'Adjust 2D array for kriging program
        'Array index starts at 0
        ReDim ZArr(Kriging.GlnColumnCount, Kriging.GlnRowCount)
        ' GlArdV is flat in row order: item i goes to column i Mod columns and row i \ columns.
        ' With 3 columns, item 4 lands at (1, 1).
        For i1 = 0 To Kriging.nk - 1
            ZArr(ccol, crow) = Kriging.GlArdV(i1)
            ccol = ccol + 1
            If ccol = Kriging.GlnColumnCount Then
                ccol = 0
                crow = crow + 1
            End If
        Next
        ' Dividing by the count rather than count - 1 stops the last axis value one step short of
        ' the maximum. For X from 0 to 100 with 10 columns, the step is 10 and XArr runs from 0 to
        ' 90.
        Kriging.XSpacing = (GlobXMax - GlobXMin) / Kriging.GlnColumnCount
        Kriging.YSpacing = (GlobYMax - GlobYMin) / Kriging.GlnRowCount
        ccol = 0
        crow = 0
        ReDim XArr(Kriging.GlnColumnCount)
        For i1 = 0 To Kriging.GlnColumnCount - 1
            XArr(ccol) = GlobXMin + (Kriging.XSpacing * ccol)
            ccol = ccol + 1
        Next

        ReDim YArr(Kriging.GlnRowCount)
        For i1 = 0 To Kriging.GlnRowCount - 1
            YArr(crow) = GlobYMin + (Kriging.YSpacing * crow)
            crow = crow + 1
        Next
        Kriging.ZMin = ZArr(0, 0)
        Kriging.ZMax = ZArr(0, 0)
        For Yin = 0 To Kriging.GlnRowCount - 1
            For Xin = 0 To Kriging.GlnColumnCount - 1
                If Kriging.ZMin > ZArr(Xin, Yin) Then Kriging.ZMin = ZArr(Xin, Yin)
                If Kriging.ZMax < ZArr(Xin, Yin) Then Kriging.ZMax = ZArr(Xin, Yin)
            Next
        Next

        ' Automatic levels span the gridded Z range; otherwise they span the user's ContMin to
        ' ContMax. Either way there are ContLevels + 1 values.
        If Kriging.UseAutoCont = True Then
            Kriging.ContInterval = (Kriging.ZMax - Kriging.ZMin) / Kriging.ContLevels
            Cont1 = Kriging.ZMin
        Else
            Kriging.ContInterval = (Kriging.ContMax - Kriging.ContMin) / Kriging.ContLevels
            Cont1 = Kriging.ContMin
        End If

        ReDim Kriging.ContLevelsVal(Kriging.ContLevels)
        ReDim dateval(Kriging.ContLevels)

        For k1 = 0 To Kriging.ContLevels
            ' For example, with ZMin 0, ZMax 50 and 5 levels, the interval is 10 and the levels
            ' are 0, 10, 20, 30, 40 and 50.
            Kriging.ContLevelsVal(k1) = Cont1 + (Kriging.ContInterval * k1)
            ' Only decimal counts 0 to 6 set ContLev1. Any other value leaves the previous label
            ' in place.
            If Kriging.ContDecPoints = 0 Then Kriging.ContLev1 = Format(Kriging.ContLevelsVal(k1), "###################0")
            If Kriging.ContDecPoints = 1 Then Kriging.ContLev1 = Format(Kriging.ContLevelsVal(k1), "###################0.0")
            If Kriging.ContDecPoints = 2 Then Kriging.ContLev1 = Format(Kriging.ContLevelsVal(k1), "###################0.00")
            If Kriging.ContDecPoints = 3 Then Kriging.ContLev1 = Format(Kriging.ContLevelsVal(k1), "###################0.000")
            If Kriging.ContDecPoints = 4 Then Kriging.ContLev1 = Format(Kriging.ContLevelsVal(k1), "###################0.0000")
            If Kriging.ContDecPoints = 5 Then Kriging.ContLev1 = Format(Kriging.ContLevelsVal(k1), "###################0.00000")
            If Kriging.ContDecPoints = 6 Then Kriging.ContLev1 = Format(Kriging.ContLevelsVal(k1), "###################0.000000")
            dateval(k1) = Kriging.ContLev1
            ' Writing the formatted text back rounds each level to the chosen number of decimals.
            ' dateval keeps the same text as labels.
            Kriging.ContLevelsVal(k1) = Kriging.ContLev1

        Next
        ReDim Kriging.XCoord3D(Kriging.nk - 1)
        ReDim Kriging.YCoord3D(Kriging.nk - 1)
        ReDim Kriging.ZCoord3D(Kriging.nk - 1)
        k1 = 0
        ' The points are flattened column by column: point (Xin, Yin) goes to index Xin * rows +
        ' Yin.
        For Xin = 0 To Kriging.GlnColumnCount - 1
            For Yin = 0 To Kriging.GlnRowCount - 1
                Kriging.XCoord3D(k1) = XArr(Xin)
                Kriging.YCoord3D(k1) = YArr(Yin)
                Kriging.ZCoord3D(k1) = ZArr(Xin, Yin)
                k1 = k1 + 1
            Next
        Next
        Kriging.XMin3D = XMin1
        Kriging.XMax3D = XMax1
        Kriging.YMin3D = YMin1
        Kriging.YMax3D = YMax1
        Kriging.ZMin3D = Kriging.ZMin
        Kriging.ZMax3D = Kriging.ZMax
        ' Num3D gets the index of the last stored point, which is one less than the number of
        ' points.
        Kriging.Num3D = k1 - 1
        Cursor.Current = Cursors.Default
        Me.Cursor = Windows.Forms.Cursors.Default

        If Quick3D1 = True Then
            ContourChart3D.Show()
        Else
            ContMap.Show()
        End If
        Exit Sub
SaveKriging_err:
        WaitForm1.Close()
        Cursor.Current = Cursors.Default
        Me.Cursor = Windows.Forms.Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Plot Error")
    End Sub
    Public Sub SaveKrigingFile(ByVal sFile As String)
        Dim i1 As Single
        Dim g1 As Double
        Dim j1 As Single
        Dim k1 As Integer
        Dim Y1 As Single
        Dim y2 As Single
        Dim lp As Integer
        Dim col As Single
        Dim Xin As Integer
        Dim row As Single
        Dim Yin As Integer
        Dim Cont1 As Single
        On Error GoTo error1
        ' ContColors must already have at least nk elements. If it does not, error1 reports sFile
        ' as missing and closes the window.
        Kriging.nk = Kriging.GlnRowCount * Kriging.GlnColumnCount
        For lp = 0 To Kriging.nk - 1
            ' Each hue adds GlStartHue + GlHueIncrement to the one before. ContColors holds Integers,
            ' so each sum is rounded as it is stored: start 10 and increment 5 give 15, 30, 45.
            Kriging.ContColors(lp) = g1 + Kriging.GlStartHue + Kriging.GlHueIncrement
            g1 = Kriging.ContColors(lp)
        Next
        Me.Close()
        Exit Sub
error1:
        MsgBox("File " & sFile & " is missing", , )
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo load_err
        Dim ofd1 As New OpenFileDialog
        ofd1.Filter = "Contour3DMS Files (*.plt)|*.plt|Tab Delimited  (*.txt,*.dat)|*.txt;*.dat|" & "Comma Delimited (*.csv)|*.csv|" & "All Files (*.*)|*.*"
        If ofd1.ShowDialog(Me) = DialogResult.OK Then
            ' FilterIndex counts from 1 in filter order. Indexes 1 and 2 read tab-delimited text,
            ' 3 reads commas, and 4 (all files) is refused before any file name is stored.
            Filter1 = ofd1.FilterIndex

            Select Case Filter1
                Case 1, 2 'Notepad and contour files
                    Delimiter1 = vbTab
                    Skip1 = 0
                Case 3    'comma delimited *.csv
                    Delimiter1 = ","
                    Skip1 = 0
                Case 4
                    MessageBox.Show("Cannot Open this Filetype", "Cannot Open", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
            End Select
            Filename1 = ofd1.FileName
            TextBox1.Text = Filename1
        End If
        Exit Sub
' Any error in the dialog code jumps here and ends the sub without a message.
load_err:
    End Sub

   
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closing the window does not change Filename1 or the delimiter settings chosen earlier.
        Me.Close()
    End Sub
End Class
