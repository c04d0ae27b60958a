''' <summary>
''' Runs gridding through two native libraries, one reached through the Kriging functions and one
''' through the InvDst functions, and holds the shared state that the rest of the program reads.
''' InitGridding uses KrigModel to choose a library, creates its object and records the choice in
''' ContourThreadType. KrigingInThread or DistanceInThread then copies the points from Min1A, Min2A
''' and Min3A into the MPoint arrays, builds evenly spaced grid coordinates, hands both to the
''' library, starts its background calculation and enables XYGraph1.Timer2. CheckThread polls for
''' completion, and FinishThread copies the grid values into GlardV and calls SaveKriging on
''' ContOpt3d or XYGraph1. Gridstats1 sorts the first nk entries of GlardV and derives summary
''' statistics from them.
''' </summary>
Module Kriging
    Declare Function InvDstCreate Lib "Distance64" () As Integer
    Declare Function InvDstDelete Lib "Distance64" () As Integer
    ''' <summary>
    ''' Array arguments are passed as ByRef Double with the first element, such as
    ''' GldColumnCoord(0), so the library receives a pointer to that element and reads the following
    ''' elements from the same array.
    ''' </summary>
    Declare Function InvDstSetGrid Lib "Distance64" (ByVal nColumn As Integer, ByRef pCoordX As Double, ByVal nRow As Integer, ByRef pCoordY As Double) As Integer
    Declare Function InvDstSetGridEx Lib "Distance64" (ByVal nColumn As Integer, ByRef pCoordX As Double, ByVal nRow As Integer, ByRef pCoordY As Double, ByRef pType As Integer) As Integer
    Declare Function InvDstSetData Lib "Distance64" (ByVal n As Integer, ByRef pX As Double, ByRef pY As Double, ByRef pZ As Double) As Integer
    Declare Function InvDstGetValues Lib "Distance64" (ByRef dV As Double) As Integer
    Declare Function InvDstGetSearchRadius Lib "Distance64" () As Double
    Declare Function InvDstSetSearchRadius Lib "Distance64" (ByVal dRadius As Double) As Double
    Declare Function InvDstGetNearestPoints Lib "Distance64" () As Integer
    Declare Function InvDstSetNearestPoints Lib "Distance64" (ByVal lNearestCount As Integer) As Integer
    Declare Function InvDstGetPower Lib "Distance64" () As Double
    Declare Function InvDstSetPower Lib "Distance64" (ByVal dPower As Double) As Double
    Declare Function InvDstGetTolerance Lib "Distance64" () As Double
    Declare Function InvDstSetTolerance Lib "Distance64" (ByVal dTolerance As Double) As Double
    Declare Function InvDstSetPlateauRadius Lib "Distance64" (ByVal PlateauRadius As Double) As Double
    Declare Function InvDstSetMissingValue Lib "Distance64" (ByVal dMissingValue As Double) As Double
    Declare Function InvDstCalculateInThread Lib "Distance64" () As Integer
    Declare Function InvDstGetCurrentProgress Lib "Distance64" () As Integer
    Declare Function InvDstCancel Lib "Distance64" () As Integer
    Declare Function InvDstIsFinish Lib "Distance64" () As Integer
    Declare Function KrigingCreate Lib "Kriging64" () As Integer
    Declare Function KrigingDelete Lib "Kriging64" () As Integer
    Declare Function KrigingSetData Lib "Kriging64" (ByVal n As Integer, ByRef pX As Double, ByRef pY As Double, ByRef pZ As Double) As Integer
    Declare Function KrigingSetRange Lib "Kriging64" (ByVal d As Double) As Double
    Declare Function KrigingGetRange Lib "Kriging64" () As Double
    Declare Function KrigingSetModel Lib "Kriging64" (ByVal n As Integer) As Integer
    Declare Function KrigingGetModel Lib "Kriging64" () As Integer
    Declare Function KrigingSetSill Lib "Kriging64" (ByVal dC0 As Double, ByVal dC1 As Double) As Double
    Declare Function KrigingGetSill Lib "Kriging64" (ByRef dC0 As Double, ByRef dC1 As Double) As Double
    Declare Function KrigingCalculate Lib "Kriging64" () As Integer
    Declare Function KrigingGetEstimation Lib "Kriging64" (ByVal dX As Double, ByVal dY As Double) As Double
    Declare Function KrigingCalculateInThread Lib "Kriging64" () As Integer
    Declare Function KrigingSetGridCoordinate Lib "Kriging64" (ByVal nX As Integer, ByRef pX As Double, ByVal nY As Integer, ByRef pY As Double) As Integer
    Declare Function KrigingGetCurrentProgress Lib "Kriging64" () As Integer
    Declare Function KrigingCancel Lib "Kriging64" () As Integer
    Declare Function KrigingIsFinish Lib "Kriging64" () As Integer
    Declare Function KrigingGetValues Lib "Kriging64" (ByRef dC0 As Double) As Integer
    Declare Function KrigingSetBlockKriging Lib "Kriging64" (ByVal n As Integer) As Integer
    Declare Function KrigingGetMaxProgressBar Lib "Kriging64" () As Integer
    ''' <summary>
    ''' Set to 1 to select the Kriging functions and to 2 to select the InvDst functions in
    ''' CheckThread, FinishThread and CancelThread. InitGridding sets it, and DistanceInThread sets
    ''' it to 2 again.
    ''' </summary>
    Dim ContourThreadType As Integer
    Public GlnRowCount As Integer
    Public GlnColumnCount As Integer
    ''' <summary>
    ''' These status codes stay 0 until InitGridding assigns them. OpenFile compares against
    ''' InvDstMaxPoints, so it needs InitGridding to run first.
    ''' </summary>
    Dim InvDstCreateSuccess As Integer
    Dim InvDstCreateExist As Integer
    Dim InvDstCreateFailed As Integer
    Dim InvDstMemoryExist As Integer
    Dim InvDstMemoryFailed As Integer
    Dim InvDstMemoryAllocateSuccess As Integer
    Dim InvDstMemoryFree As Integer
    Dim InvDstOpenSaveSuccess As Integer
    Dim InvDstOpenSaveFailed As Integer
    Dim InvDstOpenSaveCanceled As Integer
    Dim InvDstSuccess As Integer
    Dim InvDstFailed As Integer
    Dim InvDstNotExist As Integer
    Dim InvDstInvalid As Integer
    Dim InvDstMaxPoints As Integer
    Dim InvDstType As Integer
    ''' <summary>
    ''' Holds the count of valid entries in MPointX, MPointY and MPointZ, and every min, max and
    ''' library call here reads only that many.
    ''' </summary>
    Dim GlnNumMaxPoint As Integer
    Dim ContourThreadStarted As Integer

    Public GlobdC0 As Double
    Public GlobdC1 As Double
    Public GlobdSill As Double
    Public GlobdDistance As Double

    Public KrigType As Integer
    Public KrigModel As Integer

    Public ContLevels As Double
    Public ContLevelsVal() As Double
    Public ContColor As Integer
    Public ContLabel As Boolean
    Public ContLabelRotated As Boolean
    Public ContLabelHorizontal As Boolean
    Public ContLabelSp As Single
    Public ContLabelSize As Single
    Public ContColors() As Integer
    Public ContColors2() As Integer
    Public ContDisplay As Integer
    Public PlotContour As Boolean
    Public UseAutoRange As Boolean
    Public ContLabelStyle As Integer
    Public ContDecPoints As Integer
    Public ContUpHill As Integer
    Public ContMin As Single
    Public ContMax As Single
    Public ContSolidCol As Boolean
    Public ContSolidColGrid As Boolean
    Public Drawsmallcont As Boolean
    Public ZMin As Single
    Public ZMax As Single
    Public UseAutoCont As Boolean
    Public XCoord3D() As Double
    Public YCoord3D() As Double
    Public ZCoord3D() As Double
    Public XMin3D As Double
    Public XMax3D As Double
    Public YMin3D As Double
    Public YMax3D As Double
    Public ZMin3D As Double
    Public ZMax3D As Double
    Public Num3D As Single
    Public ChartColor1 As Integer
    Public ChartCaption As String
    Public ColorCoord3D() As Color
    Public GlobNum2 As Integer
    Public Min1A() As Double
    Public Min2A() As Double
    Public Min3A() As Double
    Public Min4A() As Double
    Public ContInterval As Single
    ''' <summary>
    ''' Receives the grid values from KrigingGetValues or InvDstGetValues. The upper bound of
    ''' 1000000 gives 1000001 elements. Gridstats1 reorders the first nk entries in place.
    ''' </summary>
    Public GlardV(1000000) As Double
    Public XSpacing As Single
    Public YSpacing As Single
    Public nk As Single
    Public GridStdDev As Double
    Public GridArea As Double
    Public GridArea2 As Double
    Public GridVolume As Double
    Public GridMedian As Double
    Public GridSumma As Double
    Public GridMean As Double
    Public GridNum As Double
    Public GridMin As Double
    Public GridMax As Double
    Public ContLev1 As Single
    Public GlStartHue As Single
    Public GlHueIncrement As Single

    Private Min3DD(10000) As Double
    Private Min3DQ(10000) As Double
    ''' <summary>
    ''' The upper bound of 1500 means GlnColumnCount and GlnRowCount can be at most 1501 here.
    ''' </summary>
    Public GldColumnCoord(1500) As Double
    Public GldRowCoord(1500) As Double
    Private MPointX(1000000) As Double
    Private MPointY(1000000) As Double
    Private MPointZ(1000000) As Double
    Public GdaContourValues(100) As Double
    Public CLineLength(2000, 5000) As Single
    ''' <summary>
    ''' Reads one X, Y, Z triple from each line, with values separated by spaces, commas or colons.
    ''' GlnNumMaxPoint is updated only after the whole file has been read. Because Split stops at 3
    ''' pieces, any text after the third value stays in the Z piece, so "1 2 3 4" gives "3 4" and
    ''' the conversion fails into Errhand.
    ''' </summary>
    Public Sub OpenFile(ByVal sFile As String)

        On Error GoTo Errhand
        Dim inpFile As System.IO.StreamReader
        Dim strLine As String
        Dim valueLine() As String
        Dim delim As Char() = {" "c, ","c, ":"c}
        Dim nData As Integer
        inpFile = System.IO.File.OpenText(sFile)
        nData = 0
        Do While inpFile.Peek() >= 0
            ' The limit is checked before a line is read, so at most InvDstMaxPoints points are
            ' loaded. Reaching the limit returns without updating GlnNumMaxPoint.
            If nData >= InvDstMaxPoints Then
                MsgBox("Too many points (" & Trim(Str(InvDstMaxPoints)) & "is max)")
                inpFile.Close()
                Return
            End If
            strLine = inpFile.ReadLine
            valueLine = strLine.Split(delim, 3, StringSplitOptions.RemoveEmptyEntries)
            MPointX(nData) = Convert.ToDouble(valueLine(0))
            MPointY(nData) = Convert.ToDouble(valueLine(1))
            MPointZ(nData) = Convert.ToDouble(valueLine(2))
            nData = nData + 1
        Loop
        GlnNumMaxPoint = nData
        inpFile.Close()
        Return
' Reached on any failure, including a short line or a value that does not convert. The file is
' closed and GlnNumMaxPoint keeps its previous value.
Errhand:
        If inpFile IsNot Nothing Then inpFile.Close()
        MsgBox("File " & sFile & " is missing")
    End Sub
    ''' <summary>
    ''' Resets GlnNumMaxPoint to 0 and assigns the status codes before any library call, so they are
    ''' in place even if creation fails. Any error raised by the calls, such as a library that
    ''' cannot be loaded, goes to LABEL0.
    ''' </summary>
    Public Sub InitGridding()
        InvDstCreateSuccess = 0
        InvDstCreateExist = -1
        InvDstCreateFailed = -2
        InvDstMemoryExist = 1
        InvDstMemoryFailed = 2
        InvDstMemoryAllocateSuccess = 0
        InvDstMemoryFree = 1
        InvDstOpenSaveSuccess = 2
        InvDstOpenSaveFailed = 3
        InvDstSuccess = 0
        InvDstFailed = -1
        InvDstNotExist = -2
        InvDstInvalid = 1
        InvDstOpenSaveCanceled = 2
        InvDstMaxPoints = 1000000
        GlnNumMaxPoint = 0
        Dim i As Integer
        On Error GoTo LABEL0
        ' A KrigModel of 4 selects the InvDst library. Any other value selects kriging, and
        ' KrigingInThread later passes that value to KrigingSetModel.
        Select Case KrigModel
            Case 4
                ContourThreadType = 2
                i = InvDstCreate()
                If i = InvDstFailed Then
                    Return
                End If
            Case Else
                ContourThreadType = 1
                i = KrigingCreate()
                ' An existing kriging object (-1) is used again.
                If i = InvDstCreateExist Then
                    Return
                End If
        End Select
        Return
LABEL0:
        MsgBox("Function KrigingCreate is missing")
    End Sub
    ''' <summary>
    ''' Deletes both library objects whichever one InitGridding created.
    ''' </summary>
    Public Sub FCloseGridding()
        KrigingDelete()
        InvDstDelete()
    End Sub
    ''' <summary>
    ''' Starts from point 0 and scans the remaining GlnNumMaxPoint - 1 points, so 0 or 1 points
    ''' return point 0's coordinates. For example, (1,5) and (4,2) give an X range of 1 to 4 and a Y
    ''' range of 2 to 5. The parameter order is xmin, ymin, xmax, ymax.
    ''' </summary>
    Public Sub CalculateMinMaxPointsCoordinates(ByRef dXmin As Double, ByRef dYmin As Double, ByRef dXmax As Double, ByRef dYmax As Double)

        Dim i As Integer
        dXmin = MPointX(0)
        dXmax = MPointX(0)
        dYmin = MPointY(0)
        dYmax = MPointY(0)
        For i = 1 To GlnNumMaxPoint - 1
            If dXmin > MPointX(i) Then dXmin = MPointX(i)
            If dXmax < MPointX(i) Then dXmax = MPointX(i)
            If dYmin > MPointY(i) Then dYmin = MPointY(i)
            If dYmax < MPointY(i) Then dYmax = MPointY(i)
        Next i

    End Sub
    ''' <summary>
    ''' Takes the diagonal of the points' bounding box. For example, an X spread of 3 and a Y spread
    ''' of 4 give 5.
    ''' </summary>
    Public Sub CalculateMaxDistance(ByRef dD As Double)
        Dim dXmin, dXmax, dYmin, dYmax As Double
        CalculateMinMaxPointsCoordinates(dXmin, dYmin, dXmax, dYmax)
        dD = Math.Sqrt((dXmax - dXmin) * (dXmax - dXmin) + (dYmax - dYmin) * (dYmax - dYmin))
    End Sub
    ''' <summary>
    ''' Builds evenly spaced coordinates by repeated addition, so the last one can differ from the
    ''' maximum by rounding. For example, X from 0 to 10 with 5 columns gives a step of 2.5 and
    ''' columns 0, 2.5, 5, 7.5, 10. A count of 1 divides by zero, which for Double yields infinity
    ''' or NaN, and then only the first coordinate is written.
    ''' </summary>
    Public Sub CreateGrid()
        Dim i As Integer
        Dim dXmin As Double
        Dim dYmin As Double
        Dim dXmax As Double
        Dim dYmax As Double
        Dim dStepX As Double
        Dim dStepY As Double
        CalculateMinMaxPointsCoordinates(dXmin, dYmin, dXmax, dYmax)
        dStepX = (dXmax - dXmin) / (GlnColumnCount - 1)
        dStepY = (dYmax - dYmin) / (GlnRowCount - 1)
        GldColumnCoord(0) = dXmin
        For i = 1 To GlnColumnCount - 1
            GldColumnCoord(i) = GldColumnCoord(i - 1) + dStepX
        Next i
        GldRowCoord(0) = dYmin
        For i = 1 To GlnRowCount - 1
            GldRowCoord(i) = GldRowCoord(i - 1) + dStepY
        Next i
    End Sub
    ''' <summary>
    ''' Routes the completion check to the library that ContourThreadType records. Any value other
    ''' than 1 or 2 does nothing.
    ''' </summary>
    Public Sub CheckThread()
        Select Case ContourThreadType
            Case 1
                CheckKrigingThread()
            Case 2
                CheckDistanceThread()
        End Select
    End Sub
    Public Sub FinishThread()
        Select Case ContourThreadType
            Case 1
                FinishKrigingThread()
            Case 2
                FinishDistanceThread()
        End Select
    End Sub
    ''' <summary>
    ''' The timer is disabled before the cancel call so that no further completion check runs
    ''' against the cancelled calculation.
    ''' </summary>
    Public Sub CancelThread()
        XYGraph1.Timer2.Enabled = False
        Select Case ContourThreadType
            Case 1
                KrigingCancel()
            Case 2
                InvDstCancel()
        End Select
    End Sub
    ''' <summary>
    ''' Performs the kriging path end to end: load the points, give them to the library, set range,
    ''' model and sill, set the grid, then start the background calculation.
    ''' </summary>
    Public Sub KrigingInThread()
        Dim dC0 As Double
        Dim dC1 As Double
        Dim nPointOrder As Integer
        Dim nResult As Integer
        Dim nModel As Integer
        Dim dRowSpacing As Double
        Dim dColumnSpacing As Double
        Dim dSill As Double
        Dim dXOrigin As Double
        Dim dYOrigin As Double
        Dim dRange As Double
        Dim dYMax As Double
        Dim dYMin As Double
        Dim dXMax As Double
        Dim dXMin As Double
        On Error GoTo LABEL0


        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        XYGraph1.TChart1.Cursor = Cursors.WaitCursor
        ' Min1A, Min2A and Min3A must each hold at least GlobNum2 entries.
        For nPointOrder = 1 To GlobNum2
            MPointX(nPointOrder - 1) = Min1A(nPointOrder - 1)
            MPointY(nPointOrder - 1) = Min2A(nPointOrder - 1)
            MPointZ(nPointOrder - 1) = Min3A(nPointOrder - 1)
        Next nPointOrder
        GlnNumMaxPoint = GlobNum2
        KrigingSetBlockKriging(KrigType)
        dXMin = GlobXMin
        dYMin = GlobYMin
        dXMax = GlobXMax
        dYMax = GlobYMax
        ' Returns -1 or -2 on failure, matching the values stored in InvDstCreateExist and
        ' InvDstCreateFailed.
        nResult = KrigingSetData(GlnNumMaxPoint, MPointX(0), MPointY(0), MPointZ(0))
        If nResult = InvDstCreateExist Or nResult = InvDstCreateFailed Then
            MsgBox("Object Kriging can't set data")
            Return
        End If
        dRange = GlobdDistance
        ' The range sent to the library is the bounding-box diagonal from CalculateMaxDistance.
        ' For example, points spanning 30 by 40 give 50. It is then read back from the library
        ' with KrigingGetRange.
        CalculateMaxDistance(dRange)
        dRange = KrigingSetRange(dRange)
        dRange = KrigingGetRange()
        nModel = KrigingGetModel()
        nModel = KrigingSetModel(KrigModel)
        dSill = KrigingGetSill(dC0, dC1)
        ' The two values sent to KrigingSetSill come from GlobdC0 and GlobdC1.
        dC0 = GlobdC0
        dC1 = GlobdC1
        dSill = KrigingSetSill(dC0, dC1)

        CalculateMinMaxPointsCoordinates(dXMin, dYMin, dXMax, dYMax)

        ' Uses the same spacing as CreateGrid. For example, Y from 0 to 9 with 4 rows gives a
        ' spacing of 3 and rows 0, 3, 6, 9.
        dColumnSpacing = (dXMax - dXMin) / (GlnColumnCount - 1)
        dRowSpacing = (dYMax - dYMin) / (GlnRowCount - 1)
        ' Generate the grid locations for Columns and rows originating from the X, Y Min values
        dXOrigin = dXMin
        For nPointOrder = 1 To GlnColumnCount
            GldColumnCoord(nPointOrder - 1) = dXOrigin
            dXOrigin = dXOrigin + dColumnSpacing
        Next nPointOrder
        dYOrigin = dYMin
        For nPointOrder = 1 To GlnRowCount
            GldRowCoord(nPointOrder - 1) = dYOrigin
            dYOrigin = dYOrigin + dRowSpacing
        Next nPointOrder
        ' Now pass those values to the objects grid coordinate call
        ' so that it will calculate at those data locations
        nResult = KrigingSetGridCoordinate(GlnColumnCount, GldColumnCoord(0), GlnRowCount, GldRowCoord(0))

        ' Completion is detected later by CheckKrigingThread through KrigingIsFinish.
        nResult = KrigingCalculateInThread()

        ' CheckKrigingThread, CheckDistanceThread and CancelThread are the methods here that
        ' disable Timer2 again.
        XYGraph1.Timer2.Enabled = True
        XYGraph1.Timer2.Interval = 500
        Return
' Reached for any error after the On Error statement, not only for a missing KrigingSetData, but
' the message is the same.
LABEL0:
        MsgBox("Function KrigingSetData is missing")
        Return


    End Sub
    Public Sub CheckKrigingThread()
        Dim nResult As Integer

        nResult = KrigingIsFinish()

        ' The timer is stopped before FinishThread so that the results are collected once. Any
        ' value other than 1 leaves the timer running.
        If nResult = 1 Then
            XYGraph1.Timer2.Enabled = False
            FinishThread()
        End If
    End Sub
    ''' <summary>
    ''' Needs nk of at least 1, with the first nk entries of GlardV filled. The sort leaves those
    ''' entries in ascending order rather than in grid order. Any error jumps to Label0, which
    ''' returns silently, and statistics already assigned keep their values.
    ''' </summary>
    Public Sub Gridstats1()

        Dim i As Single
        Dim j As Single
        Dim sumSquares As Double
        Dim cellArea As Double
        Dim halfCount As Double
        Dim swapTemp As Double
        Dim medianIndex As Integer
        Dim swapped As Boolean
        On Error GoTo Label0

        For i = 1 To nk - 1
            For j = nk - 1 To i Step -1
                ' This is an ascending bubble sort over indices 0 to nk - 1. Each pass carries the
                ' smallest remaining value down to index i - 1.
                If GlardV(j - 1) > GlardV(j) Then
                    swapTemp = GlardV(j - 1)
                    GlardV(j - 1) = GlardV(j)
                    GlardV(j) = swapTemp
                    swapped = True
                End If

            Next j
            ' A pass with no swap means the array is sorted, and setting i to nk ends the outer
            ' loop early.
            If Not swapped Then
                i = nk
            Else
                swapped = False
            End If

        Next i

        ' After the sort, the last and first entries are the maximum and the minimum.
        GridNum = nk
        GridMax = GlardV(nk - 1)
        GridMin = GlardV(0)
        halfCount = nk / 2
        ' An even nk averages the two middle values, and an odd nk takes the middle one. For
        ' example, nk = 4 uses indices 1 and 2, while nk = 5 gives halfCount = 2.5 and index 2.
        If (halfCount - Fix(halfCount)) = 0 Then
            GridMedian = (GlardV(halfCount - 1) + GlardV(halfCount)) / 2
        Else
            medianIndex = halfCount - 0.5
            GridMedian = GlardV(medianIndex)
        End If

        GridSumma = 0
        For i = 0 To nk - 1
            GridSumma = GridSumma + GlardV(i)
        Next i

        GridMean = GridSumma / nk

        GridVolume = 0
        ' GridArea comes from the 3D bounds alone and does not depend on the grid values.
        GridArea = (XMax3D - XMin3D) * (YMax3D - YMin3D)
        ' Adds cell area times value only for positive values. For example, XSpacing 2, YSpacing 3
        ' and values 1, -4, 5 give 6 × (1 + 5) = 36.
        For i = 0 To nk - 1
            If GlardV(i) > 0 Then
                GridVolume = GridVolume + XSpacing * YSpacing * GlardV(i)
            End If
        Next i

        GridArea2 = 0
        cellArea = XSpacing * YSpacing
        ' Counts the cells with a positive value, each weighted by the cell area. The same example
        ' gives 2 × 6 = 12.
        For i = 0 To nk - 1
            If GlardV(i) > 0 Then
                GridArea2 = GridArea2 + cellArea
            End If
        Next i
        sumSquares = 0
        ' The deviations are summed over the same nk grid values, from index 0, as the mean.
        For i = 0 To nk - 1
            sumSquares = sumSquares + (GridMean - GlardV(i)) ^ 2
        Next i

        ' Divides by nk - 1. For example, values 1, 2, 3 have a mean of 2 and a sum of squares of
        ' 2, so 2 / 2 = 1 and the root is 1. An nk of 1 divides 0 by 0, which gives NaN.
        GridStdDev = (sumSquares / (nk - 1)) ^ 0.5
        Return
Label0:

    End Sub
    ''' <summary>
    ''' The library writes the whole grid into GlardV starting at element 0. Plotfromfile then
    ''' decides which form's SaveKriging consumes it, and both branches restore the cursor set in
    ''' KrigingInThread.
    ''' </summary>
    Public Sub FinishKrigingThread()


        On Error GoTo LABE0
        KrigingGetValues(GlardV(0))
        If Plotfromfile Then
            ContOpt3d.SaveKriging()
            ContOpt3d.Cursor = System.Windows.Forms.Cursors.Default
        Else
            XYGraph1.SaveKriging()
            XYGraph1.TChart1.Cursor = System.Windows.Forms.Cursors.Default
        End If
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Return
LABE0:
        MsgBox("Function KrigingGetValues is invalid")


    End Sub
    ''' <summary>
    ''' The local nResult is never assigned, so it stays 0, equal to ContourCreateSuccess, and the
    ''' checks below fall through to Return.
    ''' </summary>
    Public Sub Init()
        Dim nResult As Integer
        InitGridding()
        Dim ContourCreateSuccess As Integer = 0
        Dim ContourCreateFailed As Integer = -1
        Dim ContourCreateError As Integer = -2
        Dim ContourCreateExist As Integer = 1
        Dim ContourMemoryFailed As Integer = 2
        On Error GoTo LABEL0
        If nResult <> ContourCreateSuccess Then
            If nResult = ContourCreateExist Then
                Debug.Print("Object Contour exist")
            End If
            If nResult = ContourCreateFailed Then
                MsgBox("Can't create object Contour")
                Return
            End If
        End If
        Return
LABEL0:
        MsgBox("Function ContourCreate is missing")
    End Sub
    Public Sub FClose()
    End Sub
    ''' <summary>
    ''' Mirrors CheckKrigingThread for the InvDst library. A result of 1 stops Timer2 and then runs
    ''' FinishThread.
    ''' </summary>
    Public Sub CheckDistanceThread()
        Dim nResult As Integer
        nResult = InvDstIsFinish()
        If nResult = 1 Then
            XYGraph1.Timer2.Enabled = False
            FinishThread()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors FinishKrigingThread, reading the values from InvDstGetValues instead.
    ''' </summary>
    Public Sub FinishDistanceThread()
        On Error GoTo LABEL0
        InvDstGetValues(GlardV(0))
        If Plotfromfile Then
            ContOpt3d.SaveKriging()
            ContOpt3d.Cursor = System.Windows.Forms.Cursors.Default
        Else
            XYGraph1.SaveKriging()
            XYGraph1.TChart1.Cursor = System.Windows.Forms.Cursors.Default
        End If
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Return
LABEL0:
        MsgBox("Function InvDstGetValues is invalid")
    End Sub
    ''' <summary>
    ''' The grid is built and sent to the library before the data. Errors raised before the first On
    ''' Error statement reach the caller instead of a label here.
    ''' </summary>
    Public Sub DistanceInThread()
        Dim i As Integer
        Dim nResult As Integer
        Dim dRadius As Double
        Dim dPower As Double
        Dim dTolerance As Double
        Dim nNearest As Integer
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        XYGraph1.TChart1.Cursor = Cursors.WaitCursor
        For i = 1 To GlobNum2
            MPointX(i - 1) = Min1A(i - 1)
            MPointY(i - 1) = Min2A(i - 1)
            MPointZ(i - 1) = Min3A(i - 1)
        Next i
        GlnNumMaxPoint = GlobNum2
        CreateGrid()
        ' A result equal to InvDstFailed, which InitGridding sets to -1, stops the method before
        ' any data is sent.
        nResult = InvDstSetGrid(GlnColumnCount, GldColumnCoord(0), GlnRowCount, GldRowCoord(0))
        If nResult = InvDstFailed Then
            MsgBox("Object Distance can't reate a grid")
            Return
        End If

        On Error GoTo LABEL0
        nResult = InvDstSetData(GlnNumMaxPoint, MPointX(0), MPointY(0), MPointZ(0))
        If nResult = InvDstFailed Then
            MsgBox("Object Distance can't set data")
            Return
        End If

        ' Each of the four settings is read from the library and written back as read, so the
        ' calculation runs with the library's current values.
        dRadius = InvDstGetSearchRadius()
        InvDstSetSearchRadius(dRadius)
        dPower = InvDstGetPower()
        InvDstSetPower(dPower)
        nNearest = InvDstGetNearestPoints()
        InvDstSetNearestPoints(nNearest)
        dTolerance = InvDstGetTolerance()
        InvDstSetTolerance(dTolerance)
        On Error GoTo LABEL1
        nResult = InvDstCalculateInThread()
        If nResult = InvDstFailed Then
            MsgBox("Object Distance can't calculate")
            Return
        End If
        XYGraph1.Timer2.Enabled = True
        XYGraph1.Timer2.Interval = 500
        ' Setting 2 here makes CheckThread and FinishThread use the InvDst functions for this run,
        ' whatever InitGridding chose.
        ContourThreadType = 2
        Return
LABEL0:
        MsgBox("Function InvDstSetData is missing")
        Return
' Reached for errors raised from InvDstCalculateInThread onward.
LABEL1:
        MsgBox("Function InvDstCalculate is invalid")
    End Sub

End Module
