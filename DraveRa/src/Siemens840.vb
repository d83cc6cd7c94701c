' Turns measured positioning errors of an axis into a Siemens 840D encoder compensation table, and
' reads such a table back from a file. MakeSiemens840DCompensation drives the chain.
' PrepareData840 averages the checked measurement sets into target/error arrays and zeroes the
' error at the reference point. CompPar840D resamples that curve at the fixed compensation
' interval, optionally adding a previous table that ReadCompensationFile840D loaded into an
' S840DOldCompRead. GenerateCompText then formats the $AA_ENC_COMP lines. The arrays in the module
' leave index 0 unused, so loops run from 1 and point counts are Length - 1, and targets are
' expected in ascending order because each interpolation searches for the first target at or above
' the wanted position.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Globalization

Module Siemens840
    ''' <summary>
    ''' Previous compensation table as parsed by ReadCompensationFile840D. sngMin, sngMax and
    ''' sngInterval are positions relative to the reference point (CompPar840D adds the reference
    ''' value to them), and sngComp holds the table values from index 1, one per interval step
    ''' starting at sngMin.
    ''' </summary>
    Public Structure S840DOldCompRead
        Public strAxisName As String
        Public shtEncoderIndex As Short
        Public sngMin As Single
        Public sngMax As Single
        Public sngInterval As Single
        Public blnModulo As Boolean 'modulo
        Public sngComp() As Single

        ''' <summary>
        ''' Resets the name, encoder index and modulo flag and leaves sngComp with only the unused
        ''' slot 0, so it holds 0 values. sngMin, sngMax and sngInterval keep their old values until
        ''' a file sets them again.
        ''' </summary>
        Public Sub Clear()
            shtEncoderIndex = 0
            strAxisName = String.Empty
            blnModulo = False
            ReDim sngComp(0)
        End Sub
    End Structure

    ''' <summary>
    ''' Entry point for one axis. The working arrays are sized shtMaxPos so positions 1..shtMaxPos
    ''' fit. strCompText is set and the result displayed only when both preparation and resampling
    ''' succeed; otherwise strCompText is left as it was.
    ''' </summary>
    Public Sub MakeSiemens840DCompensation(ByRef shtArrRunIndex() As Short, ByRef shtArrPositionIndex() As Short, ByVal dblArrMeasureTarget() As Double, ByVal dblArrMeasureError() As Double, ByVal shtMaxPos As Short, ByRef lstMSet As CheckedListBox, ByVal dblRefPointValue As Double,
                ByVal sngInterval As Single, ByVal strAxisName As String, ByVal shtEncoderIndex As Short, ByVal strAccuracy As String, ByVal blnForwardOnly As Boolean, ByRef strCompText As String, ByVal blnModulo As Boolean, ByVal sngModuloLength As Single, ByVal blnAccumulative As Boolean, ByRef S840DOldCompensation As S840DOldCompRead)
        Dim shtRefPointIndex As Short
        Dim sngArrError() As Single, sngArrTarget() As Single, sngArrCompErrorPlus() As Single
        Dim sngMinError As Single, sngMaxError As Single
        Dim sngArray1() As Single, sngArray2() As Single
        Dim sngRefErr21Diff As Single
        Dim sngAverageBacklash As Single
        Dim lngDeleteLines As Integer

        'Prepare compensation
        ReDim sngArrTarget(shtMaxPos), sngArrError(shtMaxPos), sngArray1(shtMaxPos), sngArray2(shtMaxPos)
        ' Must start at 0, because PrepareData840 inserts an interpolated reference point only
        ' when no measured target matched, which it detects by this index still being 0.
        shtRefPointIndex = 0
        ' One-direction mode (False): only sngArrTarget and sngArrError are filled, while
        ' sngArray1/2 go in as the second-direction arrays. PrepareData840 may grow sngArrTarget
        ' and sngArrError by one slot for the reference point. sngMaxError and sngMinError start
        ' at 0 here, so the reported maximum is never below 0 and the minimum never above 0.
        If PrepareData840(sngArrTarget, sngArrError, sngArray1, sngArray2, shtArrRunIndex,
            shtArrPositionIndex, dblArrMeasureTarget, dblArrMeasureError, dblRefPointValue, False,
            shtRefPointIndex, sngMaxError, sngMinError, sngRefErr21Diff, True, lstMSet, blnModulo, sngModuloLength, sngInterval) = False Then Exit Sub
        ' Backlash is computed from the raw measurement arrays, not from the prepared ones.
        sngAverageBacklash = CalcModule.CalculateAverageBacklash(shtArrPositionIndex, shtArrRunIndex, dblArrMeasureTarget, dblArrMeasureError, lstMSet, shtMaxPos, blnForwardOnly)

        'Calculated compensation
        ReDim sngArrCompErrorPlus(0)

        ' CompPar840D grows sngArrCompErrorPlus from index 1 with ReDim Preserve and reads
        ' S840DOldCompensation only when blnAccumulative is set.
        CompPar840D(sngInterval, sngArrTarget, sngArrError, strAxisName, shtRefPointIndex, sngArrCompErrorPlus, blnAccumulative, S840DOldCompensation, blnModulo, sngModuloLength)
        ' Too many or too few points: CompPar840D has said so and there is nothing to write
        If sngArrCompErrorPlus.Length = 1 Then Exit Sub
        'Generate text for compensation
        strCompText = GenerateCompText(sngArrTarget, sngInterval, sngArrCompErrorPlus, strAccuracy, dblRefPointValue, shtEncoderIndex, strAxisName, blnModulo, sngModuloLength)

        'Display result
        lngDeleteLines = dblArrMeasureTarget.Length - 1
        ' Both point-count arguments are the number of resampled values, i.e. Length - 1 of the
        ' 1-based result; lngDeleteLines is the upper index of the measurement array.
        frmMain.DefInstance.DisplayResult(lngDeleteLines, sngInterval, sngArrCompErrorPlus.Length - 1, sngMaxError, sngMinError, sngArrCompErrorPlus.Length - 1, sngAverageBacklash)

    End Sub
    ''' <summary>
    ''' Resamples the prepared error curve at the first target, first + interval, and so on up to
    ''' the last target, using linear interpolation and writing values from index 1. With
    ''' blnAccumulative it rebuilds the previous table as a curve in the same absolute positions,
    ''' resamples it the same way and adds it point by point.
    ''' </summary>
    Public Sub CompPar840D(ByVal sngInterval As Single, ByVal sngArrTarget() As Single, ByVal sngArrError() As Single, ByVal strAxisName As String, ByVal shtRefPointIndex As Short, ByRef sngArrCompErrorPlus() As Single, ByVal blnAccumulative As Boolean, ByRef S840DOldCompensation As S840DOldCompRead, ByVal blnModulo As Boolean, ByVal sngModuloLength As Single)
        Dim sngCompLength As Integer
        Dim shtP As Short
        ' Point-count check only. For example, targets 0 to 100 with interval 10 give Int(100 /
        ' 10) + 1 = 11. The array itself is grown by the loop below, so its final size follows the
        ' accumulated positions rather than this number.
        sngCompLength = Int((sngArrTarget(sngArrTarget.Length - 1) - sngArrTarget(1)) / sngInterval) + 1
        ' Exiting without resizing leaves sngArrCompErrorPlus at the caller's single slot, which
        ' the caller reads as failure.
        If sngCompLength > 2000 Then
            MsgBox(IniLanguage.GetMessage("Too many parameters, please increase the compensation interval."))
            Exit Sub
        ElseIf sngCompLength = 1 Then
            MsgBox(IniLanguage.GetMessage("Too few parameters, nothing to compensate"))
            Exit Sub
        End If
        Dim shtArrLineIndex As Integer
        Dim sngCalcPos As Single
        ' Positions accumulate as Single sums from the first target; shtArrLineIndex counts the
        ' values written so far.
        sngCalcPos = sngArrTarget(1)

        Do
            ' Finds the first target at or above sngCalcPos and interpolates between it and the
            ' target before it. For example, targets 0, 10, 20 with errors 0, 2, 6 at position 15
            ' give (15-10)/(20-10)*(6-2)+2 = 4. At the first position the fraction is 0, so
            ' error(1) is used unchanged. If no target reaches the position, no value is written
            ' for that step.
            For shtP = 2 To sngArrTarget.Length - 1
                If sngArrTarget(shtP) >= sngCalcPos Then
                    shtArrLineIndex += 1
                    ReDim Preserve sngArrCompErrorPlus(shtArrLineIndex)
                    sngArrCompErrorPlus(shtArrLineIndex) = (sngCalcPos - sngArrTarget(shtP - 1)) / (sngArrTarget(shtP) - sngArrTarget(shtP - 1)) * (sngArrError(shtP) - sngArrError(shtP - 1)) + sngArrError(shtP - 1)
                    Exit For
                End If
            Next

            sngCalcPos += sngInterval
        Loop Until sngCalcPos > sngArrTarget(sngArrTarget.Length - 1)

        ' Old table positions are relative to the reference point, so sngRefPointValue (the
        ' prepared target at the reference index) is added to the old sngMin/sngMax when placing
        ' old values.
        If blnAccumulative Then
            Dim sngOldCompErrorPlus() As Single
            Dim sngOldTarget() As Single
            Dim shtTempCount As Integer
            Dim sngRefPointValue As Single
            'Calculate accumulative compensation
            sngRefPointValue = sngArrTarget(shtRefPointIndex)
            ' For an old modulo table, copies one period (sngMax - sngMin) apart are laid out
            ' before, on and after its own position until they cover the span from the first
            ' target to the first target + modulo length. Positions go to arlTargetPos1 and
            ' matching values to arlTargetPos2.
            If S840DOldCompensation.blnModulo = True Then
                'for modulo value Accumulative compensation
                Dim arlTargetPos1 As ArrayList
                Dim arlTargetPos2 As ArrayList
                Dim lngAccumuLoopTotal As Integer
                Dim sngBasicLength As Object
                Dim sngExistedLargestPos As Single
                Dim i1 As Object
                Dim sngExistedSmallestPos, sngPointPos2 As Single
                Dim i2 As Short
                Dim sngAppendLargestPos As Object
                Dim lngLoop As Integer
                lngAccumuLoopTotal = 1
                arlTargetPos1 = New ArrayList
                arlTargetPos2 = New ArrayList
                sngBasicLength = S840DOldCompensation.sngMax - S840DOldCompensation.sngMin
                ' The old table starts after the first new target, so whole periods are prepended.
                ' i1 is gap / period + 0.6, rounded by the Short conversion; for example, a gap of
                ' 30 in a period of 360 gives 0.68, so 1 copy.
                If S840DOldCompensation.sngMin > sngArrTarget(1) - sngRefPointValue Then
                    sngExistedSmallestPos = S840DOldCompensation.sngMin - (sngArrTarget(1) - sngRefPointValue)
                    i1 = CType(sngExistedSmallestPos / sngBasicLength + 0.6, Short)
                    For shtP = 1 To CType(i1, Short)
                        ' Copies are placed earliest first: copy shtP starts (i1 - shtP + 1)
                        ' periods below the old start.
                        sngPointPos2 = S840DOldCompensation.sngMin + sngRefPointValue - ((i1 - shtP) + 1) * sngBasicLength
                        For lngAccumuLoopTotal = 1 To S840DOldCompensation.sngComp.Length - 1
                            ' A point is kept once it is within one old interval of the first
                            ' target, so the interpolation has a neighbour below the start. The
                            ' walk stops one interval beyond the modulo span.
                            If sngPointPos2 + S840DOldCompensation.sngInterval > sngArrTarget(1) Then
                                If sngPointPos2 - S840DOldCompensation.sngInterval > sngArrTarget(1) + sngModuloLength Then Exit For
                                'Add one point
                                arlTargetPos1.Add(sngPointPos2)
                                arlTargetPos2.Add(S840DOldCompensation.sngComp(lngAccumuLoopTotal))
                            End If
                            sngPointPos2 = sngPointPos2 + S840DOldCompensation.sngInterval
                        Next
                    Next
                End If
                ' Places the old table at its own position if it starts before the end of the
                ' modulo span; here the walk stops one interval past the last new target.
                If S840DOldCompensation.sngMin + sngRefPointValue - S840DOldCompensation.sngInterval < sngArrTarget(1) + sngModuloLength Then
                    sngPointPos2 = S840DOldCompensation.sngMin + sngRefPointValue
                    For lngAccumuLoopTotal = 1 To S840DOldCompensation.sngComp.Length - 1
                        If sngPointPos2 + S840DOldCompensation.sngInterval > sngArrTarget(1) Then
                            If sngPointPos2 - S840DOldCompensation.sngInterval > sngArrTarget(sngArrTarget.Length - 1) Then Exit For
                            'Add one point
                            arlTargetPos1.Add(sngPointPos2)
                            arlTargetPos2.Add(S840DOldCompensation.sngComp(lngAccumuLoopTotal))
                        End If
                        sngPointPos2 = sngPointPos2 + S840DOldCompensation.sngInterval
                    Next
                End If
                ' The old table ends before the modulo span does, so periods are appended from
                ' sngMax onward, with i2 using + 0.1 before rounding. Each copy starts at the end
                ' position of the one before, so its first point repeats a position already
                ' listed.
                If S840DOldCompensation.sngMax + sngRefPointValue - S840DOldCompensation.sngInterval < sngArrTarget(1) + sngModuloLength Then
                    sngExistedLargestPos = sngArrTarget(1) + sngModuloLength - (S840DOldCompensation.sngMax + sngRefPointValue) + S840DOldCompensation.sngInterval
                    i2 = CType(sngExistedLargestPos / sngBasicLength + 0.1, Short)
                    For shtP = 1 To i2
                        sngAppendLargestPos = S840DOldCompensation.sngMax + (shtP - 1) * sngBasicLength + sngRefPointValue
                        For lngLoop = 1 To S840DOldCompensation.sngComp.Length - 1
                            If sngAppendLargestPos - S840DOldCompensation.sngInterval > sngArrTarget(sngArrTarget.Length - 1) Then Exit For
                            'Add one point
                            arlTargetPos1.Add(sngAppendLargestPos)
                            arlTargetPos2.Add(S840DOldCompensation.sngComp(lngLoop))
                            sngAppendLargestPos = sngAppendLargestPos + S840DOldCompensation.sngInterval
                        Next
                    Next
                End If
                ' Drops the repeated seam positions. An entry counts only when its position is at
                ' least 0.0001 above the entry just before it in the list, so of two equal
                ' positions the earlier value wins; for example, 350, 360, 360, 370 keeps 350,
                ' 360, 370. The first entry is always kept, and the new arrays are 1-based like
                ' the rest.
                Dim shtAppendCount As Integer
                shtAppendCount = 1
                For shtP = 1 To arlTargetPos1.Count - 1
                    If CalcModule.String2Double(arlTargetPos1(shtP)) - CalcModule.String2Double(arlTargetPos1(shtP - 1)) >= 0.0001 Then shtAppendCount += 1
                Next
                ReDim sngOldTarget(shtAppendCount), sngOldCompErrorPlus(shtAppendCount)
                sngOldTarget(1) = CType(CalcModule.String2Double(arlTargetPos1(0)), Single)
                sngOldCompErrorPlus(1) = CType(CalcModule.String2Double(arlTargetPos2(0)), Single)
                shtAppendCount = 2
                For shtP = 1 To arlTargetPos1.Count - 1
                    If CalcModule.String2Double(arlTargetPos1(shtP)) - CalcModule.String2Double(arlTargetPos1(shtP - 1)) >= 0.0001 Then
                        sngOldTarget(shtAppendCount) = CType(CalcModule.String2Double(arlTargetPos1(shtP)), Single)
                        sngOldCompErrorPlus(shtAppendCount) = CType(CalcModule.String2Double(arlTargetPos2(shtP)), Single)
                        shtAppendCount += 1
                    End If
                Next
            Else
                'no modulo
                Dim sngAppendTotal As Integer
                Dim blnAppendMin As Boolean
                Dim blnAppendMax As Boolean
                Dim lngIndex As Integer
                ' Non-modulo: the old values sit at sngMin + k * interval + reference. If the old
                ' range starts after or ends before the new one, one extra point at the new first
                ' or last target repeats the old first or last value, holding the old curve flat
                ' to the ends. For example, old -50..50 step 10 (11 values), reference 0 and new
                ' targets -100..100 give 13 points: -100, -50 ... 50, 100.
                sngAppendTotal = S840DOldCompensation.sngComp.Length - 1
                blnAppendMin = False
                If S840DOldCompensation.sngMin + sngRefPointValue > sngArrTarget(1) Then
                    sngAppendTotal += 1
                    blnAppendMin = True
                End If
                blnAppendMax = False
                If S840DOldCompensation.sngMax + sngRefPointValue < sngArrTarget(sngArrTarget.Length - 1) Then
                    sngAppendTotal += 1
                    blnAppendMax = True
                End If
                ReDim sngOldTarget(sngAppendTotal), sngOldCompErrorPlus(sngAppendTotal)
                lngIndex = 0
                ' lngIndex moves the old values up one slot when the start point was prepended.
                If blnAppendMin Then
                    sngOldTarget(1) = sngArrTarget(1)
                    sngOldCompErrorPlus(1) = S840DOldCompensation.sngComp(1)
                    lngIndex = 1
                End If
                For shtP = 1 To S840DOldCompensation.sngComp.Length - 1
                    If shtP + lngIndex > sngOldTarget.Length - 1 Then Exit For
                    sngOldTarget(shtP + lngIndex) = S840DOldCompensation.sngMin + S840DOldCompensation.sngInterval * (shtP - 1) + sngRefPointValue
                    sngOldCompErrorPlus(shtP + lngIndex) = S840DOldCompensation.sngComp(shtP)
                Next
                If blnAppendMax Then
                    sngOldTarget(sngOldTarget.Length - 1) = sngArrTarget(sngArrTarget.Length - 1)
                    sngOldCompErrorPlus(sngOldCompErrorPlus.Length - 1) = S840DOldCompensation.sngComp(S840DOldCompensation.sngComp.Length - 1)
                End If
            End If
            'Calculate accumulative error curve
            Dim sngArrAccumError() As Single
            ' Runs the same search-and-interpolate walk over the old curve, with one slot per
            ' resampled position; the results are then added onto the new values index by index.
            ReDim sngArrAccumError(sngArrCompErrorPlus.Length - 1)
            sngCalcPos = sngArrTarget(1)
            shtTempCount = 0
            Do
                For shtP = 2 To sngOldTarget.Length - 1
                    If sngOldTarget(shtP) >= sngCalcPos Then
                        shtTempCount = shtTempCount + 1
                        sngArrAccumError(shtTempCount) = (sngCalcPos - sngOldTarget(shtP - 1)) / (sngOldTarget(shtP) - sngOldTarget(shtP - 1)) * (sngOldCompErrorPlus(shtP) - sngOldCompErrorPlus(shtP - 1)) + sngOldCompErrorPlus(shtP - 1)
                        Exit For
                    End If
                Next
                sngCalcPos += sngInterval
            Loop Until sngCalcPos > sngArrTarget(sngArrTarget.Length - 1)
            For shtP = 1 To sngArrAccumError.Length - 1
                sngArrCompErrorPlus(shtP) = sngArrCompErrorPlus(shtP) + sngArrAccumError(shtP)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds the output text: the header, the step/min/max/modulo parameter lines, one
    ''' $AA_ENC_COMP line per value with a zero-based index, and then the footer. Numbers use the
    ''' invariant culture, so the decimal separator is a point.
    ''' </summary>
    Private Function GenerateCompText(ByVal sngArrTarget() As Single, ByVal sngInterval As Single, ByVal sngArrCompErrorPlus() As Single, ByVal strAccuracy As String, ByVal dblRefPointValue As Double, ByVal shtEncoderIndex As Short, ByVal strAxisName As String, ByVal blnModulo As Boolean, ByVal sngModuloLength As Single) As String
        Dim strStartText, strEndText As String
        Dim shtP As Integer
        Dim sngMinPos, sngMaxPos As Single
        Dim strTemp As String
        Dim strModulo As String
        GenerateCompText = String.Empty
        ' Header and footer come from the Siemens 840D section of the ini file; a result of
        ' "error" is treated as missing and replaced by the built-in text.
        strStartText = GENERAL.getIni("Siemens 840D", "Header", "error", IniFilename)
        strEndText = GENERAL.getIni("Siemens 840D", "Footer", "error", IniFilename)
        If strStartText = "error" Then
            strStartText = "%_N_EECDAT_EEC_INI"
        End If
        If strEndText = "error" Then
            strEndText = "M17"
        End If
        ' The format pattern comes from the accuracy string by dropping its last character and
        ' appending "0". For example, if DecSepPoint returns "0.001" unchanged, the pattern is
        ' "#0.000", which gives three rounded decimals.
        strTemp = "#" + Left(DecSepPoint(strAccuracy), Len(strAccuracy) - 1) + "0"
        GenerateCompText = strStartText
        sngMinPos = sngArrTarget(1)
        sngMaxPos = sngArrTarget(sngArrTarget.Length - 1)
        ' For a modulo axis the range is exactly one modulo length from the first target, whatever
        ' the last measured target is.
        If blnModulo Then sngMaxPos = sngModuloLength + sngMinPos
        'Parameters:
        GenerateCompText = GenerateCompText & vbCrLf & "$AA_ENC_COMP_STEP[" & shtEncoderIndex.ToString(CultureInfo.InvariantCulture) & "," & strAxisName & "]=" & sngInterval.ToString(strTemp, CultureInfo.InvariantCulture)
        GenerateCompText = GenerateCompText & vbCrLf & "$AA_ENC_COMP_MIN[" & shtEncoderIndex.ToString(CultureInfo.InvariantCulture) & "," & strAxisName & "]=" & sngMinPos.ToString(strTemp, CultureInfo.InvariantCulture)
        GenerateCompText = GenerateCompText & vbCrLf & "$AA_ENC_COMP_MAX[" & shtEncoderIndex.ToString(CultureInfo.InvariantCulture) & "," & strAxisName & "]=" & sngMaxPos.ToString(strTemp, CultureInfo.InvariantCulture)
        'modulo axis or not
        If blnModulo Then strModulo = "1" Else strModulo = "0"
        GenerateCompText = GenerateCompText & vbCrLf & "$AA_ENC_COMP_IS_MODULO[" & shtEncoderIndex.ToString(CultureInfo.InvariantCulture) & "," & strAxisName & "]=" & strModulo

        'compensation:
        For shtP = 1 To sngArrCompErrorPlus.Length - 1
            ' On a modulo axis, the point landing on sngMaxPos (within 0.001) gets the first value
            ' so the table closes on itself, and nothing after it is written. For example, min 0,
            ' step 10 and length 360 write index 36 with sngArrCompErrorPlus(1).
            If blnModulo And Math.Abs(sngMinPos + (shtP - 1) * sngInterval - sngMaxPos) < 0.001 Then
                GenerateCompText = GenerateCompText & vbCrLf & "$AA_ENC_COMP[" & shtEncoderIndex.ToString(CultureInfo.InvariantCulture) & "," & (shtP - 1) & "," & strAxisName & "]=" & sngArrCompErrorPlus(1).ToString(strTemp, CultureInfo.InvariantCulture)
                Exit For
            Else
                GenerateCompText = GenerateCompText & vbCrLf & "$AA_ENC_COMP[" & shtEncoderIndex.ToString(CultureInfo.InvariantCulture) & "," & (shtP - 1) & "," & strAxisName & "]=" & sngArrCompErrorPlus(shtP).ToString(strTemp, CultureInfo.InvariantCulture)
            End If
        Next shtP

        GenerateCompText = GenerateCompText & vbCrLf & strEndText
    End Function
    ''' <summary>
    ''' Reads an existing 840D compensation file in two passes. The first takes step, axis name,
    ''' encoder index, min, max and the modulo flag and sizes sngComp; the second fills the values,
    ''' so value lines land correctly wherever they sit relative to the MAX line. Returns True
    ''' whenever it finishes, while reader or conversion errors surface as exceptions.
    ''' </summary>
    Public Function ReadCompensationFile840D(ByVal strFileName As String, ByRef S840DOldCompensation As S840DOldCompRead) As Boolean
        S840DOldCompensation.Clear()
        Dim lngCompPointTotal As Integer
        Dim shtIndexInString As Integer
        Dim s As IO.StreamReader
        Dim strLineString As String
        Dim lngStartIndex As Integer
        Dim shtEndIndex As Integer

        s = New IO.StreamReader(strFileName)
        Try
        strLineString = s.ReadLine()
        Do
            If strLineString.StartsWith("$AA_ENC_COMP_STEP") Then
                shtIndexInString = strLineString.IndexOf("=")
                S840DOldCompensation.sngInterval = CType(String2Double(strLineString.Substring(shtIndexInString + 1)), Single)
                shtEndIndex = strLineString.IndexOf("]")
                ' The axis name is the text between the last comma and "]".
                lngStartIndex = strLineString.LastIndexOf(",") + 1
                S840DOldCompensation.strAxisName = strLineString.Substring(lngStartIndex, shtEndIndex - lngStartIndex)
                ' The encoder index is the single character after "[", so only one-digit indexes
                ' are read.
                S840DOldCompensation.shtEncoderIndex = Convert.ToInt16(strLineString.Substring(strLineString.IndexOf("[") + 1, 1), CultureInfo.InvariantCulture)
            ElseIf strLineString.StartsWith("$AA_ENC_COMP_MIN") Then
                shtIndexInString = strLineString.IndexOf("=")
                S840DOldCompensation.sngMin = CType(String2Double(strLineString.Substring(shtIndexInString + 1)), Single)
            ElseIf strLineString.StartsWith("$AA_ENC_COMP_MAX") Then
                shtIndexInString = strLineString.IndexOf("=")
                S840DOldCompensation.sngMax = CType(String2Double(strLineString.Substring(shtIndexInString + 1)), Single)
                ' Number of table values. For example, min 0, max 100 and step 10 give (100.0001 -
                ' 0) / 10 - 0.5 = 9.50001, rounded to 10, plus 1 = 11; the 0.0001 keeps the result
                ' off an exact .5 for Convert.ToInt32's round-to-even. The STEP and MIN lines must
                ' come before MAX.
                lngCompPointTotal = Convert.ToInt32((S840DOldCompensation.sngMax + 0.0001 - S840DOldCompensation.sngMin) / S840DOldCompensation.sngInterval - 0.5) + 1
                ReDim S840DOldCompensation.sngComp(lngCompPointTotal)
            ElseIf strLineString.StartsWith("$AA_ENC_COMP_IS_MODULO") Then
                shtIndexInString = strLineString.IndexOf("=")
                Dim shtIsModulo As Short
                ' Only the first character after "=" is parsed: 0 means not modulo, and any other
                ' digit means modulo.
                shtIsModulo = CType(Convert.ToInt16(strLineString.Substring(shtIndexInString + 1, 1), CultureInfo.InvariantCulture), Short)
                If shtIsModulo = 0 Then S840DOldCompensation.blnModulo = False Else S840DOldCompensation.blnModulo = True
            End If
            strLineString = s.ReadLine()
        Loop Until strLineString Is Nothing
        Finally
            s.Close()
        End Try

        s = New IO.StreamReader(strFileName)
        Try
        strLineString = s.ReadLine()
        Dim shtCompIndex As Integer
        Do
            ' Accepts the spelling with or without a space before "[". The value index sits
            ' between the first and last comma and is stored at index + 1 to keep slot 0 unused;
            ' an index at or above the count computed from MAX raises an IndexOutOfRangeException.
            If strLineString.StartsWith("$AA_ENC_COMP [") Or strLineString.StartsWith("$AA_ENC_COMP[") Then
                Dim shtCompIndexLeftIndex As Integer
                Dim shtCompIndexRightIndex As Integer
                shtCompIndexLeftIndex = strLineString.IndexOf(",")
                shtCompIndexRightIndex = strLineString.LastIndexOf(",")
                shtCompIndex = Convert.ToInt32(strLineString.Substring(shtCompIndexLeftIndex + 1, shtCompIndexRightIndex - shtCompIndexLeftIndex - 1), CultureInfo.InvariantCulture)
                shtIndexInString = strLineString.IndexOf("=")
                S840DOldCompensation.sngComp(shtCompIndex + 1) = CType(String2Double(strLineString.Substring(shtIndexInString + 1)), Single)
            End If
            strLineString = s.ReadLine()
        Loop Until strLineString Is Nothing
        Finally
            s.Close()
        End Try
        'correct modulo
        If S840DOldCompensation.blnModulo Then
            'REF for zero.
            If S840DOldCompensation.sngMax < 0 Then ' == The modulo axis using a couterclockwise moving direction
                Do 'populate the sngMax to the north of zero to avoid the not existing error values
                    ' Only the min/max window moves, by whole steps until it reaches zero. The
                    ' sngComp values stay in their slots, so each value becomes tied to a position
                    ' that many steps away.
                    S840DOldCompensation.sngMax = S840DOldCompensation.sngMax + S840DOldCompensation.sngInterval
                    S840DOldCompensation.sngMin = S840DOldCompensation.sngMin + S840DOldCompensation.sngInterval
                Loop Until S840DOldCompensation.sngMax >= 0
            ElseIf S840DOldCompensation.sngMin > 0 Then ' == The modulo axis using a clockwise moving direction
                'REF for zero.
                Do 'populate the sngMin to the south of zero to avoid the not existing error values
                    ' For example, min 10, max 370 and step 10 shift once to 0..360.
                    S840DOldCompensation.sngMax = S840DOldCompensation.sngMax - S840DOldCompensation.sngInterval
                    S840DOldCompensation.sngMin = S840DOldCompensation.sngMin - S840DOldCompensation.sngInterval
                Loop Until S840DOldCompensation.sngMin <= 0
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Averages the checked measurement sets into per-position target/error arrays and, for a
    ''' modulo axis, moves the targets by whole modulo lengths so the reference lies within one
    ''' period from the first target. It then finds or inserts the reference point and shifts error1
    ''' so it is 0 there. Returns False after a message when the set selection is unusable. The
    ''' arrays must arrive zeroed and sized for all positions, since sums are added in place.
    ''' </summary>
    Public Function PrepareData840(ByRef sngArrTarget1() As Single, ByRef sngArrError1() As Single, ByRef sngArrTarget2() As Single, ByRef sngArrError2() As Single, ByRef shtArrRun() As Short, ByRef shtArrPosition() As Short, ByRef dblArrMeasureTarget() As Double, ByRef dblArrMeasureError() As Double, ByVal dblRefPointValue As Double, ByVal blnBothDirection As Boolean, ByRef shtRefPointIndex As Short, ByRef sngMaxError As Single, ByRef sngMinError As Single, ByRef sngRefErr21Diff As Single, ByVal blnRefZero As Boolean, ByRef lstMSet As CheckedListBox, ByVal blnModulo As Boolean, ByVal sngModuloLength As Single, ByVal sngInterval As Single) As Boolean
        Dim shtP, shtR, shtA As Integer
        Dim sngTemp As Single
        Dim sngRefError As Single
        Dim shtRunOnce1, shtRunOnce2 As Short
        Dim shtSet As Short
        Dim shtLastPosition As Short
        If blnBothDirection Then
            shtRunOnce1 = 0
            shtRunOnce2 = 0
            For shtP = 0 To lstMSet.Items.Count - 1
                ' A set is used when its checkbox is ticked and its text is a number; in
                ' two-direction mode even set numbers feed array 2 and odd ones array 1.
                If lstMSet.GetItemChecked(shtP) And IsNumeric(lstMSet.Items.Item(shtP).ToString) Then
                    shtSet = Convert.ToInt16(lstMSet.Items.Item(shtP).ToString)
                    If shtSet Mod 2 = 0 Then shtRunOnce2 += 1 Else shtRunOnce1 += 1
                    shtLastPosition = 1
                    ' Measurement rows are scanned in order, and a row is summed only if it
                    ' belongs to this set and carries the next expected position (1, 2, 3, ...). A
                    ' set's positions must therefore appear in ascending order, and a row out of
                    ' sequence is skipped.
                    For shtR = 1 To UBound(shtArrRun)
                        If shtArrRun(shtR) = shtSet And shtArrPosition(shtR) = shtLastPosition Then
                            If shtSet Mod 2 = 0 Then
                                sngArrTarget2(shtLastPosition) += dblArrMeasureTarget(shtR)
                                sngArrError2(shtLastPosition) += dblArrMeasureError(shtR)
                            Else
                                sngArrTarget1(shtLastPosition) += dblArrMeasureTarget(shtR)
                                sngArrError1(shtLastPosition) += dblArrMeasureError(shtR)
                            End If
                            shtLastPosition += 1
                        End If
                    Next shtR
                End If
            Next shtP
            'two directional compensation require at least one positive and negative set selected
            If shtRunOnce1 = 0 Or shtRunOnce2 = 0 Then
                MsgBox(IniLanguage.GetMessage("At least one positive set and one negative set should be selected for 2-direction compensation"))
                lstMSet.Focus()
                PrepareData840 = False
                Exit Function
            End If
            ' Sums become averages per direction; both counters are at least 1 here.
            For shtP = 1 To UBound(sngArrTarget1)
                sngArrTarget1(shtP) = sngArrTarget1(shtP) / shtRunOnce1
                sngArrError1(shtP) = sngArrError1(shtP) / shtRunOnce1
                sngArrTarget2(shtP) = sngArrTarget2(shtP) / shtRunOnce2
                sngArrError2(shtP) = sngArrError2(shtP) / shtRunOnce2
            Next shtP
        Else
            For shtA = 0 To lstMSet.Items.Count - 1
                If lstMSet.GetItemChecked(shtA) And IsNumeric(lstMSet.Items.Item(shtA).ToString) Then
                    shtRunOnce1 += 1
                    shtSet = CShort(lstMSet.Items.Item(shtA).ToString)
                    shtLastPosition = 1
                    For shtR = 1 To UBound(shtArrRun)
                        If shtArrRun(shtR) = shtSet And shtArrPosition(shtR) = shtLastPosition Then
                            sngArrTarget1(shtLastPosition) += dblArrMeasureTarget(shtR)
                            sngArrError1(shtLastPosition) += dblArrMeasureError(shtR)
                            shtLastPosition += 1
                        End If
                    Next shtR
                End If
            Next shtA
            ' No usable set is selected, so the message is shown and focus returns to the list.
            If shtRunOnce1 = 0 Then
                Const intMsg As Short = 113
                ShowMsg((intMsg))
                lstMSet.Focus()
                PrepareData840 = False
                Exit Function
            End If

            ' With one set the sums are already the values.
            If shtRunOnce1 > 1 Then
                For shtP = 1 To UBound(sngArrTarget1)
                    sngArrTarget1(shtP) = sngArrTarget1(shtP) / shtRunOnce1
                    sngArrError1(shtP) = sngArrError1(shtP) / shtRunOnce1
                Next shtP
            End If
        End If

        sngTemp = 0
        sngRefError = 0
        For shtP = 1 To sngArrError1.Length - 1
            sngTemp += sngArrError1(shtP)
            sngRefError += sngArrError2(shtP)
        Next shtP
        ' Modulo axis: all targets of both directions shift by one modulo length per pass until
        ' the reference lies between the first target and the first target + modulo length. For
        ' example, targets 0..360 with length 360 and reference -90 shift once to -360..0. In each
        ' pass, the point exactly one length above the first takes the first error, so both ends
        ' of the period agree.
        If blnModulo Then
            If dblRefPointValue < sngArrTarget1(1) Then
                Do
                    For shtP = 1 To sngArrTarget1.Length - 1
                        sngArrTarget1(shtP) = sngArrTarget1(shtP) - sngModuloLength
                        sngArrTarget2(shtP) = sngArrTarget2(shtP) - sngModuloLength
                        If Math.Abs(sngArrTarget1(shtP) - sngArrTarget1(1) - sngModuloLength) < 0.001 Then
                            sngArrError1(shtP) = sngArrError1(1)
                        End If
                        If Math.Abs(sngArrTarget2(shtP) - sngArrTarget2(1) - sngModuloLength) < 0.001 Then
                            sngArrError2(shtP) = sngArrError2(1)
                        End If
                    Next shtP
                Loop Until dblRefPointValue >= sngArrTarget1(1)
            ElseIf dblRefPointValue > sngArrTarget1(1) + sngModuloLength Then
                Do
                    For shtP = 1 To sngArrTarget1.Length - 1
                        sngArrTarget1(shtP) = sngArrTarget1(shtP) + sngModuloLength
                        sngArrTarget2(shtP) = sngArrTarget2(shtP) + sngModuloLength
                        If Math.Abs(sngArrTarget1(shtP) - sngArrTarget1(1) - sngModuloLength) < 0.001 Then
                            sngArrError1(shtP) = sngArrError1(1)
                        End If
                        If Math.Abs(sngArrTarget2(shtP) - sngArrTarget2(1) - sngModuloLength) < 0.001 Then
                            sngArrError2(shtP) = sngArrError2(1)
                        End If
                    Next shtP
                Loop Until dblRefPointValue <= sngArrTarget1(1) + sngModuloLength
            End If
        End If
        ' The reference index is the first target within 0.0001 of the reference value.
        For shtP = 1 To UBound(sngArrTarget1)
            If Math.Abs(sngArrTarget1(shtP) - dblRefPointValue) < 0.0001 Then
                shtRefPointIndex = shtP
                Exit For
            End If
        Next shtP
        ' No exact match, and the reference lies strictly inside the range, so a point is
        ' inserted. Only target1 and error1 grow by one slot, entries from the gap upward move up
        ' one, and after the downward loop shtR has stepped to shtP, which becomes the reference
        ' index. Its error interpolates between its neighbours; for example, targets 0, 10, 20
        ' with errors 1, 3, 5 and reference 4 become 0, 4, 10, 20 with error 4/10*(3-1)+1 = 1.8.
        If shtRefPointIndex = 0 Then
            ' A reference outside the measured range leaves the index at 0. Slot 0 is never
            ' written, so the error subtracted below is whatever slot 0 holds, which is 0 for
            ' freshly sized arrays.
            If dblRefPointValue < sngArrTarget1(UBound(sngArrTarget1)) And dblRefPointValue > sngArrTarget1(1) Then
                For shtP = 2 To UBound(sngArrTarget1)
                    If sngArrTarget1(shtP - 1) < dblRefPointValue And sngArrTarget1(shtP) > dblRefPointValue Then
                        ReDim Preserve sngArrTarget1(UBound(sngArrTarget1) + 1)
                        ReDim Preserve sngArrError1(UBound(sngArrError1) + 1)
                        For shtR = UBound(sngArrTarget1) To shtP + 1 Step -1
                            sngArrTarget1(shtR) = sngArrTarget1(shtR - 1)
                            sngArrError1(shtR) = sngArrError1(shtR - 1)
                        Next shtR
                        shtRefPointIndex = shtR
                        sngArrTarget1(shtRefPointIndex) = CType(dblRefPointValue, Single)
                        sngArrError1(shtRefPointIndex) = Math.Abs(sngArrTarget1(shtR) - sngArrTarget1(shtR - 1)) / Math.Abs(sngArrTarget1(shtR + 1) - sngArrTarget1(shtR - 1)) * (sngArrError1(shtR + 1) - sngArrError1(shtR - 1)) + sngArrError1(shtR - 1)
                        Exit For
                    End If
                Next shtP
            End If
        End If
        ' Repeated after a possible insertion so the point one modulo length above the first again
        ' carries the first error; array 2 is only touched in two-direction mode.
        If blnModulo Then
            For shtP = 1 To sngArrTarget1.Length - 1
                If Math.Abs(sngArrTarget1(shtP) - sngArrTarget1(1) - sngModuloLength) < 0.0001 Then
                    sngArrError1(shtP) = sngArrError1(1)
                End If
            Next shtP
            For shtP = 1 To sngArrTarget2.Length - 1
                If blnBothDirection Then
                    If Math.Abs(sngArrTarget2(shtP) - sngArrTarget2(1) - sngModuloLength) < 0.0001 Then
                        sngArrError2(shtP) = sngArrError2(1)
                    End If
                End If
            Next shtP
        End If
        ' Errors become relative to the reference point, which therefore reads 0. The running max
        ' and min compare against the values the caller passed in and are not reset here.
        sngRefError = sngArrError1(shtRefPointIndex)
        For shtP = 1 To UBound(sngArrError1)
            sngArrError1(shtP) = sngArrError1(shtP) - sngRefError
            If sngArrError1(shtP) > sngMaxError Then sngMaxError = sngArrError1(shtP)
            If sngArrError1(shtP) < sngMinError Then sngMinError = sngArrError1(shtP)
        Next shtP
        PrepareData840 = True
    End Function
End Module
