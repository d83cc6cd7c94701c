' Turns measured axis positioning errors into pitch-error compensation parameters for one axis,
' and reads and writes the related machine parameter and compensation files. ReadParameterFileF30
' fills an array of per-axis F30Params and keeps the raw file lines in galF30ParameterFile.
' ReadCompensationFileF30 loads compensation values already in use into F30Comp, F30CompPositive
' and F30CompNegative. MakeF30Compensation runs CalcCompParamF30 once for a unidirectional table,
' or twice (positive, then negative) for a bidirectional one, and then GenerateF30CompFileString
' builds the output text and records the new axis settings in gobjF30NewParam. F30UpdateParameters
' can then merge those settings into the per-axis array and offer to save a rewritten parameter
' file.
Option Strict Off
Option Explicit On

Imports System.IO

Module F30
    ''' <summary>
    ''' Settings produced for the axis last processed; GenerateF30CompFileString writes most fields
    ''' and MakeF30Compensation sets blnInterpolation afterwards, so the value is complete only
    ''' after MakeF30Compensation returns.
    ''' </summary>
    Public gobjF30NewParam As F30NewParam
    ''' <summary>
    ''' Every line of the last file read by ReadParameterFileF30, in file order;
    ''' F30SaveParameterFile rewrites the matching lines of the list it is given in place and writes
    ''' all of them back out.
    ''' </summary>
    Public galF30ParameterFile As System.Collections.ArrayList

    ''' <summary>
    ''' Resamples the measured errors at an even interval from the first target, optionally merges
    ''' existing compensation, and quantises the result into per-point steps in shtCompValue (index
    ''' 0 up to shtMaxPar). Returns False, after a message, when the parameter area or step limit is
    ''' exceeded or the user declines an overlap. The targets are read from index 1 upward and must
    ''' be ascending with at least two points; shtRefPar, shtMaxPar, shtActPar and shtParamCount are
    ''' outputs.
    ''' </summary>
    Public Function CalcCompParamF30(ByVal shtAxisNumber As Short, ByVal sngCompInterval As Single, ByVal shtOffset As Short, ByVal shtMagnification As Short, ByVal sngIncrementUnit As Single, ByVal sngF30DetectUnit As Single, ByRef sngArrTarget() As Single, ByRef sngArrError() As Single, ByVal blnAccumulative As Boolean, ByRef shtF30Comp() As Short, ByRef shtActPar As Short, ByRef shtParamCount As Short, ByRef shtCompValue() As Short, ByRef shtRefPar As Short, ByRef shtMaxPar As Short, ByVal shtRefPointIndex As Short, ByVal F30Parameters() As F30Params, ByVal CompType As CalcModule.CompensationType) As Boolean
        ' CALCULATION OF COMPENSATION PARAMETERS
        Dim shtSign As Short = -1
        ' idx counts resampled control points here, then is reused as a loop variable and as the
        ' output index further down.
        Dim idx As Short
        Dim intCounter As Short
        Dim shtIncrement As Short
        Dim shtMagnificationCH2 As Single
        Dim OFFSET_MAX As Short
        Dim shtMaxErrValue As Short
        Dim sngArrYC() As Single
        Dim strAllAxis As Boolean

        ' The parameter is ByVal, so this scaling to the machine unit does not reach the caller;
        ' e.g. detect unit 1 with increment 0.001 gives 0.001.
        sngF30DetectUnit = sngF30DetectUnit * sngIncrementUnit
        ' Size of one compensation step in the same unit as the errors; magnification 2 with a
        ' scaled unit of 0.001 gives 0.002.
        shtMagnificationCH2 = shtMagnification * sngF30DetectUnit
        ' Convert.ToInt16 rounds to the nearest whole number (halves to even), while shtMaxPar
        ' below is floored with Int; with targets 0 to 20, reference at 10 and interval 5,
        ' shtRefPar is 2 and shtMaxPar is 4.
        shtRefPar = System.Convert.ToInt16((sngArrTarget(shtRefPointIndex) - sngArrTarget(1)) / sngCompInterval) '  CAUSE THE DATA FOR F30 MUST START FROM ZERO
        shtMaxPar = Int((sngArrTarget(UBound(sngArrTarget)) - sngArrTarget(1)) / sngCompInterval)
        ' Element 0 stays unused; control point values are stored from index 1 so they line up
        ' with the 1-based target arrays.
        ReDim sngArrYC(0)
        idx = 0

        Dim sngCPTarget As Single
        ' Control points start exactly at the first measured target and step by sngCompInterval
        ' until they pass the last target.
        sngCPTarget = sngArrTarget(1)
        Do
            ' Finds the first measured target at or beyond the control point and interpolates
            ' linearly between it and the previous target; with targets 0, 10, 20, errors 0, 2, 4
            ' and interval 5, sngArrYC(1..5) becomes 0, 1, 2, 3, 4.
            For intCounter = 2 To UBound(sngArrTarget)
                If sngArrTarget(intCounter) >= sngCPTarget Then
                    idx = idx + 1
                    ReDim Preserve sngArrYC(idx)
                    sngArrYC(idx) = (sngCPTarget - sngArrTarget(intCounter - 1)) / (sngArrTarget(intCounter) - sngArrTarget(intCounter - 1)) * (sngArrError(intCounter) - sngArrError(intCounter - 1)) + sngArrError(intCounter - 1)
                    Exit For
                End If
            Next intCounter
            ' The control position is built by repeated Single addition, so the number of points
            ' can differ by one from the Int count in shtMaxPar when the range is not an exact
            ' multiple.
            sngCPTarget = sngCPTarget + sngCompInterval
        Loop Until sngCPTarget > sngArrTarget(UBound(sngArrTarget))

        ' Accumulative mode combines the new errors with the compensation already loaded for this
        ' axis, read from shtF30Comp (the F30Comp, F30CompPositive or F30CompNegative array the
        ' caller passes) using the stored start, stop, reference point, interval, magnifier and
        ' unit from F30Par for this axis.
        If blnAccumulative Then
            Dim intStart As Short
            Dim intStop As Short
            Dim intRefPoint As Short
            Dim sngInterval As Single
            Dim intMagnifier As Single
            Dim sngDMUnit As Single
            Dim intSum As Short

            intStart = F30Par(shtAxisNumber - 1).shtStartPointNr
            intStop = F30Par(shtAxisNumber - 1).shtStopPointNr
            intRefPoint = F30Par(shtAxisNumber - 1).shtRefPointNr
            sngInterval = F30Par(shtAxisNumber - 1).sngInterval
            intMagnifier = F30Par(shtAxisNumber - 1).shtMagnifier
            sngDMUnit = F30Par(shtAxisNumber - 1).sngDMUnit

            ' For each control point, sums the existing values from the stored start point up to
            ' the first stored point whose distance from the stored reference reaches this control
            ' point's distance from shtRefPar.
            For intCounter = 1 To UBound(sngArrYC)
                intSum = 0
                For idx = intStart To intStop
                    intSum = intSum + Val(CStr(shtF30Comp(idx)))
                    ' Both sides are distances from the reference point; with stored reference 20,
                    ' stored interval 5, shtRefPar 2 and control point 1, the right side is -5 and
                    ' summing stops at the first idx of 18 or more.
                    If ((idx + 1) - intRefPoint) * sngInterval >= (intCounter - shtRefPar) * sngCompInterval Then
                        Exit For
                    End If
                Next idx
                ' shtSign is -1, so the scaled running total of the existing values is subtracted
                ' from the interpolated error of this control point.
                sngArrYC(intCounter) = sngArrYC(intCounter) + shtSign * intSum * sngDMUnit * intMagnifier
            Next intCounter
        End If
        ' When the reference is the last point, one extra slot is reserved after it; that slot is
        ' normally left at 0 because there are only shtMaxPar resampled values.
        If shtRefPar = shtMaxPar Then
            shtMaxPar = shtMaxPar + 1
        End If
        ' Output indexes run 0 to shtMaxPar, i.e. shtMaxPar + 1 values, and ReDim also clears any
        ' content the caller passed in.
        ReDim shtCompValue(shtMaxPar)
        shtMaxErrValue = 0
        ' Starting from the first resampled value makes the first step 0, so shtCompValue(0)
        ' always holds 0.
        sngCPTarget = sngArrYC(1)
        idx = 0
        shtActPar = 0
        shtParamCount = 0
        For intCounter = 1 To UBound(sngArrYC)
            ' Each step is the rounded distance from the already quantised level to the next
            ' value, so rounding remainders carry forward; with step size 2 and values 0, 1, 2, 3,
            ' 4 the steps are 0, 0 (0.5 rounds to even), 1, 0 (0.5 again), 1.
            shtIncrement = System.Convert.ToInt16((sngArrYC(intCounter) - sngCPTarget) / shtMagnificationCH2)
            sngCPTarget = sngCPTarget + shtMagnificationCH2 * shtIncrement
            ' Stored steps carry the opposite sign of the error change, so the example above
            ' yields 0, 0, -1, 0, -1; shtActPar counts only the non-zero ones.
            shtCompValue(idx) = shtIncrement * shtSign
            shtParamCount = shtParamCount + 1
            If Math.Abs(shtCompValue(idx)) > 0 Then
                shtActPar = shtActPar + 1
            End If
            If Math.Abs(shtIncrement) > shtMaxErrValue Then
                shtMaxErrValue = Math.Abs(shtIncrement)
            End If
            idx = idx + 1
            ' Stops once all shtMaxPar + 1 output slots are filled, even if floating point
            ' produced an extra resampled value.
            If idx > shtMaxPar Then
                Exit For
            End If
        Next intCounter

        ' The ExtendedBidirection ini setting widens the allowed parameter range;
        ' Convert.ToBoolean accepts only text that parses as True or False.
        strAllAxis = System.Convert.ToBoolean(getIni("Fanuc 30/31/32/300/310/320", "ExtendedBidirection", "False", IniFilename))

        If strAllAxis Then
            ' Offsets of 3000 or more get the higher limit of each pair.
            If shtOffset >= 3000 Then
                OFFSET_MAX = 5559
            Else
                OFFSET_MAX = 2559
            End If
        Else
            If shtOffset >= 3000 Then
                OFFSET_MAX = 4535
            Else
                OFFSET_MAX = 1535
            End If
        End If

        ' Rejects tables whose last parameter number passes the limit; e.g. offset 1500 with
        ' shtMaxPar 40 reaches 1540, above 1535 when the extended setting is off.
        If shtMaxPar + shtOffset > OFFSET_MAX Then
            MsgBox(GetMessage("Maximum number of compensation points exceeded the parameter area limit."))
            Return False
        End If
        ' A single step larger than 7 in magnitude, in either direction, rejects the whole table.
        If shtMaxErrValue > 7 Then
            MsgBox(GetMessage("Compensation value over 7"))
            Return False
        End If

        ' Overlap with other axes is checked only after machine parameters have been read, because
        ' the F30Parameters ranges are empty otherwise.
        If gblnMachineParameterRead Then
            Dim err As Short
            ' err is the 1-based number of the first other axis whose range overlaps, or 0; a
            ' non-zero Short counts as True in the If below.
            err = F30CheckInterference(shtAxisNumber, F30Parameters, CompType, shtOffset, shtOffset + shtMaxPar)
            If err Then
                Dim slFreeParamAreaPositive As SortedList
                Dim slFreeParamAreaNegative As SortedList
                Dim slFreeParamAreaAverage As SortedList
                Dim str As String
                ' The free-area lists are built only for the message, and the list matching
                ' CompType is formatted with the needed point count shtMaxPar + 1.
                GenFreeParamArea(F30Parameters, shtAxisNumber, slFreeParamAreaAverage, slFreeParamAreaPositive, slFreeParamAreaNegative)

                If CompType = CalcModule.CompensationType.Average Then
                    str = GenFreeAreaString(slFreeParamAreaAverage, shtMaxPar + 1)
                Else
                    If CompType = CalcModule.CompensationType.Positive Then
                        str = GenFreeAreaString(slFreeParamAreaPositive, shtMaxPar + 1)
                    ElseIf CompType = CalcModule.CompensationType.Negative Then
                        str = GenFreeAreaString(slFreeParamAreaNegative, shtMaxPar + 1)
                    End If
                End If

                ' Answering No aborts; answering Yes accepts the overlapping range and returns
                ' True.
                If MsgBox(GetMessage("New compensation parameters may interfere with existing compensation parameters of axis ") & " " & err & ". " & GetMessage("Do you want to continue?") & vbCrLf & vbCrLf & GetMessage("Number of needed compensation points: ") & shtMaxPar + 1 & vbCrLf & GetMessage("Current free parameter area: ") & vbCrLf & str, _
                MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then
                    Return False
                End If
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Compares the range shtStartIndex to shtStopIndex with the range every other axis uses for
    ''' the same compensation type and returns the first overlapping axis number (1-based), or 0
    ''' when none overlaps.
    ''' </summary>
    Private Function F30CheckInterference(ByVal shtAxisNumber As Short, ByRef F30Parameters() As F30Params, ByVal CompType As CalcModule.CompensationType, ByVal shtStartIndex As Short, ByVal shtStopIndex As Short) As Short
        Dim shtStartPoint As Short
        Dim shtStopPoint As Short
        Dim intCounter As Integer
        For intCounter = 0 To F30Parameters.Length - 1
            ' The axis being recalculated is skipped, since its own old range is about to be
            ' replaced.
            If shtAxisNumber <> intCounter + 1 Then
                If CompType = CalcModule.CompensationType.Average Then
                    shtStartPoint = F30Parameters(intCounter).shtCompStart
                    shtStopPoint = F30Parameters(intCounter).shtCompStop
                Else
                    If CompType = CalcModule.CompensationType.Positive Then
                        shtStartPoint = F30Parameters(intCounter).shtCompPositiveStart
                        shtStopPoint = F30Parameters(intCounter).shtCompPositiveStop
                    Else
                        shtStartPoint = F30Parameters(intCounter).shtCompNegativeStart
                        shtStopPoint = F30Parameters(intCounter).shtCompNegativeStop
                    End If
                End If
                ' A range of 0 to 0 marks an unused axis and is ignored; otherwise any endpoint of
                ' either range inside the other counts as overlap, e.g. new 100 to 140 against
                ' existing 130 to 200.
                If shtStartPoint = 0 And shtStopPoint = 0 Then
                ElseIf (shtStartIndex <= shtStopPoint And shtStartIndex >= shtStartPoint) Or (shtStopIndex <= shtStopPoint And shtStopIndex >= shtStartPoint) Or (shtStartPoint <= shtStopIndex And shtStartPoint >= shtStartIndex) Or (shtStopPoint <= shtStopIndex And shtStopPoint >= shtStartIndex) Then
                    Return intCounter + 1
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Builds the output text (header, axis setting lines, one line per compensation value, footer)
    ''' and copies the resulting settings into gobjF30NewParam. shtCompValueNegative is read only
    ''' when blnBidirection is True, and sngDMUnit is the unit used to turn sngRefErr21Diff into
    ''' whole steps.
    ''' </summary>
    Public Function GenerateF30CompFileString(ByVal shtAxisNumber As Short, ByVal shtRefPar As Short, ByVal shtOffsetPositive As Short, ByVal shtOffsetNegative As Short, ByVal shtMaxPar As Short, ByVal shtMagnification As Short, ByVal sngCompInterval As Single, ByVal sngIncrementUnit As Single, ByRef shtCompValuePositive() As Short, ByRef shtCompValueNegative() As Short, ByVal blnBidirection As Boolean, ByVal sngRefErr21Diff As Single, ByVal shtReverseRefCompOld As Short, ByVal blnInterpolation As Boolean, ByVal sngDMUnit As Single, ByVal blnRefDirPositive As Boolean) As String
        Dim idx As Integer
        Dim shtReverseComp As Short
        Dim shtA20 As String
        Dim shtEnd As String
        Dim shtText1 As String
        Dim strOffset As String
        Dim strInterpolation As String
        ' Header and footer come from the ini file; when getIni returns the text "error", both
        ' fall back to "%".
        shtA20 = getIni("Fanuc 30/31/32/300/310/320", "Header", "%", IniFilename)
        shtEnd = getIni("Fanuc 30/31/32/300/310/320", "Footer", "%", IniFilename)
        If shtA20 = "error" Then
            shtA20 = "%"
        End If
        If shtEnd = "error" Then
            shtEnd = "%"
        End If
        shtText1 = ""
        shtText1 = shtA20
        '#### PRODUCING ALL PARAMETERS THAT HAS BEEN SELECTED TO BE CHANGED

        'ZERO=unidirection ONE=bi-direction
        If blnBidirection Then
            strOffset = "1"
        Else
            strOffset = "0"
        End If
        If blnInterpolation Then
            strInterpolation = "1"
        Else
            strInterpolation = "0"
        End If
        ' The first setting digit is 1 for bidirectional and 0 otherwise, the second is 1 for
        ' interpolation, followed by six zeros.
        shtText1 = shtText1 & vbCrLf & "N03605Q1A" & shtAxisNumber & "P" & strOffset & strInterpolation & "000000"
        ' Reference, start and stop are written as absolute parameter numbers, i.e. shifted by the
        ' positive offset; with offset 0, shtRefPar 2 and shtMaxPar 4 these are 2, 0 and 4.
        shtText1 = shtText1 & vbCrLf & "N03620Q1A" & shtAxisNumber & "P" & (shtRefPar + shtOffsetPositive).ToString
        shtText1 = shtText1 & vbCrLf & "N03621Q1A" & shtAxisNumber & "P" & shtOffsetPositive.ToString
        shtText1 = shtText1 & vbCrLf & "N03622Q1A" & shtAxisNumber & "P" & (shtMaxPar + shtOffsetPositive).ToString
        shtText1 = shtText1 & vbCrLf & "N03623Q1A" & shtAxisNumber & "P" & shtMagnification.ToString

        ' Inch machines get the interval with two decimals after an I, metric machines one decimal
        ' after an M, both in invariant culture so the separator is a dot.
        If gblnMachineIsInch Then
            shtText1 = shtText1 & vbCrLf & "N03624Q1A" & shtAxisNumber & "I" & sngCompInterval.ToString("##0.00", System.Globalization.CultureInfo.InvariantCulture)
        Else
            shtText1 = shtText1 & vbCrLf & "N03624Q1A" & shtAxisNumber & "M" & sngCompInterval.ToString("##0.0", System.Globalization.CultureInfo.InvariantCulture)
        End If
        ' Bidirectional output also writes the negative start and a reverse compensation value,
        ' then two value blocks numbered from 20000 plus each offset.
        If blnBidirection Then
            shtText1 = shtText1 & vbCrLf & "N03626Q1A" & shtAxisNumber & "P" & shtOffsetNegative.ToString
            If blnRefDirPositive Then
                '#### REVERSE PART BECOMES CHANGED TO NEGATION WHEN THE POSITION CHANGES FROM ALPHA AXIS TO NEGATIVE END
                shtReverseComp = (-System.Convert.ToInt16(sngRefErr21Diff / sngDMUnit, System.Globalization.CultureInfo.InvariantCulture) + shtReverseRefCompOld)
            Else
                shtReverseComp = (System.Convert.ToInt16(sngRefErr21Diff / sngDMUnit, System.Globalization.CultureInfo.InvariantCulture) + shtReverseRefCompOld)
            End If
            ' Reverse compensation is the rounded difference in whole units plus the axis's
            ' previous value, negated first when the reference direction is positive; difference
            ' 0.004, unit 0.001 and old value 3 give -4 + 3 = -1 for a positive reference
            ' direction.
            shtText1 = shtText1 & vbCrLf & "N03627Q1A" & shtAxisNumber & "P" & shtReverseComp.ToString
            ' Value lines use numbers 20000 + offset + index, so offset 0 gives N20000 to N20000 +
            ' shtMaxPar; the negative block uses its own offset.
            For idx = 0 To shtMaxPar
                shtText1 = shtText1 & vbCrLf & "N" & (idx + 20000 + shtOffsetPositive) & "Q0P" & shtCompValuePositive(idx).ToString
            Next idx
            For idx = 0 To shtMaxPar
                shtText1 = shtText1 & vbCrLf & "N" & (idx + 20000 + shtOffsetNegative) & "Q0P" & shtCompValueNegative(idx).ToString
            Next idx
        Else
            ' Unidirectional values are numbered from 10000, matching the range that
            ' ReadCompensationFileF30 reads back into F30Comp.
            For idx = 0 To shtMaxPar
                shtText1 = shtText1 & vbCrLf & "N" & (idx + 10000 + shtOffsetPositive) & "Q0P" & shtCompValuePositive(idx).ToString
            Next idx
        End If
        ' The footer closes the text; the caller receives it through the return value.
        shtText1 = shtText1 & vbCrLf & shtEnd

        'UPDATE PARAMETERS AND FILE FORMAT
        gobjF30NewParam.shtCompNegativeStart = 0
        ' All range fields are reset first so that the fields unused by the chosen mode end up 0,
        ' as F30FindChange compares every one of them.
        gobjF30NewParam.shtCompPositiveStart = 0
        gobjF30NewParam.shtCompPositiveStop = 0
        gobjF30NewParam.shtReverseRefComp = 0
        gobjF30NewParam.shtCompStart = 0
        gobjF30NewParam.shtCompStop = 0

        ' blnInterpolation is not set here; MakeF30Compensation sets it after this call.
        gobjF30NewParam.blnBidirection = blnBidirection
        gobjF30NewParam.shtAxisNumber = shtAxisNumber

        ' Only the positive range and negative start are recorded for bidirectional use;
        ' F30UpdateChange derives the negative stop from them.
        If blnBidirection Then
            gobjF30NewParam.shtCompNegativeStart = shtOffsetNegative
            gobjF30NewParam.shtCompPositiveStart = shtOffsetPositive
            gobjF30NewParam.shtCompPositiveStop = shtMaxPar + shtOffsetPositive
            gobjF30NewParam.shtReverseRefComp = shtReverseComp
        Else
            gobjF30NewParam.shtCompStart = shtOffsetPositive
            gobjF30NewParam.shtCompStop = shtMaxPar + shtOffsetPositive
        End If
        gobjF30NewParam.shtMagnifier = shtMagnification
        ' The reference is stored as an absolute parameter number, like the 3620 line written
        ' above.
        gobjF30NewParam.shtRefPointNr = shtRefPar + shtOffsetPositive
        ' Int truncates to the decimals used for the unit, e.g. a metric 2.57 becomes 2.5 and an
        ' inch 0.126 becomes 0.12.
        If gblnMachineIsInch Then
            gobjF30NewParam.sngInterval = Int(sngCompInterval * 100) / 100
        Else
            gobjF30NewParam.sngInterval = Int(sngCompInterval * 10) / 10
        End If

        Return shtText1
    End Function

    ''' <summary>
    ''' Creates three SortedLists of free parameter areas (average, positive, negative), each
    ''' starting as one area from 0 to its maximum, and passes the range of every other axis to
    ''' UpdateFreeParamArea on the list for that axis's mode.
    ''' </summary>
    Public Sub GenFreeParamArea(ByRef F30Parameters() As F30Params, ByVal shtAxisNumber As Short, ByRef slFreeParamAreaAverage As SortedList, ByRef slFreeParamAreaPositive As SortedList, ByRef slFreeParamAreaNegative As SortedList)
        Dim intCounter As Integer
        Dim intMaxPoint As Integer
        Dim strAllAxis3 As Boolean
        Dim shtStartPointInSorted As Short

        ' Reads the same ExtendedBidirection setting as CalcCompParamF30; it widens only the
        ' positive and negative lists.
        strAllAxis3 = System.Convert.ToBoolean(getIni("Fanuc 30/31/32/300/310/320", "ExtendedBidirection", "False", IniFilename))
        If strAllAxis3 Then
            intMaxPoint = 2559
        Else
            intMaxPoint = 1535
        End If

        ' The ByRef lists are always replaced with new instances, so any lists passed in are
        ' ignored.
        slFreeParamAreaAverage = New SortedList
        slFreeParamAreaPositive = New SortedList
        slFreeParamAreaNegative = New SortedList

        shtStartPointInSorted = 0
        ' Keys are five-digit zero-padded numbers so that the SortedList's string ordering matches
        ' numeric order, e.g. "00040" sorts before "01000".
        slFreeParamAreaPositive.Add(shtStartPointInSorted.ToString("00000"), New FreeParameterArea(0, intMaxPoint))
        slFreeParamAreaNegative.Add(shtStartPointInSorted.ToString("00000"), New FreeParameterArea(0, intMaxPoint))
        ' The average area keeps the maximum of 1535 regardless of the ini setting.
        slFreeParamAreaAverage.Add(shtStartPointInSorted.ToString("00000"), New FreeParameterArea(0, 1535))

        ' The axis named by shtAxisNumber is skipped so its own current range counts as free.
        For intCounter = 0 To F30Parameters.Length - 1
            If intCounter <> shtAxisNumber - 1 Then
                ' Each other axis occupies either the positive and negative lists or the average
                ' list, depending on its bidirection flag.
                If F30Parameters(intCounter).blnBidirection Then
                    UpdateFreeParamArea(slFreeParamAreaPositive, F30Parameters(intCounter).shtCompPositiveStart, F30Parameters(intCounter).shtCompPositiveStop)
                    UpdateFreeParamArea(slFreeParamAreaNegative, F30Parameters(intCounter).shtCompNegativeStart, F30Parameters(intCounter).shtCompNegativeStop)
                Else
                    UpdateFreeParamArea(slFreeParamAreaAverage, F30Parameters(intCounter).shtCompStart, F30Parameters(intCounter).shtCompStop)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies objNewParam to the matching axis only when some field differs, and then offers to
    ''' save the parameter file if machine parameters were read; the update runs before the save so
    ''' the saved file carries the new values.
    ''' </summary>
    Public Sub F30UpdateParameters(ByRef Parameters() As F30Params, ByVal objNewParam As F30NewParam, ByRef alF30ParameterFile As System.Collections.ArrayList)
        If F30FindChange(Parameters, objNewParam) Then
            F30UpdateChange(Parameters, objNewParam)
            If gblnMachineParameterRead Then
                F30SaveParameterFile(Parameters, alF30ParameterFile)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns True as soon as any setting of the axis named in objNewParam differs from the stored
    ''' one; shtAxisNumber must be between 1 and the array length.
    ''' </summary>
    Private Function F30FindChange(ByRef F30Parameters() As F30Params, ByVal objNewParam As F30NewParam) As Boolean
        Dim shtAxisNumber As Short
        Dim F30ParamOld As F30Params
        shtAxisNumber = objNewParam.shtAxisNumber
        ' F30Params is a structure, so this is a copy used only for comparison.
        F30ParamOld = F30Parameters(shtAxisNumber - 1)

        If objNewParam.blnBidirection <> F30ParamOld.blnBidirection Then
            Return True
        End If
        If objNewParam.blnInterpolation <> F30ParamOld.blnInterpolation Then
            Return True
        End If
        If objNewParam.shtCompNegativeStart <> F30ParamOld.shtCompNegativeStart Then
            Return True
        End If
        If objNewParam.shtCompPositiveStart <> F30ParamOld.shtCompPositiveStart Then
            Return True
        End If
        If objNewParam.shtCompPositiveStop <> F30ParamOld.shtCompPositiveStop Then
            Return True
        End If
        If objNewParam.shtReverseRefComp <> F30ParamOld.shtReverseRefComp Then
            Return True
        End If
        If objNewParam.shtCompStart <> F30ParamOld.shtCompStart Then
            Return True
        End If
        If objNewParam.shtCompStop <> F30ParamOld.shtCompStop Then
            Return True
        End If
        If objNewParam.shtMagnifier <> F30ParamOld.shtMagnifier Then
            Return True
        End If
        If objNewParam.shtRefPointNr <> F30ParamOld.shtRefPointNr Then
            Return True
        End If
        If objNewParam.shtReverseRefComp <> F30ParamOld.shtReverseRefComp Then
            Return True
        End If
        ' The interval is compared with a tolerance of 0.001 because it is a Single that may have
        ' been parsed from text or truncated.
        If Math.Abs(objNewParam.sngInterval - F30ParamOld.sngInterval) > 0.001 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Copies the settings of objNewParam into the stored entry of its axis, clearing every field
    ''' unused by the chosen mode so that the two modes never keep ranges at the same time.
    ''' </summary>
    Private Sub F30UpdateChange(ByRef F30Parameters() As F30Params, ByVal objNewParam As F30NewParam)
        Dim shtAxisNumber As Short
        Dim F30ParamNew As F30Params
        shtAxisNumber = objNewParam.shtAxisNumber
        ' Because F30Params is a value type, edits go to this local copy and only take effect when
        ' it is written back at the end.
        F30ParamNew = F30Parameters(shtAxisNumber - 1)

        F30ParamNew.blnBidirection = objNewParam.blnBidirection
        F30ParamNew.blnInterpolation = objNewParam.blnInterpolation
        If objNewParam.blnBidirection Then
            F30ParamNew.shtCompPositiveStart = objNewParam.shtCompPositiveStart
            F30ParamNew.shtCompPositiveStop = objNewParam.shtCompPositiveStop
            F30ParamNew.shtCompNegativeStart = objNewParam.shtCompNegativeStart
            ' The negative range gets the same length as the positive one; positive 0 to 40 with
            ' negative start 1000 gives a negative stop of 1040.
            F30ParamNew.shtCompNegativeStop = objNewParam.shtCompNegativeStart + objNewParam.shtCompPositiveStop - objNewParam.shtCompPositiveStart
            F30ParamNew.shtReverseRefComp = objNewParam.shtReverseRefComp
            F30ParamNew.shtCompStart = 0
            F30ParamNew.shtCompStop = 0
            ' The start and stop point numbers mirror the positive range (or the average range
            ' below), since these are the values written to the 3621 and 3622 lines on save.
            F30ParamNew.shtStartPointNr = objNewParam.shtCompPositiveStart
            F30ParamNew.shtStopPointNr = objNewParam.shtCompPositiveStop
            F30ParamNew.shtStartPointNrNegative = objNewParam.shtCompNegativeStart
        Else
            F30ParamNew.shtCompPositiveStart = 0
            F30ParamNew.shtCompPositiveStop = 0
            F30ParamNew.shtCompNegativeStart = 0
            F30ParamNew.shtCompNegativeStop = 0
            F30ParamNew.shtReverseRefComp = 0
            F30ParamNew.shtCompStart = objNewParam.shtCompStart
            F30ParamNew.shtCompStop = objNewParam.shtCompStop
            F30ParamNew.shtStartPointNr = objNewParam.shtCompStart
            F30ParamNew.shtStopPointNr = objNewParam.shtCompStop
            F30ParamNew.shtStartPointNrNegative = 0
        End If
        F30ParamNew.shtRefPointNr = objNewParam.shtRefPointNr
        F30ParamNew.sngInterval = objNewParam.sngInterval
        F30ParamNew.shtMagnifier = objNewParam.shtMagnifier
        ' Without this write-back the changes on the structure copy would be lost.
        F30Parameters(shtAxisNumber - 1) = F30ParamNew
    End Sub

    ''' <summary>
    ''' Asks whether to save, then lets the user choose a file and writes every line of
    ''' alF30ParameterFile, replacing each line that contains one of the eight parameter numbers
    ''' with a value list for all axes built from F30Parameters.
    ''' </summary>
    Private Sub F30SaveParameterFile(ByRef F30Parameters() As F30Params, ByRef alF30ParameterFile As System.Collections.ArrayList)
        Dim objfd As System.Windows.Forms.SaveFileDialog
        Dim ll As Integer
        Dim sw As System.IO.StreamWriter
        Dim lsF30ParameterInProgram As String
        Dim intAxisCounter As Integer
        Dim strBidirection As String
        Dim strInterpolation As String
        If MsgBox(GetMessage("The machine parameters related to pitch error compensation have been changed.") _
            & vbCrLf & GetMessage("Do you want to save the change to a file?") & vbCrLf & GetMessage("The file is necessary when you make pitch error compensation for the same machine in future."), vbQuestion + vbYesNo, Nothing) = MsgBoxResult.No Then
            Exit Sub
        End If
        objfd = New System.Windows.Forms.SaveFileDialog
        With objfd
            .Filter = GetMessage("Ascii text file") & " (*.txt)|*.txt|" & GetMessage("Other") & " (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True

            .DefaultExt = "txt"
            .OverwritePrompt = True
            .Title = GetMessage("Save machine parameters")

            ' Cancelling the dialog writes nothing and shows no message.
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The stream comes from the dialog's OpenFile, so no separate path handling is
                ' needed; the file is closed only after all lines are written.
                sw = New System.IO.StreamWriter(objfd.OpenFile)

                ' Lines are matched with IndexOf, so a parameter number anywhere in the line
                ' triggers the replacement.
                For ll = 0 To alF30ParameterFile.Count - 1
                    lsF30ParameterInProgram = alF30ParameterFile(ll)
                    ' The list entry itself is overwritten, so alF30ParameterFile keeps the new
                    ' text after the save.
                    If lsF30ParameterInProgram.IndexOf("N03605") >= 0 Then
                        alF30ParameterFile(ll) = "N03605Q1"
                        For intAxisCounter = 0 To F30Parameters.Length - 1
                            strBidirection = "0"
                            strInterpolation = "0"
                            If F30Parameters(intAxisCounter).blnBidirection Then
                                strBidirection = "1"
                            End If
                            If F30Parameters(intAxisCounter).blnInterpolation Then
                                strInterpolation = "1"
                            End If
                            ' Each axis adds "A", its 1-based number, "P" and its two flag digits
                            ' plus six zeros, e.g. "N03605Q1A1P10000000A2P00000000" for two axes.
                            alF30ParameterFile(ll) = alF30ParameterFile(ll) & "A" & intAxisCounter + 1 & "P" & strBidirection & strInterpolation & "000000"
                        Next
                    ElseIf lsF30ParameterInProgram.IndexOf("N03620") >= 0 Then
                        alF30ParameterFile(ll) = "N03620Q1"
                        For intAxisCounter = 0 To F30Parameters.Length - 1
                            alF30ParameterFile(ll) = alF30ParameterFile(ll) & "A" & intAxisCounter + 1 & "P" & F30Parameters(intAxisCounter).shtRefPointNr
                        Next
                    ElseIf lsF30ParameterInProgram.IndexOf("N03621") >= 0 Then
                        alF30ParameterFile(ll) = "N03621Q1"
                        For intAxisCounter = 0 To F30Parameters.Length - 1
                            alF30ParameterFile(ll) = alF30ParameterFile(ll) & "A" & intAxisCounter + 1 & "P" & F30Parameters(intAxisCounter).shtStartPointNr
                        Next
                    ElseIf lsF30ParameterInProgram.IndexOf("N03622") >= 0 Then
                        alF30ParameterFile(ll) = "N03622Q1"
                        For intAxisCounter = 0 To F30Parameters.Length - 1
                            alF30ParameterFile(ll) = alF30ParameterFile(ll) & "A" & intAxisCounter + 1 & "P" & F30Parameters(intAxisCounter).shtStopPointNr
                        Next
                    ElseIf lsF30ParameterInProgram.IndexOf("N03623") >= 0 Then
                        alF30ParameterFile(ll) = "N03623Q1"
                        For intAxisCounter = 0 To F30Parameters.Length - 1
                            alF30ParameterFile(ll) = alF30ParameterFile(ll) & "A" & intAxisCounter + 1 & "P" & F30Parameters(intAxisCounter).shtMagnifier
                        Next
                    ElseIf lsF30ParameterInProgram.IndexOf("N03624") >= 0 Then
                        alF30ParameterFile(ll) = "N03624Q1"
                        For intAxisCounter = 0 To F30Parameters.Length - 1
                            ' The interval is always written with two decimals here, whatever the
                            ' unit.
                            alF30ParameterFile(ll) = alF30ParameterFile(ll) & "A" & intAxisCounter + 1 & "P" & F30Parameters(intAxisCounter).sngInterval.ToString("##0.00", System.Globalization.CultureInfo.InvariantCulture)
                        Next
                    ElseIf lsF30ParameterInProgram.IndexOf("N03626") >= 0 Then
                        alF30ParameterFile(ll) = "N03626Q1"
                        For intAxisCounter = 0 To F30Parameters.Length - 1
                            ' Unidirectional axes write 0 here, since F30UpdateChange clears the
                            ' negative start for them.
                            alF30ParameterFile(ll) = alF30ParameterFile(ll) & "A" & intAxisCounter + 1 & "P" & F30Parameters(intAxisCounter).shtStartPointNrNegative
                        Next
                    ElseIf lsF30ParameterInProgram.IndexOf("N03627") >= 0 Then
                        alF30ParameterFile(ll) = "N03627Q1"
                        For intAxisCounter = 0 To F30Parameters.Length - 1
                            alF30ParameterFile(ll) = alF30ParameterFile(ll) & "A" & intAxisCounter + 1 & "P" & F30Parameters(intAxisCounter).shtReverseRefComp
                        Next
                    End If
                    ' Lines without any of these parameter numbers are copied unchanged.
                    sw.WriteLine(Convert.ToString(alF30ParameterFile(ll)))
                Next
                sw.Close()
                MsgBox(GetMessage("Parameter changes have been saved to parameter file successfully.  You need to read in this parameter file next time you use DraveRa to make pitch error compensation. Please notice that you should not upload this parameter file to your machine."), MsgBoxStyle.Information, Nothing)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Parses a parameter file line by line into F30Parameters, sets blnMachineIsInch, derives the
    ''' units from the collected digits, and keeps every line in galF30ParameterFile. Returns True
    ''' when at least one of the lines that set blnOK was found, and False after a message when any
    ''' error is raised.
    ''' </summary>
    Public Function ReadParameterFileF30(ByVal strFileName As String, ByRef F30Parameters() As F30Params, ByRef blnMachineIsInch As Boolean) As Boolean
        ' Any error, including conversion failures or an empty file (the first ReadLine gives
        ' Nothing), jumps to err_pro.
        On Error GoTo err_pro
        Dim lsInputLine As String
        Dim sTarget As StreamReader
        Dim lsTemp1 As String
        Dim lsTemp2 As String
        Dim lsTemp3 As String
        Dim lsTemp4 As String
        Dim strTemp1() As String
        Dim strTemp2() As String
        Dim strTemp3() As String
        Dim strTemp4() As String
        Dim intTemp() As Integer
        Dim idx As Integer
        Dim blnOK As Boolean

        System.Windows.Forms.Application.DoEvents()
        ' Array.Clear resets every field of every axis to its default, so settings missing from
        ' the file read as 0, False or Nothing.
        Array.Clear(F30Parameters, 0, F30Parameters.Length)

        ' The temporary digit and value arrays cover indexes 0 to 31, so F30Parameters must not
        ' have more than 32 entries.
        ReDim strTemp1(31)
        ReDim strTemp2(31)
        ReDim strTemp3(31)
        ReDim strTemp4(31)
        ReDim intTemp(31)

        sTarget = New StreamReader(strFileName)
        ' A new list replaces the previous file's lines on each call, before any parsing can fail.
        galF30ParameterFile = New System.Collections.ArrayList

        ' Each line is stored in the list before it is parsed, so unknown lines are kept for
        ' F30SaveParameterFile too.
        lsInputLine = sTarget.ReadLine
        Do
            galF30ParameterFile.Add(lsInputLine)
            If lsInputLine.IndexOf("N01001") >= 0 Then
                lsTemp1 = lsInputLine.IndexOf("L1P")
                ' Takes the eight characters after "L1P"; a first digit of 1 marks every axis as
                ' inch, anything else as mm.
                lsTemp2 = lsInputLine.Substring(lsTemp1 + 3, 8) '8 bits
                If lsTemp2.Substring(0, 1) = "1" Then
                    For idx = 0 To UBound(F30Parameters)
                        F30Parameters(idx).strAxisUnit = "inch"
                    Next
                    blnMachineIsInch = True
                Else
                    For idx = 0 To UBound(F30Parameters)
                        F30Parameters(idx).strAxisUnit = "mm"
                    Next
                    blnMachineIsInch = False
                End If
                blnOK = True
            ElseIf lsInputLine.IndexOf("N01006") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                    If Not lsTemp2 Is Nothing Then
                        ' The sixth digit of each axis value decides the reference direction: 0
                        ' means positive.
                        lsTemp3 = lsTemp2.Substring(5, 1)
                        F30Parameters(idx).blnRefDirPositive = (lsTemp3 = "0")
                    End If
                Next
            ElseIf lsInputLine.IndexOf("N01013") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                    If Not lsTemp2 Is Nothing Then
                        ' The first four digits are kept per axis and turned into sngMUnit after
                        ' the whole file has been read.
                        strTemp1(idx) = lsTemp2.Substring(0, 1)
                        strTemp2(idx) = lsTemp2.Substring(1, 1)
                        strTemp3(idx) = lsTemp2.Substring(2, 1)
                        strTemp4(idx) = lsTemp2.Substring(3, 1)
                    End If
                Next
                blnOK = True
            ElseIf lsInputLine.IndexOf("N01820") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                    If Not lsTemp2 Is Nothing Then
                        ' The whole value is kept per axis for the sngDMUnit calculation after the
                        ' loop.
                        intTemp(idx) = Convert.ToInt32(lsTemp2, System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next
                blnOK = True
            ElseIf lsInputLine.IndexOf("N03605") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                    If Not lsTemp2 Is Nothing Then
                        ' First digit gives bidirection, second digit interpolation; any digit
                        ' other than 0 counts as set.
                        lsTemp3 = lsTemp2.Substring(0, 1)
                        If lsTemp3 = "0" Then
                            F30Parameters(idx).blnBidirection = False
                        Else
                            F30Parameters(idx).blnBidirection = True
                        End If
                        lsTemp4 = lsTemp2.Substring(1, 1)
                        If lsTemp4 = "0" Then
                            F30Parameters(idx).blnInterpolation = False
                        Else
                            F30Parameters(idx).blnInterpolation = True
                        End If
                    End If
                Next
            ElseIf lsInputLine.IndexOf("N03620") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                    If Not lsTemp2 Is Nothing Then
                        F30Parameters(idx).shtRefPointNr = Convert.ToInt16(lsTemp2, System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next
                blnOK = True
            ElseIf lsInputLine.IndexOf("N03621") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                    If Not lsTemp2 Is Nothing Then
                        F30Parameters(idx).shtStartPointNr = Convert.ToInt16(lsTemp2, System.Globalization.CultureInfo.InvariantCulture)
                        ' The start number goes to the positive or average range according to
                        ' blnBidirection, so the 3605 line must appear before this one; otherwise
                        ' it lands in shtCompStart.
                        If F30Parameters(idx).blnBidirection Then
                            F30Parameters(idx).shtCompPositiveStart = F30Parameters(idx).shtStartPointNr
                        Else
                            F30Parameters(idx).shtCompStart = F30Parameters(idx).shtStartPointNr
                        End If
                    End If
                Next
                blnOK = True
            ElseIf lsInputLine.IndexOf("N03622") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                    If Not lsTemp2 Is Nothing Then
                        F30Parameters(idx).shtStopPointNr = Convert.ToInt16(lsTemp2, System.Globalization.CultureInfo.InvariantCulture)
                        If F30Parameters(idx).blnBidirection Then
                            F30Parameters(idx).shtCompPositiveStop = F30Parameters(idx).shtStopPointNr
                        Else
                            F30Parameters(idx).shtCompStop = F30Parameters(idx).shtStopPointNr
                        End If
                    End If
                Next
                blnOK = True
            ElseIf lsInputLine.IndexOf("N03623") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                    If Not lsTemp2 Is Nothing Then
                        F30Parameters(idx).shtMagnifier = Convert.ToInt16(lsTemp2, System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next
                blnOK = True
            ElseIf lsInputLine.IndexOf("N03624") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                    If Not lsTemp2 Is Nothing Then
                        F30Parameters(idx).sngInterval = String2Double(lsTemp2)
                    End If
                Next
                blnOK = True
            ElseIf lsInputLine.IndexOf("N03626") >= 0 Then
                ' Negative start and reverse compensation are read only for axes already marked
                ' bidirectional, which again depends on the 3605 line coming first.
                For idx = 0 To UBound(F30Parameters)
                    If F30Parameters(idx).blnBidirection Then
                        lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                        If Not lsTemp2 Is Nothing Then
                            F30Parameters(idx).shtStartPointNrNegative = Convert.ToInt16(lsTemp2, System.Globalization.CultureInfo.InvariantCulture)
                            F30Parameters(idx).shtCompNegativeStart = F30Parameters(idx).shtStartPointNrNegative
                        End If
                    End If
                Next
                blnOK = True
            ElseIf lsInputLine.IndexOf("N03627") >= 0 Then
                For idx = 0 To UBound(F30Parameters)
                    If F30Parameters(idx).blnBidirection Then
                        lsTemp2 = ReadFanucParameter(lsInputLine, idx + 1)
                        If Not lsTemp2 Is Nothing Then
                            F30Parameters(idx).shtReverseRefComp = Convert.ToInt16(lsTemp2, System.Globalization.CultureInfo.InvariantCulture)
                        End If
                    End If
                Next
            End If
            lsInputLine = sTarget.ReadLine
        Loop Until lsInputLine Is Nothing
        sTarget.Close()
        ' Derives units per axis once all lines are in, so the order of the 1001, 1013 and 1820
        ' lines in the file does not matter.
        For idx = 0 To UBound(F30Parameters)
            ' Exactly one or none of the four digits may be 1: none gives 0.001, only the first
            ' gives 0.01, only the second 0.0001, only the third 0.00001, only the fourth
            ' 0.000001; any other combination, or a missing line, leaves sngMUnit at 0.
            If strTemp1(idx) = "0" And strTemp2(idx) = "0" And strTemp3(idx) = "0" And strTemp4(idx) = "0" Then
                F30Parameters(idx).sngMUnit = 0.001
            ElseIf strTemp4(idx) = "0" And strTemp3(idx) = "0" And strTemp2(idx) = "0" And strTemp1(idx) = "1" Then
                F30Parameters(idx).sngMUnit = 0.01
            ElseIf strTemp4(idx) = "0" And strTemp3(idx) = "0" And strTemp2(idx) = "1" And strTemp1(idx) = "0" Then
                F30Parameters(idx).sngMUnit = 0.0001
            ElseIf strTemp4(idx) = "0" And strTemp3(idx) = "1" And strTemp2(idx) = "0" And strTemp1(idx) = "0" Then
                F30Parameters(idx).sngMUnit = 0.00001
            ElseIf strTemp4(idx) = "1" And strTemp3(idx) = "0" And strTemp2(idx) = "0" And strTemp1(idx) = "0" Then
                F30Parameters(idx).sngMUnit = 0.000001
            End If
            ' Inch axes use a unit ten times smaller, so the all-zero case becomes 0.0001.
            If F30Parameters(idx).strAxisUnit = "inch" Then
                F30Parameters(idx).sngMUnit = F30Parameters(idx).sngMUnit / 10
            End If
            ' A value of 0 or below (also when the line is missing) leaves sngDMUnit at 0.
            If intTemp(idx) > 0 Then
                Dim MM As Object
                MM = String2Double(intTemp(idx))
                ' Values 101 to 127 multiply the unit by the value minus 100 (102 doubles it), and
                ' values 1 to 96 divide it by half the value (2 keeps it, 4 halves it); other
                ' values leave sngDMUnit at 0.
                If MM >= 101 And MM <= 127 Then
                    F30Parameters(idx).sngDMUnit = F30Parameters(idx).sngMUnit * String2Double(MM - 100)
                ElseIf MM >= 1 And MM <= 96 Then
                    F30Parameters(idx).sngDMUnit = F30Parameters(idx).sngMUnit / (String2Double(MM) * 0.5)
                End If
            End If
            ' The negative stop is not read from the file but derived so the negative range is as
            ' long as the positive one.
            If F30Parameters(idx).blnBidirection Then
                F30Parameters(idx).shtCompNegativeStop = F30Parameters(idx).shtCompNegativeStart + F30Parameters(idx).shtCompPositiveStop - F30Parameters(idx).shtCompPositiveStart
            End If
        Next
        ' blnOK is set by the 1001, 1013, 1820 and 3620 to 3626 lines, but not by 1006, 3605 or
        ' 3627 alone.
        Return blnOK
' Closes the reader if it was opened and reports the failure; F30Parameters may be partly filled
' at this point.
err_pro:
        If Not sTarget Is Nothing Then sTarget.Close()
        MsgBox(GetMessage("Error in reading Fanuc 30 parameter file"))
        Return False
    End Function
    ''' <summary>
    ''' Loads compensation values from a file into the three global-sized arrays, clearing them
    ''' first so values from an earlier file do not remain. Returns True when at least one value was
    ''' stored; conversion errors propagate to the caller after the reader is closed.
    ''' </summary>
    Public Function ReadCompensationFileF30(ByVal strFileName As String, ByRef F30Comp() As Short, ByRef F30CompPositive() As Short, ByRef F30CompNegative() As Short) As Boolean
        Dim lsInputLine As String
        Dim intN1 As Integer
        Dim intN2 As Integer
        Dim intQ0 As Integer
        Dim sTarget As StreamReader
        Dim blnOK As Boolean
        Dim intNumber As Integer
        Dim lsValue As String

        Array.Clear(F30Comp, 0, F30Comp.Length)
        Array.Clear(F30CompPositive, 0, F30CompPositive.Length)
        Array.Clear(F30CompNegative, 0, F30CompNegative.Length)

        blnOK = False
        intNumber = 0
        sTarget = New StreamReader(strFileName)
        Try
        lsInputLine = sTarget.ReadLine
        Do While Not lsInputLine Is Nothing
            ' Only lines containing "Q0" are considered, and "N1" is tested before "N2", so a line
            ' containing both is treated as an N1 line.
            intN1 = lsInputLine.IndexOf("N1")
            intN2 = lsInputLine.IndexOf("N2")
            intQ0 = lsInputLine.IndexOf("Q0")
            If intQ0 >= 0 Then
                If intN1 >= 0 Then
                    ' The parameter number is the five characters after the first one, so the line
                    ' must start with N and a five-digit number.
                    intNumber = Convert.ToInt32(lsInputLine.Substring(1, 5), System.Globalization.CultureInfo.InvariantCulture)
                    ' Numbers 10000 to 11535 map to F30Comp indexes 0 to 1535; numbers outside
                    ' every range are skipped without error.
                    If intNumber >= 10000 And intNumber <= 11535 Then
                        lsValue = ReadFanucParameter(lsInputLine, 0)
                        intNumber = intNumber - 10000
                        F30Comp(intNumber) = Convert.ToInt16(lsValue, System.Globalization.CultureInfo.InvariantCulture)
                        blnOK = True
                    End If
                ElseIf intN2 >= 0 Then
                    intNumber = Convert.ToInt32(lsInputLine.Substring(1, 5), System.Globalization.CultureInfo.InvariantCulture)
                    ' Numbers 20000 to 22559 go to F30CompPositive and 23000 to 25559 to
                    ' F30CompNegative, each shifted to start at index 0; e.g. N23005 fills
                    ' F30CompNegative(5).
                    If intNumber >= 20000 And intNumber <= 22559 Then
                        lsValue = ReadFanucParameter(lsInputLine, 0)
                        intNumber = intNumber - 20000
                        F30CompPositive(intNumber) = Convert.ToInt16(lsValue, System.Globalization.CultureInfo.InvariantCulture)
                        blnOK = True
                    ElseIf intNumber >= 23000 And intNumber <= 25559 Then
                        lsValue = ReadFanucParameter(lsInputLine, 0)
                        intNumber = intNumber - 23000
                        F30CompNegative(intNumber) = Convert.ToInt16(lsValue, System.Globalization.CultureInfo.InvariantCulture)
                        blnOK = True
                    End If

                End If
            End If
            lsInputLine = sTarget.ReadLine
        Loop
        Finally
            ' The reader is closed whether the loop ends normally or a conversion throws.
            sTarget.Close()
        End Try
        Return blnOK
    End Function
    ''' <summary>
    ''' Settings computed for one axis before they are merged into F30Params; the negative stop is
    ''' absent because F30UpdateChange derives it from the positive range.
    ''' </summary>
    Structure F30NewParam
        Dim shtAxisNumber As Short
        Dim shtRefPointNr As Short
        Dim shtMagnifier As Short
        Dim sngInterval As Single
        Dim blnBidirection As Boolean
        Dim blnInterpolation As Boolean
        Dim shtCompStart As Short
        Dim shtCompStop As Short
        Dim shtCompPositiveStart As Short
        Dim shtCompPositiveStop As Short
        Dim shtCompNegativeStart As Short
        Dim shtReverseRefComp As Short

    End Structure
    ''' <summary>
    ''' Per-axis state read from the parameter file: units, the point numbers written on save, the
    ''' mode flags, and the ranges used for overlap checks and free-area lists.
    ''' </summary>
    Structure F30Params
        Dim strAxisUnit As String
        Dim sngMUnit As Single
        Dim sngDMUnit As Single
        Dim shtStartPointNr As Short
        Dim shtStopPointNr As Short
        Dim shtStartPointNrNegative As Short
        Dim shtRefPointNr As Short
        Dim shtMagnifier As Short
        Dim sngInterval As Single
        Dim blnRefDirPositive As Boolean
        Dim blnBidirection As Boolean
        Dim blnInterpolation As Boolean
        Dim shtCompStart As Short
        Dim shtCompStop As Short
        Dim shtCompPositiveStart As Short
        Dim shtCompPositiveStop As Short
        Dim shtCompNegativeStart As Short
        Dim shtCompNegativeStop As Short
        Dim shtReverseRefComp As Short
    End Structure
    ''' <summary>
    ''' Sizes match the ranges read by ReadCompensationFileF30: 1536 unidirectional values and 2560
    ''' values for each direction.
    ''' </summary>
    Public F30Comp(1535) As Short
    Public F30CompPositive(2559) As Short
    Public F30CompNegative(2559) As Short

    ''' <summary>
    ''' Runs the whole calculation for one axis: prepares the measured data, computes the average
    ''' backlash, builds one table (unidirectional) or two tables (bidirectional), shows the result
    ''' and returns the output text in strCompensation. Any failing step exits with strCompensation
    ''' left unchanged.
    ''' </summary>
    Public Sub MakeF30Compensation(ByRef shtArrRunIndex() As Short, ByRef shtArrPositionIndex() As Short, ByVal dblArrMeasureTarget() As Double, ByVal dblArrMeasureError() As Double, ByVal shtMaxPos As Short, ByRef F30Parameters() As F30Params, ByVal blnForwardOnly As Boolean, ByRef lstMSet As System.Windows.Forms.CheckedListBox, ByVal blnBidirection As Boolean, ByVal sngCompInterval As Single, ByVal shtAxisNumber As Short, ByVal dblRefPointValue As Double, ByVal shtOffset As Short, ByVal blnAccumulative As Boolean, ByVal shtMagnification As Short, ByVal sngIncrementUnit As Single, ByVal sngDetectUnit As Single, ByVal shtOffsetNegative As Short, ByRef strCompensation As String, ByVal blnRefDirPositive As Boolean, ByVal blnInterpolation As Boolean)
        Dim shtRefPoint As Short
        Dim sngRefAbsMax As Single
        Dim sngRefAbsMaxNegative As Single
        Dim sngOrgError(shtMaxPos) As Single
        Dim sngMeasureTarget(shtMaxPos) As Single
        Dim sngOrgErrorNegative(shtMaxPos) As Single
        Dim sngMeasureTargetNegative(shtMaxPos) As Single
        Dim shtActPar As Short
        Dim shtParamCount As Short
        Dim sngRefErr21Diff As Single
        Dim shtActParPositive As Short
        Dim shtParamCountPositive As Short
        Dim shtActParNegative As Short
        Dim shtParamCountNegative As Short
        Dim AvgBacklash As Single
        Dim shtCompValue() As Short
        Dim shtCompValueNegative() As Short
        Dim shtMaxPar As Short
        Dim shtCPar As Short
        Dim sngF30DetectionUnit As Single

        shtRefPoint = 0
        ' When PrepareData returns False nothing is computed and nothing is displayed.
        If Not PrepareData(sngMeasureTarget, sngOrgError, sngMeasureTargetNegative, sngOrgErrorNegative, shtArrRunIndex, shtArrPositionIndex, dblArrMeasureTarget, dblArrMeasureError, dblRefPointValue, blnBidirection, shtRefPoint, sngRefAbsMax, sngRefAbsMaxNegative, sngRefErr21Diff, True, lstMSet, False, 0) Then
            Exit Sub
        End If

        ' The average backlash is only passed on to DisplayResult; it does not enter the
        ' compensation values.
        AvgBacklash = CalculateAverageBacklash(shtArrPositionIndex, shtArrRunIndex, dblArrMeasureTarget, dblArrMeasureError, lstMSet, shtMaxPos, blnForwardOnly)
        '----------------------------------------------------
        '#### CALCULATION OF CONTROL POINTS MUST BE AVERAGED
        '----------------------------------------------------
        'SET INITIAL VALUES. WHEN BIDIRECTION, THE PARAMETERS ARE SET FIRST FOR POSITIVE MOVEMENT, SECOND FOR NEGATIVE MOVEMENT
        shtCPar = 0
        shtMaxPar = 0
        shtActPar = 0
        shtParamCount = 0
        shtActParPositive = 0
        shtActParNegative = 0
        shtParamCountPositive = 0
        shtParamCountNegative = 0

        ' The positive table is computed first and the negative table second; both calls write the
        ' shared shtCPar and shtMaxPar, so the values passed on below come from the negative pass.
        If blnBidirection Then
            ' Existing positive values in F30CompPositive are used when blnAccumulative is set,
            ' and the positive offset is checked against the parameter limits.
            If Not CalcCompParamF30(shtAxisNumber, sngCompInterval, shtOffset, shtMagnification, sngIncrementUnit, sngDetectUnit, sngMeasureTarget, sngOrgError, blnAccumulative, F30CompPositive, shtActParPositive, shtParamCountPositive, shtCompValue, shtCPar, shtMaxPar, shtRefPoint, F30Parameters, CompensationType.Positive) Then
                Exit Sub
            End If
            '######### BACKLASH SOLVE
            If Not CalcCompParamF30(shtAxisNumber, sngCompInterval, shtOffsetNegative, shtMagnification, sngIncrementUnit, sngDetectUnit, sngMeasureTargetNegative, sngOrgErrorNegative, blnAccumulative, F30CompNegative, shtActParNegative, shtParamCountNegative, shtCompValueNegative, shtCPar, shtMaxPar, shtRefPoint, F30Parameters, CompensationType.Negative) Then
                Exit Sub
            End If
            ' Counts from both directions are added so the display shows the total for the table.
            shtParamCount = shtParamCountPositive + shtParamCountNegative
            shtActPar = shtActParPositive + shtActParNegative
        Else
            ' A unidirectional table uses F30Comp for accumulation and leaves shtCompValueNegative
            ' unset, which GenerateF30CompFileString does not read in this mode.
            If Not CalcCompParamF30(shtAxisNumber, sngCompInterval, shtOffset, shtMagnification, sngIncrementUnit, sngDetectUnit, sngMeasureTarget, sngOrgError, blnAccumulative, F30Comp, shtActPar, shtParamCount, shtCompValue, shtCPar, shtMaxPar, shtRefPoint, F30Parameters, CompensationType.Average) Then
                Exit Sub
            End If
        End If

        '##### PRODUCING THE STRING TO BE DISPLAYED
        frmMain.DefInstance.DisplayResult(dblArrMeasureTarget.Length - 1, sngCompInterval, shtActPar, sngRefAbsMax, sngRefAbsMaxNegative, shtParamCount, AvgBacklash)
        ' The scaled detection unit is passed as sngDMUnit, so the reference error difference is
        ' converted into steps of increment times detect unit.
        sngF30DetectionUnit = sngIncrementUnit * sngDetectUnit
        ' Generation also refreshes gobjF30NewParam, using the axis's current reverse compensation
        ' as the base for the new one.
        strCompensation = GenerateF30CompFileString(shtAxisNumber, shtCPar, shtOffset, shtOffsetNegative, shtMaxPar, shtMagnification, sngCompInterval, sngIncrementUnit, shtCompValue, shtCompValueNegative, blnBidirection, sngRefErr21Diff, F30Parameters(shtAxisNumber - 1).shtReverseRefComp, blnInterpolation, sngF30DetectionUnit, blnRefDirPositive)
        ' Completes gobjF30NewParam with the interpolation flag, which the generator writes into
        ' the text but does not store.
        gobjF30NewParam.blnInterpolation = blnInterpolation
    End Sub
End Module
