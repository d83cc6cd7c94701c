Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Globalization
Partial Module CalcModule
    ''' <summary>
    ''' Averages the checked runs per point position into 1-based tables, leaving index 0 unused.
    ''' Odd run numbers fill Target1/Error1 and even ones fill Target2/Error2. The reference-point
    ''' insertion may grow these tables by one, and the grown arrays reach the caller through ByRef.
    ''' sngMaxError and sngMinError are only widened, never reset, so the caller sets their start
    ''' values. Returns False when the selection does not allow the calculation.
    ''' </summary>
    Public Function PrepareData(ByRef sngArrTarget1() As Single, ByRef sngArrError1() As Single, ByRef sngArrTarget2() As Single, ByRef sngArrError2() As Single, ByRef shtArrRun() As Short, ByRef shtArrPosition() As Short, ByRef dblArrMeasureTarget() As Double, ByRef dblArrMeasureError() As Double, ByVal dblRefPointValue As Double, ByVal blnBothDirection As Boolean, ByRef shtRefPointIndex As Short, ByRef sngMaxError As Single, ByRef sngMinError As Single, ByRef sngRefErr21Diff As Single, ByVal blnRefZero As Boolean, ByRef lstMSet As System.Windows.Forms.CheckedListBox, ByVal blnModulo As Boolean, ByVal sngModuloLength As Single) As Boolean
        Dim i, j As Integer
        Dim shtPoint, shtRun As Short
        Dim sngRefError, sngRefErrorDir2 As Single

        '****************************************************************
        '
        'calculate average error
        'for each point position
        'out of the results in all runs
        'bi-directional calculation

        If blnBothDirection = True Then
            Dim shtPos1, shtPos2 As Short

            shtPos1 = 0
            shtPos2 = 0
            For i = 0 To lstMSet.Items.Count - 1
                If lstMSet.GetItemChecked(i) = True And IsNumeric(lstMSet.Items(i).ToString) = True Then
                    shtRun = Convert.ToInt16(lstMSet.Items(i).ToString)
                    If shtRun Mod 2 = 0 Then
                        shtPos2 = shtPos2 + 1
                    Else
                        shtPos1 = shtPos1 + 1
                    End If
                    ' Points of a run must be stored in ascending position order. shtPoint only
                    ' advances after positions 1, 2, 3... are found in turn, and an entry out of
                    ' that order is not added.
                    shtPoint = 1
                    For j = 1 To UBound(shtArrRun)
                        If shtArrRun(j) = shtRun And shtArrPosition(j) = shtPoint Then
                            If shtRun Mod 2 = 0 Then
                                'negative set
                                sngArrTarget2(shtPoint) = CSng(sngArrTarget2(shtPoint) + dblArrMeasureTarget(j))
                                sngArrError2(shtPoint) = CSng(sngArrError2(shtPoint) + dblArrMeasureError(j))
                            Else
                                'positive set
                                sngArrTarget1(shtPoint) = CSng(sngArrTarget1(shtPoint) + dblArrMeasureTarget(j))
                                sngArrError1(shtPoint) = CSng(sngArrError1(shtPoint) + dblArrMeasureError(j))
                            End If
                            shtPoint = CShort(shtPoint + 1)
                        End If
                    Next j
                End If
            Next i
            ' At least one odd and one even run are needed, because the averaging below divides by
            ' both counts.
            If shtPos1 = 0 Or shtPos2 = 0 Then
                MsgBox(IniLanguage.GetMessage("At least one positive set and one negative set should be selected for 2-direction compensation"))
                lstMSet.Focus()
                Return False
            End If
            'the average per point out of all Measure files
            For j = 1 To UBound(sngArrTarget1)
                ' Each point is divided by the number of checked runs in its direction. Example:
                ' errors 0.004 and 0.006 from runs 1 and 3 give 0.005.
                sngArrTarget1(j) = CSng(sngArrTarget1(j) / shtPos1)
                sngArrError1(j) = CSng(sngArrError1(j) / shtPos1)
                sngArrTarget2(j) = CSng(sngArrTarget2(j) / shtPos2)
                sngArrError2(j) = CSng(sngArrError2(j) / shtPos2)
            Next j
        Else
            'single direction, take only points of positive slope

            Dim shtRunCounter As Short
            shtRunCounter = 0
            For i = 0 To lstMSet.Items.Count - 1
                If lstMSet.GetItemChecked(i) = True And IsNumeric(lstMSet.Items(i).ToString) = True Then
                    shtRunCounter = CShort(shtRunCounter + 1)
                    shtRun = CShort(lstMSet.Items(i).ToString)
                    shtPoint = 1
                    For j = 1 To UBound(shtArrRun)
                        If shtArrRun(j) = CShort(shtRun) And shtArrPosition(j) = shtPoint Then
                            sngArrTarget1(shtPoint) = CSng(sngArrTarget1(shtPoint) + dblArrMeasureTarget(j))
                            sngArrError1(shtPoint) = CSng(sngArrError1(shtPoint) + dblArrMeasureError(j))
                            shtPoint = CShort(shtPoint + 1)
                        End If
                    Next j
                End If
            Next i
            If shtRunCounter = 0 Then
                ShowMsg(113) 'At least one positive set should be selected
                lstMSet.Focus()
                Return False
            End If
            ' With a single run the sum already is the average.
            If shtRunCounter > 1 Then
                'the average per point out of all Measure files
                For j = 1 To UBound(sngArrTarget1)
                    sngArrTarget1(j) = CSng(sngArrTarget1(j) / shtRunCounter)
                    sngArrError1(j) = CSng(sngArrError1(j) / shtRunCounter)
                Next j
            End If
        End If

        'In case of Modulo, shift the values of the retrace errors
        'so, that the error values of the start point of the datum range
        'equals to the error values of the first point of the retrace.
        'This is performed on both sides of the datum range (before and after).
        'This operation is performed both in the Target values and the Error values.

        Dim sngCorrectionSum As Single = 0
        Dim sngCorrectionSum2 As Single = 0
        For j = 1 To sngArrError1.Length - 1
            sngCorrectionSum = sngCorrectionSum + sngArrError1(j)
            sngCorrectionSum2 = sngCorrectionSum2 + sngArrError2(j)
        Next j

        ' Shifts the whole table by whole modulo lengths until the reference point lies between
        ' Target1(1) and Target1(1) + sngModuloLength. Example: with modulo 360, first target 10
        ' and reference 0, one pass moves the first target to -350. sngModuloLength must be
        ' positive, otherwise these loops do not end.
        If blnModulo = True Then
            If dblRefPointValue < sngArrTarget1(1) Then
                Do
                    For j = 1 To sngArrTarget1.Length - 1
                        sngArrTarget1(j) = sngArrTarget1(j) - sngModuloLength
                        sngArrTarget2(j) = sngArrTarget2(j) - sngModuloLength
                        ' A point exactly one modulo length past the first point is the same axis
                        ' position, so it takes the first point's error.
                        If (Math.Abs(sngArrTarget1(j) - sngArrTarget1(1) - sngModuloLength) < 1 / 1000) Then 'next compensation axis is always 0.0
                            sngArrError1(j) = sngArrError1(1)
                        End If
                        If (Math.Abs(sngArrTarget2(j) - sngArrTarget2(1) - sngModuloLength) < 1 / 1000) Then 'next compensation axis is always (-1)*sngModuloLength
                            sngArrError2(j) = sngArrError2(1)
                        End If
                    Next j
                Loop Until dblRefPointValue >= sngArrTarget1(1)
            ElseIf dblRefPointValue > sngArrTarget1(1) + sngModuloLength Then
                Do
                    For j = 1 To sngArrTarget1.Length - 1
                        sngArrTarget1(j) = sngArrTarget1(j) + sngModuloLength
                        sngArrTarget2(j) = sngArrTarget2(j) + sngModuloLength
                        If (Math.Abs(sngArrTarget1(j) - sngArrTarget1(1) - sngModuloLength) < 1 / 1000) Then 'next compensation axis is always 0.0
                            sngArrError1(j) = sngArrError1(1)
                        End If
                        If (Math.Abs(sngArrTarget2(j) - sngArrTarget2(1) - sngModuloLength) < 1 / 1000) Then 'next compensation axis is always (-1)*sngModuloLength
                            sngArrError2(j) = sngArrError2(1)
                        End If
                    Next j
                Loop Until dblRefPointValue <= sngArrTarget1(1) + sngModuloLength
            End If
        End If
        'find the reference point index
        For j = 1 To UBound(sngArrTarget1)
            ' The first target within 0.0001 of the reference point becomes the reference index.
            If System.Math.Abs(sngArrTarget1(j) - dblRefPointValue) < 1 / 10000 Then
                shtRefPointIndex = CShort(j)
                Exit For
            End If
        Next j
        ' This relies on shtRefPointIndex being 0 on entry. A nonzero value passed in skips the
        ' insertion when no target matches.
        If shtRefPointIndex = 0 Then
            'there is no match with measured values
            'you have to make a value by interpolation
            If dblRefPointValue > sngArrTarget1(UBound(sngArrTarget1)) Then
                'if reference point outside or at the end of
                'measured area run the point is located after last target point

                'first array grow by one index
                ReDim Preserve sngArrTarget1(UBound(sngArrTarget1) + 1)
                ReDim Preserve sngArrError1(UBound(sngArrError1) + 1)

                ' A reference point past the last target is appended and keeps the last measured
                ' error.
                shtRefPointIndex = CShort(UBound(sngArrTarget1))
                sngArrTarget1(shtRefPointIndex) = CSng(dblRefPointValue)
                sngArrError1(shtRefPointIndex) = sngArrError1(CInt(shtRefPointIndex - 1)) 'extrapolation
                ' Target2 and Error2 grow only with two directions, so in one-direction mode their
                ' length differs from Target1.
                If blnBothDirection = True Then
                    ReDim Preserve sngArrTarget2(UBound(sngArrTarget2) + 1)
                    ReDim Preserve sngArrError2(UBound(sngArrError2) + 1)

                    sngArrTarget2(shtRefPointIndex) = CSng(dblRefPointValue)
                    sngArrError2(shtRefPointIndex) = sngArrError2(CInt(shtRefPointIndex - 1)) 'extrapolation
                End If

            ElseIf dblRefPointValue < sngArrTarget1(1) Then
                'first array grow by one index
                ReDim Preserve sngArrTarget1(UBound(sngArrTarget1) + 1)
                ReDim Preserve sngArrError1(UBound(sngArrError1) + 1)
                'move all values one step down
                For j = UBound(sngArrTarget1) To 1 Step -1
                    sngArrTarget1(j) = sngArrTarget1(j - 1)
                    sngArrError1(j) = sngArrError1(j - 1)
                Next j
                shtRefPointIndex = 1
                sngArrTarget1(shtRefPointIndex) = CSng(dblRefPointValue)
                ' A reference point before the first target takes the error of the first measured
                ' point, which is now at index 2.
                sngArrError1(shtRefPointIndex) = sngArrError1(CInt(shtRefPointIndex + 1)) 'extrapolation
                If blnBothDirection = True Then
                    ReDim Preserve sngArrTarget2(UBound(sngArrTarget2) + 1)
                    ReDim Preserve sngArrError2(UBound(sngArrError2) + 1)
                    For j = UBound(sngArrTarget2) To 1 Step -1
                        sngArrTarget2(j) = sngArrTarget2(j - 1)
                        sngArrError2(j) = sngArrError2(j - 1)
                    Next j
                    sngArrTarget2(shtRefPointIndex) = CSng(dblRefPointValue)
                    sngArrError2(shtRefPointIndex) = sngArrError2(CInt(shtRefPointIndex + 1)) 'extrapolation
                End If

            Else
                'the reference point is within the range of measured target values
                'interpolation
                For j = 2 To UBound(sngArrTarget1)
                    ' Only an ascending pair of neighbours matches; with descending targets no
                    ' insertion happens here.
                    If sngArrTarget1(j - 1) < dblRefPointValue And sngArrTarget1(j) > dblRefPointValue Then
                        'first array grow by one index
                        ReDim Preserve sngArrTarget1(UBound(sngArrTarget1) + 1)
                        ReDim Preserve sngArrError1(UBound(sngArrError1) + 1)

                        'move array one step down fromposition j
                        For i = UBound(sngArrTarget1) To j + 1 Step -1
                            sngArrTarget1(i) = sngArrTarget1(i - 1)
                            sngArrError1(i) = sngArrError1(i - 1)
                        Next i
                        shtRefPointIndex = CShort(i)
                        sngArrTarget1(shtRefPointIndex) = CSng(dblRefPointValue)
                        ' Linear interpolation between the neighbours at i-1 and i+1. Example:
                        ' targets 10 and 20 with errors 0.002 and 0.006, and a reference at 15,
                        ' give 0.002 + 0.5 * 0.004 = 0.004.
                        sngArrError1(shtRefPointIndex) = CSng(Math.Abs(sngArrTarget1(i) - sngArrTarget1(i - 1)) / Math.Abs(sngArrTarget1(i + 1) - sngArrTarget1(i - 1)) * (sngArrError1(i + 1) - sngArrError1(i - 1)) + sngArrError1(i - 1))

                        ' Direction 2 uses the insertion index found in direction 1, so both
                        ' tables need the same point layout.
                        If blnBothDirection = True Then
                            ReDim Preserve sngArrTarget2(UBound(sngArrTarget2) + 1)
                            ReDim Preserve sngArrError2(UBound(sngArrError2) + 1)

                            'move array one step down fromposition j
                            For i = UBound(sngArrTarget2) To j + 1 Step -1
                                sngArrTarget2(i) = sngArrTarget2(i - 1)
                                sngArrError2(i) = sngArrError2(i - 1)
                            Next i
                            sngArrTarget2(shtRefPointIndex) = CSng(dblRefPointValue)
                            sngArrError2(shtRefPointIndex) = CSng(Math.Abs(sngArrTarget2(i) - sngArrTarget2(i - 1)) / Math.Abs(sngArrTarget2(i + 1) - sngArrTarget2(i - 1)) * (sngArrError2(i + 1) - sngArrError2(i - 1)) + sngArrError2(i - 1))

                        End If
                        Exit For
                    End If
                Next j
            End If
        End If

        '++++++++++++++++++++++++++++++++++++++
        'Check and fix parallel Retraces, after the insertion of the reference point
        If blnModulo = True Then
            ' Repeated after the insertion, because the insertion can shift the points. The
            ' tolerance here is 1/10000, against 1/1000 above.
            For j = 1 To sngArrTarget1.Length - 1
                If Math.Abs(sngArrTarget1(j) - sngArrTarget1(1) - sngModuloLength) < 1 / 10000 Then 'next compensation axis is always 0.0
                    sngArrError1(j) = sngArrError1(1)
                End If
            Next j
            For j = 1 To sngArrTarget2.Length - 1
                If blnBothDirection = True Then
                    If Math.Abs(sngArrTarget2(j) - sngArrTarget2(1) - sngModuloLength) < 1 / 10000 Then 'next compensation axis is always (-1)*sngModuloLength
                        sngArrError2(j) = sngArrError2(1)
                    End If
                End If
            Next j
        End If

        'linear shift of CNC slide drag
        'error at reference point must be reset to zero
        If blnRefZero = True Then
            'get the error at reference point
            sngRefError = sngArrError1(shtRefPointIndex)
            'shift all error values to make error at reference zero
            For j = 1 To UBound(sngArrError1)
                ' Shifting by the error at the reference index makes the error zero there. Max and
                ' min are taken after the shift.
                sngArrError1(j) = sngArrError1(j) - sngRefError
                If sngArrError1(j) > sngMaxError Then sngMaxError = sngArrError1(j)
                If sngArrError1(j) < sngMinError Then sngMinError = sngArrError1(j)
            Next j
            If blnBothDirection = True Then
                'get the error at reference point
                sngRefErrorDir2 = sngArrError2(shtRefPointIndex)
                'shift all error values to make error at reference zero
                For j = 1 To UBound(sngArrError2)
                    If blnBothDirection = True Then
                        sngArrError2(j) = sngArrError2(j) - sngRefErrorDir2
                        If sngArrError2(j) > sngMaxError Then sngMaxError = sngArrError2(j)
                        If sngArrError2(j) < sngMinError Then sngMinError = sngArrError2(j)
                    End If
                Next j
                ' Keeps the offset between the directions that the separate shifts remove.
                ' Example: errors of 0.003 and 0.005 at the reference give 0.002.
                sngRefErr21Diff = sngRefErrorDir2 - sngRefError
            End If
        Else
            'the Error Span is the difference between the ExtremalPoints of the Positive Slope Retrace
            'The same Span is used for the Negative Slope Retrace (2-Direction Compensation Parameter Estimation)
            For j = 1 To UBound(sngArrError1)
                ' The span is taken from unshifted values. With two directions, both tables feed
                ' the same max and min.
                If sngArrError1(j) > sngMaxError Then sngMaxError = sngArrError1(j)
                If sngArrError1(j) < sngMinError Then sngMinError = sngArrError1(j)
            Next j
            For j = 1 To UBound(sngArrError2)
                If blnBothDirection = True Then
                    If sngArrError2(j) > sngMaxError Then sngMaxError = sngArrError2(j)
                    If sngArrError2(j) < sngMinError Then sngMinError = sngArrError2(j)
                End If
            Next j
        End If

        Return True
    End Function
    ''' <summary>
    ''' Averages odd and even runs per position as PrepareData does, then returns the mean of Error2
    ''' minus Error1. Point positions must not exceed shtMaxPos, the table size. Returns 0 when only
    ''' forward runs exist or when either direction has no checked run.
    ''' </summary>
    Public Function CalculateAverageBacklash(ByRef shtArrPosition() As Short, ByRef shtArrRun() As Short, ByRef dblArrMeasureTarget() As Double, ByRef dblArrMeasureError() As Double, ByRef lstMSet As System.Windows.Forms.CheckedListBox, ByVal shtMaxPos As Short, ByVal blnForwardOnly As Boolean) As Single
        'calculates the average backlash from measured data
        Dim i, j As Integer
        Dim shtPoint, shtRun As Short
        Dim sngArrTarget1(), sngArrError1(), sngArrTarget2(), sngArrError2() As Single

        'no data with only forward runs
        If blnForwardOnly = True Then
            CalculateAverageBacklash = 0
            Exit Function
        End If


        ReDim sngArrTarget1(shtMaxPos)
        ReDim sngArrError1(shtMaxPos)
        ReDim sngArrTarget2(shtMaxPos)
        ReDim sngArrError2(shtMaxPos)


        'calculate average error for each point position
        'out of the results in all runs
        'bi-directional calculation

        Dim shtPos1, shtPos2 As Short

        shtPos1 = 0
        shtPos2 = 0
        For i = 0 To lstMSet.Items.Count - 1
            If lstMSet.GetItemChecked(i) = True And IsNumeric(lstMSet.Items(i).ToString) = True Then
                shtRun = Convert.ToInt16(lstMSet.Items(i).ToString)
                If shtRun Mod 2 = 0 Then
                    shtPos2 = shtPos2 + 1
                Else
                    shtPos1 = shtPos1 + 1
                End If
                shtPoint = 1
                For j = 1 To UBound(shtArrRun)
                    If shtArrRun(j) = shtRun And shtArrPosition(j) = shtPoint Then
                        If shtRun Mod 2 = 0 Then
                            'negative set
                            sngArrTarget2(shtPoint) = CSng(sngArrTarget2(shtPoint) + dblArrMeasureTarget(j))
                            sngArrError2(shtPoint) = CSng(sngArrError2(shtPoint) + dblArrMeasureError(j))
                        Else
                            'positive set
                            sngArrTarget1(shtPoint) = CSng(sngArrTarget1(shtPoint) + dblArrMeasureTarget(j))
                            sngArrError1(shtPoint) = CSng(sngArrError1(shtPoint) + dblArrMeasureError(j))
                        End If

                        shtPoint = CShort(shtPoint + 1)
                    End If
                Next j
            End If
        Next i
        'the average per point out of all Measure files
        If shtPos1 = 0 Or shtPos2 = 0 Then
            MsgBox(IniLanguage.GetMessage("At least one positive set and one negative set should be selected for 2-direction compensation"))
            lstMSet.Focus()
            CalculateAverageBacklash = 0
            Exit Function
        End If


        For j = 1 To UBound(sngArrTarget1)
            sngArrTarget1(j) = CSng(sngArrTarget1(j) / shtPos1)
            sngArrError1(j) = CSng(sngArrError1(j) / shtPos1)
            sngArrTarget2(j) = CSng(sngArrTarget2(j) / shtPos2)
            sngArrError2(j) = CSng(sngArrError2(j) / shtPos2)

        Next j
        'the difference end point forward and reverse
        'difference of points less difference of the first point
        Dim sngError11, sngError1n As Single
        sngError11 = 0
        sngError1n = 0
        For j = 1 To sngArrError1.Length - 1
            sngError11 = sngError11 + sngArrError1(j)
            sngError1n = sngError1n + sngArrError2(j)
        Next j
        'average of the error value from all compensations
        CalculateAverageBacklash = CSng((sngError1n - sngError11) / (sngArrError1.Length - 1))

    End Function
    ''' <summary>
    ''' Reorders the point data so that each run lies in the arrays in the expected direction. Jena,
    ''' List and Vml files are left as read. Runs must be stored consecutively and numbered 1 to
    ''' shtMaxRun, the arrays are 1-based, and the first two runs need at least two points each.
    ''' </summary>
    Public Sub CorrectRead(ByRef shtArrRun() As Short, ByRef shtArrPos() As Short, ByRef dblArrTargetValue() As Double, ByRef dblArrErrorValue() As Double, ByVal shtMaxRun As Short, ByVal enuMeasureFileType As MeasureFileType)
        'correct arrays in order that each set will run in same direction

        If enuMeasureFileType = MeasureFileType.Jena Or enuMeasureFileType = MeasureFileType.List Or enuMeasureFileType = MeasureFileType.Vml Then
            'for Jena data files everything is correct
            'and direction information will be in file
            Exit Sub
        End If
        ' blnRunReverse is False when the first run descends, judged from its first two targets.
        Dim blnRunInArrayPositiv As Boolean
        Dim blnRunReverse As Boolean
        'detect the run direction of the first run
        If dblArrTargetValue(1) > dblArrTargetValue(2) Then
            'the first point is higher then the second point in the array
            blnRunReverse = False
        Else
            blnRunReverse = True
        End If
        Dim i As Integer
        'detect the direction of the array
        Dim shtArrRunCount(shtMaxRun) As Short
        Dim k As Integer
        k = 1
        Dim shtCount As Short = 0
        'count points for each run
        'direction of run arrays
        For i = 1 To shtArrRun.Length - 1
            If shtArrRun(i) <> k Then

                shtArrRunCount(k) = shtCount
                shtCount = 0
                k = k + 1
            End If

            shtCount = CShort(shtCount + 1)

        Next i
        ' The last run's count is stored at shtMaxRun, so the last run number must equal
        ' shtMaxRun.
        shtArrRunCount(shtMaxRun) = shtCount
        If (shtMaxRun > 1) Then
            'check if the first point of run 2 is lower then the locating point of run 2
            'if run 2 comes in the array after run 1 the file is normally written
            If dblArrTargetValue(shtArrRunCount(1) + 1) < dblArrTargetValue(shtArrRunCount(1) + 2) Then
                ' False when run 2 ascends, judged from its first two targets.
                blnRunInArrayPositiv = False
            Else
                'if run 2 comes in the array before run 1 the file is reverse
                blnRunInArrayPositiv = True
            End If
        Else
            ' A single run counts as forward only.
            blnRunInArrayPositiv = blnRunReverse
            gblnForwardOnly = True
        End If

        If enuMeasureFileType = MeasureFileType.HP10747A1 Or
            enuMeasureFileType = MeasureFileType.HP10747A3 Or enuMeasureFileType = MeasureFileType.HP5529 Then
            ' The flags agree when runs 1 and 2 step in opposite directions by their first two
            ' targets. Only HP files set gblnForwardOnly this way; other types with several runs
            ' keep its earlier value.
            If blnRunInArrayPositiv = blnRunReverse Then
                gblnForwardOnly = True
            Else
                gblnForwardOnly = False
            End If
        End If

        If blnRunReverse = False Then
            For i = 1 To shtMaxRun
                If ((i Mod 2) = 1) Then
                    'only in odd runs
                    'the positive runs
                    'first find the begin of the run array
                    Dim j As Integer
                    Dim shtJump As Integer
                    ' A run starts at 1 plus the counts of all earlier runs; with counts 3 and 3,
                    ' run 2 starts at index 4.
                    shtJump = 1
                    For j = 1 To i - 1
                        shtJump = shtJump + shtArrRunCount(j)
                    Next j
                    'copy the array in temporary arrays, but reversed
                    Dim dblArrTempTarget1(), dblArrTempError1() As Double
                    ReDim dblArrTempTarget1(shtArrRunCount(i))
                    ReDim dblArrTempError1(shtArrRunCount(i))
                    For j = 1 To shtArrRunCount(i)
                        ' Temp(j) takes the value at start + count - j, so temp 1 holds the run's
                        ' last point.
                        dblArrTempTarget1(j) = dblArrTargetValue(shtJump + shtArrRunCount(i) - j)
                        dblArrTempError1(j) = dblArrErrorValue(shtJump + shtArrRunCount(i) - j)
                    Next
                    'copy the temporary arrays to the original but reversed
                    For j = 0 To shtArrRunCount(i) - 1
                        dblArrTargetValue(shtJump + j) = dblArrTempTarget1(j + 1)
                        dblArrErrorValue(shtJump + j) = dblArrTempError1(j + 1)
                    Next
                End If
            Next
        End If

        ' And binds tighter than Or. So even runs are reversed when the first run descends with
        ' both directions present, and always when gblnForwardOnly is set.
        If blnRunReverse = False And Not gblnForwardOnly Or gblnForwardOnly Then
            For i = 1 To shtMaxRun
                If ((i Mod 2) = 0) Then
                    'only in even runs
                    'the negative runs
                    'first find the begin of the run array
                    Dim j As Integer
                    Dim shtJump As Integer
                    shtJump = 1
                    For j = 1 To i - 1
                        shtJump = shtJump + shtArrRunCount(j)
                    Next j
                    'copy the array in temporary arrays, but reversed
                    Dim dblArrTempTarget1(), dblArrTempError1() As Double
                    ReDim dblArrTempTarget1(shtArrRunCount(i))
                    ReDim dblArrTempError1(shtArrRunCount(i))
                    For j = 1 To shtArrRunCount(i)
                        dblArrTempTarget1(j) = dblArrTargetValue(shtJump + shtArrRunCount(i) - j)
                        dblArrTempError1(j) = dblArrErrorValue(shtJump + shtArrRunCount(i) - j)
                    Next
                    'copy the temporary arrays to the original but reversed
                    For j = 0 To shtArrRunCount(i) - 1
                        dblArrTargetValue(shtJump + j) = dblArrTempTarget1(j + 1)
                        dblArrErrorValue(shtJump + j) = dblArrTempError1(j + 1)
                    Next
                End If
            Next
        End If

        ' Swaps each pair of runs i-1 and i. The data of even run i moves to the front of the pair
        ' and is numbered i-1. The data of run i-1 follows it and is numbered i. Example: with
        ' counts 3 and 3, indices 1 to 3 then hold former run 2 as run 1, and indices 4 to 6 hold
        ' former run 1 as run 2.
        If blnRunReverse = False And Not gblnForwardOnly Then
            'copy the whole array in temparrays
            Dim shtArrRunTemp() As Short
            Dim shtArrPosTemp() As Short
            Dim dblArrTargetTemp() As Double
            Dim dblArrErrorTemp() As Double

            shtArrRunTemp = CType(shtArrRun.Clone(), Short())
            shtArrPosTemp = CType(shtArrPos.Clone(), Short())
            dblArrTargetTemp = CType(dblArrTargetValue.Clone(), Double())
            dblArrErrorTemp = CType(dblArrErrorValue.Clone(), Double())

            'clear the original arrays
            Array.Clear(shtArrRun, 0, shtArrRun.Length)
            Array.Clear(shtArrPos, 0, shtArrPos.Length)
            Array.Clear(dblArrTargetValue, 0, dblArrTargetValue.Length)
            Array.Clear(dblArrErrorValue, 0, dblArrErrorValue.Length)

            'shtMaxRun runs
            'shtArrRun  actual run number in array
            'shtArrPos  actual point position in array
            'dblArrTargetValue    value of target position in array
            'dblArrErrorValue actual error of target position in array


            'push point positions to the original arrays
            Dim j As Integer
            Dim shtJump1, shtSource As Integer
            Dim shtIndex As Object
            ' With an odd shtMaxRun the last run has no partner, so its entries stay cleared and
            ' the trim below cuts them off.
            For i = 2 To shtMaxRun Step 2

                shtJump1 = 1
                shtSource = 1
                For j = 1 To i - 2
                    shtJump1 = shtJump1 + shtArrRunCount(j)
                Next
                For j = 1 To i - 1
                    shtSource = shtSource + shtArrRunCount(j)
                Next
                For j = 0 To shtArrRunCount(i) - 1
                    shtArrRun(shtJump1 + j) = CShort(shtArrRunTemp(shtSource + j) - 1)
                    shtArrPos(shtJump1 + j) = shtArrPosTemp(shtSource + j)
                    dblArrTargetValue(shtJump1 + j) = dblArrTargetTemp(shtSource + j)
                    dblArrErrorValue(shtJump1 + j) = dblArrErrorTemp(shtSource + j)
                Next
                shtIndex = shtJump1 + shtArrRunCount(i)
                For j = 0 To shtArrRunCount(i - 1) - 1
                    shtArrRun(shtIndex + j) = CShort(shtArrRunTemp(shtJump1 + j) + 1)
                    shtArrPos(shtIndex + j) = shtArrPosTemp(shtJump1 + j)
                    dblArrTargetValue(shtIndex + j) = dblArrTargetTemp(shtJump1 + j)
                    dblArrErrorValue(shtIndex + j) = dblArrErrorTemp(shtJump1 + j)
                Next
            Next
            'delete the empty run entries
            For i = 1 To shtArrRun.Length - 1
                If shtArrRun(i) = 0 Then Exit For
            Next i
            ReDim Preserve shtArrRun(i - 1)
            ReDim Preserve shtArrPos(i - 1)
            ReDim Preserve dblArrTargetValue(i - 1)
            ReDim Preserve dblArrErrorValue(i - 1)
        End If


    End Sub
    ''' <summary>
    ''' Returns the number between "N" and the first "A", or "P" when there is no "A". The digit
    ''' count goes to shtDigits so GetParamString can restore leading zeros. Example: "N0123 A..."
    ''' gives 123 and 4 digits. Returns -1 without "N". With neither "A" nor "P", or with them
    ''' before "N", Substring throws.
    ''' </summary>
    Public Function GetParamNumber(ByVal strLine As String, ByRef shtDigits As Short) As Integer
        'Extrahiert aus dem Übergabeparameter strLine
        'die im Parameter N#### übergebenen Parameternummer
        Dim i1, i2, i3 As Integer
        Dim strTmp As String
        i1 = strLine.IndexOf("N")
        i2 = strLine.IndexOf("A")
        i3 = strLine.IndexOf("P")
        If i1 = -1 Then
            Return -1
        End If
        If i2 = -1 Then
            i2 = i3
        Else
            i2 = i2
        End If
        strTmp = strLine.Substring(i1 + 1, i2 - i1 - 1)
        strTmp = strTmp.Trim
        shtDigits = CShort(strTmp.Length)
        Return Convert.ToInt32(strTmp, CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' A digit count of 0 falls back to 4. Example: 123 with 4 digits gives "N0123 ". Numbers
    ''' longer than the digit count keep all their digits.
    ''' </summary>
    Public Function GetParamString(ByVal intParamNo As Integer, ByVal shtDigits As Short) As String
        'Generiert aus der übergebenen Parameternummer
        If shtDigits = 0 Then shtDigits = 4
        Dim strForm As String = New String("0"c, CInt(shtDigits))
        Dim strNo As String = intParamNo.ToString(strForm)
        Return "N" & strNo & " "
    End Function

    'convert the string -20,234 double value
    Public Function String2Double(ByVal strValue As String) As Double
        ' Every comma becomes a decimal point, so "-20,234" and "-20.234" both give -20.234. A
        ' value holding both separators fails to parse.
        strValue = strValue.Replace(",", ".")
        Return Convert.ToDouble(strValue, CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Returns the value of a Fanuc parameter line: for axis 0 the value after "P" on a line without
    ''' axes, else the value after "A" &amp; axis and "P". Blanks before the value are skipped; it ends at a
    ''' blank, the next "A", ";" or the end of the line. Nothing when the line has no such value.
    ''' </summary>
    Public Function ReadFanucParameter(ByVal strLine As String, ByVal intAxis As Integer) As String
        Dim intPos As Integer
        Dim intEnd As Integer
        Dim strTag As String

        strLine = strLine.ToUpper
        If intAxis = 0 Then
            intPos = strLine.IndexOf("P")
        Else
            strTag = "A" & intAxis
            intPos = strLine.IndexOf(strTag)
            ' A1 must not be found inside A10
            Do While intPos >= 0
                intEnd = intPos + strTag.Length
                If intEnd >= strLine.Length OrElse Not Char.IsDigit(strLine.Chars(intEnd)) Then Exit Do
                intPos = strLine.IndexOf(strTag, intEnd)
            Loop
            If intPos < 0 Then Return Nothing
            intPos = intPos + strTag.Length
            Do While intPos < strLine.Length AndAlso strLine.Chars(intPos) = " "c
                intPos = intPos + 1
            Loop
            If intPos >= strLine.Length OrElse strLine.Chars(intPos) <> "P"c Then Return Nothing
        End If
        If intPos < 0 Then Return Nothing
        intPos = intPos + 1
        Do While intPos < strLine.Length AndAlso strLine.Chars(intPos) = " "c
            intPos = intPos + 1
        Loop
        intEnd = strLine.IndexOfAny(New Char() {" "c, "A"c, ";"c}, intPos)
        If intEnd < 0 Then intEnd = strLine.Length
        Return strLine.Substring(intPos, intEnd - intPos)
    End Function
End Module
